<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Update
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_fajlovi = New OPP3CustomControls.xComboBox
        Me.XButtonOK = New OPP3CustomControls.xButton
        Me.XButtonCancel = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Podaci na serveru"
        '
        'cmb_fajlovi
        '
        Me.cmb_fajlovi.BackColor = System.Drawing.Color.White
        Me.cmb_fajlovi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_fajlovi.ForeColor = System.Drawing.Color.Black
        Me.cmb_fajlovi.Location = New System.Drawing.Point(12, 31)
        Me.cmb_fajlovi.Name = "cmb_fajlovi"
        Me.cmb_fajlovi.Size = New System.Drawing.Size(300, 21)
        Me.cmb_fajlovi.TabIndex = 1
        '
        'XButtonOK
        '
        Me.XButtonOK.Location = New System.Drawing.Point(328, 12)
        Me.XButtonOK.Name = "XButtonOK"
        Me.XButtonOK.Size = New System.Drawing.Size(144, 40)
        Me.XButtonOK.TabIndex = 2
        Me.XButtonOK.Text = "Preuzmi podatke"
        Me.XButtonOK.UseVisualStyleBackColor = True
        '
        'XButtonCancel
        '
        Me.XButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.XButtonCancel.Location = New System.Drawing.Point(328, 58)
        Me.XButtonCancel.Name = "XButtonCancel"
        Me.XButtonCancel.Size = New System.Drawing.Size(144, 32)
        Me.XButtonCancel.TabIndex = 3
        Me.XButtonCancel.Text = "Odustani"
        Me.XButtonCancel.UseVisualStyleBackColor = True
        '
        'Update
        '
        Me.AcceptButton = Me.XButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.XButtonCancel
        Me.ClientSize = New System.Drawing.Size(484, 102)
        Me.Controls.Add(Me.XButtonCancel)
        Me.Controls.Add(Me.XButtonOK)
        Me.Controls.Add(Me.cmb_fajlovi)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Update"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Uvoz podataka sa mreze"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb_fajlovi As OPP3CustomControls.xComboBox
    Friend WithEvents XButtonOK As OPP3CustomControls.xButton
    Friend WithEvents XButtonCancel As OPP3CustomControls.xButton
End Class
