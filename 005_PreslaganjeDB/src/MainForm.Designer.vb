<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rch_status = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'rch_status
        '
        Me.rch_status.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rch_status.Location = New System.Drawing.Point(12, 12)
        Me.rch_status.Name = "rch_status"
        Me.rch_status.Size = New System.Drawing.Size(731, 332)
        Me.rch_status.TabIndex = 13
        Me.rch_status.Text = ""
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 356)
        Me.Controls.Add(Me.rch_status)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "Preslaganje baze"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rch_status As System.Windows.Forms.RichTextBox

End Class
