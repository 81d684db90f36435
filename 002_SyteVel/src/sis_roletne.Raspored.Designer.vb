Partial Class sis_roletne
    Inherits LocalizedForm

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sis_roletne))
        Me.lst_izvodjenja = New OPP3CustomControls.xListBox
        Me.cmb_vodjica_podela = New OPP3CustomControls.xComboBox
        Me.opt_vodjica_2 = New OPP3CustomControls.xRadioButton
        Me.opt_vodjica_1 = New OPP3CustomControls.xRadioButton
        Me.btn_opreme = New OPP3CustomControls.xButton
        Me.btn_kopiraj = New OPP3CustomControls.xButton
        Me.lst_konstrukcije = New OPP3CustomControls.xListBox
        Me.opt_lager_3 = New OPP3CustomControls.xRadioButton
        Me.opt_lager_2 = New OPP3CustomControls.xRadioButton
        Me.opt_lager_1 = New OPP3CustomControls.xRadioButton
        Me.txt_sirina_lager_podela = New OPP3CustomControls.xTextBox
        Me.cmb_lager_podela = New OPP3CustomControls.xComboBox
        Me.txt_sirina_lager_kraj = New OPP3CustomControls.xTextBox
        Me.cmb_lager_kraj = New OPP3CustomControls.xComboBox
        Me.lbl_sirina_lager_podela = New System.Windows.Forms.Label
        Me.lbl_lager_podela = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmb_mehanizam = New OPP3CustomControls.xComboBox
        Me.Frame7 = New System.Windows.Forms.GroupBox
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txt_formula_kom = New OPP3CustomControls.xTextBox
        Me.cmb_lamelica = New OPP3CustomControls.xComboBox
        Me.txt_formula_sti_mm = New OPP3CustomControls.xTextBox
        Me.cmb_stiropor = New OPP3CustomControls.xComboBox
        Me.txt_formula_okl_mm = New OPP3CustomControls.xTextBox
        Me.cmb_oklagija = New OPP3CustomControls.xComboBox
        Me.cmb_vodjica_kraj = New OPP3CustomControls.xComboBox
        Me.cmb_p_lamelica = New OPP3CustomControls.xComboBox
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btn_promeni = New OPP3CustomControls.xButton
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox_kom_preko_visine = New OPP3CustomControls.xTextBox
        Me.CheckBox_dr_lamelica = New OPP3CustomControls.xCheckBox
        Me.Label_preko_gr_visine = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox_kom_do_visine = New OPP3CustomControls.xTextBox
        Me.Label_do_gr_visine = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox_gr_visina = New OPP3CustomControls.xTextBox
        Me.Label_gr_visina = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ComboBox_dr_lamelica = New OPP3CustomControls.xComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_debljina_kutije = New OPP3CustomControls.xTextBox
        Me.lbl_debljina_kutije = New System.Windows.Forms.Label
        Me.txt_max_visina = New OPP3CustomControls.xTextBox
        Me.lbl_maksimalna_visina = New System.Windows.Forms.Label
        Me.cmb_kut_spojnica = New OPP3CustomControls.xComboBox
        Me.txt_sirina_poklopca = New OPP3CustomControls.xTextBox
        Me.cmb_kut_poklopac = New OPP3CustomControls.xComboBox
        Me.txt_kut_visina = New OPP3CustomControls.xTextBox
        Me.cmb_kut_de = New OPP3CustomControls.xComboBox
        Me.cmb_kut_le = New OPP3CustomControls.xComboBox
        Me.cmb_kut_do = New OPP3CustomControls.xComboBox
        Me.cmb_kut_go = New OPP3CustomControls.xComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label25 = New System.Windows.Forms.Label
        Me.Frame7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lst_izvodjenja
        '
        Me.lst_izvodjenja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.lst_izvodjenja.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_izvodjenja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_izvodjenja.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_izvodjenja.ItemHeight = 14
        Me.lst_izvodjenja.Location = New System.Drawing.Point(755, 416)
        Me.lst_izvodjenja.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_items_required
        Me.lst_izvodjenja.Name = "lst_izvodjenja"
        Me.lst_izvodjenja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_izvodjenja.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst_izvodjenja.Size = New System.Drawing.Size(184, 214)
        Me.lst_izvodjenja.Sorted = True
        Me.lst_izvodjenja.TabIndex = 39
        '
        'cmb_vodjica_podela
        '
        Me.cmb_vodjica_podela.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_vodjica_podela.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_vodjica_podela.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_vodjica_podela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_vodjica_podela.ForeColor = System.Drawing.Color.Black
        Me.cmb_vodjica_podela.Location = New System.Drawing.Point(113, 418)
        Me.cmb_vodjica_podela.Name = "cmb_vodjica_podela"
        Me.cmb_vodjica_podela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_vodjica_podela.Size = New System.Drawing.Size(310, 22)
        Me.cmb_vodjica_podela.Sorted = True
        Me.cmb_vodjica_podela.TabIndex = 23
        '
        'opt_vodjica_2
        '
        Me.opt_vodjica_2.BackColor = System.Drawing.SystemColors.Control
        Me.opt_vodjica_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_vodjica_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_vodjica_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_vodjica_2.Location = New System.Drawing.Point(3, 8)
        Me.opt_vodjica_2.Name = "opt_vodjica_2"
        Me.opt_vodjica_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_vodjica_2.Size = New System.Drawing.Size(144, 17)
        Me.opt_vodjica_2.TabIndex = 24
        Me.opt_vodjica_2.TabStop = True
        Me.opt_vodjica_2.Text = "Dve jednostrane"
        Me.opt_vodjica_2.UseVisualStyleBackColor = False
        '
        'opt_vodjica_1
        '
        Me.opt_vodjica_1.BackColor = System.Drawing.SystemColors.Control
        Me.opt_vodjica_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_vodjica_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_vodjica_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_vodjica_1.Location = New System.Drawing.Point(3, 31)
        Me.opt_vodjica_1.Name = "opt_vodjica_1"
        Me.opt_vodjica_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_vodjica_1.Size = New System.Drawing.Size(144, 17)
        Me.opt_vodjica_1.TabIndex = 25
        Me.opt_vodjica_1.TabStop = True
        Me.opt_vodjica_1.Text = "Jedna dvostrana"
        Me.opt_vodjica_1.UseVisualStyleBackColor = False
        '
        'btn_opreme
        '
        Me.btn_opreme.BackColor = System.Drawing.SystemColors.Control
        Me.btn_opreme.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_opreme.Enabled = False
        Me.btn_opreme.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_opreme.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_opreme.Location = New System.Drawing.Point(754, 648)
        Me.btn_opreme.Name = "btn_opreme"
        Me.btn_opreme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_opreme.Size = New System.Drawing.Size(184, 25)
        Me.btn_opreme.TabIndex = 41
        Me.btn_opreme.Text = "Opreme"
        Me.btn_opreme.UseVisualStyleBackColor = False
        '
        'btn_kopiraj
        '
        Me.btn_kopiraj.BackColor = System.Drawing.SystemColors.Control
        Me.btn_kopiraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_kopiraj.Enabled = False
        Me.btn_kopiraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_kopiraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_kopiraj.Location = New System.Drawing.Point(755, 312)
        Me.btn_kopiraj.Name = "btn_kopiraj"
        Me.btn_kopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_kopiraj.Size = New System.Drawing.Size(184, 25)
        Me.btn_kopiraj.TabIndex = 38
        Me.btn_kopiraj.Text = "Kopiraj podatke"
        Me.btn_kopiraj.UseVisualStyleBackColor = False
        '
        'lst_konstrukcije
        '
        Me.lst_konstrukcije.BackColor = System.Drawing.Color.White
        Me.lst_konstrukcije.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_konstrukcije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_konstrukcije.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_konstrukcije.HorizontalScrollbar = True
        Me.lst_konstrukcije.ItemHeight = 14
        Me.lst_konstrukcije.Location = New System.Drawing.Point(755, 144)
        Me.lst_konstrukcije.Name = "lst_konstrukcije"
        Me.lst_konstrukcije.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_konstrukcije.Size = New System.Drawing.Size(184, 158)
        Me.lst_konstrukcije.Sorted = True
        Me.lst_konstrukcije.TabIndex = 37
        '
        'opt_lager_3
        '
        Me.opt_lager_3.BackColor = System.Drawing.SystemColors.Control
        Me.opt_lager_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_lager_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_lager_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_lager_3.Location = New System.Drawing.Point(3, 41)
        Me.opt_lager_3.Name = "opt_lager_3"
        Me.opt_lager_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_lager_3.Size = New System.Drawing.Size(144, 18)
        Me.opt_lager_3.TabIndex = 34
        Me.opt_lager_3.TabStop = True
        Me.opt_lager_3.Text = "Dve kutije"
        Me.opt_lager_3.UseVisualStyleBackColor = False
        '
        'opt_lager_2
        '
        Me.opt_lager_2.BackColor = System.Drawing.SystemColors.Control
        Me.opt_lager_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_lager_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_lager_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_lager_2.Location = New System.Drawing.Point(3, 22)
        Me.opt_lager_2.Name = "opt_lager_2"
        Me.opt_lager_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_lager_2.Size = New System.Drawing.Size(144, 18)
        Me.opt_lager_2.TabIndex = 33
        Me.opt_lager_2.TabStop = True
        Me.opt_lager_2.Text = "Dvostrani lager"
        Me.opt_lager_2.UseVisualStyleBackColor = False
        '
        'opt_lager_1
        '
        Me.opt_lager_1.BackColor = System.Drawing.SystemColors.Control
        Me.opt_lager_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_lager_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_lager_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_lager_1.Location = New System.Drawing.Point(3, 3)
        Me.opt_lager_1.Name = "opt_lager_1"
        Me.opt_lager_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_lager_1.Size = New System.Drawing.Size(144, 18)
        Me.opt_lager_1.TabIndex = 32
        Me.opt_lager_1.TabStop = True
        Me.opt_lager_1.Text = "Jednostrani lager"
        Me.opt_lager_1.UseVisualStyleBackColor = False
        '
        'txt_sirina_lager_podela
        '
        Me.txt_sirina_lager_podela.AcceptsReturn = True
        Me.txt_sirina_lager_podela.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sirina_lager_podela.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina_lager_podela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sirina_lager_podela.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina_lager_podela.Location = New System.Drawing.Point(612, 618)
        Me.txt_sirina_lager_podela.Mandatory = True
        Me.txt_sirina_lager_podela.MaxLength = 0
        Me.txt_sirina_lager_podela.Name = "txt_sirina_lager_podela"
        Me.txt_sirina_lager_podela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina_lager_podela.Size = New System.Drawing.Size(80, 20)
        Me.txt_sirina_lager_podela.TabIndex = 36
        '
        'cmb_lager_podela
        '
        Me.cmb_lager_podela.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_lager_podela.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_lager_podela.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_lager_podela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_lager_podela.ForeColor = System.Drawing.Color.Black
        Me.cmb_lager_podela.Location = New System.Drawing.Point(113, 618)
        Me.cmb_lager_podela.Name = "cmb_lager_podela"
        Me.cmb_lager_podela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_lager_podela.Size = New System.Drawing.Size(310, 22)
        Me.cmb_lager_podela.Sorted = True
        Me.cmb_lager_podela.TabIndex = 35
        '
        'txt_sirina_lager_kraj
        '
        Me.txt_sirina_lager_kraj.AcceptsReturn = True
        Me.txt_sirina_lager_kraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sirina_lager_kraj.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina_lager_kraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sirina_lager_kraj.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina_lager_kraj.Location = New System.Drawing.Point(612, 527)
        Me.txt_sirina_lager_kraj.Mandatory = True
        Me.txt_sirina_lager_kraj.MaxLength = 0
        Me.txt_sirina_lager_kraj.Name = "txt_sirina_lager_kraj"
        Me.txt_sirina_lager_kraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina_lager_kraj.Size = New System.Drawing.Size(80, 20)
        Me.txt_sirina_lager_kraj.TabIndex = 31
        '
        'cmb_lager_kraj
        '
        Me.cmb_lager_kraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_lager_kraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_lager_kraj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_lager_kraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_lager_kraj.ForeColor = System.Drawing.Color.Black
        Me.cmb_lager_kraj.Location = New System.Drawing.Point(113, 527)
        Me.cmb_lager_kraj.Name = "cmb_lager_kraj"
        Me.cmb_lager_kraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_lager_kraj.Size = New System.Drawing.Size(310, 22)
        Me.cmb_lager_kraj.Sorted = True
        Me.cmb_lager_kraj.TabIndex = 30
        '
        'lbl_sirina_lager_podela
        '
        Me.lbl_sirina_lager_podela.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_sirina_lager_podela.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_sirina_lager_podela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sirina_lager_podela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_sirina_lager_podela.Location = New System.Drawing.Point(518, 614)
        Me.lbl_sirina_lager_podela.Name = "lbl_sirina_lager_podela"
        Me.lbl_sirina_lager_podela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_sirina_lager_podela.Size = New System.Drawing.Size(88, 24)
        Me.lbl_sirina_lager_podela.TabIndex = 56
        Me.lbl_sirina_lager_podela.Text = "Sirina lagera"
        Me.lbl_sirina_lager_podela.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_lager_podela
        '
        Me.lbl_lager_podela.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_lager_podela.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_lager_podela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_lager_podela.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_lager_podela.Location = New System.Drawing.Point(6, 616)
        Me.lbl_lager_podela.Name = "lbl_lager_podela"
        Me.lbl_lager_podela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_lager_podela.Size = New System.Drawing.Size(104, 24)
        Me.lbl_lager_podela.TabIndex = 55
        Me.lbl_lager_podela.Text = "Lager na podelama"
        Me.lbl_lager_podela.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(518, 525)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(88, 24)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "Sirina lagera"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(11, 525)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(99, 24)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Lager na krajevima"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_mehanizam
        '
        Me.cmb_mehanizam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_mehanizam.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_mehanizam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_mehanizam.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_mehanizam.ForeColor = System.Drawing.Color.Black
        Me.cmb_mehanizam.Location = New System.Drawing.Point(114, 354)
        Me.cmb_mehanizam.Name = "cmb_mehanizam"
        Me.cmb_mehanizam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_mehanizam.Size = New System.Drawing.Size(311, 22)
        Me.cmb_mehanizam.Sorted = True
        Me.cmb_mehanizam.TabIndex = 21
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.cmb_grp_prof)
        Me.Frame7.Controls.Add(Me.txt_naziv)
        Me.Frame7.Controls.Add(Me.Label9)
        Me.Frame7.Controls.Add(Me.Label8)
        Me.Frame7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(8, 8)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(731, 89)
        Me.Frame7.TabIndex = 0
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Osnovni podaci"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(113, 50)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(311, 22)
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
        Me.txt_naziv.Location = New System.Drawing.Point(113, 24)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(311, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(11, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(96, 24)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Serija profila"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(43, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(64, 20)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Naziv"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_formula_kom
        '
        Me.txt_formula_kom.AcceptsReturn = True
        Me.txt_formula_kom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_formula_kom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula_kom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula_kom.ForeColor = System.Drawing.Color.Black
        Me.txt_formula_kom.Location = New System.Drawing.Point(530, 240)
        Me.txt_formula_kom.Mandatory = True
        Me.txt_formula_kom.MaxLength = 0
        Me.txt_formula_kom.Name = "txt_formula_kom"
        Me.txt_formula_kom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula_kom.Size = New System.Drawing.Size(162, 20)
        Me.txt_formula_kom.TabIndex = 15
        '
        'cmb_lamelica
        '
        Me.cmb_lamelica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_lamelica.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_lamelica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_lamelica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_lamelica.ForeColor = System.Drawing.Color.Black
        Me.cmb_lamelica.Location = New System.Drawing.Point(113, 238)
        Me.cmb_lamelica.Name = "cmb_lamelica"
        Me.cmb_lamelica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_lamelica.Size = New System.Drawing.Size(311, 22)
        Me.cmb_lamelica.Sorted = True
        Me.cmb_lamelica.TabIndex = 14
        '
        'txt_formula_sti_mm
        '
        Me.txt_formula_sti_mm.AcceptsReturn = True
        Me.txt_formula_sti_mm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_formula_sti_mm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula_sti_mm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula_sti_mm.ForeColor = System.Drawing.Color.Black
        Me.txt_formula_sti_mm.Location = New System.Drawing.Point(530, 490)
        Me.txt_formula_sti_mm.Mandatory = True
        Me.txt_formula_sti_mm.MaxLength = 0
        Me.txt_formula_sti_mm.Name = "txt_formula_sti_mm"
        Me.txt_formula_sti_mm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula_sti_mm.Size = New System.Drawing.Size(162, 20)
        Me.txt_formula_sti_mm.TabIndex = 29
        '
        'cmb_stiropor
        '
        Me.cmb_stiropor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_stiropor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_stiropor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_stiropor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_stiropor.ForeColor = System.Drawing.Color.Black
        Me.cmb_stiropor.Location = New System.Drawing.Point(112, 488)
        Me.cmb_stiropor.Name = "cmb_stiropor"
        Me.cmb_stiropor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_stiropor.Size = New System.Drawing.Size(311, 22)
        Me.cmb_stiropor.TabIndex = 28
        '
        'txt_formula_okl_mm
        '
        Me.txt_formula_okl_mm.AcceptsReturn = True
        Me.txt_formula_okl_mm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_formula_okl_mm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula_okl_mm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula_okl_mm.ForeColor = System.Drawing.Color.Black
        Me.txt_formula_okl_mm.Location = New System.Drawing.Point(530, 462)
        Me.txt_formula_okl_mm.Mandatory = True
        Me.txt_formula_okl_mm.MaxLength = 0
        Me.txt_formula_okl_mm.Name = "txt_formula_okl_mm"
        Me.txt_formula_okl_mm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula_okl_mm.Size = New System.Drawing.Size(162, 20)
        Me.txt_formula_okl_mm.TabIndex = 27
        '
        'cmb_oklagija
        '
        Me.cmb_oklagija.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_oklagija.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_oklagija.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_oklagija.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_oklagija.ForeColor = System.Drawing.Color.Black
        Me.cmb_oklagija.Location = New System.Drawing.Point(112, 460)
        Me.cmb_oklagija.Name = "cmb_oklagija"
        Me.cmb_oklagija.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_oklagija.Size = New System.Drawing.Size(311, 22)
        Me.cmb_oklagija.Sorted = True
        Me.cmb_oklagija.TabIndex = 26
        '
        'cmb_vodjica_kraj
        '
        Me.cmb_vodjica_kraj.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_vodjica_kraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_vodjica_kraj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_vodjica_kraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_vodjica_kraj.ForeColor = System.Drawing.Color.Black
        Me.cmb_vodjica_kraj.Location = New System.Drawing.Point(113, 385)
        Me.cmb_vodjica_kraj.Name = "cmb_vodjica_kraj"
        Me.cmb_vodjica_kraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_vodjica_kraj.Size = New System.Drawing.Size(312, 22)
        Me.cmb_vodjica_kraj.Sorted = True
        Me.cmb_vodjica_kraj.TabIndex = 22
        '
        'cmb_p_lamelica
        '
        Me.cmb_p_lamelica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_p_lamelica.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_p_lamelica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_p_lamelica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_p_lamelica.ForeColor = System.Drawing.Color.Black
        Me.cmb_p_lamelica.Location = New System.Drawing.Point(113, 210)
        Me.cmb_p_lamelica.Name = "cmb_p_lamelica"
        Me.cmb_p_lamelica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_p_lamelica.Size = New System.Drawing.Size(311, 22)
        Me.cmb_p_lamelica.Sorted = True
        Me.cmb_p_lamelica.TabIndex = 13
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(755, 72)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(184, 25)
        Me.btn_odustani.TabIndex = 43
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(755, 16)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(184, 49)
        Me.btn_promeni.TabIndex = 42
        Me.btn_promeni.Text = "Promeni podatke"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(429, 485)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(95, 26)
        Me.Label24.TabIndex = 78
        Me.Label24.Text = "Formula u mm"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 484)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(99, 29)
        Me.Label23.TabIndex = 77
        Me.Label23.Text = "Stiropor"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(429, 459)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(95, 26)
        Me.Label22.TabIndex = 76
        Me.Label22.Text = "Formula u mm"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 455)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(99, 29)
        Me.Label21.TabIndex = 75
        Me.Label21.Text = "Oklagija"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 414)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(99, 29)
        Me.Label20.TabIndex = 74
        Me.Label20.Text = "Vodjica na podelama"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 381)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(99, 29)
        Me.Label19.TabIndex = 73
        Me.Label19.Text = "Vodjica na krajevima"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_kom_preko_visine
        '
        Me.TextBox_kom_preko_visine.AcceptsReturn = True
        Me.TextBox_kom_preko_visine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_kom_preko_visine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox_kom_preko_visine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_kom_preko_visine.ForeColor = System.Drawing.Color.Black
        Me.TextBox_kom_preko_visine.Location = New System.Drawing.Point(612, 298)
        Me.TextBox_kom_preko_visine.Mandatory = True
        Me.TextBox_kom_preko_visine.MaxLength = 0
        Me.TextBox_kom_preko_visine.Name = "TextBox_kom_preko_visine"
        Me.TextBox_kom_preko_visine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox_kom_preko_visine.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_kom_preko_visine.TabIndex = 18
        '
        'CheckBox_dr_lamelica
        '
        Me.CheckBox_dr_lamelica.Location = New System.Drawing.Point(113, 270)
        Me.CheckBox_dr_lamelica.Name = "CheckBox_dr_lamelica"
        Me.CheckBox_dr_lamelica.Size = New System.Drawing.Size(184, 24)
        Me.CheckBox_dr_lamelica.TabIndex = 16
        Me.CheckBox_dr_lamelica.Text = "Postoji druga lamelica"
        '
        'Label_preko_gr_visine
        '
        Me.Label_preko_gr_visine.BackColor = System.Drawing.SystemColors.Control
        Me.Label_preko_gr_visine.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_preko_gr_visine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_preko_gr_visine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_preko_gr_visine.Location = New System.Drawing.Point(438, 293)
        Me.Label_preko_gr_visine.Name = "Label_preko_gr_visine"
        Me.Label_preko_gr_visine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_preko_gr_visine.Size = New System.Drawing.Size(168, 26)
        Me.Label_preko_gr_visine.TabIndex = 50
        Me.Label_preko_gr_visine.Text = "Komada preko gr.visine"
        Me.Label_preko_gr_visine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 350)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(99, 29)
        Me.Label18.TabIndex = 72
        Me.Label18.Text = "Mehanizam sa gurtnom"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_kom_do_visine
        '
        Me.TextBox_kom_do_visine.AcceptsReturn = True
        Me.TextBox_kom_do_visine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_kom_do_visine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox_kom_do_visine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_kom_do_visine.ForeColor = System.Drawing.Color.Black
        Me.TextBox_kom_do_visine.Location = New System.Drawing.Point(612, 322)
        Me.TextBox_kom_do_visine.Mandatory = True
        Me.TextBox_kom_do_visine.MaxLength = 0
        Me.TextBox_kom_do_visine.Name = "TextBox_kom_do_visine"
        Me.TextBox_kom_do_visine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox_kom_do_visine.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_kom_do_visine.TabIndex = 20
        '
        'Label_do_gr_visine
        '
        Me.Label_do_gr_visine.BackColor = System.Drawing.SystemColors.Control
        Me.Label_do_gr_visine.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_do_gr_visine.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_do_gr_visine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_do_gr_visine.Location = New System.Drawing.Point(438, 319)
        Me.Label_do_gr_visine.Name = "Label_do_gr_visine"
        Me.Label_do_gr_visine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_do_gr_visine.Size = New System.Drawing.Size(168, 26)
        Me.Label_do_gr_visine.TabIndex = 48
        Me.Label_do_gr_visine.Text = "Komada do gr. visine"
        Me.Label_do_gr_visine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(430, 236)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(94, 29)
        Me.Label16.TabIndex = 71
        Me.Label16.Text = "Formula komadno"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_gr_visina
        '
        Me.TextBox_gr_visina.AcceptsReturn = True
        Me.TextBox_gr_visina.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_gr_visina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox_gr_visina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_gr_visina.ForeColor = System.Drawing.Color.Black
        Me.TextBox_gr_visina.Location = New System.Drawing.Point(343, 322)
        Me.TextBox_gr_visina.Mandatory = True
        Me.TextBox_gr_visina.MaxLength = 0
        Me.TextBox_gr_visina.Name = "TextBox_gr_visina"
        Me.TextBox_gr_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox_gr_visina.Size = New System.Drawing.Size(80, 20)
        Me.TextBox_gr_visina.TabIndex = 19
        '
        'Label_gr_visina
        '
        Me.Label_gr_visina.BackColor = System.Drawing.SystemColors.Control
        Me.Label_gr_visina.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_gr_visina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_gr_visina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_gr_visina.Location = New System.Drawing.Point(201, 320)
        Me.Label_gr_visina.Name = "Label_gr_visina"
        Me.Label_gr_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_gr_visina.Size = New System.Drawing.Size(136, 24)
        Me.Label_gr_visina.TabIndex = 46
        Me.Label_gr_visina.Text = "Granicna visina"
        Me.Label_gr_visina.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 236)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(99, 29)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Zavrsna lamelica"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox_dr_lamelica
        '
        Me.ComboBox_dr_lamelica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_dr_lamelica.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox_dr_lamelica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_dr_lamelica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_dr_lamelica.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_dr_lamelica.Location = New System.Drawing.Point(113, 296)
        Me.ComboBox_dr_lamelica.Name = "ComboBox_dr_lamelica"
        Me.ComboBox_dr_lamelica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox_dr_lamelica.Size = New System.Drawing.Size(310, 22)
        Me.ComboBox_dr_lamelica.Sorted = True
        Me.ComboBox_dr_lamelica.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(11, 206)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(99, 29)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "Zavrsna lamelica"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_debljina_kutije
        '
        Me.txt_debljina_kutije.AcceptsReturn = True
        Me.txt_debljina_kutije.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_debljina_kutije.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina_kutije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina_kutije.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina_kutije.Location = New System.Drawing.Point(612, 108)
        Me.txt_debljina_kutije.Mandatory = True
        Me.txt_debljina_kutije.MaxLength = 0
        Me.txt_debljina_kutije.Name = "txt_debljina_kutije"
        Me.txt_debljina_kutije.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina_kutije.Size = New System.Drawing.Size(80, 20)
        Me.txt_debljina_kutije.TabIndex = 9
        '
        'lbl_debljina_kutije
        '
        Me.lbl_debljina_kutije.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_debljina_kutije.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_debljina_kutije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_debljina_kutije.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_debljina_kutije.Location = New System.Drawing.Point(460, 111)
        Me.lbl_debljina_kutije.Name = "lbl_debljina_kutije"
        Me.lbl_debljina_kutije.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_debljina_kutije.Size = New System.Drawing.Size(144, 17)
        Me.lbl_debljina_kutije.TabIndex = 68
        Me.lbl_debljina_kutije.Text = "Debljina kutije"
        Me.lbl_debljina_kutije.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_max_visina
        '
        Me.txt_max_visina.AcceptsReturn = True
        Me.txt_max_visina.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_max_visina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_max_visina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_max_visina.ForeColor = System.Drawing.Color.Black
        Me.txt_max_visina.Location = New System.Drawing.Point(612, 53)
        Me.txt_max_visina.Mandatory = True
        Me.txt_max_visina.MaxLength = 0
        Me.txt_max_visina.Name = "txt_max_visina"
        Me.txt_max_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_max_visina.Size = New System.Drawing.Size(80, 20)
        Me.txt_max_visina.TabIndex = 6
        '
        'lbl_maksimalna_visina
        '
        Me.lbl_maksimalna_visina.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_maksimalna_visina.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_maksimalna_visina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_maksimalna_visina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_maksimalna_visina.Location = New System.Drawing.Point(460, 56)
        Me.lbl_maksimalna_visina.Name = "lbl_maksimalna_visina"
        Me.lbl_maksimalna_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_maksimalna_visina.Size = New System.Drawing.Size(144, 17)
        Me.lbl_maksimalna_visina.TabIndex = 66
        Me.lbl_maksimalna_visina.Text = "Maksimalna visina"
        Me.lbl_maksimalna_visina.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_kut_spojnica
        '
        Me.cmb_kut_spojnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_spojnica.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_spojnica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_spojnica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_spojnica.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_spojnica.Location = New System.Drawing.Point(114, 142)
        Me.cmb_kut_spojnica.Name = "cmb_kut_spojnica"
        Me.cmb_kut_spojnica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_spojnica.Size = New System.Drawing.Size(310, 22)
        Me.cmb_kut_spojnica.Sorted = True
        Me.cmb_kut_spojnica.TabIndex = 10
        '
        'txt_sirina_poklopca
        '
        Me.txt_sirina_poklopca.AcceptsReturn = True
        Me.txt_sirina_poklopca.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sirina_poklopca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina_poklopca.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sirina_poklopca.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina_poklopca.Location = New System.Drawing.Point(610, 171)
        Me.txt_sirina_poklopca.Mandatory = True
        Me.txt_sirina_poklopca.MaxLength = 0
        Me.txt_sirina_poklopca.Name = "txt_sirina_poklopca"
        Me.txt_sirina_poklopca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina_poklopca.Size = New System.Drawing.Size(80, 20)
        Me.txt_sirina_poklopca.TabIndex = 12
        '
        'cmb_kut_poklopac
        '
        Me.cmb_kut_poklopac.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_poklopac.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_poklopac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_poklopac.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_poklopac.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_poklopac.Location = New System.Drawing.Point(114, 171)
        Me.cmb_kut_poklopac.Name = "cmb_kut_poklopac"
        Me.cmb_kut_poklopac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_poklopac.Size = New System.Drawing.Size(310, 22)
        Me.cmb_kut_poklopac.Sorted = True
        Me.cmb_kut_poklopac.TabIndex = 11
        '
        'txt_kut_visina
        '
        Me.txt_kut_visina.AcceptsReturn = True
        Me.txt_kut_visina.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_kut_visina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_kut_visina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_kut_visina.ForeColor = System.Drawing.Color.Black
        Me.txt_kut_visina.Location = New System.Drawing.Point(612, 25)
        Me.txt_kut_visina.Mandatory = True
        Me.txt_kut_visina.MaxLength = 0
        Me.txt_kut_visina.Name = "txt_kut_visina"
        Me.txt_kut_visina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_kut_visina.Size = New System.Drawing.Size(80, 20)
        Me.txt_kut_visina.TabIndex = 4
        '
        'cmb_kut_de
        '
        Me.cmb_kut_de.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_de.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_de.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_de.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_de.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_de.Location = New System.Drawing.Point(113, 109)
        Me.cmb_kut_de.Name = "cmb_kut_de"
        Me.cmb_kut_de.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_de.Size = New System.Drawing.Size(311, 22)
        Me.cmb_kut_de.Sorted = True
        Me.cmb_kut_de.TabIndex = 8
        '
        'cmb_kut_le
        '
        Me.cmb_kut_le.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_le.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_le.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_le.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_le.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_le.Location = New System.Drawing.Point(113, 79)
        Me.cmb_kut_le.Name = "cmb_kut_le"
        Me.cmb_kut_le.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_le.Size = New System.Drawing.Size(311, 22)
        Me.cmb_kut_le.Sorted = True
        Me.cmb_kut_le.TabIndex = 7
        '
        'cmb_kut_do
        '
        Me.cmb_kut_do.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_do.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_do.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_do.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_do.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_do.Location = New System.Drawing.Point(113, 51)
        Me.cmb_kut_do.Name = "cmb_kut_do"
        Me.cmb_kut_do.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_do.Size = New System.Drawing.Size(311, 22)
        Me.cmb_kut_do.Sorted = True
        Me.cmb_kut_do.TabIndex = 5
        '
        'cmb_kut_go
        '
        Me.cmb_kut_go.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_kut_go.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_kut_go.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kut_go.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_kut_go.ForeColor = System.Drawing.Color.Black
        Me.cmb_kut_go.Location = New System.Drawing.Point(113, 23)
        Me.cmb_kut_go.Name = "cmb_kut_go"
        Me.cmb_kut_go.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_kut_go.Size = New System.Drawing.Size(311, 22)
        Me.cmb_kut_go.Sorted = True
        Me.cmb_kut_go.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(476, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(128, 17)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Sirina poklopca"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(11, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(99, 29)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "Poklopac kutije"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(508, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "Visina kutije"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(22, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(85, 17)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Desno"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Levo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(18, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Dole"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(93, 17)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Gore"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(6, 138)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(104, 28)
        Me.Label11.TabIndex = 60
        Me.Label11.Text = "Spojnica roletne"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(755, 392)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(184, 17)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Izvodjenja roletni"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(755, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(184, 24)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "Kopiranje konstrukcije"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.txt_formula_sti_mm)
        Me.Panel1.Controls.Add(Me.Label24)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.txt_sirina_lager_podela)
        Me.Panel1.Controls.Add(Me.lbl_sirina_lager_podela)
        Me.Panel1.Controls.Add(Me.Label22)
        Me.Panel1.Controls.Add(Me.cmb_lager_podela)
        Me.Panel1.Controls.Add(Me.lbl_lager_podela)
        Me.Panel1.Controls.Add(Me.cmb_stiropor)
        Me.Panel1.Controls.Add(Me.txt_sirina_lager_kraj)
        Me.Panel1.Controls.Add(Me.txt_formula_okl_mm)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.cmb_lager_kraj)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.cmb_oklagija)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.cmb_vodjica_podela)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.cmb_vodjica_kraj)
        Me.Panel1.Controls.Add(Me.TextBox_kom_preko_visine)
        Me.Panel1.Controls.Add(Me.CheckBox_dr_lamelica)
        Me.Panel1.Controls.Add(Me.Label_preko_gr_visine)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.TextBox_kom_do_visine)
        Me.Panel1.Controls.Add(Me.Label_do_gr_visine)
        Me.Panel1.Controls.Add(Me.cmb_mehanizam)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TextBox_gr_visina)
        Me.Panel1.Controls.Add(Me.Label_gr_visina)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txt_formula_kom)
        Me.Panel1.Controls.Add(Me.ComboBox_dr_lamelica)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.cmb_lamelica)
        Me.Panel1.Controls.Add(Me.cmb_p_lamelica)
        Me.Panel1.Controls.Add(Me.txt_debljina_kutije)
        Me.Panel1.Controls.Add(Me.lbl_debljina_kutije)
        Me.Panel1.Controls.Add(Me.txt_max_visina)
        Me.Panel1.Controls.Add(Me.lbl_maksimalna_visina)
        Me.Panel1.Controls.Add(Me.cmb_kut_spojnica)
        Me.Panel1.Controls.Add(Me.txt_sirina_poklopca)
        Me.Panel1.Controls.Add(Me.cmb_kut_poklopac)
        Me.Panel1.Controls.Add(Me.txt_kut_visina)
        Me.Panel1.Controls.Add(Me.cmb_kut_de)
        Me.Panel1.Controls.Add(Me.cmb_kut_le)
        Me.Panel1.Controls.Add(Me.cmb_kut_do)
        Me.Panel1.Controls.Add(Me.cmb_kut_go)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(8, 113)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(731, 597)
        Me.Panel1.TabIndex = 60
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opt_lager_2)
        Me.Panel3.Controls.Add(Me.opt_lager_1)
        Me.Panel3.Controls.Add(Me.opt_lager_3)
        Me.Panel3.Location = New System.Drawing.Point(114, 551)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(152, 63)
        Me.Panel3.TabIndex = 81
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.opt_vodjica_2)
        Me.Panel2.Controls.Add(Me.opt_vodjica_1)
        Me.Panel2.Location = New System.Drawing.Point(530, 403)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(162, 52)
        Me.Panel2.TabIndex = 80
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(311, 644)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(88, 24)
        Me.Label25.TabIndex = 79
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sis_roletne
        '
        Me.AcceptButton = Me.btn_promeni
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(952, 722)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lst_izvodjenja)
        Me.Controls.Add(Me.btn_opreme)
        Me.Controls.Add(Me.btn_kopiraj)
        Me.Controls.Add(Me.lst_konstrukcije)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label17)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(968, 850)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(968, 709)
        Me.Name = "sis_roletne"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Konstrukcija roletne"
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
