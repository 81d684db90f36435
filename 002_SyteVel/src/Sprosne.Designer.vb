Partial Class Sprosne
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

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sprosne))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_zatvori = New OPP3CustomControls.xButton
		Me.btn_promeni = New OPP3CustomControls.xButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.radio_nedeli = New OPP3CustomControls.xRadioButton
		Me.radio_deli = New OPP3CustomControls.xRadioButton
		Me.Picture1 = New System.Windows.Forms.PictureBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.dole = New OPP3CustomControls.xComboBox
		Me.gore = New OPP3CustomControls.xComboBox
		Me.desno = New OPP3CustomControls.xComboBox
		Me.levo = New OPP3CustomControls.xComboBox
		Me.Line8 = New System.Windows.Forms.Label
		Me.Line7 = New System.Windows.Forms.Label
		Me.Line6 = New System.Windows.Forms.Label
		Me.Line5 = New System.Windows.Forms.Label
		Me.Line4 = New System.Windows.Forms.Label
		Me.Line3 = New System.Windows.Forms.Label
		Me.Line2 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmb_profil = New OPP3CustomControls.xComboBox
		Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Frame3.SuspendLayout()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_zatvori
		'
		Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zatvori.Location = New System.Drawing.Point(547, 70)
		Me.btn_zatvori.Name = "btn_zatvori"
		Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zatvori.Size = New System.Drawing.Size(113, 25)
		Me.btn_zatvori.TabIndex = 20
		Me.btn_zatvori.Text = "Odustani / Zatvori"
		Me.btn_zatvori.UseVisualStyleBackColor = False
		'
		'btn_promeni
		'
		Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
		Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_promeni.Location = New System.Drawing.Point(547, 13)
		Me.btn_promeni.Name = "btn_promeni"
		Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_promeni.Size = New System.Drawing.Size(113, 49)
		Me.btn_promeni.TabIndex = 9
		Me.btn_promeni.Text = "Promeni podatke"
		Me.btn_promeni.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.radio_nedeli)
		Me.Frame3.Controls.Add(Me.radio_deli)
		Me.Frame3.Controls.Add(Me.Picture1)
		Me.Frame3.Controls.Add(Me.Label5)
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 144)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(285, 89)
		Me.Frame3.TabIndex = 13
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Deljenje stakla"
		'
		'radio_nedeli
		'
		Me.radio_nedeli.BackColor = System.Drawing.SystemColors.Control
		Me.radio_nedeli.Cursor = System.Windows.Forms.Cursors.Default
		Me.radio_nedeli.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.radio_nedeli.ForeColor = System.Drawing.SystemColors.ControlText
		Me.radio_nedeli.Location = New System.Drawing.Point(112, 48)
		Me.radio_nedeli.Name = "radio_nedeli"
		Me.radio_nedeli.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.radio_nedeli.Size = New System.Drawing.Size(17, 17)
		Me.radio_nedeli.TabIndex = 4
		Me.radio_nedeli.TabStop = True
		Me.radio_nedeli.Text = "Option2"
		Me.radio_nedeli.UseVisualStyleBackColor = False
		'
		'radio_deli
		'
		Me.radio_deli.BackColor = System.Drawing.SystemColors.Control
		Me.radio_deli.Cursor = System.Windows.Forms.Cursors.Default
		Me.radio_deli.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.radio_deli.ForeColor = System.Drawing.SystemColors.ControlText
		Me.radio_deli.Location = New System.Drawing.Point(112, 24)
		Me.radio_deli.Name = "radio_deli"
		Me.radio_deli.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.radio_deli.Size = New System.Drawing.Size(17, 17)
		Me.radio_deli.TabIndex = 3
		Me.radio_deli.TabStop = True
		Me.radio_deli.Text = "Option1"
		Me.radio_deli.UseVisualStyleBackColor = False
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.SystemColors.Window
		Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
		Me.Picture1.Location = New System.Drawing.Point(16, 24)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(81, 41)
		Me.Picture1.TabIndex = 14
		Me.Picture1.TabStop = False
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(136, 48)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(130, 24)
		Me.Label5.TabIndex = 16
		Me.Label5.Text = "Ne deli staklo"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(136, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(130, 24)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "Deli staklo"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.dole)
		Me.Frame2.Controls.Add(Me.gore)
		Me.Frame2.Controls.Add(Me.desno)
		Me.Frame2.Controls.Add(Me.levo)
		Me.Frame2.Controls.Add(Me.Line8)
		Me.Frame2.Controls.Add(Me.Line7)
		Me.Frame2.Controls.Add(Me.Line6)
		Me.Frame2.Controls.Add(Me.Line5)
		Me.Frame2.Controls.Add(Me.Line4)
		Me.Frame2.Controls.Add(Me.Line3)
		Me.Frame2.Controls.Add(Me.Line2)
		Me.Frame2.Controls.Add(Me.Line1)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(303, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(233, 225)
		Me.Frame2.TabIndex = 12
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Povezivanje"
		'
		'dole
		'
		Me.dole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.dole.Cursor = System.Windows.Forms.Cursors.Default
		Me.dole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.dole.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dole.ForeColor = System.Drawing.Color.Black
		Me.dole.Location = New System.Drawing.Point(32, 176)
		Me.dole.Name = "dole"
		Me.dole.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.dole.Size = New System.Drawing.Size(41, 22)
		Me.dole.TabIndex = 6
		'
		'gore
		'
		Me.gore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.gore.Cursor = System.Windows.Forms.Cursors.Default
		Me.gore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.gore.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.gore.ForeColor = System.Drawing.Color.Black
		Me.gore.Location = New System.Drawing.Point(32, 48)
		Me.gore.Name = "gore"
		Me.gore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.gore.Size = New System.Drawing.Size(41, 22)
		Me.gore.TabIndex = 5
		'
		'desno
		'
		Me.desno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.desno.Cursor = System.Windows.Forms.Cursors.Default
		Me.desno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.desno.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.desno.ForeColor = System.Drawing.Color.Black
		Me.desno.Location = New System.Drawing.Point(160, 120)
		Me.desno.Name = "desno"
		Me.desno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.desno.Size = New System.Drawing.Size(41, 22)
		Me.desno.TabIndex = 8
		'
		'levo
		'
		Me.levo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.levo.Cursor = System.Windows.Forms.Cursors.Default
		Me.levo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.levo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.levo.ForeColor = System.Drawing.Color.Black
		Me.levo.Location = New System.Drawing.Point(64, 120)
		Me.levo.Name = "levo"
		Me.levo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.levo.Size = New System.Drawing.Size(41, 22)
		Me.levo.TabIndex = 7
		'
		'Line8
		'
		Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line8.Location = New System.Drawing.Point(208, 112)
		Me.Line8.Name = "Line8"
		Me.Line8.Size = New System.Drawing.Size(1, 16)
		Me.Line8.TabIndex = 9
		'
		'Line7
		'
		Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line7.Location = New System.Drawing.Point(56, 128)
		Me.Line7.Name = "Line7"
		Me.Line7.Size = New System.Drawing.Size(152, 1)
		Me.Line7.TabIndex = 10
		'
		'Line6
		'
		Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line6.Location = New System.Drawing.Point(56, 112)
		Me.Line6.Name = "Line6"
		Me.Line6.Size = New System.Drawing.Size(152, 1)
		Me.Line6.TabIndex = 11
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line5.Location = New System.Drawing.Point(56, 112)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(1, 16)
		Me.Line5.TabIndex = 12
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line4.Location = New System.Drawing.Point(24, 32)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(16, 1)
		Me.Line4.TabIndex = 13
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line3.Location = New System.Drawing.Point(24, 208)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(16, 1)
		Me.Line3.TabIndex = 14
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line2.Location = New System.Drawing.Point(40, 32)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 176)
		Me.Line2.TabIndex = 15
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(24, 32)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(1, 176)
		Me.Line1.TabIndex = 16
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmb_profil)
		Me.Frame1.Controls.Add(Me.cmb_grp_prof)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(285, 129)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Sprosna - profil"
		'
		'cmb_profil
		'
		Me.cmb_profil.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_profil.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_profil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_profil.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_profil.ForeColor = System.Drawing.Color.Black
		Me.cmb_profil.Location = New System.Drawing.Point(16, 88)
		Me.cmb_profil.Name = "cmb_profil"
		Me.cmb_profil.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_profil.Size = New System.Drawing.Size(250, 22)
		Me.cmb_profil.Sorted = True
		Me.cmb_profil.TabIndex = 2
		'
		'cmb_grp_prof
		'
		Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 40)
		Me.cmb_grp_prof.Name = "cmb_grp_prof"
		Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_prof.Size = New System.Drawing.Size(250, 22)
		Me.cmb_grp_prof.Sorted = True
		Me.cmb_grp_prof.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 72)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(250, 16)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "Profil"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(250, 16)
		Me.Label2.TabIndex = 10
		Me.Label2.Text = "Serija profila"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(547, 200)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(112, 32)
		Me.Label11.TabIndex = 17
		Me.Label11.Text = "NA - nalezuce"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(547, 168)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(112, 32)
		Me.Label12.TabIndex = 19
		Me.Label12.Text = "UP - upusteno"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label13.Location = New System.Drawing.Point(547, 144)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(112, 25)
		Me.Label13.TabIndex = 18
		Me.Label13.Text = "POVEZIVANJA"
		'
		'Sprosne
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(672, 246)
		Me.ControlBox = False
		Me.Controls.Add(Me.btn_zatvori)
		Me.Controls.Add(Me.btn_promeni)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.Label13)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Sprosne"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Preckice"
		Me.Frame3.ResumeLayout(False)
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents btn_zatvori As OPP3CustomControls.xButton
	Public WithEvents btn_promeni As OPP3CustomControls.xButton
	Public WithEvents radio_nedeli As OPP3CustomControls.xRadioButton
	Public WithEvents radio_deli As OPP3CustomControls.xRadioButton
	Public WithEvents Picture1 As System.Windows.Forms.PictureBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents dole As OPP3CustomControls.xComboBox
	Public WithEvents gore As OPP3CustomControls.xComboBox
	Public WithEvents desno As OPP3CustomControls.xComboBox
	Public WithEvents levo As OPP3CustomControls.xComboBox
	Public WithEvents Line8 As System.Windows.Forms.Label
	Public WithEvents Line7 As System.Windows.Forms.Label
	Public WithEvents Line6 As System.Windows.Forms.Label
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmb_profil As OPP3CustomControls.xComboBox
	Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
#End Region
End Class
