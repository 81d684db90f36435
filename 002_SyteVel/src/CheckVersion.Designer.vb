<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckVersion
    Inherits LocalizedForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckVersion))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XButtonOK = New OPP3CustomControls.xButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.XButton_check = New OPP3CustomControls.xButton()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 38)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Checking for updates... Please wait..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'XButtonOK
        '
        Me.XButtonOK.Enabled = False
        Me.XButtonOK.Location = New System.Drawing.Point(404, 15)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(116, 31)
        Me.XButtonOK.TabIndex = 1
        Me.XButtonOK.Text = "OK"
        Me.XButtonOK.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 60)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(373, 25)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'XButton_check
        '
        Me.XButton_check.Location = New System.Drawing.Point(404, 60)
        Me.XButton_check.Name = "XButton_check"
        Me.XButton_check.Size = New System.Drawing.Size(116, 25)
        Me.XButton_check.TabIndex = 3
        Me.XButton_check.Text = "Check"
        Me.XButton_check.UseVisualStyleBackColor = True
        Me.XButton_check.Visible = False
        '
        'CheckVersion
        '
        Me.AcceptButton = Me.XButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 105)
        Me.ControlBox = False
        Me.Controls.Add(Me.XButton_check)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CheckVersion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OpenPRO software update"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents XButton_check As OPP3CustomControls.xButton
End Class
