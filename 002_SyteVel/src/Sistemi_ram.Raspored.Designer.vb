Partial Class Sistemi_ram
	Inherits LocalizedForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sistemi_ram))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lst_izvodjenja = New OPP3CustomControls.xListBox()
		Me.btn_dod_prof = New OPP3CustomControls.xButton()
		Me.lst_stakla = New OPP3CustomControls.xListBox()
		Me.cmb_zatvori = New OPP3CustomControls.xButton()
		Me.st_do = New OPP3CustomControls.xComboBox()
		Me.st_go = New OPP3CustomControls.xComboBox()
		Me.pr_de = New OPP3CustomControls.xComboBox()
		Me.pr_le = New OPP3CustomControls.xComboBox()
		Me.do_de = New OPP3CustomControls.xComboBox()
		Me.de_do = New OPP3CustomControls.xComboBox()
		Me.do_le = New OPP3CustomControls.xComboBox()
		Me.le_do = New OPP3CustomControls.xComboBox()
		Me.de_go = New OPP3CustomControls.xComboBox()
		Me.go_de = New OPP3CustomControls.xComboBox()
		Me.go_le = New OPP3CustomControls.xComboBox()
		Me.cmb_promeni = New OPP3CustomControls.xButton()
		Me.Frame3 = New System.Windows.Forms.GroupBox()
		Me.cmb_grp_prof = New OPP3CustomControls.xComboBox()
		Me.txt_naziv = New OPP3CustomControls.xTextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.XCheckBox_spajanja = New OPP3CustomControls.xCheckBox()
		Me.le_go = New OPP3CustomControls.xComboBox()
		Me.Line14 = New System.Windows.Forms.Label()
		Me.Line13 = New System.Windows.Forms.Label()
		Me.Line12 = New System.Windows.Forms.Label()
		Me.Line11 = New System.Windows.Forms.Label()
		Me.Line8 = New System.Windows.Forms.Label()
		Me.Line7 = New System.Windows.Forms.Label()
		Me.Line6 = New System.Windows.Forms.Label()
		Me.Line5 = New System.Windows.Forms.Label()
		Me.Line4 = New System.Windows.Forms.Label()
		Me.Line3 = New System.Windows.Forms.Label()
		Me.Line2 = New System.Windows.Forms.Label()
		Me.Line1 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.XCheckBox_profili = New OPP3CustomControls.xCheckBox()
		Me.cmb_precka = New OPP3CustomControls.xComboBox()
		Me.cmb_desno = New OPP3CustomControls.xComboBox()
		Me.cmb_stub = New OPP3CustomControls.xComboBox()
		Me.cmb_dole = New OPP3CustomControls.xComboBox()
		Me.cmb_levo = New OPP3CustomControls.xComboBox()
		Me.cmb_gore = New OPP3CustomControls.xComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.lblStakla = New System.Windows.Forms.Label()
		Me.lst_sis = New System.Windows.Forms.ListView()
		Me.btnKopiraj = New OPP3CustomControls.xButton()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'lst_izvodjenja
		'
		Me.lst_izvodjenja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.lst_izvodjenja.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_izvodjenja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_izvodjenja.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_izvodjenja.HorizontalScrollbar = True
		Me.lst_izvodjenja.ItemHeight = 14
		Me.lst_izvodjenja.Location = New System.Drawing.Point(702, 256)
		Me.lst_izvodjenja.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_not_mandatory
		Me.lst_izvodjenja.Name = "lst_izvodjenja"
		Me.lst_izvodjenja.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_izvodjenja.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst_izvodjenja.Size = New System.Drawing.Size(238, 102)
		Me.lst_izvodjenja.Sorted = True
		Me.lst_izvodjenja.TabIndex = 41
		'
		'btn_dod_prof
		'
		Me.btn_dod_prof.BackColor = System.Drawing.SystemColors.Control
		Me.btn_dod_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_dod_prof.Enabled = False
		Me.btn_dod_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_dod_prof.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_dod_prof.Location = New System.Drawing.Point(795, 368)
		Me.btn_dod_prof.Name = "btn_dod_prof"
		Me.btn_dod_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_dod_prof.Size = New System.Drawing.Size(145, 25)
		Me.btn_dod_prof.TabIndex = 35
		Me.btn_dod_prof.Text = "Opreme"
		Me.btn_dod_prof.UseVisualStyleBackColor = False
		'
		'lst_stakla
		'
		Me.lst_stakla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.lst_stakla.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_stakla.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_stakla.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_stakla.HorizontalScrollbar = True
		Me.lst_stakla.ItemHeight = 14
		Me.lst_stakla.Location = New System.Drawing.Point(702, 129)
		Me.lst_stakla.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_not_mandatory
		Me.lst_stakla.Name = "lst_stakla"
		Me.lst_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_stakla.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst_stakla.Size = New System.Drawing.Size(238, 102)
		Me.lst_stakla.Sorted = True
		Me.lst_stakla.TabIndex = 33
		'
		'cmb_zatvori
		'
		Me.cmb_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.cmb_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmb_zatvori.Location = New System.Drawing.Point(795, 72)
		Me.cmb_zatvori.Name = "cmb_zatvori"
		Me.cmb_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_zatvori.Size = New System.Drawing.Size(145, 25)
		Me.cmb_zatvori.TabIndex = 22
		Me.cmb_zatvori.Text = "Odustani / Zatvori"
		Me.cmb_zatvori.UseVisualStyleBackColor = False
		'
		'st_do
		'
		Me.st_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.st_do.Cursor = System.Windows.Forms.Cursors.Default
		Me.st_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.st_do.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.st_do.ForeColor = System.Drawing.Color.Black
		Me.st_do.Location = New System.Drawing.Point(534, 256)
		Me.st_do.Name = "st_do"
		Me.st_do.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.st_do.Size = New System.Drawing.Size(41, 22)
		Me.st_do.TabIndex = 18
		'
		'st_go
		'
		Me.st_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.st_go.Cursor = System.Windows.Forms.Cursors.Default
		Me.st_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.st_go.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.st_go.ForeColor = System.Drawing.Color.Black
		Me.st_go.Location = New System.Drawing.Point(534, 96)
		Me.st_go.Name = "st_go"
		Me.st_go.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.st_go.Size = New System.Drawing.Size(41, 22)
		Me.st_go.TabIndex = 17
		'
		'pr_de
		'
		Me.pr_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.pr_de.Cursor = System.Windows.Forms.Cursors.Default
		Me.pr_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.pr_de.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pr_de.ForeColor = System.Drawing.Color.Black
		Me.pr_de.Location = New System.Drawing.Point(518, 152)
		Me.pr_de.Name = "pr_de"
		Me.pr_de.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pr_de.Size = New System.Drawing.Size(41, 22)
		Me.pr_de.TabIndex = 20
		'
		'pr_le
		'
		Me.pr_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.pr_le.Cursor = System.Windows.Forms.Cursors.Default
		Me.pr_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.pr_le.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pr_le.ForeColor = System.Drawing.Color.Black
		Me.pr_le.Location = New System.Drawing.Point(398, 152)
		Me.pr_le.Name = "pr_le"
		Me.pr_le.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pr_le.Size = New System.Drawing.Size(41, 22)
		Me.pr_le.TabIndex = 19
		'
		'do_de
		'
		Me.do_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.do_de.Cursor = System.Windows.Forms.Cursors.Default
		Me.do_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.do_de.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.do_de.ForeColor = System.Drawing.Color.Black
		Me.do_de.Location = New System.Drawing.Point(574, 296)
		Me.do_de.Name = "do_de"
		Me.do_de.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.do_de.Size = New System.Drawing.Size(41, 22)
		Me.do_de.TabIndex = 16
		'
		'de_do
		'
		Me.de_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.de_do.Cursor = System.Windows.Forms.Cursors.Default
		Me.de_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.de_do.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.de_do.ForeColor = System.Drawing.Color.Black
		Me.de_do.Location = New System.Drawing.Point(622, 264)
		Me.de_do.Name = "de_do"
		Me.de_do.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.de_do.Size = New System.Drawing.Size(41, 22)
		Me.de_do.TabIndex = 15
		'
		'do_le
		'
		Me.do_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.do_le.Cursor = System.Windows.Forms.Cursors.Default
		Me.do_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.do_le.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.do_le.ForeColor = System.Drawing.Color.Black
		Me.do_le.Location = New System.Drawing.Point(390, 296)
		Me.do_le.Name = "do_le"
		Me.do_le.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.do_le.Size = New System.Drawing.Size(41, 22)
		Me.do_le.TabIndex = 14
		'
		'le_do
		'
		Me.le_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.le_do.Cursor = System.Windows.Forms.Cursors.Default
		Me.le_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.le_do.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.le_do.ForeColor = System.Drawing.Color.Black
		Me.le_do.Location = New System.Drawing.Point(342, 264)
		Me.le_do.Name = "le_do"
		Me.le_do.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.le_do.Size = New System.Drawing.Size(41, 22)
		Me.le_do.TabIndex = 13
		'
		'de_go
		'
		Me.de_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.de_go.Cursor = System.Windows.Forms.Cursors.Default
		Me.de_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.de_go.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.de_go.ForeColor = System.Drawing.Color.Black
		Me.de_go.Location = New System.Drawing.Point(622, 88)
		Me.de_go.Name = "de_go"
		Me.de_go.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.de_go.Size = New System.Drawing.Size(41, 22)
		Me.de_go.TabIndex = 12
		'
		'go_de
		'
		Me.go_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.go_de.Cursor = System.Windows.Forms.Cursors.Default
		Me.go_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.go_de.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.go_de.ForeColor = System.Drawing.Color.Black
		Me.go_de.Location = New System.Drawing.Point(574, 56)
		Me.go_de.Name = "go_de"
		Me.go_de.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.go_de.Size = New System.Drawing.Size(41, 22)
		Me.go_de.TabIndex = 11
		'
		'go_le
		'
		Me.go_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.go_le.Cursor = System.Windows.Forms.Cursors.Default
		Me.go_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.go_le.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.go_le.ForeColor = System.Drawing.Color.Black
		Me.go_le.Location = New System.Drawing.Point(390, 56)
		Me.go_le.Name = "go_le"
		Me.go_le.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.go_le.Size = New System.Drawing.Size(41, 22)
		Me.go_le.TabIndex = 9
		'
		'cmb_promeni
		'
		Me.cmb_promeni.BackColor = System.Drawing.SystemColors.Control
		Me.cmb_promeni.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_promeni.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_promeni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmb_promeni.Location = New System.Drawing.Point(795, 16)
		Me.cmb_promeni.Name = "cmb_promeni"
		Me.cmb_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_promeni.Size = New System.Drawing.Size(145, 49)
		Me.cmb_promeni.TabIndex = 21
		Me.cmb_promeni.Text = "Promeni podatke"
		Me.cmb_promeni.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.cmb_grp_prof)
		Me.Frame3.Controls.Add(Me.txt_naziv)
		Me.Frame3.Controls.Add(Me.Label8)
		Me.Frame3.Controls.Add(Me.Label7)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 8)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(300, 97)
		Me.Frame3.TabIndex = 30
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Osnovni podaci"
		'
		'cmb_grp_prof
		'
		Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_prof.Location = New System.Drawing.Point(104, 61)
		Me.cmb_grp_prof.Name = "cmb_grp_prof"
		Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_prof.Size = New System.Drawing.Size(182, 22)
		Me.cmb_grp_prof.Sorted = True
		Me.cmb_grp_prof.TabIndex = 2
		'
		'txt_naziv
		'
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(88, 29)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(198, 20)
		Me.txt_naziv.TabIndex = 1
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 64)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(81, 25)
		Me.Label8.TabIndex = 32
		Me.Label8.Text = "Serija profila"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(16, 32)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(64, 25)
		Me.Label7.TabIndex = 31
		Me.Label7.Text = "Naziv"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.XCheckBox_spajanja)
		Me.Frame2.Controls.Add(Me.le_go)
		Me.Frame2.Controls.Add(Me.Line14)
		Me.Frame2.Controls.Add(Me.Line13)
		Me.Frame2.Controls.Add(Me.Line12)
		Me.Frame2.Controls.Add(Me.Line11)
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
		Me.Frame2.Location = New System.Drawing.Point(318, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(369, 385)
		Me.Frame2.TabIndex = 29
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Nacin spajanja"
		'
		'XCheckBox_spajanja
		'
		Me.XCheckBox_spajanja.AutoSize = True
		Me.XCheckBox_spajanja.Checked = True
		Me.XCheckBox_spajanja.CheckState = System.Windows.Forms.CheckState.Checked
		Me.XCheckBox_spajanja.Location = New System.Drawing.Point(72, 349)
		Me.XCheckBox_spajanja.Name = "XCheckBox_spajanja"
		Me.XCheckBox_spajanja.Size = New System.Drawing.Size(193, 18)
		Me.XCheckBox_spajanja.TabIndex = 29
		Me.XCheckBox_spajanja.Text = "Automatsko popunjavanje spajanja"
		Me.XCheckBox_spajanja.UseVisualStyleBackColor = True
		'
		'le_go
		'
		Me.le_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.le_go.Cursor = System.Windows.Forms.Cursors.Default
		Me.le_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.le_go.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.le_go.ForeColor = System.Drawing.Color.Black
		Me.le_go.Location = New System.Drawing.Point(24, 80)
		Me.le_go.Name = "le_go"
		Me.le_go.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.le_go.Size = New System.Drawing.Size(41, 22)
		Me.le_go.TabIndex = 10
		'
		'Line14
		'
		Me.Line14.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line14.Location = New System.Drawing.Point(72, 128)
		Me.Line14.Name = "Line14"
		Me.Line14.Size = New System.Drawing.Size(176, 1)
		Me.Line14.TabIndex = 41
		'
		'Line13
		'
		Me.Line13.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line13.Location = New System.Drawing.Point(72, 152)
		Me.Line13.Name = "Line13"
		Me.Line13.Size = New System.Drawing.Size(176, 1)
		Me.Line13.TabIndex = 42
		'
		'Line12
		'
		Me.Line12.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line12.Location = New System.Drawing.Point(272, 80)
		Me.Line12.Name = "Line12"
		Me.Line12.Size = New System.Drawing.Size(1, 200)
		Me.Line12.TabIndex = 43
		'
		'Line11
		'
		Me.Line11.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line11.Location = New System.Drawing.Point(248, 80)
		Me.Line11.Name = "Line11"
		Me.Line11.Size = New System.Drawing.Size(1, 200)
		Me.Line11.TabIndex = 44
		'
		'Line8
		'
		Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line8.Location = New System.Drawing.Point(72, 80)
		Me.Line8.Name = "Line8"
		Me.Line8.Size = New System.Drawing.Size(1, 200)
		Me.Line8.TabIndex = 45
		'
		'Line7
		'
		Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line7.Location = New System.Drawing.Point(296, 80)
		Me.Line7.Name = "Line7"
		Me.Line7.Size = New System.Drawing.Size(1, 200)
		Me.Line7.TabIndex = 46
		'
		'Line6
		'
		Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line6.Location = New System.Drawing.Point(72, 280)
		Me.Line6.Name = "Line6"
		Me.Line6.Size = New System.Drawing.Size(224, 1)
		Me.Line6.TabIndex = 47
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line5.Location = New System.Drawing.Point(72, 80)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(224, 1)
		Me.Line5.TabIndex = 48
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line4.Location = New System.Drawing.Point(56, 296)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(256, 1)
		Me.Line4.TabIndex = 49
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line3.Location = New System.Drawing.Point(312, 64)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 232)
		Me.Line3.TabIndex = 50
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line2.Location = New System.Drawing.Point(56, 64)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 232)
		Me.Line2.TabIndex = 51
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(56, 64)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(256, 1)
		Me.Line1.TabIndex = 52
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(702, 471)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(228, 18)
		Me.Label10.TabIndex = 40
		Me.Label10.Text = "PR - do kraja"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(702, 451)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(228, 20)
		Me.Label12.TabIndex = 39
		Me.Label12.Text = "UP - upusteno"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(702, 491)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(238, 19)
		Me.Label11.TabIndex = 38
		Me.Label11.Text = "NA - nalezuce"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(702, 432)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(238, 19)
		Me.Label9.TabIndex = 37
		Me.Label9.Text = "KO - koso"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, System.Byte), Integer), CType(CType(0, System.Byte), Integer), CType(CType(0, System.Byte), Integer))
		Me.Label13.Location = New System.Drawing.Point(702, 411)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(238, 21)
		Me.Label13.TabIndex = 36
		Me.Label13.Text = "SPAJANJA"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.XCheckBox_profili)
		Me.Frame1.Controls.Add(Me.cmb_precka)
		Me.Frame1.Controls.Add(Me.cmb_desno)
		Me.Frame1.Controls.Add(Me.cmb_stub)
		Me.Frame1.Controls.Add(Me.cmb_dole)
		Me.Frame1.Controls.Add(Me.cmb_levo)
		Me.Frame1.Controls.Add(Me.cmb_gore)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 112)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(300, 281)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Profili"
		'
		'XCheckBox_profili
		'
		Me.XCheckBox_profili.AutoSize = True
		Me.XCheckBox_profili.Checked = True
		Me.XCheckBox_profili.CheckState = System.Windows.Forms.CheckState.Checked
		Me.XCheckBox_profili.Location = New System.Drawing.Point(64, 245)
		Me.XCheckBox_profili.Name = "XCheckBox_profili"
		Me.XCheckBox_profili.Size = New System.Drawing.Size(183, 18)
		Me.XCheckBox_profili.TabIndex = 53
		Me.XCheckBox_profili.Text = "Automatsko popunjavanje profila"
		Me.XCheckBox_profili.UseVisualStyleBackColor = True
		'
		'cmb_precka
		'
		Me.cmb_precka.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_precka.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_precka.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_precka.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_precka.ForeColor = System.Drawing.Color.Black
		Me.cmb_precka.Location = New System.Drawing.Point(64, 207)
		Me.cmb_precka.Name = "cmb_precka"
		Me.cmb_precka.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_precka.Size = New System.Drawing.Size(222, 22)
		Me.cmb_precka.Sorted = True
		Me.cmb_precka.TabIndex = 8
		'
		'cmb_desno
		'
		Me.cmb_desno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_desno.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_desno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_desno.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_desno.ForeColor = System.Drawing.Color.Black
		Me.cmb_desno.Location = New System.Drawing.Point(64, 127)
		Me.cmb_desno.Name = "cmb_desno"
		Me.cmb_desno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_desno.Size = New System.Drawing.Size(222, 22)
		Me.cmb_desno.Sorted = True
		Me.cmb_desno.TabIndex = 6
		'
		'cmb_stub
		'
		Me.cmb_stub.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_stub.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_stub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_stub.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_stub.ForeColor = System.Drawing.Color.Black
		Me.cmb_stub.Location = New System.Drawing.Point(64, 175)
		Me.cmb_stub.Name = "cmb_stub"
		Me.cmb_stub.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_stub.Size = New System.Drawing.Size(222, 22)
		Me.cmb_stub.Sorted = True
		Me.cmb_stub.TabIndex = 7
		'
		'cmb_dole
		'
		Me.cmb_dole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_dole.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_dole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_dole.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_dole.ForeColor = System.Drawing.Color.Black
		Me.cmb_dole.Location = New System.Drawing.Point(64, 63)
		Me.cmb_dole.Name = "cmb_dole"
		Me.cmb_dole.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_dole.Size = New System.Drawing.Size(222, 22)
		Me.cmb_dole.Sorted = True
		Me.cmb_dole.TabIndex = 4
		'
		'cmb_levo
		'
		Me.cmb_levo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_levo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_levo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_levo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_levo.ForeColor = System.Drawing.Color.Black
		Me.cmb_levo.Location = New System.Drawing.Point(64, 95)
		Me.cmb_levo.Name = "cmb_levo"
		Me.cmb_levo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_levo.Size = New System.Drawing.Size(222, 22)
		Me.cmb_levo.Sorted = True
		Me.cmb_levo.TabIndex = 5
		'
		'cmb_gore
		'
		Me.cmb_gore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(194, System.Byte), Integer), CType(CType(194, System.Byte), Integer))
		Me.cmb_gore.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_gore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_gore.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_gore.ForeColor = System.Drawing.Color.Black
		Me.cmb_gore.Location = New System.Drawing.Point(64, 31)
		Me.cmb_gore.Name = "cmb_gore"
		Me.cmb_gore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_gore.Size = New System.Drawing.Size(222, 22)
		Me.cmb_gore.Sorted = True
		Me.cmb_gore.TabIndex = 3
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 207)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(49, 17)
		Me.Label6.TabIndex = 28
		Me.Label6.Text = "Precka"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 175)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(49, 17)
		Me.Label5.TabIndex = 27
		Me.Label5.Text = "Stub"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 127)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(49, 24)
		Me.Label4.TabIndex = 26
		Me.Label4.Text = "Desni"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 95)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(41, 24)
		Me.Label3.TabIndex = 25
		Me.Label3.Text = "Levi"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 63)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(49, 24)
		Me.Label2.TabIndex = 24
		Me.Label2.Text = "Donji"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 31)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(48, 24)
		Me.Label1.TabIndex = 23
		Me.Label1.Text = "Gornji"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(702, 240)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(152, 17)
		Me.Label14.TabIndex = 42
		Me.Label14.Text = "Izvodjenja"
		'
		'lblStakla
		'
		Me.lblStakla.BackColor = System.Drawing.SystemColors.Control
		Me.lblStakla.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStakla.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStakla.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStakla.Location = New System.Drawing.Point(702, 112)
		Me.lblStakla.Name = "lblStakla"
		Me.lblStakla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStakla.Size = New System.Drawing.Size(145, 17)
		Me.lblStakla.TabIndex = 34
		Me.lblStakla.Text = "Stakla za fiksni okvir"
		'
		'lst_sis
		'
		Me.lst_sis.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_sis.FullRowSelect = True
		Me.lst_sis.GridLines = True
		Me.lst_sis.HideSelection = False
		Me.lst_sis.Location = New System.Drawing.Point(8, 416)
		Me.lst_sis.MultiSelect = False
		Me.lst_sis.Name = "lst_sis"
		Me.lst_sis.Size = New System.Drawing.Size(679, 142)
		Me.lst_sis.TabIndex = 45
		Me.lst_sis.UseCompatibleStateImageBehavior = False
		Me.lst_sis.View = System.Windows.Forms.View.Details
		'
		'btnKopiraj
		'
		Me.btnKopiraj.BackColor = System.Drawing.SystemColors.Control
		Me.btnKopiraj.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnKopiraj.Enabled = False
		Me.btnKopiraj.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnKopiraj.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnKopiraj.Location = New System.Drawing.Point(702, 534)
		Me.btnKopiraj.Name = "btnKopiraj"
		Me.btnKopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnKopiraj.Size = New System.Drawing.Size(158, 24)
		Me.btnKopiraj.TabIndex = 44
		Me.btnKopiraj.Text = "Kopiraj podatke"
		Me.btnKopiraj.UseVisualStyleBackColor = False
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(8, 400)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(496, 17)
		Me.Label15.TabIndex = 43
		Me.Label15.Text = "Dosad definisane konstrukcije rama"
		'
		'Sistemi_ram
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(952, 573)
		Me.ControlBox = False
		Me.Controls.Add(Me.lst_sis)
		Me.Controls.Add(Me.btnKopiraj)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.Label15)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.lst_izvodjenja)
		Me.Controls.Add(Me.btn_dod_prof)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.lst_stakla)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me.cmb_zatvori)
		Me.Controls.Add(Me.st_do)
		Me.Controls.Add(Me.st_go)
		Me.Controls.Add(Me.pr_de)
		Me.Controls.Add(Me.pr_le)
		Me.Controls.Add(Me.do_de)
		Me.Controls.Add(Me.de_do)
		Me.Controls.Add(Me.do_le)
		Me.Controls.Add(Me.le_do)
		Me.Controls.Add(Me.de_go)
		Me.Controls.Add(Me.go_de)
		Me.Controls.Add(Me.go_le)
		Me.Controls.Add(Me.cmb_promeni)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label14)
		Me.Controls.Add(Me.lblStakla)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Sistemi_ram"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Sistemi rama"
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
