<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class prid_dod_prof
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents btnKopiraj As OPP3CustomControls.xButton
	Public WithEvents lstProfili As OPP3CustomControls.xListBox
	Public WithEvents lstDostupni As OPP3CustomControls.xListBox
	Public WithEvents btnDesno As OPP3CustomControls.xButton
	Public WithEvents btnLevo As OPP3CustomControls.xButton
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents btnZavrsi As OPP3CustomControls.xButton
	Public WithEvents Label4 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(prid_dod_prof))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnKopiraj = New OPP3CustomControls.xButton
        Me.lstProfili = New OPP3CustomControls.xListBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label_jed_mere = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chk_svi = New OPP3CustomControls.xCheckBox
        Me.cmb_namena = New OPP3CustomControls.xComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lst_dod_prof = New System.Windows.Forms.ListView
        Me.lstDostupni = New OPP3CustomControls.xListBox
        Me.btnDesno = New OPP3CustomControls.xButton
        Me.txtFormula = New OPP3CustomControls.xTextBox
        Me.btnLevo = New OPP3CustomControls.xButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnZavrsi = New OPP3CustomControls.xButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.XFindBox1 = New OPP3CustomControls.xFindBox
        Me.XFindBox2 = New OPP3CustomControls.xFindBox
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnKopiraj
        '
        Me.btnKopiraj.BackColor = System.Drawing.SystemColors.Control
        Me.btnKopiraj.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnKopiraj.Enabled = False
        Me.btnKopiraj.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnKopiraj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnKopiraj.Location = New System.Drawing.Point(694, 377)
        Me.btnKopiraj.Name = "btnKopiraj"
        Me.btnKopiraj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnKopiraj.Size = New System.Drawing.Size(214, 25)
        Me.btnKopiraj.TabIndex = 11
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
        Me.lstProfili.Location = New System.Drawing.Point(695, 172)
        Me.lstProfili.Name = "lstProfili"
        Me.lstProfili.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstProfili.Size = New System.Drawing.Size(213, 200)
        Me.lstProfili.TabIndex = 10
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.XFindBox1)
        Me.Frame1.Controls.Add(Me.Label_jed_mere)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.chk_svi)
        Me.Frame1.Controls.Add(Me.cmb_namena)
        Me.Frame1.Controls.Add(Me.Label5)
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
        Me.Frame1.Size = New System.Drawing.Size(672, 411)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'Label_jed_mere
        '
        Me.Label_jed_mere.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_jed_mere.Location = New System.Drawing.Point(554, 16)
        Me.Label_jed_mere.Name = "Label_jed_mere"
        Me.Label_jed_mere.Size = New System.Drawing.Size(102, 13)
        Me.Label_jed_mere.TabIndex = 34
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(431, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Jedinica mere"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_svi
        '
        Me.chk_svi.Location = New System.Drawing.Point(254, 369)
        Me.chk_svi.Name = "chk_svi"
        Me.chk_svi.Size = New System.Drawing.Size(184, 24)
        Me.chk_svi.TabIndex = 32
        Me.chk_svi.Text = "Prikazi sve tipove"
        '
        'cmb_namena
        '
        Me.cmb_namena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_namena.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_namena.ForeColor = System.Drawing.Color.Black
        Me.cmb_namena.Location = New System.Drawing.Point(16, 32)
        Me.cmb_namena.Name = "cmb_namena"
        Me.cmb_namena.Size = New System.Drawing.Size(223, 22)
        Me.cmb_namena.Sorted = True
        Me.cmb_namena.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "nadji..."
        '
        'lst_dod_prof
        '
        Me.lst_dod_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst_dod_prof.FullRowSelect = True
        Me.lst_dod_prof.GridLines = True
        Me.lst_dod_prof.HideSelection = False
        Me.lst_dod_prof.Location = New System.Drawing.Point(254, 110)
        Me.lst_dod_prof.MultiSelect = False
        Me.lst_dod_prof.Name = "lst_dod_prof"
        Me.lst_dod_prof.Size = New System.Drawing.Size(402, 253)
        Me.lst_dod_prof.TabIndex = 28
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
        Me.lstDostupni.Location = New System.Drawing.Point(16, 110)
        Me.lstDostupni.Name = "lstDostupni"
        Me.lstDostupni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDostupni.Size = New System.Drawing.Size(223, 284)
        Me.lstDostupni.TabIndex = 1
        '
        'btnDesno
        '
        Me.btnDesno.BackColor = System.Drawing.SystemColors.Control
        Me.btnDesno.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnDesno.Enabled = False
        Me.btnDesno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDesno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnDesno.Location = New System.Drawing.Point(551, 78)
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
        Me.txtFormula.Location = New System.Drawing.Point(254, 32)
        Me.txtFormula.Mandatory = True
        Me.txtFormula.MaxLength = 0
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(402, 40)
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
        Me.btnLevo.Location = New System.Drawing.Point(551, 369)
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
        Me.Label1.Size = New System.Drawing.Size(160, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Tip dodatnog elementa"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(254, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(110, 17)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Formula"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(254, 89)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(240, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Pridruzeni dodatni profili"
        '
        'btnZavrsi
        '
        Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
        Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZavrsi.Location = New System.Drawing.Point(695, 13)
        Me.btnZavrsi.Name = "btnZavrsi"
        Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZavrsi.Size = New System.Drawing.Size(213, 35)
        Me.btnZavrsi.TabIndex = 0
        Me.btnZavrsi.Text = "Zavrsi rad"
        Me.btnZavrsi.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(695, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(210, 53)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Kopiranje pridruzivanja dodatnih profila drugih glavnih profila"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(692, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "nadji..."
        '
        'XFindBox1
        '
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.Location = New System.Drawing.Point(16, 79)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(223, 27)
        Me.XFindBox1.TabIndex = 35
        '
        'XFindBox2
        '
        Me.XFindBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox2.Location = New System.Drawing.Point(695, 141)
        Me.XFindBox2.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox2.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox2.Name = "XFindBox2"
        Me.XFindBox2.Size = New System.Drawing.Size(213, 27)
        Me.XFindBox2.TabIndex = 36
        '
        'prid_dod_prof
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(920, 431)
        Me.ControlBox = False
        Me.Controls.Add(Me.XFindBox2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnKopiraj)
        Me.Controls.Add(Me.lstProfili)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btnZavrsi)
        Me.Controls.Add(Me.Label4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "prid_dod_prof"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pridruzivanje dodatnih profila"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lst_dod_prof As System.Windows.Forms.ListView
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmb_namena As OPP3CustomControls.xComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtFormula As OPP3CustomControls.xTextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label_jed_mere As System.Windows.Forms.Label
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents XFindBox2 As OPP3CustomControls.xFindBox
    Friend WithEvents chk_svi As OPP3CustomControls.xCheckBox
#End Region 
End Class
