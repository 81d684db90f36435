Partial Friend Class Sistemi_kr
    Inherits LocalizedForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sistemi_kr))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.lst_izvodjenja = New OPP3CustomControls.xListBox()
        Me.btn_dod_prof = New OPP3CustomControls.xButton()
        Me.lst_stakla = New OPP3CustomControls.xListBox()
        Me.cmb_zatvori = New OPP3CustomControls.xButton()
        Me.lst_do = New OPP3CustomControls.xComboBox()
        Me.lst_go = New OPP3CustomControls.xComboBox()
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
        Me.Line10 = New System.Windows.Forms.Label()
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
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.XCheckBox_profili = New OPP3CustomControls.xCheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.XTextBox_podizanje2OTV = New OPP3CustomControls.xTextBox()
        Me.cmb_lstub = New OPP3CustomControls.xComboBox()
        Me.cmb_ob2 = New OPP3CustomControls.xComboBox()
        Me.cmb_desno = New OPP3CustomControls.xComboBox()
        Me.cmb_ob1 = New OPP3CustomControls.xComboBox()
        Me.cmb_dole = New OPP3CustomControls.xComboBox()
        Me.cmb_levo = New OPP3CustomControls.xComboBox()
        Me.cmb_gore = New OPP3CustomControls.xComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.S = New System.Windows.Forms.Label()
        Me.Line9 = New System.Windows.Forms.Label()
        Me.lst_sis = New System.Windows.Forms.ListView()
        Me.btnKopiraj = New OPP3CustomControls.xButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'lst_izvodjenja
        '
        Me.lst_izvodjenja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_izvodjenja.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_izvodjenja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_izvodjenja.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_izvodjenja.HorizontalScrollbar = True
        Me.lst_izvodjenja.ItemHeight = 14
        Me.lst_izvodjenja.Location = New System.Drawing.Point(738, 262)
        Me.lst_izvodjenja.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.lst_izvodjenja.Name = "lst_izvodjenja"
        Me.lst_izvodjenja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_izvodjenja.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_izvodjenja.Size = New System.Drawing.Size(237, 116)
        Me.lst_izvodjenja.Sorted = True
        Me.lst_izvodjenja.TabIndex = 24
        '
        'btn_dod_prof
        '
        Me.btn_dod_prof.BackColor = System.Drawing.SystemColors.Control
        Me.btn_dod_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_dod_prof.Enabled = False
        Me.btn_dod_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_dod_prof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_dod_prof.Location = New System.Drawing.Point(808, 401)
        Me.btn_dod_prof.Name = "btn_dod_prof"
        Me.btn_dod_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_dod_prof.Size = New System.Drawing.Size(166, 25)
        Me.btn_dod_prof.TabIndex = 25
        Me.btn_dod_prof.Text = "Opreme"
        Me.btn_dod_prof.UseVisualStyleBackColor = False
        '
        'lst_stakla
        '
        Me.lst_stakla.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_stakla.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_stakla.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_stakla.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_stakla.HorizontalScrollbar = True
        Me.lst_stakla.ItemHeight = 14
        Me.lst_stakla.Location = New System.Drawing.Point(738, 127)
        Me.lst_stakla.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.lst_stakla.Name = "lst_stakla"
        Me.lst_stakla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_stakla.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_stakla.Size = New System.Drawing.Size(237, 116)
        Me.lst_stakla.Sorted = True
        Me.lst_stakla.TabIndex = 23
        '
        'cmb_zatvori
        '
        Me.cmb_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.cmb_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb_zatvori.Location = New System.Drawing.Point(809, 69)
        Me.cmb_zatvori.Name = "cmb_zatvori"
        Me.cmb_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_zatvori.Size = New System.Drawing.Size(166, 25)
        Me.cmb_zatvori.TabIndex = 22
        Me.cmb_zatvori.Text = "Odustani / Zatvori"
        Me.cmb_zatvori.UseVisualStyleBackColor = False
        '
        'lst_do
        '
        Me.lst_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_do.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lst_do.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_do.ForeColor = System.Drawing.Color.Black
        Me.lst_do.Location = New System.Drawing.Point(536, 256)
        Me.lst_do.Name = "lst_do"
        Me.lst_do.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_do.Size = New System.Drawing.Size(41, 22)
        Me.lst_do.TabIndex = 20
        '
        'lst_go
        '
        Me.lst_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_go.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lst_go.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_go.ForeColor = System.Drawing.Color.Black
        Me.lst_go.Location = New System.Drawing.Point(536, 96)
        Me.lst_go.Name = "lst_go"
        Me.lst_go.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_go.Size = New System.Drawing.Size(41, 22)
        Me.lst_go.TabIndex = 19
        '
        'do_de
        '
        Me.do_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.do_de.Cursor = System.Windows.Forms.Cursors.Default
        Me.do_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.do_de.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.do_de.ForeColor = System.Drawing.Color.Black
        Me.do_de.Location = New System.Drawing.Point(579, 296)
        Me.do_de.Name = "do_de"
        Me.do_de.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.do_de.Size = New System.Drawing.Size(41, 22)
        Me.do_de.TabIndex = 18
        '
        'de_do
        '
        Me.de_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.de_do.Cursor = System.Windows.Forms.Cursors.Default
        Me.de_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.de_do.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.de_do.ForeColor = System.Drawing.Color.Black
        Me.de_do.Location = New System.Drawing.Point(653, 265)
        Me.de_do.Name = "de_do"
        Me.de_do.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.de_do.Size = New System.Drawing.Size(41, 22)
        Me.de_do.TabIndex = 17
        '
        'do_le
        '
        Me.do_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.do_le.Cursor = System.Windows.Forms.Cursors.Default
        Me.do_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.do_le.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.do_le.ForeColor = System.Drawing.Color.Black
        Me.do_le.Location = New System.Drawing.Point(445, 296)
        Me.do_le.Name = "do_le"
        Me.do_le.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.do_le.Size = New System.Drawing.Size(41, 22)
        Me.do_le.TabIndex = 16
        '
        'le_do
        '
        Me.le_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.le_do.Cursor = System.Windows.Forms.Cursors.Default
        Me.le_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.le_do.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.le_do.ForeColor = System.Drawing.Color.Black
        Me.le_do.Location = New System.Drawing.Point(373, 264)
        Me.le_do.Name = "le_do"
        Me.le_do.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.le_do.Size = New System.Drawing.Size(41, 22)
        Me.le_do.TabIndex = 15
        '
        'de_go
        '
        Me.de_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.de_go.Cursor = System.Windows.Forms.Cursors.Default
        Me.de_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.de_go.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.de_go.ForeColor = System.Drawing.Color.Black
        Me.de_go.Location = New System.Drawing.Point(653, 88)
        Me.de_go.Name = "de_go"
        Me.de_go.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.de_go.Size = New System.Drawing.Size(41, 22)
        Me.de_go.TabIndex = 14
        '
        'go_de
        '
        Me.go_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.go_de.Cursor = System.Windows.Forms.Cursors.Default
        Me.go_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.go_de.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.go_de.ForeColor = System.Drawing.Color.Black
        Me.go_de.Location = New System.Drawing.Point(579, 56)
        Me.go_de.Name = "go_de"
        Me.go_de.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.go_de.Size = New System.Drawing.Size(41, 22)
        Me.go_de.TabIndex = 13
        '
        'go_le
        '
        Me.go_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.go_le.Cursor = System.Windows.Forms.Cursors.Default
        Me.go_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.go_le.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.go_le.ForeColor = System.Drawing.Color.Black
        Me.go_le.Location = New System.Drawing.Point(445, 56)
        Me.go_le.Name = "go_le"
        Me.go_le.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.go_le.Size = New System.Drawing.Size(41, 22)
        Me.go_le.TabIndex = 11
        '
        'cmb_promeni
        '
        Me.cmb_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.cmb_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmb_promeni.Location = New System.Drawing.Point(809, 12)
        Me.cmb_promeni.Name = "cmb_promeni"
        Me.cmb_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_promeni.Size = New System.Drawing.Size(166, 49)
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
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 8)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(330, 97)
        Me.Frame3.TabIndex = 29
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Osnovni podaci"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(104, 64)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(210, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 2
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(88, 32)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(226, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(88, 25)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Serija profila"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(80, 25)
        Me.Label7.TabIndex = 30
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
        Me.Frame2.Controls.Add(Me.Line10)
        Me.Frame2.Controls.Add(Me.Line11)
        Me.Frame2.Controls.Add(Me.Line8)
        Me.Frame2.Controls.Add(Me.Line7)
        Me.Frame2.Controls.Add(Me.Line6)
        Me.Frame2.Controls.Add(Me.Line5)
        Me.Frame2.Controls.Add(Me.Line4)
        Me.Frame2.Controls.Add(Me.Line3)
        Me.Frame2.Controls.Add(Me.Line2)
        Me.Frame2.Controls.Add(Me.Line1)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(349, 8)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(373, 437)
        Me.Frame2.TabIndex = 28
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Nacin spajanja"
        '
        'XCheckBox_spajanja
        '
        Me.XCheckBox_spajanja.AutoSize = True
        Me.XCheckBox_spajanja.Checked = True
        Me.XCheckBox_spajanja.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XCheckBox_spajanja.Location = New System.Drawing.Point(59, 400)
        Me.XCheckBox_spajanja.Name = "XCheckBox_spajanja"
        Me.XCheckBox_spajanja.Size = New System.Drawing.Size(193, 18)
        Me.XCheckBox_spajanja.TabIndex = 54
        Me.XCheckBox_spajanja.Text = "Automatsko popunjavanje spajanja"
        Me.XCheckBox_spajanja.UseVisualStyleBackColor = True
        '
        'le_go
        '
        Me.le_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.le_go.Cursor = System.Windows.Forms.Cursors.Default
        Me.le_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.le_go.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.le_go.ForeColor = System.Drawing.Color.Black
        Me.le_go.Location = New System.Drawing.Point(24, 80)
        Me.le_go.Name = "le_go"
        Me.le_go.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.le_go.Size = New System.Drawing.Size(41, 22)
        Me.le_go.TabIndex = 12
        '
        'Line14
        '
        Me.Line14.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line14.Location = New System.Drawing.Point(200, 256)
        Me.Line14.Name = "Line14"
        Me.Line14.Size = New System.Drawing.Size(1, 24)
        Me.Line14.TabIndex = 41
        '
        'Line13
        '
        Me.Line13.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line13.Location = New System.Drawing.Point(200, 216)
        Me.Line13.Name = "Line13"
        Me.Line13.Size = New System.Drawing.Size(1, 24)
        Me.Line13.TabIndex = 42
        '
        'Line12
        '
        Me.Line12.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line12.Location = New System.Drawing.Point(200, 176)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(1, 24)
        Me.Line12.TabIndex = 43
        '
        'Line10
        '
        Me.Line10.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line10.Location = New System.Drawing.Point(200, 136)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(1, 24)
        Me.Line10.TabIndex = 44
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line11.Location = New System.Drawing.Point(200, 80)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(1, 40)
        Me.Line11.TabIndex = 45
        '
        'Line8
        '
        Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Location = New System.Drawing.Point(72, 80)
        Me.Line8.Name = "Line8"
        Me.Line8.Size = New System.Drawing.Size(1, 200)
        Me.Line8.TabIndex = 46
        '
        'Line7
        '
        Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line7.Location = New System.Drawing.Point(296, 80)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(1, 200)
        Me.Line7.TabIndex = 47
        '
        'Line6
        '
        Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line6.Location = New System.Drawing.Point(72, 280)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(224, 1)
        Me.Line6.TabIndex = 48
        '
        'Line5
        '
        Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Location = New System.Drawing.Point(72, 80)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(224, 1)
        Me.Line5.TabIndex = 49
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line4.Location = New System.Drawing.Point(56, 296)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(256, 1)
        Me.Line4.TabIndex = 50
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(312, 64)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 232)
        Me.Line3.TabIndex = 51
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(56, 64)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 232)
        Me.Line2.TabIndex = 52
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(56, 64)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(256, 1)
        Me.Line1.TabIndex = 53
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(738, 497)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(236, 20)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "PR - do kraja"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(738, 517)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(236, 18)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "UP - upusteno"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(738, 478)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(236, 19)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "KO - koso"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(738, 454)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(236, 17)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "SPAJANJA"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(738, 538)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(237, 19)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "NA - nalezuce"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.XCheckBox_profili)
        Me.Frame1.Controls.Add(Me.Label16)
        Me.Frame1.Controls.Add(Me.XTextBox_podizanje2OTV)
        Me.Frame1.Controls.Add(Me.cmb_lstub)
        Me.Frame1.Controls.Add(Me.cmb_ob2)
        Me.Frame1.Controls.Add(Me.cmb_desno)
        Me.Frame1.Controls.Add(Me.cmb_ob1)
        Me.Frame1.Controls.Add(Me.cmb_dole)
        Me.Frame1.Controls.Add(Me.cmb_levo)
        Me.Frame1.Controls.Add(Me.cmb_gore)
        Me.Frame1.Controls.Add(Me.Label14)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 112)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(330, 333)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Profili"
        '
        'XCheckBox_profili
        '
        Me.XCheckBox_profili.AutoSize = True
        Me.XCheckBox_profili.Checked = True
        Me.XCheckBox_profili.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XCheckBox_profili.Location = New System.Drawing.Point(64, 296)
        Me.XCheckBox_profili.Name = "XCheckBox_profili"
        Me.XCheckBox_profili.Size = New System.Drawing.Size(183, 18)
        Me.XCheckBox_profili.TabIndex = 54
        Me.XCheckBox_profili.Text = "Automatsko popunjavanje profila"
        Me.XCheckBox_profili.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(28, 224)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(187, 24)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Podizanje 2 OTV"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XTextBox_podizanje2OTV
        '
        Me.XTextBox_podizanje2OTV.AcceptsReturn = True
        Me.XTextBox_podizanje2OTV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.XTextBox_podizanje2OTV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XTextBox_podizanje2OTV.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XTextBox_podizanje2OTV.ForeColor = System.Drawing.Color.Black
        Me.XTextBox_podizanje2OTV.Location = New System.Drawing.Point(221, 224)
        Me.XTextBox_podizanje2OTV.Mandatory = True
        Me.XTextBox_podizanje2OTV.MaxLength = 0
        Me.XTextBox_podizanje2OTV.Name = "XTextBox_podizanje2OTV"
        Me.XTextBox_podizanje2OTV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XTextBox_podizanje2OTV.Size = New System.Drawing.Size(77, 20)
        Me.XTextBox_podizanje2OTV.TabIndex = 9
        Me.XTextBox_podizanje2OTV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmb_lstub
        '
        Me.cmb_lstub.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_lstub.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_lstub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_lstub.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_lstub.ForeColor = System.Drawing.Color.Black
        Me.cmb_lstub.Location = New System.Drawing.Point(64, 258)
        Me.cmb_lstub.Name = "cmb_lstub"
        Me.cmb_lstub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_lstub.Size = New System.Drawing.Size(250, 22)
        Me.cmb_lstub.Sorted = True
        Me.cmb_lstub.TabIndex = 10
        '
        'cmb_ob2
        '
        Me.cmb_ob2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_ob2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ob2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ob2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ob2.ForeColor = System.Drawing.Color.Black
        Me.cmb_ob2.Location = New System.Drawing.Point(64, 192)
        Me.cmb_ob2.Name = "cmb_ob2"
        Me.cmb_ob2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ob2.Size = New System.Drawing.Size(250, 22)
        Me.cmb_ob2.Sorted = True
        Me.cmb_ob2.TabIndex = 8
        '
        'cmb_desno
        '
        Me.cmb_desno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_desno.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_desno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_desno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_desno.ForeColor = System.Drawing.Color.Black
        Me.cmb_desno.Location = New System.Drawing.Point(64, 128)
        Me.cmb_desno.Name = "cmb_desno"
        Me.cmb_desno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_desno.Size = New System.Drawing.Size(250, 22)
        Me.cmb_desno.Sorted = True
        Me.cmb_desno.TabIndex = 6
        '
        'cmb_ob1
        '
        Me.cmb_ob1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_ob1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ob1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ob1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_ob1.ForeColor = System.Drawing.Color.Black
        Me.cmb_ob1.Location = New System.Drawing.Point(64, 160)
        Me.cmb_ob1.Name = "cmb_ob1"
        Me.cmb_ob1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ob1.Size = New System.Drawing.Size(250, 22)
        Me.cmb_ob1.Sorted = True
        Me.cmb_ob1.TabIndex = 7
        '
        'cmb_dole
        '
        Me.cmb_dole.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_dole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_dole.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_dole.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_dole.ForeColor = System.Drawing.Color.Black
        Me.cmb_dole.Location = New System.Drawing.Point(64, 64)
        Me.cmb_dole.Name = "cmb_dole"
        Me.cmb_dole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_dole.Size = New System.Drawing.Size(250, 22)
        Me.cmb_dole.Sorted = True
        Me.cmb_dole.TabIndex = 4
        '
        'cmb_levo
        '
        Me.cmb_levo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_levo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_levo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_levo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_levo.ForeColor = System.Drawing.Color.Black
        Me.cmb_levo.Location = New System.Drawing.Point(64, 96)
        Me.cmb_levo.Name = "cmb_levo"
        Me.cmb_levo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_levo.Size = New System.Drawing.Size(250, 22)
        Me.cmb_levo.Sorted = True
        Me.cmb_levo.TabIndex = 5
        '
        'cmb_gore
        '
        Me.cmb_gore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_gore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_gore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_gore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_gore.ForeColor = System.Drawing.Color.Black
        Me.cmb_gore.Location = New System.Drawing.Point(64, 32)
        Me.cmb_gore.Name = "cmb_gore"
        Me.cmb_gore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_gore.Size = New System.Drawing.Size(250, 22)
        Me.cmb_gore.Sorted = True
        Me.cmb_gore.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(16, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(41, 40)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Lazni stub"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(49, 32)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "2 OTV"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 24)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "1 OTV"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(49, 24)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Desni"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(41, 24)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Levi"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(48, 24)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Donji"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(48, 24)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Gornji"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(738, 245)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(174, 17)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Izvodjenja"
        '
        'S
        '
        Me.S.BackColor = System.Drawing.SystemColors.Control
        Me.S.Cursor = System.Windows.Forms.Cursors.Default
        Me.S.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S.ForeColor = System.Drawing.SystemColors.ControlText
        Me.S.Location = New System.Drawing.Point(738, 111)
        Me.S.Name = "S"
        Me.S.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.S.Size = New System.Drawing.Size(166, 17)
        Me.S.TabIndex = 34
        Me.S.Text = "Stakla konstrukcije krila"
        '
        'Line9
        '
        Me.Line9.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line9.Location = New System.Drawing.Point(581, 136)
        Me.Line9.Name = "Line9"
        Me.Line9.Size = New System.Drawing.Size(1, 24)
        Me.Line9.TabIndex = 43
        '
        'lst_sis
        '
        Me.lst_sis.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_sis.FullRowSelect = True
        Me.lst_sis.GridLines = True
        Me.lst_sis.HideSelection = False
        Me.lst_sis.Location = New System.Drawing.Point(8, 471)
        Me.lst_sis.MultiSelect = False
        Me.lst_sis.Name = "lst_sis"
        Me.lst_sis.Size = New System.Drawing.Size(714, 142)
        Me.lst_sis.TabIndex = 48
        Me.lst_sis.UseCompatibleStateImageBehavior = False
        Me.lst_sis.View = System.Windows.Forms.View.Details
        '
        'btnKopiraj
        '
        Me.btnKopiraj.BackColor = System.Drawing.SystemColors.Control
        Me.btnKopiraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnKopiraj.Enabled = False
        Me.btnKopiraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKopiraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnKopiraj.Location = New System.Drawing.Point(738, 589)
        Me.btnKopiraj.Name = "btnKopiraj"
        Me.btnKopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnKopiraj.Size = New System.Drawing.Size(158, 24)
        Me.btnKopiraj.TabIndex = 47
        Me.btnKopiraj.Text = "Kopiraj podatke"
        Me.btnKopiraj.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 455)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(496, 17)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "Dosad definisane konstrukcije krila"
        '
        'Sistemi_kr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(987, 629)
        Me.ControlBox = False
        Me.Controls.Add(Me.lst_sis)
        Me.Controls.Add(Me.btnKopiraj)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lst_izvodjenja)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btn_dod_prof)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lst_stakla)
        Me.Controls.Add(Me.cmb_zatvori)
        Me.Controls.Add(Me.lst_do)
        Me.Controls.Add(Me.lst_go)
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
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.S)
        Me.Controls.Add(Me.Line9)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Sistemi_kr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konstrukcije krila"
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
