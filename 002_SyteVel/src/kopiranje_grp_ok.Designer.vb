<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class kopiranje_grp_ok
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txt_orig_serija = New OPP3CustomControls.xTextBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.btn_kopiranje = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.lbl_status = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txt_orig_serija
        '
        Me.txt_orig_serija.AcceptsReturn = True
        Me.txt_orig_serija.BackColor = System.Drawing.Color.White
        Me.txt_orig_serija.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_orig_serija.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_orig_serija.ForeColor = System.Drawing.Color.Black
        Me.txt_orig_serija.Location = New System.Drawing.Point(8, 24)
        Me.txt_orig_serija.MaxLength = 0
        Me.txt_orig_serija.Name = "txt_orig_serija"
        Me.txt_orig_serija.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_orig_serija.Size = New System.Drawing.Size(344, 20)
        Me.txt_orig_serija.TabIndex = 4
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.White
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(8, 64)
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(344, 20)
        Me.txt_naziv.TabIndex = 2
        '
        'btn_kopiranje
        '
        Me.btn_kopiranje.BackColor = System.Drawing.SystemColors.Control
        Me.btn_kopiranje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_kopiranje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_kopiranje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_kopiranje.Location = New System.Drawing.Point(74, 119)
        Me.btn_kopiranje.Name = "btn_kopiranje"
        Me.btn_kopiranje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_kopiranje.Size = New System.Drawing.Size(136, 24)
        Me.btn_kopiranje.TabIndex = 1
        Me.btn_kopiranje.Text = "Kopiranje"
        Me.btn_kopiranje.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(216, 119)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(136, 24)
        Me.btn_odustani.TabIndex = 0
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'lbl_status
        '
        Me.lbl_status.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_status.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_status.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_status.Location = New System.Drawing.Point(8, 90)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_status.Size = New System.Drawing.Size(336, 24)
        Me.lbl_status.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(192, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Grupa okova koja se kopira"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Naziv nove grupe okova"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kopiranje_grp_ok
        '
        Me.AcceptButton = Me.btn_kopiranje
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(362, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.txt_orig_serija)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.btn_kopiranje)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.lbl_status)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "kopiranje_grp_ok"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kopiranje grupe okova"
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txt_orig_serija As OPP3CustomControls.xTextBox
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents btn_kopiranje As OPP3CustomControls.xButton
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents lbl_status As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
#End Region 
End Class
