Partial Class Sistemi_kitlajsni
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sistemi_kitlajsni))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_dod_prof = New OPP3CustomControls.xButton()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.cmb_gore = New OPP3CustomControls.xComboBox()
		Me.cmb_levo = New OPP3CustomControls.xComboBox()
		Me.cmb_dole = New OPP3CustomControls.xComboBox()
		Me.cmb_desno = New OPP3CustomControls.xComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cmb_zatvori = New OPP3CustomControls.xButton()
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
		Me.le_go = New OPP3CustomControls.xComboBox()
		Me.Line8 = New System.Windows.Forms.Label()
		Me.Line7 = New System.Windows.Forms.Label()
		Me.Line6 = New System.Windows.Forms.Label()
		Me.Line5 = New System.Windows.Forms.Label()
		Me.Line4 = New System.Windows.Forms.Label()
		Me.Line3 = New System.Windows.Forms.Label()
		Me.Line2 = New System.Windows.Forms.Label()
		Me.Line1 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Frame1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_dod_prof
		'
		Me.btn_dod_prof.BackColor = System.Drawing.SystemColors.Control
		Me.btn_dod_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_dod_prof.Enabled = False
		Me.btn_dod_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_dod_prof.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_dod_prof.Location = New System.Drawing.Point(725, 204)
		Me.btn_dod_prof.Name = "btn_dod_prof"
		Me.btn_dod_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_dod_prof.Size = New System.Drawing.Size(153, 25)
		Me.btn_dod_prof.TabIndex = 30
		Me.btn_dod_prof.Text = "Opreme"
		Me.btn_dod_prof.UseVisualStyleBackColor = False
		Me.btn_dod_prof.Visible = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmb_gore)
		Me.Frame1.Controls.Add(Me.cmb_levo)
		Me.Frame1.Controls.Add(Me.cmb_dole)
		Me.Frame1.Controls.Add(Me.cmb_desno)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 112)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(328, 234)
		Me.Frame1.TabIndex = 21
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Kitlajsne"
		'
		'cmb_gore
		'
		Me.cmb_gore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_gore.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_gore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_gore.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_gore.ForeColor = System.Drawing.Color.Black
		Me.cmb_gore.Location = New System.Drawing.Point(64, 32)
		Me.cmb_gore.Name = "cmb_gore"
		Me.cmb_gore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_gore.Size = New System.Drawing.Size(250, 22)
		Me.cmb_gore.Sorted = True
		Me.cmb_gore.TabIndex = 25
		'
		'cmb_levo
		'
		Me.cmb_levo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_levo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_levo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_levo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_levo.ForeColor = System.Drawing.Color.Black
		Me.cmb_levo.Location = New System.Drawing.Point(64, 128)
		Me.cmb_levo.Name = "cmb_levo"
		Me.cmb_levo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_levo.Size = New System.Drawing.Size(250, 22)
		Me.cmb_levo.Sorted = True
		Me.cmb_levo.TabIndex = 24
		'
		'cmb_dole
		'
		Me.cmb_dole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_dole.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_dole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_dole.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_dole.ForeColor = System.Drawing.Color.Black
		Me.cmb_dole.Location = New System.Drawing.Point(64, 80)
		Me.cmb_dole.Name = "cmb_dole"
		Me.cmb_dole.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_dole.Size = New System.Drawing.Size(250, 22)
		Me.cmb_dole.Sorted = True
		Me.cmb_dole.TabIndex = 23
		'
		'cmb_desno
		'
		Me.cmb_desno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_desno.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_desno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_desno.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_desno.ForeColor = System.Drawing.Color.Black
		Me.cmb_desno.Location = New System.Drawing.Point(64, 176)
		Me.cmb_desno.Name = "cmb_desno"
		Me.cmb_desno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_desno.Size = New System.Drawing.Size(250, 22)
		Me.cmb_desno.Sorted = True
		Me.cmb_desno.TabIndex = 22
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(48, 24)
		Me.Label1.TabIndex = 29
		Me.Label1.Text = "Gornja"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 80)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(49, 24)
		Me.Label2.TabIndex = 28
		Me.Label2.Text = "Donja"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 128)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(41, 24)
		Me.Label3.TabIndex = 27
		Me.Label3.Text = "Leva"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 176)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(49, 24)
		Me.Label4.TabIndex = 26
		Me.Label4.Text = "Desna"
		'
		'cmb_zatvori
		'
		Me.cmb_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.cmb_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmb_zatvori.Location = New System.Drawing.Point(725, 71)
		Me.cmb_zatvori.Name = "cmb_zatvori"
		Me.cmb_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_zatvori.Size = New System.Drawing.Size(153, 25)
		Me.cmb_zatvori.TabIndex = 11
		Me.cmb_zatvori.Text = "Odustani / Zatvori"
		Me.cmb_zatvori.UseVisualStyleBackColor = False
		'
		'do_de
		'
		Me.do_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.do_de.Cursor = System.Windows.Forms.Cursors.Default
		Me.do_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.do_de.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.do_de.ForeColor = System.Drawing.Color.Black
		Me.do_de.Location = New System.Drawing.Point(601, 296)
		Me.do_de.Name = "do_de"
		Me.do_de.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.do_de.Size = New System.Drawing.Size(41, 22)
		Me.do_de.TabIndex = 9
		'
		'de_do
		'
		Me.de_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.de_do.Cursor = System.Windows.Forms.Cursors.Default
		Me.de_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.de_do.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.de_do.ForeColor = System.Drawing.Color.Black
		Me.de_do.Location = New System.Drawing.Point(649, 264)
		Me.de_do.Name = "de_do"
		Me.de_do.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.de_do.Size = New System.Drawing.Size(41, 22)
		Me.de_do.TabIndex = 8
		'
		'do_le
		'
		Me.do_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.do_le.Cursor = System.Windows.Forms.Cursors.Default
		Me.do_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.do_le.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.do_le.ForeColor = System.Drawing.Color.Black
		Me.do_le.Location = New System.Drawing.Point(417, 296)
		Me.do_le.Name = "do_le"
		Me.do_le.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.do_le.Size = New System.Drawing.Size(41, 22)
		Me.do_le.TabIndex = 7
		'
		'le_do
		'
		Me.le_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.le_do.Cursor = System.Windows.Forms.Cursors.Default
		Me.le_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.le_do.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.le_do.ForeColor = System.Drawing.Color.Black
		Me.le_do.Location = New System.Drawing.Point(369, 264)
		Me.le_do.Name = "le_do"
		Me.le_do.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.le_do.Size = New System.Drawing.Size(41, 22)
		Me.le_do.TabIndex = 6
		'
		'de_go
		'
		Me.de_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.de_go.Cursor = System.Windows.Forms.Cursors.Default
		Me.de_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.de_go.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.de_go.ForeColor = System.Drawing.Color.Black
		Me.de_go.Location = New System.Drawing.Point(649, 88)
		Me.de_go.Name = "de_go"
		Me.de_go.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.de_go.Size = New System.Drawing.Size(41, 22)
		Me.de_go.TabIndex = 5
		'
		'go_de
		'
		Me.go_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.go_de.Cursor = System.Windows.Forms.Cursors.Default
		Me.go_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.go_de.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.go_de.ForeColor = System.Drawing.Color.Black
		Me.go_de.Location = New System.Drawing.Point(601, 56)
		Me.go_de.Name = "go_de"
		Me.go_de.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.go_de.Size = New System.Drawing.Size(41, 22)
		Me.go_de.TabIndex = 4
		'
		'go_le
		'
		Me.go_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.go_le.Cursor = System.Windows.Forms.Cursors.Default
		Me.go_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.go_le.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.go_le.ForeColor = System.Drawing.Color.Black
		Me.go_le.Location = New System.Drawing.Point(417, 56)
		Me.go_le.Name = "go_le"
		Me.go_le.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.go_le.Size = New System.Drawing.Size(41, 22)
		Me.go_le.TabIndex = 2
		'
		'cmb_promeni
		'
		Me.cmb_promeni.BackColor = System.Drawing.SystemColors.Control
		Me.cmb_promeni.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_promeni.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_promeni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmb_promeni.Location = New System.Drawing.Point(725, 15)
		Me.cmb_promeni.Name = "cmb_promeni"
		Me.cmb_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_promeni.Size = New System.Drawing.Size(153, 49)
		Me.cmb_promeni.TabIndex = 10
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
		Me.Frame3.Size = New System.Drawing.Size(328, 97)
		Me.Frame3.TabIndex = 13
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Osnovni podaci"
		'
		'cmb_grp_prof
		'
		Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_prof.Location = New System.Drawing.Point(104, 64)
		Me.cmb_grp_prof.Name = "cmb_grp_prof"
		Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_prof.Size = New System.Drawing.Size(210, 22)
		Me.cmb_grp_prof.Sorted = True
		Me.cmb_grp_prof.TabIndex = 1
		'
		'txt_naziv
		'
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(104, 32)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(210, 20)
		Me.txt_naziv.TabIndex = 0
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
		Me.Label8.TabIndex = 15
		Me.Label8.Text = "Serija profila"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 32)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(72, 25)
		Me.Label7.TabIndex = 14
		Me.Label7.Text = "Naziv"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.le_go)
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
		Me.Frame2.Location = New System.Drawing.Point(345, 8)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(369, 338)
		Me.Frame2.TabIndex = 12
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Nacin spajanja"
		'
		'le_go
		'
		Me.le_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.le_go.Cursor = System.Windows.Forms.Cursors.Default
		Me.le_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.le_go.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.le_go.ForeColor = System.Drawing.Color.Black
		Me.le_go.Location = New System.Drawing.Point(24, 80)
		Me.le_go.Name = "le_go"
		Me.le_go.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.le_go.Size = New System.Drawing.Size(41, 22)
		Me.le_go.TabIndex = 3
		'
		'Line8
		'
		Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line8.Location = New System.Drawing.Point(72, 80)
		Me.Line8.Name = "Line8"
		Me.Line8.Size = New System.Drawing.Size(1, 200)
		Me.Line8.TabIndex = 4
		'
		'Line7
		'
		Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line7.Location = New System.Drawing.Point(296, 80)
		Me.Line7.Name = "Line7"
		Me.Line7.Size = New System.Drawing.Size(1, 200)
		Me.Line7.TabIndex = 5
		'
		'Line6
		'
		Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line6.Location = New System.Drawing.Point(72, 280)
		Me.Line6.Name = "Line6"
		Me.Line6.Size = New System.Drawing.Size(224, 1)
		Me.Line6.TabIndex = 6
		'
		'Line5
		'
		Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line5.Location = New System.Drawing.Point(72, 80)
		Me.Line5.Name = "Line5"
		Me.Line5.Size = New System.Drawing.Size(224, 1)
		Me.Line5.TabIndex = 7
		'
		'Line4
		'
		Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line4.Location = New System.Drawing.Point(56, 296)
		Me.Line4.Name = "Line4"
		Me.Line4.Size = New System.Drawing.Size(256, 1)
		Me.Line4.TabIndex = 8
		'
		'Line3
		'
		Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line3.Location = New System.Drawing.Point(312, 64)
		Me.Line3.Name = "Line3"
		Me.Line3.Size = New System.Drawing.Size(1, 232)
		Me.Line3.TabIndex = 9
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line2.Location = New System.Drawing.Point(56, 64)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(1, 232)
		Me.Line2.TabIndex = 10
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(56, 64)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(256, 1)
		Me.Line1.TabIndex = 11
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(725, 329)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(152, 17)
		Me.Label11.TabIndex = 18
		Me.Label11.Text = "NA - nalezuce"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label13.Location = New System.Drawing.Point(725, 257)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(152, 25)
		Me.Label13.TabIndex = 20
		Me.Label13.Text = "SPAJANJA"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(725, 313)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(152, 16)
		Me.Label12.TabIndex = 19
		Me.Label12.Text = "UP - upusteno"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(725, 297)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(152, 17)
		Me.Label10.TabIndex = 17
		Me.Label10.Text = "PR - do kraja"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(725, 281)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(152, 17)
		Me.Label9.TabIndex = 16
		Me.Label9.Text = "KO - koso"
		'
		'Sistemi_kitlajsni
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(889, 358)
		Me.ControlBox = False
		Me.Controls.Add(Me.btn_dod_prof)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmb_zatvori)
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
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.Label9)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 14)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Sistemi_kitlajsni"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Sistemi kitlajsni"
		Me.Frame1.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	'UPGRADE_NOTE: Form overrides dispose to clean up component list. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A198E8FE-1CC5-479C-ADDB-09715C53FE44"'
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_dod_prof As OPP3CustomControls.xButton
    Public WithEvents cmb_gore As OPP3CustomControls.xComboBox
    Public WithEvents cmb_levo As OPP3CustomControls.xComboBox
    Public WithEvents cmb_dole As OPP3CustomControls.xComboBox
    Public WithEvents cmb_desno As OPP3CustomControls.xComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmb_zatvori As OPP3CustomControls.xButton
    Public WithEvents do_de As OPP3CustomControls.xComboBox
    Public WithEvents de_do As OPP3CustomControls.xComboBox
    Public WithEvents do_le As OPP3CustomControls.xComboBox
    Public WithEvents le_do As OPP3CustomControls.xComboBox
    Public WithEvents de_go As OPP3CustomControls.xComboBox
    Public WithEvents go_de As OPP3CustomControls.xComboBox
    Public WithEvents go_le As OPP3CustomControls.xComboBox
    Public WithEvents cmb_promeni As OPP3CustomControls.xButton
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents le_go As OPP3CustomControls.xComboBox
    Public WithEvents Line8 As System.Windows.Forms.Label
    Public WithEvents Line7 As System.Windows.Forms.Label
    Public WithEvents Line6 As System.Windows.Forms.Label
    Public WithEvents Line5 As System.Windows.Forms.Label
    Public WithEvents Line4 As System.Windows.Forms.Label
    Public WithEvents Line3 As System.Windows.Forms.Label
    Public WithEvents Line2 As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
#End Region
End Class
