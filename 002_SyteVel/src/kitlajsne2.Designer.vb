Partial Class kitlajsne2
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_odustani = New OPP3CustomControls.xButton
		Me.btn_zatvori = New OPP3CustomControls.xButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
		Me.txt_naziv = New OPP3CustomControls.xTextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.btn_fileDialog = New OPP3CustomControls.xButton
		Me.Label10 = New System.Windows.Forms.Label
		Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox
		Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
		Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_odustani.Location = New System.Drawing.Point(288, 53)
		Me.btn_odustani.Name = "btn_odustani"
		Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_odustani.Size = New System.Drawing.Size(113, 25)
		Me.btn_odustani.TabIndex = 6
		Me.btn_odustani.Text = "Odustani"
		Me.btn_odustani.UseVisualStyleBackColor = False
		Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zatvori.Location = New System.Drawing.Point(288, 13)
		Me.btn_zatvori.Name = "btn_zatvori"
		Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zatvori.Size = New System.Drawing.Size(113, 33)
		Me.btn_zatvori.TabIndex = 5
		Me.btn_zatvori.Text = "Zatvori dijalog"
		Me.btn_zatvori.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(cmb_grp_prof)
		Me.Frame1.Controls.Add(txt_naziv)
		Me.Frame1.Controls.Add(Label2)
		Me.Frame1.Controls.Add(Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(264, 136)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Osnovni podaci"
		Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 96)
		Me.cmb_grp_prof.Name = "cmb_grp_prof"
		Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_prof.Size = New System.Drawing.Size(229, 22)
		Me.cmb_grp_prof.Sorted = True
		Me.cmb_grp_prof.TabIndex = 4
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(16, 56)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(229, 20)
		Me.txt_naziv.TabIndex = 2
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 80)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(128, 17)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Serija profila"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(128, 32)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Naziv/sifra kitlajsne"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_fileDialog.Location = New System.Drawing.Point(366, 168)
		Me.btn_fileDialog.Name = "btn_fileDialog"
		Me.btn_fileDialog.Size = New System.Drawing.Size(32, 24)
		Me.btn_fileDialog.TabIndex = 48
		Me.btn_fileDialog.Text = ".."
		Me.Label10.Location = New System.Drawing.Point(8, 152)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(248, 16)
		Me.Label10.TabIndex = 46
		Me.Label10.Text = "Putanja fajla sa slikom profila"
		Me.txt_putanjaSlike.BackColor = System.Drawing.Color.White
		Me.txt_putanjaSlike.ForeColor = System.Drawing.Color.Black
		Me.txt_putanjaSlike.Location = New System.Drawing.Point(8, 170)
		Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
		Me.txt_putanjaSlike.Size = New System.Drawing.Size(352, 20)
		Me.txt_putanjaSlike.TabIndex = 47
		Me.AcceptButton = Me.btn_zatvori
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btn_odustani
		Me.ClientSize = New System.Drawing.Size(410, 207)
		Me.ControlBox = False
		Me.Controls.Add(btn_fileDialog)
		Me.Controls.Add(Label10)
		Me.Controls.Add(txt_putanjaSlike)
		Me.Controls.Add(btn_odustani)
		Me.Controls.Add(btn_zatvori)
		Me.Controls.Add(Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "kitlajsne2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Kitlajsne"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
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
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents btn_zatvori As OPP3CustomControls.xButton
	Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents btn_fileDialog As OPP3CustomControls.xButton
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
	Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
#End Region
End Class
