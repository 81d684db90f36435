<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class prid_dod_prof_sis
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(prid_dod_prof_sis))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLevo = New OPP3CustomControls.xButton
        Me.txtFormula = New OPP3CustomControls.xTextBox
        Me.btnDesno = New OPP3CustomControls.xButton
        Me.lstDostupni = New OPP3CustomControls.xListBox
        Me.btn_nova = New OPP3CustomControls.xButton
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.btnKopiraj = New OPP3CustomControls.xButton
        Me.lstProfili = New OPP3CustomControls.xListBox
        Me.btnZavrsi = New OPP3CustomControls.xButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lst_dod_prof = New System.Windows.Forms.ListView
        Me.cmb_namena = New OPP3CustomControls.xComboBox
        Me.chk_svi = New OPP3CustomControls.xCheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmb_vrste_oprema = New OPP3CustomControls.xComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox_preuzimanje_boje = New OPP3CustomControls.xComboBox
        Me.Label_preuzimanje_boje = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton_roletna = New OPP3CustomControls.xRadioButton
        Me.RadioButton_profili = New OPP3CustomControls.xRadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.XFindBox1 = New OPP3CustomControls.xFindBox
        Me.Label_jed_mere = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLevo
        '
        Me.btnLevo.BackColor = System.Drawing.SystemColors.Control
        Me.btnLevo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLevo.Enabled = False
        Me.btnLevo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLevo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLevo.Location = New System.Drawing.Point(455, 338)
        Me.btnLevo.Name = "btnLevo"
        Me.btnLevo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLevo.Size = New System.Drawing.Size(105, 25)
        Me.btnLevo.TabIndex = 11
        Me.btnLevo.Text = "Brisanje"
        Me.btnLevo.UseVisualStyleBackColor = False
        '
        'txtFormula
        '
        Me.txtFormula.AcceptsReturn = True
        Me.txtFormula.BackColor = System.Drawing.Color.White
        Me.txtFormula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormula.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.ForeColor = System.Drawing.Color.Black
        Me.txtFormula.Location = New System.Drawing.Point(231, 31)
        Me.txtFormula.Mandatory = True
        Me.txtFormula.MaxLength = 0
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(329, 53)
        Me.txtFormula.TabIndex = 10
        Me.txtFormula.Text = "0"
        '
        'btnDesno
        '
        Me.btnDesno.BackColor = System.Drawing.SystemColors.Control
        Me.btnDesno.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDesno.Enabled = False
        Me.btnDesno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDesno.Location = New System.Drawing.Point(455, 90)
        Me.btnDesno.Name = "btnDesno"
        Me.btnDesno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDesno.Size = New System.Drawing.Size(105, 22)
        Me.btnDesno.TabIndex = 9
        Me.btnDesno.Text = "Pridruzivanje"
        Me.btnDesno.UseVisualStyleBackColor = False
        '
        'lstDostupni
        '
        Me.lstDostupni.BackColor = System.Drawing.Color.White
        Me.lstDostupni.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDostupni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDostupni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDostupni.ItemHeight = 14
        Me.lstDostupni.Location = New System.Drawing.Point(16, 118)
        Me.lstDostupni.Name = "lstDostupni"
        Me.lstDostupni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDostupni.Size = New System.Drawing.Size(200, 242)
        Me.lstDostupni.TabIndex = 8
        '
        'btn_nova
        '
        Me.btn_nova.BackColor = System.Drawing.SystemColors.Control
        Me.btn_nova.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_nova.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_nova.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_nova.Location = New System.Drawing.Point(13, 336)
        Me.btn_nova.Name = "btn_nova"
        Me.btn_nova.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_nova.Size = New System.Drawing.Size(225, 25)
        Me.btn_nova.TabIndex = 6
        Me.btn_nova.Text = "Nova oprema"
        Me.btn_nova.UseVisualStyleBackColor = False
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(13, 31)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(225, 20)
        Me.txt_naziv.TabIndex = 5
        '
        'btnKopiraj
        '
        Me.btnKopiraj.BackColor = System.Drawing.SystemColors.Control
        Me.btnKopiraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnKopiraj.Enabled = False
        Me.btnKopiraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKopiraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnKopiraj.Location = New System.Drawing.Point(576, 338)
        Me.btnKopiraj.Name = "btnKopiraj"
        Me.btnKopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnKopiraj.Size = New System.Drawing.Size(159, 25)
        Me.btnKopiraj.TabIndex = 2
        Me.btnKopiraj.Text = "Kopiraj"
        Me.btnKopiraj.UseVisualStyleBackColor = False
        '
        'lstProfili
        '
        Me.lstProfili.BackColor = System.Drawing.Color.White
        Me.lstProfili.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstProfili.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstProfili.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstProfili.ItemHeight = 14
        Me.lstProfili.Location = New System.Drawing.Point(576, 118)
        Me.lstProfili.Name = "lstProfili"
        Me.lstProfili.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstProfili.Size = New System.Drawing.Size(159, 214)
        Me.lstProfili.TabIndex = 1
        '
        'btnZavrsi
        '
        Me.btnZavrsi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
        Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZavrsi.Location = New System.Drawing.Point(111, 389)
        Me.btnZavrsi.Name = "btnZavrsi"
        Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZavrsi.Size = New System.Drawing.Size(151, 25)
        Me.btnZavrsi.TabIndex = 0
        Me.btnZavrsi.Text = "Zatvori dijalog"
        Me.btnZavrsi.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(232, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Formula"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(168, 14)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Dostupni dodatni profili"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(228, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(216, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Pridruzeni dodatni profili"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(168, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Naziv opreme"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(577, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(168, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Definisane opreme"
        '
        'lst_dod_prof
        '
        Me.lst_dod_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_dod_prof.FullRowSelect = True
        Me.lst_dod_prof.GridLines = True
        Me.lst_dod_prof.HideSelection = False
        Me.lst_dod_prof.Location = New System.Drawing.Point(230, 118)
        Me.lst_dod_prof.MultiSelect = False
        Me.lst_dod_prof.Name = "lst_dod_prof"
        Me.lst_dod_prof.Size = New System.Drawing.Size(330, 214)
        Me.lst_dod_prof.TabIndex = 29
        Me.lst_dod_prof.UseCompatibleStateImageBehavior = False
        Me.lst_dod_prof.View = System.Windows.Forms.View.Details
        '
        'cmb_namena
        '
        Me.cmb_namena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_namena.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_namena.ForeColor = System.Drawing.Color.Black
        Me.cmb_namena.Location = New System.Drawing.Point(16, 31)
        Me.cmb_namena.Name = "cmb_namena"
        Me.cmb_namena.Size = New System.Drawing.Size(200, 22)
        Me.cmb_namena.Sorted = True
        Me.cmb_namena.TabIndex = 32
        '
        'chk_svi
        '
        Me.chk_svi.Location = New System.Drawing.Point(231, 337)
        Me.chk_svi.Name = "chk_svi"
        Me.chk_svi.Size = New System.Drawing.Size(184, 24)
        Me.chk_svi.TabIndex = 33
        Me.chk_svi.Text = "Prikazi sve tipove"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "nadji..."
        '
        'cmb_vrste_oprema
        '
        Me.cmb_vrste_oprema.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_vrste_oprema.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_vrste_oprema.ForeColor = System.Drawing.Color.Black
        Me.cmb_vrste_oprema.Location = New System.Drawing.Point(13, 78)
        Me.cmb_vrste_oprema.Name = "cmb_vrste_oprema"
        Me.cmb_vrste_oprema.Size = New System.Drawing.Size(225, 22)
        Me.cmb_vrste_oprema.Sorted = True
        Me.cmb_vrste_oprema.TabIndex = 37
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(13, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(168, 17)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Dostupni dodatni profili"
        '
        'ComboBox_preuzimanje_boje
        '
        Me.ComboBox_preuzimanje_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_preuzimanje_boje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_preuzimanje_boje.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_preuzimanje_boje.Location = New System.Drawing.Point(13, 196)
        Me.ComboBox_preuzimanje_boje.Name = "ComboBox_preuzimanje_boje"
        Me.ComboBox_preuzimanje_boje.Size = New System.Drawing.Size(225, 22)
        Me.ComboBox_preuzimanje_boje.Sorted = True
        Me.ComboBox_preuzimanje_boje.TabIndex = 38
        '
        'Label_preuzimanje_boje
        '
        Me.Label_preuzimanje_boje.BackColor = System.Drawing.SystemColors.Control
        Me.Label_preuzimanje_boje.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_preuzimanje_boje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_preuzimanje_boje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_preuzimanje_boje.Location = New System.Drawing.Point(13, 176)
        Me.Label_preuzimanje_boje.Name = "Label_preuzimanje_boje"
        Me.Label_preuzimanje_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_preuzimanje_boje.Size = New System.Drawing.Size(168, 17)
        Me.Label_preuzimanje_boje.TabIndex = 39
        Me.Label_preuzimanje_boje.Text = "Preuzimanje boje od:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton_roletna)
        Me.GroupBox1.Controls.Add(Me.RadioButton_profili)
        Me.GroupBox1.Controls.Add(Me.txt_naziv)
        Me.GroupBox1.Controls.Add(Me.ComboBox_preuzimanje_boje)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label_preuzimanje_boje)
        Me.GroupBox1.Controls.Add(Me.btn_nova)
        Me.GroupBox1.Controls.Add(Me.cmb_vrste_oprema)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 377)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        '
        'RadioButton_roletna
        '
        Me.RadioButton_roletna.AutoSize = True
        Me.RadioButton_roletna.Location = New System.Drawing.Point(16, 142)
        Me.RadioButton_roletna.Name = "RadioButton_roletna"
        Me.RadioButton_roletna.Size = New System.Drawing.Size(114, 18)
        Me.RadioButton_roletna.TabIndex = 41
        Me.RadioButton_roletna.Text = "Oprema za roletne"
        Me.RadioButton_roletna.UseVisualStyleBackColor = True
        '
        'RadioButton_profili
        '
        Me.RadioButton_profili.AutoSize = True
        Me.RadioButton_profili.Checked = True
        Me.RadioButton_profili.Location = New System.Drawing.Point(16, 118)
        Me.RadioButton_profili.Name = "RadioButton_profili"
        Me.RadioButton_profili.Size = New System.Drawing.Size(111, 18)
        Me.RadioButton_profili.TabIndex = 40
        Me.RadioButton_profili.TabStop = True
        Me.RadioButton_profili.Text = "Oprema za profile"
        Me.RadioButton_profili.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.XFindBox1)
        Me.GroupBox2.Controls.Add(Me.Label_jed_mere)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lstDostupni)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.chk_svi)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmb_namena)
        Me.GroupBox2.Controls.Add(Me.lstProfili)
        Me.GroupBox2.Controls.Add(Me.lst_dod_prof)
        Me.GroupBox2.Controls.Add(Me.btnKopiraj)
        Me.GroupBox2.Controls.Add(Me.btnLevo)
        Me.GroupBox2.Controls.Add(Me.btnDesno)
        Me.GroupBox2.Controls.Add(Me.txtFormula)
        Me.GroupBox2.Location = New System.Drawing.Point(283, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(751, 377)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        '
        'XFindBox1
        '
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.Location = New System.Drawing.Point(16, 85)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(200, 27)
        Me.XFindBox1.TabIndex = 38
        '
        'Label_jed_mere
        '
        Me.Label_jed_mere.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_jed_mere.Location = New System.Drawing.Point(458, 17)
        Me.Label_jed_mere.Name = "Label_jed_mere"
        Me.Label_jed_mere.Size = New System.Drawing.Size(102, 13)
        Me.Label_jed_mere.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(335, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(117, 13)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Jedinica mere"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'prid_dod_prof_sis
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(274, 426)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnZavrsi)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "prid_dod_prof_sis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pridruzivanje dodatnih profila"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btnLevo As OPP3CustomControls.xButton
    Public WithEvents txtFormula As OPP3CustomControls.xTextBox
    Public WithEvents btnDesno As OPP3CustomControls.xButton
    Public WithEvents lstDostupni As OPP3CustomControls.xListBox
    Public WithEvents btn_nova As OPP3CustomControls.xButton
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents btnKopiraj As OPP3CustomControls.xButton
    Public WithEvents lstProfili As OPP3CustomControls.xListBox
    Public WithEvents btnZavrsi As OPP3CustomControls.xButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lst_dod_prof As System.Windows.Forms.ListView
    Friend WithEvents cmb_namena As OPP3CustomControls.xComboBox
    Friend WithEvents chk_svi As OPP3CustomControls.xCheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmb_vrste_oprema As OPP3CustomControls.xComboBox
    Public WithEvents Label_preuzimanje_boje As System.Windows.Forms.Label
    Friend WithEvents ComboBox_preuzimanje_boje As OPP3CustomControls.xComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton_roletna As OPP3CustomControls.xRadioButton
    Friend WithEvents RadioButton_profili As OPP3CustomControls.xRadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_jed_mere As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Public WithEvents Label7 As System.Windows.Forms.Label
#End Region 
End Class
