<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lbl_naziv = New System.Windows.Forms.Label
        Me.lbl_verzija = New System.Windows.Forms.Label
        Me.lbl_copyright = New System.Windows.Forms.Label
        Me.lbl_kompanija = New System.Windows.Forms.Label
        Me.btn_ok = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'lbl_naziv
        '
        Me.lbl_naziv.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_naziv.Location = New System.Drawing.Point(12, 12)
        Me.lbl_naziv.Name = "lbl_naziv"
        Me.lbl_naziv.Size = New System.Drawing.Size(300, 24)
        Me.lbl_naziv.TabIndex = 0
        '
        'lbl_verzija
        '
        Me.lbl_verzija.Location = New System.Drawing.Point(12, 44)
        Me.lbl_verzija.Name = "lbl_verzija"
        Me.lbl_verzija.Size = New System.Drawing.Size(300, 16)
        Me.lbl_verzija.TabIndex = 1
        Me.lbl_verzija.Text = "Verzija"
        '
        'lbl_copyright
        '
        Me.lbl_copyright.Location = New System.Drawing.Point(12, 68)
        Me.lbl_copyright.Name = "lbl_copyright"
        Me.lbl_copyright.Size = New System.Drawing.Size(300, 16)
        Me.lbl_copyright.TabIndex = 2
        '
        'lbl_kompanija
        '
        Me.lbl_kompanija.Location = New System.Drawing.Point(12, 92)
        Me.lbl_kompanija.Name = "lbl_kompanija"
        Me.lbl_kompanija.Size = New System.Drawing.Size(300, 16)
        Me.lbl_kompanija.TabIndex = 3
        '
        'btn_ok
        '
        Me.btn_ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btn_ok.Location = New System.Drawing.Point(237, 120)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 24)
        Me.btn_ok.TabIndex = 4
        Me.btn_ok.Text = "OK"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_ok
        Me.ClientSize = New System.Drawing.Size(324, 156)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.lbl_kompanija)
        Me.Controls.Add(Me.lbl_copyright)
        Me.Controls.Add(Me.lbl_verzija)
        Me.Controls.Add(Me.lbl_naziv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "O programu"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_naziv As System.Windows.Forms.Label
    Friend WithEvents lbl_verzija As System.Windows.Forms.Label
    Friend WithEvents lbl_copyright As System.Windows.Forms.Label
    Friend WithEvents lbl_kompanija As System.Windows.Forms.Label
    Friend WithEvents btn_ok As OPP3CustomControls.xButton
End Class
