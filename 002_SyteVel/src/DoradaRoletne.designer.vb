Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DoradaRoletne
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TextBox_naziv = New OPP3CustomControls.xTextBox
        Me.GroupBox_osnovniPodaci = New System.Windows.Forms.GroupBox
        Me.CheckBox_podela = New System.Windows.Forms.CheckBox
        Me.Label_grp_prof = New System.Windows.Forms.Label
        Me.ComboBox_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label_sifra = New System.Windows.Forms.Label
        Me.TextBox_sifra = New OPP3CustomControls.xTextBox
        Me.Label_naziv = New System.Windows.Forms.Label
        Me.GroupBox_num_podaci = New System.Windows.Forms.GroupBox
        Me.XCheckBox_pridruzivanje_opreme = New OPP3CustomControls.xCheckBox
        Me.Label_opreme = New System.Windows.Forms.Label
        Me.ComboBox_opreme = New OPP3CustomControls.xComboBox
        Me.Label_jed_mere = New System.Windows.Forms.Label
        Me.ComboBox_jed_mere = New OPP3CustomControls.xComboBox
        Me.Label_formula = New System.Windows.Forms.Label
        Me.TextBox_formula = New OPP3CustomControls.xTextBox
        Me.Label_cena = New System.Windows.Forms.Label
        Me.TextBox_cena = New OPP3CustomControls.xTextBox
        Me.ButtonOK = New OPP3CustomControls.xButton
        Me.ButtonCancel = New OPP3CustomControls.xButton
        Me.Button_cene = New OPP3CustomControls.xButton
        Me.GroupBox_osnovniPodaci.SuspendLayout()
        Me.GroupBox_num_podaci.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_naziv
        '
        Me.TextBox_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_naziv.ForeColor = System.Drawing.Color.Black
        Me.TextBox_naziv.Location = New System.Drawing.Point(16, 32)
        Me.TextBox_naziv.Mandatory = True
        Me.TextBox_naziv.Name = "TextBox_naziv"
        Me.TextBox_naziv.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_naziv.TabIndex = 2
        '
        'GroupBox_osnovniPodaci
        '
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.CheckBox_podela)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.Label_grp_prof)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.ComboBox_grp_prof)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.Label_sifra)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.TextBox_sifra)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.Label_naziv)
        Me.GroupBox_osnovniPodaci.Controls.Add(Me.TextBox_naziv)
        Me.GroupBox_osnovniPodaci.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox_osnovniPodaci.Name = "GroupBox_osnovniPodaci"
        Me.GroupBox_osnovniPodaci.Size = New System.Drawing.Size(256, 181)
        Me.GroupBox_osnovniPodaci.TabIndex = 1
        Me.GroupBox_osnovniPodaci.TabStop = False
        Me.GroupBox_osnovniPodaci.Text = "Osnovni podaci"
        '
        'CheckBox_podela
        '
        Me.CheckBox_podela.AutoSize = True
        Me.CheckBox_podela.Location = New System.Drawing.Point(16, 148)
        Me.CheckBox_podela.Name = "CheckBox_podela"
        Me.CheckBox_podela.Size = New System.Drawing.Size(59, 17)
        Me.CheckBox_podela.TabIndex = 5
        Me.CheckBox_podela.Text = "Podela"
        Me.CheckBox_podela.UseVisualStyleBackColor = True
        '
        'Label_grp_prof
        '
        Me.Label_grp_prof.Location = New System.Drawing.Point(16, 96)
        Me.Label_grp_prof.Name = "Label_grp_prof"
        Me.Label_grp_prof.Size = New System.Drawing.Size(216, 16)
        Me.Label_grp_prof.TabIndex = 5
        Me.Label_grp_prof.Text = "Serija profila"
        '
        'ComboBox_grp_prof
        '
        Me.ComboBox_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_grp_prof.Location = New System.Drawing.Point(16, 112)
        Me.ComboBox_grp_prof.Name = "ComboBox_grp_prof"
        Me.ComboBox_grp_prof.Size = New System.Drawing.Size(224, 21)
        Me.ComboBox_grp_prof.Sorted = True
        Me.ComboBox_grp_prof.TabIndex = 4
        '
        'Label_sifra
        '
        Me.Label_sifra.Location = New System.Drawing.Point(16, 56)
        Me.Label_sifra.Name = "Label_sifra"
        Me.Label_sifra.Size = New System.Drawing.Size(216, 16)
        Me.Label_sifra.TabIndex = 3
        Me.Label_sifra.Text = "Sifra"
        '
        'TextBox_sifra
        '
        Me.TextBox_sifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_sifra.ForeColor = System.Drawing.Color.Black
        Me.TextBox_sifra.Location = New System.Drawing.Point(16, 72)
        Me.TextBox_sifra.Mandatory = True
        Me.TextBox_sifra.Name = "TextBox_sifra"
        Me.TextBox_sifra.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_sifra.TabIndex = 3
        '
        'Label_naziv
        '
        Me.Label_naziv.Location = New System.Drawing.Point(16, 16)
        Me.Label_naziv.Name = "Label_naziv"
        Me.Label_naziv.Size = New System.Drawing.Size(216, 16)
        Me.Label_naziv.TabIndex = 1
        Me.Label_naziv.Text = "Naziv"
        '
        'GroupBox_num_podaci
        '
        Me.GroupBox_num_podaci.Controls.Add(Me.XCheckBox_pridruzivanje_opreme)
        Me.GroupBox_num_podaci.Controls.Add(Me.Label_opreme)
        Me.GroupBox_num_podaci.Controls.Add(Me.ComboBox_opreme)
        Me.GroupBox_num_podaci.Controls.Add(Me.Label_jed_mere)
        Me.GroupBox_num_podaci.Controls.Add(Me.ComboBox_jed_mere)
        Me.GroupBox_num_podaci.Controls.Add(Me.Label_formula)
        Me.GroupBox_num_podaci.Controls.Add(Me.TextBox_formula)
        Me.GroupBox_num_podaci.Controls.Add(Me.Label_cena)
        Me.GroupBox_num_podaci.Controls.Add(Me.TextBox_cena)
        Me.GroupBox_num_podaci.Location = New System.Drawing.Point(8, 195)
        Me.GroupBox_num_podaci.Name = "GroupBox_num_podaci"
        Me.GroupBox_num_podaci.Size = New System.Drawing.Size(256, 260)
        Me.GroupBox_num_podaci.TabIndex = 2
        Me.GroupBox_num_podaci.TabStop = False
        Me.GroupBox_num_podaci.Text = "Numericki podaci"
        '
        'XCheckBox_pridruzivanje_opreme
        '
        Me.XCheckBox_pridruzivanje_opreme.AutoSize = True
        Me.XCheckBox_pridruzivanje_opreme.Location = New System.Drawing.Point(24, 93)
        Me.XCheckBox_pridruzivanje_opreme.Name = "XCheckBox_pridruzivanje_opreme"
        Me.XCheckBox_pridruzivanje_opreme.Size = New System.Drawing.Size(124, 17)
        Me.XCheckBox_pridruzivanje_opreme.TabIndex = 13
        Me.XCheckBox_pridruzivanje_opreme.Text = "Pridruzivanje opreme"
        Me.XCheckBox_pridruzivanje_opreme.UseVisualStyleBackColor = True
        '
        'Label_opreme
        '
        Me.Label_opreme.Location = New System.Drawing.Point(16, 122)
        Me.Label_opreme.Name = "Label_opreme"
        Me.Label_opreme.Size = New System.Drawing.Size(216, 16)
        Me.Label_opreme.TabIndex = 11
        Me.Label_opreme.Text = "Opreme"
        '
        'ComboBox_opreme
        '
        Me.ComboBox_opreme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_opreme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_opreme.Enabled = False
        Me.ComboBox_opreme.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_opreme.Location = New System.Drawing.Point(16, 139)
        Me.ComboBox_opreme.Name = "ComboBox_opreme"
        Me.ComboBox_opreme.Size = New System.Drawing.Size(224, 21)
        Me.ComboBox_opreme.Sorted = True
        Me.ComboBox_opreme.TabIndex = 9
        '
        'Label_jed_mere
        '
        Me.Label_jed_mere.Location = New System.Drawing.Point(16, 208)
        Me.Label_jed_mere.Name = "Label_jed_mere"
        Me.Label_jed_mere.Size = New System.Drawing.Size(216, 16)
        Me.Label_jed_mere.TabIndex = 9
        Me.Label_jed_mere.Text = "Jedinica mere"
        '
        'ComboBox_jed_mere
        '
        Me.ComboBox_jed_mere.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_jed_mere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_jed_mere.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_jed_mere.Location = New System.Drawing.Point(16, 227)
        Me.ComboBox_jed_mere.Name = "ComboBox_jed_mere"
        Me.ComboBox_jed_mere.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox_jed_mere.Sorted = True
        Me.ComboBox_jed_mere.TabIndex = 11
        '
        'Label_formula
        '
        Me.Label_formula.Location = New System.Drawing.Point(16, 168)
        Me.Label_formula.Name = "Label_formula"
        Me.Label_formula.Size = New System.Drawing.Size(216, 16)
        Me.Label_formula.TabIndex = 7
        Me.Label_formula.Text = "Formula"
        '
        'TextBox_formula
        '
        Me.TextBox_formula.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_formula.ForeColor = System.Drawing.Color.Black
        Me.TextBox_formula.Location = New System.Drawing.Point(16, 184)
        Me.TextBox_formula.Mandatory = True
        Me.TextBox_formula.Name = "TextBox_formula"
        Me.TextBox_formula.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_formula.TabIndex = 10
        Me.TextBox_formula.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_cena
        '
        Me.Label_cena.Location = New System.Drawing.Point(16, 24)
        Me.Label_cena.Name = "Label_cena"
        Me.Label_cena.Size = New System.Drawing.Size(216, 16)
        Me.Label_cena.TabIndex = 5
        Me.Label_cena.Text = "Cena"
        '
        'TextBox_cena
        '
        Me.TextBox_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.TextBox_cena.ForeColor = System.Drawing.Color.Black
        Me.TextBox_cena.Location = New System.Drawing.Point(16, 40)
        Me.TextBox_cena.Mandatory = True
        Me.TextBox_cena.Name = "TextBox_cena"
        Me.TextBox_cena.Size = New System.Drawing.Size(224, 20)
        Me.TextBox_cena.TabIndex = 6
        Me.TextBox_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(272, 16)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(128, 32)
        Me.ButtonOK.TabIndex = 12
        Me.ButtonOK.Text = "Unesi"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(272, 56)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(128, 24)
        Me.ButtonCancel.TabIndex = 13
        Me.ButtonCancel.Text = "Odustani"
        '
        'Button_cene
        '
        Me.Button_cene.Enabled = False
        Me.Button_cene.Location = New System.Drawing.Point(272, 156)
        Me.Button_cene.Name = "Button_cene"
        Me.Button_cene.Size = New System.Drawing.Size(128, 32)
        Me.Button_cene.TabIndex = 14
        Me.Button_cene.Text = "Cene po klijentima"
        '
        'DoradaRoletne
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(408, 467)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button_cene)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox_num_podaci)
        Me.Controls.Add(Me.GroupBox_osnovniPodaci)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "DoradaRoletne"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dorada Roletne"
        Me.GroupBox_osnovniPodaci.ResumeLayout(False)
        Me.GroupBox_osnovniPodaci.PerformLayout()
        Me.GroupBox_num_podaci.ResumeLayout(False)
        Me.GroupBox_num_podaci.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents CheckBox_podela As System.Windows.Forms.CheckBox
    Friend WithEvents XCheckBox_pridruzivanje_opreme As OPP3CustomControls.xCheckBox
    Friend WithEvents GroupBox_osnovniPodaci As System.Windows.Forms.GroupBox
	Friend WithEvents Label_naziv As System.Windows.Forms.Label
	Friend WithEvents Label_sifra As System.Windows.Forms.Label
	Friend WithEvents Label_cena As System.Windows.Forms.Label
	Friend WithEvents ComboBox_jed_mere As OPP3CustomControls.xComboBox
	Friend WithEvents Label_jed_mere As System.Windows.Forms.Label
	Friend WithEvents ButtonOK As OPP3CustomControls.xButton
	Friend WithEvents ButtonCancel As OPP3CustomControls.xButton
	Friend WithEvents TextBox_naziv As OPP3CustomControls.xTextBox
	Friend WithEvents TextBox_sifra As OPP3CustomControls.xTextBox
	Friend WithEvents ComboBox_grp_prof As OPP3CustomControls.xComboBox
	Friend WithEvents Label_grp_prof As System.Windows.Forms.Label
	Friend WithEvents Label_formula As System.Windows.Forms.Label
	Friend WithEvents TextBox_formula As OPP3CustomControls.xTextBox
	Friend WithEvents TextBox_cena As OPP3CustomControls.xTextBox
	Friend WithEvents GroupBox_num_podaci As System.Windows.Forms.GroupBox
	Friend WithEvents Label_opreme As System.Windows.Forms.Label
	Friend WithEvents ComboBox_opreme As OPP3CustomControls.xComboBox
    Friend WithEvents Button_cene As OPP3CustomControls.xButton
#End Region 
End Class
