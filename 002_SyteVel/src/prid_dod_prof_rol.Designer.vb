<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class prid_dod_prof_rol
#Region "Windows Form Designer generated code "
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer, ByVal naziv_sis_roletne As String, ByVal tipVirtProfila As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof
        Me.naziv_roletne = naziv_sis_roletne
        Me.tipVirtProfila = tipVirtProfila

    End Sub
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
    Public WithEvents lstDostupni As OPP3CustomControls.xListBox
    Public WithEvents btnDesno As OPP3CustomControls.xButton
    Public WithEvents txtFormula As OPP3CustomControls.xTextBox
    Public WithEvents btnLevo As OPP3CustomControls.xButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btnZavrsi As OPP3CustomControls.xButton
    Friend WithEvents lst_dod_prof As System.Windows.Forms.ListView
    Friend WithEvents cmb_namena As OPP3CustomControls.xComboBox
    Friend WithEvents Label_jed_mere As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents chk_svi As OPP3CustomControls.xCheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_jed_mere = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chk_svi = New OPP3CustomControls.xCheckBox
        Me.cmb_namena = New OPP3CustomControls.xComboBox
        Me.lst_dod_prof = New System.Windows.Forms.ListView
        Me.lstDostupni = New OPP3CustomControls.xListBox
        Me.btnDesno = New OPP3CustomControls.xButton
        Me.txtFormula = New OPP3CustomControls.xTextBox
        Me.btnLevo = New OPP3CustomControls.xButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnZavrsi = New OPP3CustomControls.xButton
        Me.XFindBox1 = New OPP3CustomControls.xFindBox
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.XFindBox1)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label_jed_mere)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.chk_svi)
        Me.Frame1.Controls.Add(Me.cmb_namena)
        Me.Frame1.Controls.Add(Me.lst_dod_prof)
        Me.Frame1.Controls.Add(Me.lstDostupni)
        Me.Frame1.Controls.Add(Me.btnDesno)
        Me.Frame1.Controls.Add(Me.txtFormula)
        Me.Frame1.Controls.Add(Me.btnLevo)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(606, 370)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(113, 16)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "nadji..."
        '
        'Label_jed_mere
        '
        Me.Label_jed_mere.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_jed_mere.Location = New System.Drawing.Point(488, 16)
        Me.Label_jed_mere.Name = "Label_jed_mere"
        Me.Label_jed_mere.Size = New System.Drawing.Size(102, 13)
        Me.Label_jed_mere.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(365, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 13)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "Jedinica mere"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_svi
        '
        Me.chk_svi.Location = New System.Drawing.Point(272, 332)
        Me.chk_svi.Name = "chk_svi"
        Me.chk_svi.Size = New System.Drawing.Size(184, 24)
        Me.chk_svi.TabIndex = 33
        Me.chk_svi.Text = "Prikazi sve tipove"
        '
        'cmb_namena
        '
        Me.cmb_namena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_namena.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_namena.ForeColor = System.Drawing.Color.Black
        Me.cmb_namena.Location = New System.Drawing.Point(16, 32)
        Me.cmb_namena.Name = "cmb_namena"
        Me.cmb_namena.Size = New System.Drawing.Size(240, 22)
        Me.cmb_namena.Sorted = True
        Me.cmb_namena.TabIndex = 32
        '
        'lst_dod_prof
        '
        Me.lst_dod_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_dod_prof.FullRowSelect = True
        Me.lst_dod_prof.GridLines = True
        Me.lst_dod_prof.HideSelection = False
        Me.lst_dod_prof.Location = New System.Drawing.Point(272, 114)
        Me.lst_dod_prof.MultiSelect = False
        Me.lst_dod_prof.Name = "lst_dod_prof"
        Me.lst_dod_prof.Size = New System.Drawing.Size(320, 211)
        Me.lst_dod_prof.TabIndex = 29
        Me.lst_dod_prof.UseCompatibleStateImageBehavior = False
        Me.lst_dod_prof.View = System.Windows.Forms.View.Details
        '
        'lstDostupni
        '
        Me.lstDostupni.BackColor = System.Drawing.Color.White
        Me.lstDostupni.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDostupni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDostupni.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstDostupni.ItemHeight = 14
        Me.lstDostupni.Location = New System.Drawing.Point(16, 114)
        Me.lstDostupni.Name = "lstDostupni"
        Me.lstDostupni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDostupni.Size = New System.Drawing.Size(240, 242)
        Me.lstDostupni.TabIndex = 1
        '
        'btnDesno
        '
        Me.btnDesno.BackColor = System.Drawing.SystemColors.Control
        Me.btnDesno.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDesno.Enabled = False
        Me.btnDesno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDesno.Location = New System.Drawing.Point(487, 86)
        Me.btnDesno.Name = "btnDesno"
        Me.btnDesno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDesno.Size = New System.Drawing.Size(105, 25)
        Me.btnDesno.TabIndex = 5
        Me.btnDesno.Text = "Pridruzivanje"
        Me.btnDesno.UseVisualStyleBackColor = False
        '
        'txtFormula
        '
        Me.txtFormula.AcceptsReturn = True
        Me.txtFormula.BackColor = System.Drawing.Color.White
        Me.txtFormula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormula.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.ForeColor = System.Drawing.Color.Black
        Me.txtFormula.Location = New System.Drawing.Point(272, 32)
        Me.txtFormula.Mandatory = True
        Me.txtFormula.MaxLength = 0
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(320, 48)
        Me.txtFormula.TabIndex = 4
        Me.txtFormula.Text = "0"
        '
        'btnLevo
        '
        Me.btnLevo.BackColor = System.Drawing.SystemColors.Control
        Me.btnLevo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnLevo.Enabled = False
        Me.btnLevo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLevo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLevo.Location = New System.Drawing.Point(487, 332)
        Me.btnLevo.Name = "btnLevo"
        Me.btnLevo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnLevo.Size = New System.Drawing.Size(105, 25)
        Me.btnLevo.TabIndex = 3
        Me.btnLevo.Text = "Brisanje"
        Me.btnLevo.UseVisualStyleBackColor = False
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
        Me.Label1.Size = New System.Drawing.Size(168, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Dostupni dodatni profili"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(272, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(87, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Formula"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(272, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(210, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Pridruzeni dodatni profili"
        '
        'btnZavrsi
        '
        Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
        Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZavrsi.Location = New System.Drawing.Point(627, 13)
        Me.btnZavrsi.Name = "btnZavrsi"
        Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZavrsi.Size = New System.Drawing.Size(122, 28)
        Me.btnZavrsi.TabIndex = 0
        Me.btnZavrsi.Text = "Zavrsi rad"
        Me.btnZavrsi.UseVisualStyleBackColor = False
        '
        'XFindBox1
        '
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.Location = New System.Drawing.Point(16, 81)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(240, 27)
        Me.XFindBox1.TabIndex = 39
        '
        'prid_dod_prof_rol
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(761, 390)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnZavrsi)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "prid_dod_prof_rol"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pridruzivanje dodatnih profila konstrukciji roletni"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
