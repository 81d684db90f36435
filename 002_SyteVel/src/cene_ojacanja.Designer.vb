Option Strict Off
Option Explicit On
Partial Class cene_ojacanja
#Region "Windows Form Designer generated code "
	Inherits LocalizedForm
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents btn_promeni As OPP3CustomControls.xButton
	Public WithEvents lst_boje As OPP3CustomControls.xListBox
	Public WithEvents chk_sve_boje As OPP3CustomControls.xCheckBox
	Public WithEvents txt_cena As OPP3CustomControls.xTextBox
	Public WithEvents cmb_boje As OPP3CustomControls.xComboBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cmb_vis_oj3 As OPP3CustomControls.xComboBox
	Public WithEvents cmb_vis_oj2 As OPP3CustomControls.xComboBox
	Public WithEvents cmb_vis_oj1 As OPP3CustomControls.xComboBox
	Public WithEvents txt_vis_do1 As OPP3CustomControls.xTextBox
	Public WithEvents txt_vis_do2 As OPP3CustomControls.xTextBox
	Public WithEvents txt_vis_do3 As OPP3CustomControls.xTextBox
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmb_sir_oj3 As OPP3CustomControls.xComboBox
	Public WithEvents txt_sir_do3 As OPP3CustomControls.xTextBox
	Public WithEvents cmb_sir_oj2 As OPP3CustomControls.xComboBox
	Public WithEvents txt_sir_do2 As OPP3CustomControls.xTextBox
	Public WithEvents cmb_sir_oj1 As OPP3CustomControls.xComboBox
	Public WithEvents txt_sir_do1 As OPP3CustomControls.xTextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents NaslovVisestrukeSelekcije As System.Windows.Forms.Label
	Public WithEvents TextVisestrukeSelekcije As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cene_ojacanja))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btn_odustani = New OPP3CustomControls.xButton()
		Me.btn_promeni = New OPP3CustomControls.xButton()
		Me.lst_boje = New OPP3CustomControls.xListBox()
		Me.Frame3 = New System.Windows.Forms.GroupBox()
		Me.chk_sve_boje = New OPP3CustomControls.xCheckBox()
		Me.txt_cena = New OPP3CustomControls.xTextBox()
		Me.cmb_boje = New OPP3CustomControls.xComboBox()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.cmb_vis_oj3 = New OPP3CustomControls.xComboBox()
		Me.cmb_vis_oj2 = New OPP3CustomControls.xComboBox()
		Me.cmb_vis_oj1 = New OPP3CustomControls.xComboBox()
		Me.txt_vis_do1 = New OPP3CustomControls.xTextBox()
		Me.txt_vis_do2 = New OPP3CustomControls.xTextBox()
		Me.txt_vis_do3 = New OPP3CustomControls.xTextBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.cmb_sir_oj3 = New OPP3CustomControls.xComboBox()
		Me.txt_sir_do3 = New OPP3CustomControls.xTextBox()
		Me.cmb_sir_oj2 = New OPP3CustomControls.xComboBox()
		Me.txt_sir_do2 = New OPP3CustomControls.xTextBox()
		Me.cmb_sir_oj1 = New OPP3CustomControls.xComboBox()
		Me.txt_sir_do1 = New OPP3CustomControls.xTextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.NaslovVisestrukeSelekcije = New System.Windows.Forms.Label()
		Me.TextVisestrukeSelekcije = New System.Windows.Forms.Label()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btn_odustani
		'
		Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
		Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_odustani.Location = New System.Drawing.Point(606, 63)
		Me.btn_odustani.Name = "btn_odustani"
		Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_odustani.Size = New System.Drawing.Size(137, 25)
		Me.btn_odustani.TabIndex = 17
		Me.btn_odustani.Text = "Odustani"
		Me.btn_odustani.UseVisualStyleBackColor = False
		'
		'btn_promeni
		'
		Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
		Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_promeni.Location = New System.Drawing.Point(606, 13)
		Me.btn_promeni.Name = "btn_promeni"
		Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_promeni.Size = New System.Drawing.Size(137, 44)
		Me.btn_promeni.TabIndex = 16
		Me.btn_promeni.Text = "Sacuvaj podatke"
		Me.btn_promeni.UseVisualStyleBackColor = False
		'
		'lst_boje
		'
		Me.lst_boje.BackColor = System.Drawing.Color.White
		Me.lst_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_boje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_boje.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_boje.ItemHeight = 14
		Me.lst_boje.Location = New System.Drawing.Point(763, 112)
		Me.lst_boje.Name = "lst_boje"
		Me.lst_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_boje.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst_boje.Size = New System.Drawing.Size(105, 172)
		Me.lst_boje.TabIndex = 15
		Me.lst_boje.Visible = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.chk_sve_boje)
		Me.Frame3.Controls.Add(Me.txt_cena)
		Me.Frame3.Controls.Add(Me.cmb_boje)
		Me.Frame3.Controls.Add(Me.Label14)
		Me.Frame3.Controls.Add(Me.Label13)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 8)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(587, 49)
		Me.Frame3.TabIndex = 31
		Me.Frame3.TabStop = False
		'
		'chk_sve_boje
		'
		Me.chk_sve_boje.BackColor = System.Drawing.SystemColors.Control
		Me.chk_sve_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk_sve_boje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chk_sve_boje.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk_sve_boje.Location = New System.Drawing.Point(479, 10)
		Me.chk_sve_boje.Name = "chk_sve_boje"
		Me.chk_sve_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk_sve_boje.Size = New System.Drawing.Size(104, 33)
		Me.chk_sve_boje.TabIndex = 39
		Me.chk_sve_boje.Text = "U svim bojama"
		Me.chk_sve_boje.UseVisualStyleBackColor = False
		'
		'txt_cena
		'
		Me.txt_cena.AcceptsReturn = True
		Me.txt_cena.BackColor = System.Drawing.Color.White
		Me.txt_cena.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_cena.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_cena.ForeColor = System.Drawing.Color.Black
		Me.txt_cena.Location = New System.Drawing.Point(359, 17)
		Me.txt_cena.Mandatory = True
		Me.txt_cena.MaxLength = 0
		Me.txt_cena.Name = "txt_cena"
		Me.txt_cena.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_cena.Size = New System.Drawing.Size(114, 20)
		Me.txt_cena.TabIndex = 2
		Me.txt_cena.Text = "0.00"
		Me.txt_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txt_cena.Visible = False
		'
		'cmb_boje
		'
		Me.cmb_boje.BackColor = System.Drawing.SystemColors.Window
		Me.cmb_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_boje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_boje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_boje.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_boje.Location = New System.Drawing.Point(56, 16)
		Me.cmb_boje.Mandatory = False
		Me.cmb_boje.Name = "cmb_boje"
		Me.cmb_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_boje.Size = New System.Drawing.Size(229, 22)
		Me.cmb_boje.TabIndex = 1
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(303, 17)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label14.Size = New System.Drawing.Size(48, 24)
		Me.Label14.TabIndex = 33
		Me.Label14.Text = "Cena"
		Me.Label14.Visible = False
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(8, 16)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label13.Size = New System.Drawing.Size(41, 25)
		Me.Label13.TabIndex = 32
		Me.Label13.Text = "Boja"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.cmb_vis_oj3)
		Me.Frame2.Controls.Add(Me.cmb_vis_oj2)
		Me.Frame2.Controls.Add(Me.cmb_vis_oj1)
		Me.Frame2.Controls.Add(Me.txt_vis_do1)
		Me.Frame2.Controls.Add(Me.txt_vis_do2)
		Me.Frame2.Controls.Add(Me.txt_vis_do3)
		Me.Frame2.Controls.Add(Me.Label12)
		Me.Frame2.Controls.Add(Me.Label11)
		Me.Frame2.Controls.Add(Me.Label10)
		Me.Frame2.Controls.Add(Me.Label9)
		Me.Frame2.Controls.Add(Me.Label8)
		Me.Frame2.Controls.Add(Me.Label7)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(304, 64)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(291, 225)
		Me.Frame2.TabIndex = 24
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Ojacanja po VISINI profila"
		'
		'cmb_vis_oj3
		'
		Me.cmb_vis_oj3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_vis_oj3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_vis_oj3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_vis_oj3.Enabled = False
		Me.cmb_vis_oj3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_vis_oj3.ForeColor = System.Drawing.Color.Black
		Me.cmb_vis_oj3.Location = New System.Drawing.Point(64, 184)
		Me.cmb_vis_oj3.Name = "cmb_vis_oj3"
		Me.cmb_vis_oj3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_vis_oj3.Size = New System.Drawing.Size(216, 22)
		Me.cmb_vis_oj3.TabIndex = 14
		'
		'cmb_vis_oj2
		'
		Me.cmb_vis_oj2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_vis_oj2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_vis_oj2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_vis_oj2.Enabled = False
		Me.cmb_vis_oj2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_vis_oj2.ForeColor = System.Drawing.Color.Black
		Me.cmb_vis_oj2.Location = New System.Drawing.Point(64, 120)
		Me.cmb_vis_oj2.Name = "cmb_vis_oj2"
		Me.cmb_vis_oj2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_vis_oj2.Size = New System.Drawing.Size(216, 22)
		Me.cmb_vis_oj2.TabIndex = 12
		'
		'cmb_vis_oj1
		'
		Me.cmb_vis_oj1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_vis_oj1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_vis_oj1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_vis_oj1.Enabled = False
		Me.cmb_vis_oj1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_vis_oj1.ForeColor = System.Drawing.Color.Black
		Me.cmb_vis_oj1.Location = New System.Drawing.Point(64, 56)
		Me.cmb_vis_oj1.Name = "cmb_vis_oj1"
		Me.cmb_vis_oj1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_vis_oj1.Size = New System.Drawing.Size(216, 22)
		Me.cmb_vis_oj1.TabIndex = 10
		'
		'txt_vis_do1
		'
		Me.txt_vis_do1.AcceptsReturn = True
		Me.txt_vis_do1.BackColor = System.Drawing.Color.White
		Me.txt_vis_do1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_vis_do1.Enabled = False
		Me.txt_vis_do1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_vis_do1.ForeColor = System.Drawing.Color.Black
		Me.txt_vis_do1.Location = New System.Drawing.Point(64, 32)
		Me.txt_vis_do1.Mandatory = True
		Me.txt_vis_do1.MaxLength = 0
		Me.txt_vis_do1.Name = "txt_vis_do1"
		Me.txt_vis_do1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_vis_do1.Size = New System.Drawing.Size(74, 20)
		Me.txt_vis_do1.TabIndex = 9
		Me.txt_vis_do1.Text = "0"
		Me.txt_vis_do1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt_vis_do2
		'
		Me.txt_vis_do2.AcceptsReturn = True
		Me.txt_vis_do2.BackColor = System.Drawing.Color.White
		Me.txt_vis_do2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_vis_do2.Enabled = False
		Me.txt_vis_do2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_vis_do2.ForeColor = System.Drawing.Color.Black
		Me.txt_vis_do2.Location = New System.Drawing.Point(64, 96)
		Me.txt_vis_do2.Mandatory = True
		Me.txt_vis_do2.MaxLength = 0
		Me.txt_vis_do2.Name = "txt_vis_do2"
		Me.txt_vis_do2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_vis_do2.Size = New System.Drawing.Size(74, 20)
		Me.txt_vis_do2.TabIndex = 11
		Me.txt_vis_do2.Text = "0"
		Me.txt_vis_do2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txt_vis_do3
		'
		Me.txt_vis_do3.AcceptsReturn = True
		Me.txt_vis_do3.BackColor = System.Drawing.Color.White
		Me.txt_vis_do3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_vis_do3.Enabled = False
		Me.txt_vis_do3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_vis_do3.ForeColor = System.Drawing.Color.Black
		Me.txt_vis_do3.Location = New System.Drawing.Point(64, 160)
		Me.txt_vis_do3.Mandatory = True
		Me.txt_vis_do3.MaxLength = 0
		Me.txt_vis_do3.Name = "txt_vis_do3"
		Me.txt_vis_do3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_vis_do3.Size = New System.Drawing.Size(74, 20)
		Me.txt_vis_do3.TabIndex = 13
		Me.txt_vis_do3.Text = "0"
		Me.txt_vis_do3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(32, 32)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label12.Size = New System.Drawing.Size(25, 17)
		Me.Label12.TabIndex = 30
		Me.Label12.Text = "Do"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 56)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label11.Size = New System.Drawing.Size(49, 17)
		Me.Label11.TabIndex = 29
		Me.Label11.Text = "Ojacanje"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(32, 96)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label10.Size = New System.Drawing.Size(25, 17)
		Me.Label10.TabIndex = 28
		Me.Label10.Text = "Do"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(32, 160)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label9.Size = New System.Drawing.Size(25, 17)
		Me.Label9.TabIndex = 27
		Me.Label9.Text = "Do"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 120)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label8.Size = New System.Drawing.Size(49, 17)
		Me.Label8.TabIndex = 26
		Me.Label8.Text = "Ojacanje"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 184)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label7.Size = New System.Drawing.Size(49, 17)
		Me.Label7.TabIndex = 25
		Me.Label7.Text = "Ojacanje"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmb_sir_oj3)
		Me.Frame1.Controls.Add(Me.txt_sir_do3)
		Me.Frame1.Controls.Add(Me.cmb_sir_oj2)
		Me.Frame1.Controls.Add(Me.txt_sir_do2)
		Me.Frame1.Controls.Add(Me.cmb_sir_oj1)
		Me.Frame1.Controls.Add(Me.txt_sir_do1)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 64)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(285, 225)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Ojacanja po SIRINI profila"
		'
		'cmb_sir_oj3
		'
		Me.cmb_sir_oj3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_sir_oj3.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_sir_oj3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_sir_oj3.Enabled = False
		Me.cmb_sir_oj3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_sir_oj3.ForeColor = System.Drawing.Color.Black
		Me.cmb_sir_oj3.Location = New System.Drawing.Point(64, 184)
		Me.cmb_sir_oj3.Name = "cmb_sir_oj3"
		Me.cmb_sir_oj3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_sir_oj3.Size = New System.Drawing.Size(208, 22)
		Me.cmb_sir_oj3.TabIndex = 8
		'
		'txt_sir_do3
		'
		Me.txt_sir_do3.AcceptsReturn = True
		Me.txt_sir_do3.BackColor = System.Drawing.Color.White
		Me.txt_sir_do3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_sir_do3.Enabled = False
		Me.txt_sir_do3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_sir_do3.ForeColor = System.Drawing.Color.Black
		Me.txt_sir_do3.Location = New System.Drawing.Point(64, 160)
		Me.txt_sir_do3.Mandatory = True
		Me.txt_sir_do3.MaxLength = 0
		Me.txt_sir_do3.Name = "txt_sir_do3"
		Me.txt_sir_do3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_sir_do3.Size = New System.Drawing.Size(74, 20)
		Me.txt_sir_do3.TabIndex = 7
		Me.txt_sir_do3.Text = "0"
		Me.txt_sir_do3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmb_sir_oj2
		'
		Me.cmb_sir_oj2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_sir_oj2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_sir_oj2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_sir_oj2.Enabled = False
		Me.cmb_sir_oj2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_sir_oj2.ForeColor = System.Drawing.Color.Black
		Me.cmb_sir_oj2.Location = New System.Drawing.Point(64, 120)
		Me.cmb_sir_oj2.Name = "cmb_sir_oj2"
		Me.cmb_sir_oj2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_sir_oj2.Size = New System.Drawing.Size(208, 22)
		Me.cmb_sir_oj2.TabIndex = 6
		'
		'txt_sir_do2
		'
		Me.txt_sir_do2.AcceptsReturn = True
		Me.txt_sir_do2.BackColor = System.Drawing.Color.White
		Me.txt_sir_do2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_sir_do2.Enabled = False
		Me.txt_sir_do2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_sir_do2.ForeColor = System.Drawing.Color.Black
		Me.txt_sir_do2.Location = New System.Drawing.Point(64, 96)
		Me.txt_sir_do2.Mandatory = True
		Me.txt_sir_do2.MaxLength = 0
		Me.txt_sir_do2.Name = "txt_sir_do2"
		Me.txt_sir_do2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_sir_do2.Size = New System.Drawing.Size(74, 20)
		Me.txt_sir_do2.TabIndex = 5
		Me.txt_sir_do2.Text = "0"
		Me.txt_sir_do2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmb_sir_oj1
		'
		Me.cmb_sir_oj1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_sir_oj1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_sir_oj1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_sir_oj1.Enabled = False
		Me.cmb_sir_oj1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_sir_oj1.ForeColor = System.Drawing.Color.Black
		Me.cmb_sir_oj1.Location = New System.Drawing.Point(64, 56)
		Me.cmb_sir_oj1.Name = "cmb_sir_oj1"
		Me.cmb_sir_oj1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_sir_oj1.Size = New System.Drawing.Size(208, 22)
		Me.cmb_sir_oj1.TabIndex = 4
		'
		'txt_sir_do1
		'
		Me.txt_sir_do1.AcceptsReturn = True
		Me.txt_sir_do1.BackColor = System.Drawing.Color.White
		Me.txt_sir_do1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_sir_do1.Enabled = False
		Me.txt_sir_do1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_sir_do1.ForeColor = System.Drawing.Color.Black
		Me.txt_sir_do1.Location = New System.Drawing.Point(64, 32)
		Me.txt_sir_do1.Mandatory = True
		Me.txt_sir_do1.MaxLength = 0
		Me.txt_sir_do1.Name = "txt_sir_do1"
		Me.txt_sir_do1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_sir_do1.Size = New System.Drawing.Size(74, 20)
		Me.txt_sir_do1.TabIndex = 3
		Me.txt_sir_do1.Text = "0"
		Me.txt_sir_do1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 184)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label6.Size = New System.Drawing.Size(49, 17)
		Me.Label6.TabIndex = 23
		Me.Label6.Text = "Ojacanje"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 120)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label5.Size = New System.Drawing.Size(49, 17)
		Me.Label5.TabIndex = 22
		Me.Label5.Text = "Ojacanje"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(32, 160)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label4.Size = New System.Drawing.Size(25, 17)
		Me.Label4.TabIndex = 21
		Me.Label4.Text = "Do"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(32, 96)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label3.Size = New System.Drawing.Size(25, 17)
		Me.Label3.TabIndex = 20
		Me.Label3.Text = "Do"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label2.Size = New System.Drawing.Size(49, 17)
		Me.Label2.TabIndex = 19
		Me.Label2.Text = "Ojacanje"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(32, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.Label1.Size = New System.Drawing.Size(25, 17)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "Do"
		'
		'NaslovVisestrukeSelekcije
		'
		Me.NaslovVisestrukeSelekcije.BackColor = System.Drawing.SystemColors.Control
		Me.NaslovVisestrukeSelekcije.Cursor = System.Windows.Forms.Cursors.Default
		Me.NaslovVisestrukeSelekcije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NaslovVisestrukeSelekcije.ForeColor = System.Drawing.SystemColors.ControlText
		Me.NaslovVisestrukeSelekcije.Location = New System.Drawing.Point(763, 96)
		Me.NaslovVisestrukeSelekcije.Name = "NaslovVisestrukeSelekcije"
		Me.NaslovVisestrukeSelekcije.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NaslovVisestrukeSelekcije.Size = New System.Drawing.Size(97, 17)
		Me.NaslovVisestrukeSelekcije.TabIndex = 35
		Me.NaslovVisestrukeSelekcije.Text = "Visestruka selekcija"
		Me.NaslovVisestrukeSelekcije.Visible = False
		'
		'TextVisestrukeSelekcije
		'
		Me.TextVisestrukeSelekcije.BackColor = System.Drawing.SystemColors.Control
		Me.TextVisestrukeSelekcije.Cursor = System.Windows.Forms.Cursors.Default
		Me.TextVisestrukeSelekcije.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextVisestrukeSelekcije.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TextVisestrukeSelekcije.Location = New System.Drawing.Point(763, 16)
		Me.TextVisestrukeSelekcije.Name = "TextVisestrukeSelekcije"
		Me.TextVisestrukeSelekcije.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextVisestrukeSelekcije.Size = New System.Drawing.Size(105, 73)
		Me.TextVisestrukeSelekcije.TabIndex = 34
		Me.TextVisestrukeSelekcije.Text = "Za pragove mozete definisati za koje boje sistema rama ili krila koristite prag u" & _
		" ovoj boji"
		Me.TextVisestrukeSelekcije.Visible = False
		'
		'cene_ojacanja
		'
		Me.AcceptButton = Me.btn_promeni
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btn_odustani
		Me.ClientSize = New System.Drawing.Size(753, 301)
		Me.ControlBox = False
		Me.Controls.Add(Me.btn_odustani)
		Me.Controls.Add(Me.btn_promeni)
		Me.Controls.Add(Me.lst_boje)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.NaslovVisestrukeSelekcije)
		Me.Controls.Add(Me.TextVisestrukeSelekcije)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "cene_ojacanja"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Boja, cena i ojacanja profila"
		Me.ShowInTaskbar = False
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
