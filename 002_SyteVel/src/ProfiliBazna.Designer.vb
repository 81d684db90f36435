Partial Class ProfiliBazna
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Protected WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Protected WithEvents btnPridruzivanje As OPP3CustomControls.xButton
	Protected WithEvents lst_profili As OPP3CustomControls.xListBox
    Protected WithEvents btn_kopiraj As OPP3CustomControls.xButton
    Protected WithEvents chk_prosirenje As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_umetak As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_preckica As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_spojnica As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_lstub As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_stub As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_krilo As OPP3CustomControls.xCheckBox
    Protected WithEvents chk_ram As OPP3CustomControls.xCheckBox
    Protected WithEvents Frame2 As System.Windows.Forms.GroupBox
    Protected WithEvents btn_odustani As OPP3CustomControls.xButton
    Protected WithEvents btn_promeni As OPP3CustomControls.xButton
    Protected WithEvents txt_NA As OPP3CustomControls.xTextBox
    Protected WithEvents txt_PR As OPP3CustomControls.xTextBox
    Protected WithEvents txt_UP As OPP3CustomControls.xTextBox
    Protected WithEvents txt_KO As OPP3CustomControls.xTextBox
    Protected WithEvents Label7 As System.Windows.Forms.Label
    Protected WithEvents Label6 As System.Windows.Forms.Label
    Protected WithEvents Label5 As System.Windows.Forms.Label
    Protected WithEvents Label4 As System.Windows.Forms.Label
    Protected WithEvents Frame1 As System.Windows.Forms.GroupBox
    Protected WithEvents txt_sifra As OPP3CustomControls.xTextBox
    Protected WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Protected WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Protected WithEvents Label3 As System.Windows.Forms.Label
    Protected WithEvents Label2 As System.Windows.Forms.Label
    Protected WithEvents Label1 As System.Windows.Forms.Label
    Protected WithEvents label As System.Windows.Forms.GroupBox
    Protected WithEvents st_objasnjenje As System.Windows.Forms.Label
    Protected WithEvents Picture1 As System.Windows.Forms.Panel
    Protected WithEvents Label8 As System.Windows.Forms.Label
    Protected WithEvents tekst_napomene As System.Windows.Forms.Label
    Protected WithEvents napomena As System.Windows.Forms.Label
    Protected WithEvents Label10 As System.Windows.Forms.Label
    Protected WithEvents btn_fileDialog As OPP3CustomControls.xButton
    Protected WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents XComboBox_grp_prof_kopiranje As OPP3CustomControls.xComboBox
	Protected WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
	<System.Diagnostics.DebuggerStepThrough()> Protected Overridable Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfiliBazna))
        Me.btnPridruzivanje = New OPP3CustomControls.xButton()
        Me.lst_profili = New OPP3CustomControls.xListBox()
        Me.btn_kopiraj = New OPP3CustomControls.xButton()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chk_prosirenje = New OPP3CustomControls.xCheckBox()
        Me.chk_umetak = New OPP3CustomControls.xCheckBox()
        Me.chk_preckica = New OPP3CustomControls.xCheckBox()
        Me.chk_spojnica = New OPP3CustomControls.xCheckBox()
        Me.chk_lstub = New OPP3CustomControls.xCheckBox()
        Me.chk_stub = New OPP3CustomControls.xCheckBox()
        Me.chk_krilo = New OPP3CustomControls.xCheckBox()
        Me.chk_ram = New OPP3CustomControls.xCheckBox()
        Me.btn_odustani = New OPP3CustomControls.xButton()
        Me.btn_promeni = New OPP3CustomControls.xButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txt_NA = New OPP3CustomControls.xTextBox()
        Me.txt_PR = New OPP3CustomControls.xTextBox()
        Me.txt_UP = New OPP3CustomControls.xTextBox()
        Me.txt_KO = New OPP3CustomControls.xTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.label = New System.Windows.Forms.GroupBox()
        Me.txt_sifra = New OPP3CustomControls.xTextBox()
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox()
        Me.txt_naziv = New OPP3CustomControls.xTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.st_objasnjenje = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tekst_napomene = New System.Windows.Forms.Label()
        Me.napomena = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_fileDialog = New OPP3CustomControls.xButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.XComboBox_grp_prof_kopiranje = New OPP3CustomControls.xComboBox()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.label.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPridruzivanje
        '
        Me.btnPridruzivanje.BackColor = System.Drawing.SystemColors.Control
        Me.btnPridruzivanje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPridruzivanje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPridruzivanje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPridruzivanje.Location = New System.Drawing.Point(696, 305)
        Me.btnPridruzivanje.Name = "btnPridruzivanje"
        Me.btnPridruzivanje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPridruzivanje.Size = New System.Drawing.Size(187, 25)
        Me.btnPridruzivanje.TabIndex = 22
        Me.btnPridruzivanje.Text = "Dodatni profili"
        Me.btnPridruzivanje.UseVisualStyleBackColor = False
        '
        'lst_profili
        '
        Me.lst_profili.BackColor = System.Drawing.Color.White
        Me.lst_profili.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_profili.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_profili.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_profili.ItemHeight = 14
        Me.lst_profili.Location = New System.Drawing.Point(696, 152)
        Me.lst_profili.Name = "lst_profili"
        Me.lst_profili.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_profili.Size = New System.Drawing.Size(187, 102)
        Me.lst_profili.TabIndex = 20
        '
        'btn_kopiraj
        '
        Me.btn_kopiraj.BackColor = System.Drawing.SystemColors.Control
        Me.btn_kopiraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_kopiraj.Enabled = False
        Me.btn_kopiraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_kopiraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_kopiraj.Location = New System.Drawing.Point(696, 260)
        Me.btn_kopiraj.Name = "btn_kopiraj"
        Me.btn_kopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_kopiraj.Size = New System.Drawing.Size(187, 25)
        Me.btn_kopiraj.TabIndex = 21
        Me.btn_kopiraj.Text = "Kopiraj podatke profila"
        Me.btn_kopiraj.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.chk_prosirenje)
        Me.Frame2.Controls.Add(Me.chk_umetak)
        Me.Frame2.Controls.Add(Me.chk_preckica)
        Me.Frame2.Controls.Add(Me.chk_spojnica)
        Me.Frame2.Controls.Add(Me.chk_lstub)
        Me.Frame2.Controls.Add(Me.chk_stub)
        Me.Frame2.Controls.Add(Me.chk_krilo)
        Me.Frame2.Controls.Add(Me.chk_ram)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 292)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(210, 192)
        Me.Frame2.TabIndex = 27
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Varijante koriscenja"
        '
        'chk_prosirenje
        '
        Me.chk_prosirenje.BackColor = System.Drawing.SystemColors.Control
        Me.chk_prosirenje.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_prosirenje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_prosirenje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_prosirenje.Location = New System.Drawing.Point(16, 160)
        Me.chk_prosirenje.Name = "chk_prosirenje"
        Me.chk_prosirenje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_prosirenje.Size = New System.Drawing.Size(184, 16)
        Me.chk_prosirenje.TabIndex = 30
        Me.chk_prosirenje.Text = "Produzetak"
        Me.chk_prosirenje.UseVisualStyleBackColor = False
        '
        'chk_umetak
        '
        Me.chk_umetak.BackColor = System.Drawing.SystemColors.Control
        Me.chk_umetak.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_umetak.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_umetak.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_umetak.Location = New System.Drawing.Point(16, 141)
        Me.chk_umetak.Name = "chk_umetak"
        Me.chk_umetak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_umetak.Size = New System.Drawing.Size(184, 16)
        Me.chk_umetak.TabIndex = 29
        Me.chk_umetak.Text = "Adapter"
        Me.chk_umetak.UseVisualStyleBackColor = False
        '
        'chk_preckica
        '
        Me.chk_preckica.BackColor = System.Drawing.SystemColors.Control
        Me.chk_preckica.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_preckica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_preckica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_preckica.Location = New System.Drawing.Point(16, 121)
        Me.chk_preckica.Name = "chk_preckica"
        Me.chk_preckica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_preckica.Size = New System.Drawing.Size(184, 16)
        Me.chk_preckica.TabIndex = 28
        Me.chk_preckica.Text = "Preckica"
        Me.chk_preckica.UseVisualStyleBackColor = False
        '
        'chk_spojnica
        '
        Me.chk_spojnica.BackColor = System.Drawing.SystemColors.Control
        Me.chk_spojnica.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_spojnica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_spojnica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_spojnica.Location = New System.Drawing.Point(16, 101)
        Me.chk_spojnica.Name = "chk_spojnica"
        Me.chk_spojnica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_spojnica.Size = New System.Drawing.Size(184, 16)
        Me.chk_spojnica.TabIndex = 27
        Me.chk_spojnica.Text = "Spojnica"
        Me.chk_spojnica.UseVisualStyleBackColor = False
        '
        'chk_lstub
        '
        Me.chk_lstub.BackColor = System.Drawing.SystemColors.Control
        Me.chk_lstub.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_lstub.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_lstub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_lstub.Location = New System.Drawing.Point(16, 82)
        Me.chk_lstub.Name = "chk_lstub"
        Me.chk_lstub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_lstub.Size = New System.Drawing.Size(184, 16)
        Me.chk_lstub.TabIndex = 26
        Me.chk_lstub.Text = "Lazni stub"
        Me.chk_lstub.UseVisualStyleBackColor = False
        '
        'chk_stub
        '
        Me.chk_stub.BackColor = System.Drawing.SystemColors.Control
        Me.chk_stub.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_stub.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_stub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_stub.Location = New System.Drawing.Point(16, 62)
        Me.chk_stub.Name = "chk_stub"
        Me.chk_stub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_stub.Size = New System.Drawing.Size(184, 16)
        Me.chk_stub.TabIndex = 25
        Me.chk_stub.Text = "Stub / Precka"
        Me.chk_stub.UseVisualStyleBackColor = False
        '
        'chk_krilo
        '
        Me.chk_krilo.BackColor = System.Drawing.SystemColors.Control
        Me.chk_krilo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_krilo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_krilo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_krilo.Location = New System.Drawing.Point(16, 42)
        Me.chk_krilo.Name = "chk_krilo"
        Me.chk_krilo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_krilo.Size = New System.Drawing.Size(184, 16)
        Me.chk_krilo.TabIndex = 24
        Me.chk_krilo.Text = "Profil krila"
        Me.chk_krilo.UseVisualStyleBackColor = False
        '
        'chk_ram
        '
        Me.chk_ram.BackColor = System.Drawing.SystemColors.Control
        Me.chk_ram.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ram.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_ram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ram.Location = New System.Drawing.Point(16, 22)
        Me.chk_ram.Name = "chk_ram"
        Me.chk_ram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ram.Size = New System.Drawing.Size(184, 16)
        Me.chk_ram.TabIndex = 23
        Me.chk_ram.Text = "Profil rama"
        Me.chk_ram.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(696, 72)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(187, 25)
        Me.btn_odustani.TabIndex = 19
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(696, 16)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(187, 49)
        Me.btn_promeni.TabIndex = 18
        Me.btn_promeni.Text = "Promeni podatke ovog profila"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txt_NA)
        Me.Frame1.Controls.Add(Me.txt_PR)
        Me.Frame1.Controls.Add(Me.txt_UP)
        Me.Frame1.Controls.Add(Me.txt_KO)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 162)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(210, 124)
        Me.Frame1.TabIndex = 22
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Formule povezivanja"
        '
        'txt_NA
        '
        Me.txt_NA.AcceptsReturn = True
        Me.txt_NA.BackColor = System.Drawing.Color.White
        Me.txt_NA.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_NA.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_NA.ForeColor = System.Drawing.Color.Black
        Me.txt_NA.Location = New System.Drawing.Point(120, 91)
        Me.txt_NA.Mandatory = True
        Me.txt_NA.MaxLength = 0
        Me.txt_NA.Name = "txt_NA"
        Me.txt_NA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_NA.Size = New System.Drawing.Size(73, 20)
        Me.txt_NA.TabIndex = 7
        Me.txt_NA.Text = "0"
        '
        'txt_PR
        '
        Me.txt_PR.AcceptsReturn = True
        Me.txt_PR.BackColor = System.Drawing.Color.White
        Me.txt_PR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_PR.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PR.ForeColor = System.Drawing.Color.Black
        Me.txt_PR.Location = New System.Drawing.Point(120, 47)
        Me.txt_PR.Mandatory = True
        Me.txt_PR.MaxLength = 0
        Me.txt_PR.Name = "txt_PR"
        Me.txt_PR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_PR.Size = New System.Drawing.Size(73, 20)
        Me.txt_PR.TabIndex = 5
        Me.txt_PR.Text = "0"
        '
        'txt_UP
        '
        Me.txt_UP.AcceptsReturn = True
        Me.txt_UP.BackColor = System.Drawing.Color.White
        Me.txt_UP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_UP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_UP.ForeColor = System.Drawing.Color.Black
        Me.txt_UP.Location = New System.Drawing.Point(120, 69)
        Me.txt_UP.Mandatory = True
        Me.txt_UP.MaxLength = 0
        Me.txt_UP.Name = "txt_UP"
        Me.txt_UP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_UP.Size = New System.Drawing.Size(73, 20)
        Me.txt_UP.TabIndex = 6
        Me.txt_UP.Text = "0"
        '
        'txt_KO
        '
        Me.txt_KO.AcceptsReturn = True
        Me.txt_KO.BackColor = System.Drawing.Color.White
        Me.txt_KO.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_KO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_KO.ForeColor = System.Drawing.Color.Black
        Me.txt_KO.Location = New System.Drawing.Point(120, 25)
        Me.txt_KO.Mandatory = True
        Me.txt_KO.MaxLength = 0
        Me.txt_KO.Name = "txt_KO"
        Me.txt_KO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_KO.Size = New System.Drawing.Size(73, 20)
        Me.txt_KO.TabIndex = 4
        Me.txt_KO.Text = "0"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(10, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(104, 17)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "nalezuce"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(10, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(104, 24)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "upusteno"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(10, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "do kraja"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(104, 17)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "koso / vareno"
        '
        'label
        '
        Me.label.BackColor = System.Drawing.SystemColors.Control
        Me.label.Controls.Add(Me.txt_sifra)
        Me.label.Controls.Add(Me.cmb_grp_prof)
        Me.label.Controls.Add(Me.txt_naziv)
        Me.label.Controls.Add(Me.Label3)
        Me.label.Controls.Add(Me.Label2)
        Me.label.Controls.Add(Me.Label1)
        Me.label.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.Location = New System.Drawing.Point(8, 8)
        Me.label.Name = "label"
        Me.label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label.Size = New System.Drawing.Size(210, 148)
        Me.label.TabIndex = 18
        Me.label.TabStop = False
        Me.label.Text = "Osnovni podaci"
        '
        'txt_sifra
        '
        Me.txt_sifra.AcceptsReturn = True
        Me.txt_sifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sifra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra.Location = New System.Drawing.Point(16, 73)
        Me.txt_sifra.Mandatory = True
        Me.txt_sifra.MaxLength = 0
        Me.txt_sifra.Name = "txt_sifra"
        Me.txt_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sifra.Size = New System.Drawing.Size(179, 20)
        Me.txt_sifra.TabIndex = 2
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 112)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(179, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 3
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 33)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(179, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(179, 14)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Sifra"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(184, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Grupa profila"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Naziv"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.st_objasnjenje)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(224, 16)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(457, 468)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = True
        '
        'st_objasnjenje
        '
        Me.st_objasnjenje.BackColor = System.Drawing.Color.Transparent
        Me.st_objasnjenje.Cursor = System.Windows.Forms.Cursors.Default
        Me.st_objasnjenje.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_objasnjenje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.st_objasnjenje.Location = New System.Drawing.Point(8, 8)
        Me.st_objasnjenje.Name = "st_objasnjenje"
        Me.st_objasnjenje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.st_objasnjenje.Size = New System.Drawing.Size(304, 48)
        Me.st_objasnjenje.TabIndex = 12
        Me.st_objasnjenje.Text = "Ovde ide  naziv profila"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(696, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(160, 17)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Izaberite profil"
        '
        'tekst_napomene
        '
        Me.tekst_napomene.BackColor = System.Drawing.SystemColors.Control
        Me.tekst_napomene.Cursor = System.Windows.Forms.Cursors.Default
        Me.tekst_napomene.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tekst_napomene.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tekst_napomene.Location = New System.Drawing.Point(696, 400)
        Me.tekst_napomene.Name = "tekst_napomene"
        Me.tekst_napomene.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tekst_napomene.Size = New System.Drawing.Size(137, 56)
        Me.tekst_napomene.TabIndex = 37
        Me.tekst_napomene.Text = "Profil ce biti sacuvan u svim bojama serije profila, cenom 0.00 i bez ojacanja."
        '
        'napomena
        '
        Me.napomena.BackColor = System.Drawing.SystemColors.Control
        Me.napomena.Cursor = System.Windows.Forms.Cursors.Default
        Me.napomena.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.napomena.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.napomena.Location = New System.Drawing.Point(696, 384)
        Me.napomena.Name = "napomena"
        Me.napomena.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.napomena.Size = New System.Drawing.Size(89, 17)
        Me.napomena.TabIndex = 36
        Me.napomena.Text = "NAPOMENA"
        '
        'btn_fileDialog
        '
        Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fileDialog.Location = New System.Drawing.Point(649, 494)
        Me.btn_fileDialog.Name = "btn_fileDialog"
        Me.btn_fileDialog.Size = New System.Drawing.Size(32, 20)
        Me.btn_fileDialog.TabIndex = 17
        Me.btn_fileDialog.Text = ".."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(174, 498)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(200, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Putanja fajla sa slikom profila"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_putanjaSlike
        '
        Me.txt_putanjaSlike.BackColor = System.Drawing.Color.White
        Me.txt_putanjaSlike.ForeColor = System.Drawing.Color.Black
        Me.txt_putanjaSlike.Location = New System.Drawing.Point(380, 494)
        Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
        Me.txt_putanjaSlike.Size = New System.Drawing.Size(263, 20)
        Me.txt_putanjaSlike.TabIndex = 16
        '
        'XComboBox_grp_prof_kopiranje
        '
        Me.XComboBox_grp_prof_kopiranje.BackColor = System.Drawing.Color.White
        Me.XComboBox_grp_prof_kopiranje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.XComboBox_grp_prof_kopiranje.ForeColor = System.Drawing.Color.Black
        Me.XComboBox_grp_prof_kopiranje.FormattingEnabled = True
        Me.XComboBox_grp_prof_kopiranje.Location = New System.Drawing.Point(696, 124)
        Me.XComboBox_grp_prof_kopiranje.Mandatory = False
        Me.XComboBox_grp_prof_kopiranje.Name = "XComboBox_grp_prof_kopiranje"
        Me.XComboBox_grp_prof_kopiranje.Size = New System.Drawing.Size(187, 22)
        Me.XComboBox_grp_prof_kopiranje.Sorted = True
        Me.XComboBox_grp_prof_kopiranje.TabIndex = 39
        '
        'ProfiliBazna
        '
        Me.AcceptButton = Me.btn_promeni
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(895, 530)
        Me.ControlBox = False
        Me.Controls.Add(Me.XComboBox_grp_prof_kopiranje)
        Me.Controls.Add(Me.btnPridruzivanje)
        Me.Controls.Add(Me.lst_profili)
        Me.Controls.Add(Me.btn_kopiraj)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.label)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.tekst_napomene)
        Me.Controls.Add(Me.napomena)
        Me.Controls.Add(Me.btn_fileDialog)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_putanjaSlike)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfiliBazna"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tip profila"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.label.ResumeLayout(False)
        Me.label.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
