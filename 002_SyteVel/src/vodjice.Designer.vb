Option Strict Off
Option Explicit On
Partial Class vodjice
#Region "Windows Form Designer generated code "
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
	Public WithEvents opt_2 As OPP3CustomControls.xRadioButton
	Public WithEvents opt_1 As OPP3CustomControls.xRadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents btn_promeni As OPP3CustomControls.xButton
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents btnPridruzivanje As OPP3CustomControls.xButton
	Public WithEvents txt_formula As OPP3CustomControls.xTextBox
	Public WithEvents txt_falc As OPP3CustomControls.xTextBox
	Public WithEvents txt_sirina As OPP3CustomControls.xTextBox
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
	Public WithEvents txt_sifra As OPP3CustomControls.xTextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents label As System.Windows.Forms.GroupBox
	Friend WithEvents btn_fileDialog As OPP3CustomControls.xButton
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
	Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
	Public WithEvents Label_debljina As System.Windows.Forms.Label
	Public WithEvents txt_debljina As OPP3CustomControls.xTextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.opt_2 = New OPP3CustomControls.xRadioButton
        Me.opt_1 = New OPP3CustomControls.xRadioButton
        Me.btn_promeni = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btnPridruzivanje = New OPP3CustomControls.xButton
        Me.label = New System.Windows.Forms.GroupBox
        Me.txt_debljina = New OPP3CustomControls.xTextBox
        Me.Label_debljina = New System.Windows.Forms.Label
        Me.txt_formula = New OPP3CustomControls.xTextBox
        Me.txt_falc = New OPP3CustomControls.xTextBox
        Me.txt_sirina = New OPP3CustomControls.xTextBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.txt_sifra = New OPP3CustomControls.xTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn_fileDialog = New OPP3CustomControls.xButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.Frame1.SuspendLayout()
        Me.label.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.opt_2)
        Me.Frame1.Controls.Add(Me.opt_1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 248)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(407, 80)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Tip vodjice"
        '
        'opt_2
        '
        Me.opt_2.BackColor = System.Drawing.SystemColors.Control
        Me.opt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_2.Location = New System.Drawing.Point(16, 48)
        Me.opt_2.Name = "opt_2"
        Me.opt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_2.Size = New System.Drawing.Size(200, 17)
        Me.opt_2.TabIndex = 9
        Me.opt_2.TabStop = True
        Me.opt_2.Text = "Dvostrana"
        Me.opt_2.UseVisualStyleBackColor = False
        '
        'opt_1
        '
        Me.opt_1.BackColor = System.Drawing.SystemColors.Control
        Me.opt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_1.Location = New System.Drawing.Point(16, 24)
        Me.opt_1.Name = "opt_1"
        Me.opt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_1.Size = New System.Drawing.Size(200, 17)
        Me.opt_1.TabIndex = 8
        Me.opt_1.TabStop = True
        Me.opt_1.Text = "Jednostrana"
        Me.opt_1.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(429, 15)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(161, 49)
        Me.btn_promeni.TabIndex = 14
        Me.btn_promeni.Text = "Promeni podatke ovog profila"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(429, 71)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(161, 25)
        Me.btn_odustani.TabIndex = 15
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btnPridruzivanje
        '
        Me.btnPridruzivanje.BackColor = System.Drawing.SystemColors.Control
        Me.btnPridruzivanje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPridruzivanje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPridruzivanje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPridruzivanje.Location = New System.Drawing.Point(429, 302)
        Me.btnPridruzivanje.Name = "btnPridruzivanje"
        Me.btnPridruzivanje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPridruzivanje.Size = New System.Drawing.Size(161, 25)
        Me.btnPridruzivanje.TabIndex = 16
        Me.btnPridruzivanje.Text = "Dodatni profili"
        Me.btnPridruzivanje.UseVisualStyleBackColor = False
        '
        'label
        '
        Me.label.BackColor = System.Drawing.SystemColors.Control
        Me.label.Controls.Add(Me.txt_debljina)
        Me.label.Controls.Add(Me.Label_debljina)
        Me.label.Controls.Add(Me.txt_formula)
        Me.label.Controls.Add(Me.txt_falc)
        Me.label.Controls.Add(Me.txt_sirina)
        Me.label.Controls.Add(Me.txt_naziv)
        Me.label.Controls.Add(Me.cmb_grp_prof)
        Me.label.Controls.Add(Me.txt_sifra)
        Me.label.Controls.Add(Me.Label4)
        Me.label.Controls.Add(Me.Label6)
        Me.label.Controls.Add(Me.Label5)
        Me.label.Controls.Add(Me.Label1)
        Me.label.Controls.Add(Me.Label2)
        Me.label.Controls.Add(Me.Label3)
        Me.label.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.Location = New System.Drawing.Point(8, 8)
        Me.label.Name = "label"
        Me.label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label.Size = New System.Drawing.Size(407, 233)
        Me.label.TabIndex = 0
        Me.label.TabStop = False
        Me.label.Text = "Osnovni podaci"
        '
        'txt_debljina
        '
        Me.txt_debljina.AcceptsReturn = True
        Me.txt_debljina.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_debljina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_debljina.ForeColor = System.Drawing.Color.Black
        Me.txt_debljina.Location = New System.Drawing.Point(80, 152)
        Me.txt_debljina.Mandatory = True
        Me.txt_debljina.MaxLength = 0
        Me.txt_debljina.Name = "txt_debljina"
        Me.txt_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_debljina.Size = New System.Drawing.Size(119, 20)
        Me.txt_debljina.TabIndex = 5
        Me.txt_debljina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_debljina
        '
        Me.Label_debljina.BackColor = System.Drawing.SystemColors.Control
        Me.Label_debljina.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_debljina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_debljina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_debljina.Location = New System.Drawing.Point(16, 152)
        Me.Label_debljina.Name = "Label_debljina"
        Me.Label_debljina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_debljina.Size = New System.Drawing.Size(64, 24)
        Me.Label_debljina.TabIndex = 20
        Me.Label_debljina.Text = "Debljina"
        '
        'txt_formula
        '
        Me.txt_formula.AcceptsReturn = True
        Me.txt_formula.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_formula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula.ForeColor = System.Drawing.Color.Black
        Me.txt_formula.Location = New System.Drawing.Point(80, 200)
        Me.txt_formula.Mandatory = True
        Me.txt_formula.MaxLength = 0
        Me.txt_formula.Name = "txt_formula"
        Me.txt_formula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula.Size = New System.Drawing.Size(209, 20)
        Me.txt_formula.TabIndex = 7
        '
        'txt_falc
        '
        Me.txt_falc.AcceptsReturn = True
        Me.txt_falc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_falc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_falc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_falc.ForeColor = System.Drawing.Color.Black
        Me.txt_falc.Location = New System.Drawing.Point(80, 176)
        Me.txt_falc.Mandatory = True
        Me.txt_falc.MaxLength = 0
        Me.txt_falc.Name = "txt_falc"
        Me.txt_falc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_falc.Size = New System.Drawing.Size(119, 20)
        Me.txt_falc.TabIndex = 6
        Me.txt_falc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_sirina
        '
        Me.txt_sirina.AcceptsReturn = True
        Me.txt_sirina.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sirina.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sirina.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sirina.ForeColor = System.Drawing.Color.Black
        Me.txt_sirina.Location = New System.Drawing.Point(80, 128)
        Me.txt_sirina.Mandatory = True
        Me.txt_sirina.MaxLength = 0
        Me.txt_sirina.Name = "txt_sirina"
        Me.txt_sirina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sirina.Size = New System.Drawing.Size(119, 20)
        Me.txt_sirina.TabIndex = 4
        Me.txt_sirina.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(80, 24)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(312, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(80, 88)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(312, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 3
        '
        'txt_sifra
        '
        Me.txt_sifra.AcceptsReturn = True
        Me.txt_sifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sifra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra.Location = New System.Drawing.Point(80, 56)
        Me.txt_sifra.Mandatory = True
        Me.txt_sifra.MaxLength = 0
        Me.txt_sifra.Name = "txt_sifra"
        Me.txt_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sifra.Size = New System.Drawing.Size(312, 20)
        Me.txt_sifra.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 200)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(64, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Formula"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(64, 24)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Falc"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(64, 24)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Sirina"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Naziv"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(64, 33)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Serija profila"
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
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Sifra"
        '
        'btn_fileDialog
        '
        Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fileDialog.Location = New System.Drawing.Point(383, 350)
        Me.btn_fileDialog.Name = "btn_fileDialog"
        Me.btn_fileDialog.Size = New System.Drawing.Size(32, 24)
        Me.btn_fileDialog.TabIndex = 13
        Me.btn_fileDialog.Text = ".."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 335)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(248, 16)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Putanja fajla sa slikom profila"
        '
        'txt_putanjaSlike
        '
        Me.txt_putanjaSlike.Location = New System.Drawing.Point(8, 352)
        Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
        Me.txt_putanjaSlike.Size = New System.Drawing.Size(369, 20)
        Me.txt_putanjaSlike.TabIndex = 12
        '
        'vodjice
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(602, 386)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_fileDialog)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_putanjaSlike)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btnPridruzivanje)
        Me.Controls.Add(Me.label)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "vodjice"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vodjice roletni"
        Me.Frame1.ResumeLayout(False)
        Me.label.ResumeLayout(False)
        Me.label.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
