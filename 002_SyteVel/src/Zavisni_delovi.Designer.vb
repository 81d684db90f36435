Partial Class Zavisni_delovi
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Zavisni_delovi))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.podaci_frame = New System.Windows.Forms.GroupBox
        Me.funkcija_frame = New System.Windows.Forms.GroupBox
        Me.lbl_crtanje_rucice = New System.Windows.Forms.Label
        Me.lbl_do = New System.Windows.Forms.Label
        Me.lbl_od = New System.Windows.Forms.Label
        Me.cmb_crtanje_rucice = New OPP3CustomControls.xComboBox
        Me.txt_do = New OPP3CustomControls.xTextBox
        Me.txt_od = New OPP3CustomControls.xTextBox
        Me.rd_pog_meh = New OPP3CustomControls.xRadioButton
        Me.rd_rucica = New OPP3CustomControls.xRadioButton
        Me.rd_nema_funkciju = New OPP3CustomControls.xRadioButton
        Me.txt_int_sifra = New OPP3CustomControls.xTextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chk_nije_vezan = New OPP3CustomControls.xRadioButton
        Me.chk_vezan = New OPP3CustomControls.xRadioButton
        Me.chk_sve_selektovano = New OPP3CustomControls.xCheckBox
        Me.lst_boje = New OPP3CustomControls.xListBox
        Me.chk_ima_boju = New OPP3CustomControls.xRadioButton
        Me.chk_nema_boju = New OPP3CustomControls.xRadioButton
        Me.btn_odustani_unos = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.txt_sifra = New OPP3CustomControls.xTextBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_grp_ok = New OPP3CustomControls.xComboBox
        Me.btn_novi_deo = New OPP3CustomControls.xButton
        Me.btn_brisanje_dela = New OPP3CustomControls.xButton
        Me.btn_cene = New OPP3CustomControls.xButton
        Me.btn_ok_pr = New OPP3CustomControls.xButton
        Me.lst_zav_del = New System.Windows.Forms.ListView
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.XFindBox1 = New OPP3CustomControls.xFindBox
        Me.podaci_frame.SuspendLayout()
        Me.funkcija_frame.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_zatvori
        '
        Me.btn_zatvori.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_zatvori.Location = New System.Drawing.Point(794, 410)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_zatvori.Size = New System.Drawing.Size(145, 27)
        Me.btn_zatvori.TabIndex = 24
        Me.btn_zatvori.Text = "Zatvori dijalog"
        Me.btn_zatvori.UseVisualStyleBackColor = False
        '
        'podaci_frame
        '
        Me.podaci_frame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.podaci_frame.BackColor = System.Drawing.SystemColors.Control
        Me.podaci_frame.Controls.Add(Me.funkcija_frame)
        Me.podaci_frame.Controls.Add(Me.txt_int_sifra)
        Me.podaci_frame.Controls.Add(Me.Frame2)
        Me.podaci_frame.Controls.Add(Me.chk_sve_selektovano)
        Me.podaci_frame.Controls.Add(Me.lst_boje)
        Me.podaci_frame.Controls.Add(Me.chk_ima_boju)
        Me.podaci_frame.Controls.Add(Me.chk_nema_boju)
        Me.podaci_frame.Controls.Add(Me.btn_odustani_unos)
        Me.podaci_frame.Controls.Add(Me.btn_unesi)
        Me.podaci_frame.Controls.Add(Me.txt_sifra)
        Me.podaci_frame.Controls.Add(Me.txt_naziv)
        Me.podaci_frame.Controls.Add(Me.Label6)
        Me.podaci_frame.Controls.Add(Me.Label5)
        Me.podaci_frame.Controls.Add(Me.Label4)
        Me.podaci_frame.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.podaci_frame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.podaci_frame.Location = New System.Drawing.Point(538, 4)
        Me.podaci_frame.Name = "podaci_frame"
        Me.podaci_frame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.podaci_frame.Size = New System.Drawing.Size(401, 400)
        Me.podaci_frame.TabIndex = 7
        Me.podaci_frame.TabStop = False
        Me.podaci_frame.Visible = False
        '
        'funkcija_frame
        '
        Me.funkcija_frame.Controls.Add(Me.lbl_crtanje_rucice)
        Me.funkcija_frame.Controls.Add(Me.lbl_do)
        Me.funkcija_frame.Controls.Add(Me.lbl_od)
        Me.funkcija_frame.Controls.Add(Me.cmb_crtanje_rucice)
        Me.funkcija_frame.Controls.Add(Me.txt_do)
        Me.funkcija_frame.Controls.Add(Me.txt_od)
        Me.funkcija_frame.Controls.Add(Me.rd_pog_meh)
        Me.funkcija_frame.Controls.Add(Me.rd_rucica)
        Me.funkcija_frame.Controls.Add(Me.rd_nema_funkciju)
        Me.funkcija_frame.Location = New System.Drawing.Point(193, 144)
        Me.funkcija_frame.Name = "funkcija_frame"
        Me.funkcija_frame.Size = New System.Drawing.Size(192, 136)
        Me.funkcija_frame.TabIndex = 29
        Me.funkcija_frame.TabStop = False
        Me.funkcija_frame.Text = "Funkcija dela"
        '
        'lbl_crtanje_rucice
        '
        Me.lbl_crtanje_rucice.Location = New System.Drawing.Point(24, 88)
        Me.lbl_crtanje_rucice.Name = "lbl_crtanje_rucice"
        Me.lbl_crtanje_rucice.Size = New System.Drawing.Size(152, 16)
        Me.lbl_crtanje_rucice.TabIndex = 8
        Me.lbl_crtanje_rucice.Text = "Nacin crtanja"
        '
        'lbl_do
        '
        Me.lbl_do.Location = New System.Drawing.Point(120, 88)
        Me.lbl_do.Name = "lbl_do"
        Me.lbl_do.Size = New System.Drawing.Size(56, 16)
        Me.lbl_do.TabIndex = 7
        Me.lbl_do.Text = "Od"
        '
        'lbl_od
        '
        Me.lbl_od.Location = New System.Drawing.Point(24, 88)
        Me.lbl_od.Name = "lbl_od"
        Me.lbl_od.Size = New System.Drawing.Size(56, 16)
        Me.lbl_od.TabIndex = 6
        Me.lbl_od.Text = "Od"
        '
        'cmb_crtanje_rucice
        '
        Me.cmb_crtanje_rucice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_crtanje_rucice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_crtanje_rucice.ForeColor = System.Drawing.Color.Black
        Me.cmb_crtanje_rucice.Location = New System.Drawing.Point(24, 104)
        Me.cmb_crtanje_rucice.Name = "cmb_crtanje_rucice"
        Me.cmb_crtanje_rucice.Size = New System.Drawing.Size(152, 22)
        Me.cmb_crtanje_rucice.TabIndex = 19
        '
        'txt_do
        '
        Me.txt_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_do.ForeColor = System.Drawing.Color.Black
        Me.txt_do.Location = New System.Drawing.Point(120, 104)
        Me.txt_do.Mandatory = True
        Me.txt_do.Name = "txt_do"
        Me.txt_do.Size = New System.Drawing.Size(56, 20)
        Me.txt_do.TabIndex = 4
        '
        'txt_od
        '
        Me.txt_od.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_od.ForeColor = System.Drawing.Color.Black
        Me.txt_od.Location = New System.Drawing.Point(24, 104)
        Me.txt_od.Mandatory = True
        Me.txt_od.Name = "txt_od"
        Me.txt_od.Size = New System.Drawing.Size(56, 20)
        Me.txt_od.TabIndex = 3
        '
        'rd_pog_meh
        '
        Me.rd_pog_meh.Location = New System.Drawing.Point(16, 64)
        Me.rd_pog_meh.Name = "rd_pog_meh"
        Me.rd_pog_meh.Size = New System.Drawing.Size(160, 24)
        Me.rd_pog_meh.TabIndex = 18
        Me.rd_pog_meh.Text = "Pogonski mehanizam"
        '
        'rd_rucica
        '
        Me.rd_rucica.Location = New System.Drawing.Point(16, 40)
        Me.rd_rucica.Name = "rd_rucica"
        Me.rd_rucica.Size = New System.Drawing.Size(160, 24)
        Me.rd_rucica.TabIndex = 17
        Me.rd_rucica.Text = "Rucica"
        '
        'rd_nema_funkciju
        '
        Me.rd_nema_funkciju.Location = New System.Drawing.Point(16, 16)
        Me.rd_nema_funkciju.Name = "rd_nema_funkciju"
        Me.rd_nema_funkciju.Size = New System.Drawing.Size(160, 24)
        Me.rd_nema_funkciju.TabIndex = 16
        Me.rd_nema_funkciju.Text = "Klasican"
        '
        'txt_int_sifra
        '
        Me.txt_int_sifra.AcceptsReturn = True
        Me.txt_int_sifra.BackColor = System.Drawing.Color.White
        Me.txt_int_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_int_sifra.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_int_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_int_sifra.Location = New System.Drawing.Point(16, 112)
        Me.txt_int_sifra.MaxLength = 0
        Me.txt_int_sifra.Name = "txt_int_sifra"
        Me.txt_int_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_int_sifra.Size = New System.Drawing.Size(221, 20)
        Me.txt_int_sifra.TabIndex = 11
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chk_nije_vezan)
        Me.Frame2.Controls.Add(Me.chk_vezan)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(193, 288)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(193, 96)
        Me.Frame2.TabIndex = 24
        Me.Frame2.TabStop = False
        '
        'chk_nije_vezan
        '
        Me.chk_nije_vezan.BackColor = System.Drawing.SystemColors.Control
        Me.chk_nije_vezan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_nije_vezan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_nije_vezan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_nije_vezan.Location = New System.Drawing.Point(16, 16)
        Me.chk_nije_vezan.Name = "chk_nije_vezan"
        Me.chk_nije_vezan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_nije_vezan.Size = New System.Drawing.Size(168, 32)
        Me.chk_nije_vezan.TabIndex = 20
        Me.chk_nije_vezan.TabStop = True
        Me.chk_nije_vezan.Text = "Nije vezan za grupu profila"
        Me.chk_nije_vezan.UseVisualStyleBackColor = False
        '
        'chk_vezan
        '
        Me.chk_vezan.BackColor = System.Drawing.SystemColors.Control
        Me.chk_vezan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_vezan.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_vezan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_vezan.Location = New System.Drawing.Point(16, 54)
        Me.chk_vezan.Name = "chk_vezan"
        Me.chk_vezan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_vezan.Size = New System.Drawing.Size(168, 32)
        Me.chk_vezan.TabIndex = 21
        Me.chk_vezan.TabStop = True
        Me.chk_vezan.Text = "Vezan za grupu profila"
        Me.chk_vezan.UseVisualStyleBackColor = False
        '
        'chk_sve_selektovano
        '
        Me.chk_sve_selektovano.BackColor = System.Drawing.SystemColors.Control
        Me.chk_sve_selektovano.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_sve_selektovano.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_sve_selektovano.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_sve_selektovano.Location = New System.Drawing.Point(16, 220)
        Me.chk_sve_selektovano.Name = "chk_sve_selektovano"
        Me.chk_sve_selektovano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_sve_selektovano.Size = New System.Drawing.Size(158, 17)
        Me.chk_sve_selektovano.TabIndex = 14
        Me.chk_sve_selektovano.Text = "Selektuj sve boje"
        Me.chk_sve_selektovano.UseVisualStyleBackColor = False
        '
        'lst_boje
        '
        Me.lst_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_boje.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_boje.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_boje.ItemHeight = 14
        Me.lst_boje.Location = New System.Drawing.Point(16, 240)
        Me.lst_boje.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_not_mandatory
        Me.lst_boje.Name = "lst_boje"
        Me.lst_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_boje.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_boje.Size = New System.Drawing.Size(164, 144)
        Me.lst_boje.TabIndex = 15
        '
        'chk_ima_boju
        '
        Me.chk_ima_boju.BackColor = System.Drawing.SystemColors.Control
        Me.chk_ima_boju.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ima_boju.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_ima_boju.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ima_boju.Location = New System.Drawing.Point(16, 176)
        Me.chk_ima_boju.Name = "chk_ima_boju"
        Me.chk_ima_boju.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ima_boju.Size = New System.Drawing.Size(158, 24)
        Me.chk_ima_boju.TabIndex = 13
        Me.chk_ima_boju.TabStop = True
        Me.chk_ima_boju.Text = "Definisan u bojama"
        Me.chk_ima_boju.UseVisualStyleBackColor = False
        '
        'chk_nema_boju
        '
        Me.chk_nema_boju.BackColor = System.Drawing.SystemColors.Control
        Me.chk_nema_boju.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_nema_boju.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_nema_boju.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_nema_boju.Location = New System.Drawing.Point(16, 152)
        Me.chk_nema_boju.Name = "chk_nema_boju"
        Me.chk_nema_boju.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_nema_boju.Size = New System.Drawing.Size(158, 24)
        Me.chk_nema_boju.TabIndex = 12
        Me.chk_nema_boju.TabStop = True
        Me.chk_nema_boju.Text = "Nema boju"
        Me.chk_nema_boju.UseVisualStyleBackColor = False
        '
        'btn_odustani_unos
        '
        Me.btn_odustani_unos.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani_unos.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani_unos.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani_unos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani_unos.Location = New System.Drawing.Point(256, 71)
        Me.btn_odustani_unos.Name = "btn_odustani_unos"
        Me.btn_odustani_unos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani_unos.Size = New System.Drawing.Size(129, 25)
        Me.btn_odustani_unos.TabIndex = 23
        Me.btn_odustani_unos.Text = "Odustani"
        Me.btn_odustani_unos.UseVisualStyleBackColor = False
        '
        'btn_unesi
        '
        Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_unesi.Location = New System.Drawing.Point(256, 32)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_unesi.Size = New System.Drawing.Size(129, 33)
        Me.btn_unesi.TabIndex = 22
        Me.btn_unesi.Text = "Unesi / Promeni"
        Me.btn_unesi.UseVisualStyleBackColor = False
        '
        'txt_sifra
        '
        Me.txt_sifra.AcceptsReturn = True
        Me.txt_sifra.BackColor = System.Drawing.Color.White
        Me.txt_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sifra.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra.Location = New System.Drawing.Point(16, 72)
        Me.txt_sifra.MaxLength = 0
        Me.txt_sifra.Name = "txt_sifra"
        Me.txt_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sifra.Size = New System.Drawing.Size(221, 20)
        Me.txt_sifra.TabIndex = 10
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 32)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(221, 20)
        Me.txt_naziv.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(200, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Podrazumevana interna sifra dela"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(200, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Podrazumevana sifra dela"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(200, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Naziv dela"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(176, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Lista delova"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(152, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Grupa okova"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(160, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "nadji..."
        '
        'cmb_grp_ok
        '
        Me.cmb_grp_ok.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_ok.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_ok.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_ok.Location = New System.Drawing.Point(16, 32)
        Me.cmb_grp_ok.Name = "cmb_grp_ok"
        Me.cmb_grp_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_ok.Size = New System.Drawing.Size(354, 22)
        Me.cmb_grp_ok.Sorted = True
        Me.cmb_grp_ok.TabIndex = 1
        '
        'btn_novi_deo
        '
        Me.btn_novi_deo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_novi_deo.BackColor = System.Drawing.SystemColors.Control
        Me.btn_novi_deo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_novi_deo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_novi_deo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_novi_deo.Location = New System.Drawing.Point(378, 112)
        Me.btn_novi_deo.Name = "btn_novi_deo"
        Me.btn_novi_deo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_novi_deo.Size = New System.Drawing.Size(124, 31)
        Me.btn_novi_deo.TabIndex = 4
        Me.btn_novi_deo.Text = "Novi deo"
        Me.btn_novi_deo.UseVisualStyleBackColor = False
        '
        'btn_brisanje_dela
        '
        Me.btn_brisanje_dela.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_brisanje_dela.BackColor = System.Drawing.SystemColors.Control
        Me.btn_brisanje_dela.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_brisanje_dela.Enabled = False
        Me.btn_brisanje_dela.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_brisanje_dela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_brisanje_dela.Location = New System.Drawing.Point(378, 152)
        Me.btn_brisanje_dela.Name = "btn_brisanje_dela"
        Me.btn_brisanje_dela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_brisanje_dela.Size = New System.Drawing.Size(124, 31)
        Me.btn_brisanje_dela.TabIndex = 6
        Me.btn_brisanje_dela.Text = "Obrisi deo"
        Me.btn_brisanje_dela.UseVisualStyleBackColor = False
        '
        'btn_cene
        '
        Me.btn_cene.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_cene.BackColor = System.Drawing.SystemColors.Control
        Me.btn_cene.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_cene.Enabled = False
        Me.btn_cene.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_cene.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_cene.Location = New System.Drawing.Point(378, 353)
        Me.btn_cene.Name = "btn_cene"
        Me.btn_cene.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_cene.Size = New System.Drawing.Size(124, 31)
        Me.btn_cene.TabIndex = 8
        Me.btn_cene.Text = "Cene delova"
        Me.btn_cene.UseVisualStyleBackColor = False
        Me.btn_cene.Visible = False
        '
        'btn_ok_pr
        '
        Me.btn_ok_pr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ok_pr.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ok_pr.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ok_pr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok_pr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ok_pr.Location = New System.Drawing.Point(378, 315)
        Me.btn_ok_pr.Name = "btn_ok_pr"
        Me.btn_ok_pr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ok_pr.Size = New System.Drawing.Size(124, 31)
        Me.btn_ok_pr.TabIndex = 7
        Me.btn_ok_pr.Text = "Profili, boje"
        Me.btn_ok_pr.UseVisualStyleBackColor = False
        '
        'lst_zav_del
        '
        Me.lst_zav_del.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst_zav_del.FullRowSelect = True
        Me.lst_zav_del.GridLines = True
        Me.lst_zav_del.HideSelection = False
        Me.lst_zav_del.Location = New System.Drawing.Point(16, 112)
        Me.lst_zav_del.MultiSelect = False
        Me.lst_zav_del.Name = "lst_zav_del"
        Me.lst_zav_del.Size = New System.Drawing.Size(354, 272)
        Me.lst_zav_del.TabIndex = 20
        Me.lst_zav_del.UseCompatibleStateImageBehavior = False
        Me.lst_zav_del.View = System.Windows.Forms.View.Details
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.XFindBox1)
        Me.Frame1.Controls.Add(Me.lst_zav_del)
        Me.Frame1.Controls.Add(Me.btn_ok_pr)
        Me.Frame1.Controls.Add(Me.btn_cene)
        Me.Frame1.Controls.Add(Me.btn_brisanje_dela)
        Me.Frame1.Controls.Add(Me.btn_novi_deo)
        Me.Frame1.Controls.Add(Me.cmb_grp_ok)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(12, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(517, 400)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'XFindBox1
        '
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.Location = New System.Drawing.Point(16, 70)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(354, 27)
        Me.XFindBox1.TabIndex = 21
        '
        'Zavisni_delovi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(951, 448)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_zatvori)
        Me.Controls.Add(Me.podaci_frame)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1300, 486)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(959, 486)
        Me.Name = "Zavisni_delovi"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pojedinacni delovi"
        Me.podaci_frame.ResumeLayout(False)
        Me.podaci_frame.PerformLayout()
        Me.funkcija_frame.ResumeLayout(False)
        Me.funkcija_frame.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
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
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmb_grp_ok As OPP3CustomControls.xComboBox
    Public WithEvents btn_novi_deo As OPP3CustomControls.xButton
    Public WithEvents btn_brisanje_dela As OPP3CustomControls.xButton
    Public WithEvents btn_cene As OPP3CustomControls.xButton
    Public WithEvents btn_ok_pr As OPP3CustomControls.xButton
    Friend WithEvents lst_zav_del As System.Windows.Forms.ListView
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Public WithEvents btn_zatvori As OPP3CustomControls.xButton
    Public WithEvents txt_int_sifra As OPP3CustomControls.xTextBox
    Public WithEvents chk_nije_vezan As OPP3CustomControls.xRadioButton
    Public WithEvents chk_vezan As OPP3CustomControls.xRadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents chk_sve_selektovano As OPP3CustomControls.xCheckBox
    Public WithEvents lst_boje As OPP3CustomControls.xListBox
    Public WithEvents chk_ima_boju As OPP3CustomControls.xRadioButton
    Public WithEvents chk_nema_boju As OPP3CustomControls.xRadioButton
    Public WithEvents btn_odustani_unos As OPP3CustomControls.xButton
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents txt_sifra As OPP3CustomControls.xTextBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents podaci_frame As System.Windows.Forms.GroupBox
    Friend WithEvents funkcija_frame As System.Windows.Forms.GroupBox
    Friend WithEvents rd_nema_funkciju As OPP3CustomControls.xRadioButton
    Friend WithEvents rd_rucica As OPP3CustomControls.xRadioButton
    Friend WithEvents rd_pog_meh As OPP3CustomControls.xRadioButton
    Friend WithEvents txt_od As OPP3CustomControls.xTextBox
    Friend WithEvents txt_do As OPP3CustomControls.xTextBox
    Friend WithEvents cmb_crtanje_rucice As OPP3CustomControls.xComboBox
    Friend WithEvents lbl_do As System.Windows.Forms.Label
    Friend WithEvents lbl_crtanje_rucice As System.Windows.Forms.Label
    Friend WithEvents lbl_od As System.Windows.Forms.Label
#End Region
End Class
