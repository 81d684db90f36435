Partial Class radna_vremena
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

#Region "Kontrole"
    Friend WithEvents btn_zatvori_dijalog As OPP3CustomControls.xButton
    Friend WithEvents frm_def_vremena As System.Windows.Forms.GroupBox
    Friend WithEvents btn_promena_podataka As OPP3CustomControls.xButton
    Friend WithEvents frm_podaci As System.Windows.Forms.GroupBox
    Friend WithEvents btn_brisanje_op As OPP3CustomControls.xButton
    Friend WithEvents btn_nova_op As OPP3CustomControls.xButton
    Friend WithEvents lbl_naziv_op As System.Windows.Forms.Label
    Friend WithEvents txt_naziv_op As OPP3CustomControls.xTextBox
    Friend WithEvents txt_sifra_op As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_sifra_op As System.Windows.Forms.Label
    Friend WithEvents lbl_formula_op As System.Windows.Forms.Label
    Friend WithEvents rch_formula_op As System.Windows.Forms.RichTextBox
    Friend WithEvents btn_unesi As OPP3CustomControls.xButton
    Friend WithEvents btn_odustani As OPP3CustomControls.xButton
    Friend WithEvents lst_operacije As OPP3CustomControls.xListBox
    Friend WithEvents lbl_faktor As System.Windows.Forms.Label
    Friend WithEvents txt_jed_cena As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_jed_cena As System.Windows.Forms.Label
    Friend WithEvents txt_faktor As OPP3CustomControls.xTextBox
    Friend WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Friend WithEvents lbl_grp_prof As System.Windows.Forms.Label
    Friend WithEvents chk_default As OPP3CustomControls.xCheckBox
    Friend WithEvents cmb_pripadnost As OPP3CustomControls.xComboBox
    Friend WithEvents lbl_pripadnost As System.Windows.Forms.Label
#End Region

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btn_zatvori_dijalog = New OPP3CustomControls.xButton
        Me.frm_def_vremena = New System.Windows.Forms.GroupBox
        Me.lbl_grp_prof = New System.Windows.Forms.Label
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.btn_brisanje_op = New OPP3CustomControls.xButton
        Me.btn_promena_podataka = New OPP3CustomControls.xButton
        Me.btn_nova_op = New OPP3CustomControls.xButton
        Me.lst_operacije = New OPP3CustomControls.xListBox
        Me.frm_podaci = New System.Windows.Forms.GroupBox
        Me.cmb_pripadnost = New OPP3CustomControls.xComboBox
        Me.lbl_pripadnost = New System.Windows.Forms.Label
        Me.chk_default = New OPP3CustomControls.xCheckBox
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.lbl_faktor = New System.Windows.Forms.Label
        Me.txt_jed_cena = New OPP3CustomControls.xTextBox
        Me.lbl_jed_cena = New System.Windows.Forms.Label
        Me.txt_faktor = New OPP3CustomControls.xTextBox
        Me.rch_formula_op = New System.Windows.Forms.RichTextBox
        Me.lbl_formula_op = New System.Windows.Forms.Label
        Me.lbl_sifra_op = New System.Windows.Forms.Label
        Me.txt_naziv_op = New OPP3CustomControls.xTextBox
        Me.lbl_naziv_op = New System.Windows.Forms.Label
        Me.txt_sifra_op = New OPP3CustomControls.xTextBox
        Me.frm_def_vremena.SuspendLayout()
        Me.frm_podaci.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_zatvori_dijalog
        '
        Me.btn_zatvori_dijalog.Location = New System.Drawing.Point(577, 373)
        Me.btn_zatvori_dijalog.Name = "btn_zatvori_dijalog"
        Me.btn_zatvori_dijalog.Size = New System.Drawing.Size(128, 32)
        Me.btn_zatvori_dijalog.TabIndex = 15
        Me.btn_zatvori_dijalog.Text = "Zatvori dijalog"
        '
        'frm_def_vremena
        '
        Me.frm_def_vremena.Controls.Add(Me.lbl_grp_prof)
        Me.frm_def_vremena.Controls.Add(Me.cmb_grp_prof)
        Me.frm_def_vremena.Controls.Add(Me.btn_brisanje_op)
        Me.frm_def_vremena.Controls.Add(Me.btn_promena_podataka)
        Me.frm_def_vremena.Controls.Add(Me.btn_nova_op)
        Me.frm_def_vremena.Controls.Add(Me.lst_operacije)
        Me.frm_def_vremena.Location = New System.Drawing.Point(8, 8)
        Me.frm_def_vremena.Name = "frm_def_vremena"
        Me.frm_def_vremena.Size = New System.Drawing.Size(344, 359)
        Me.frm_def_vremena.TabIndex = 1
        Me.frm_def_vremena.TabStop = False
        Me.frm_def_vremena.Text = "Definisane operacije"
        '
        'lbl_grp_prof
        '
        Me.lbl_grp_prof.Location = New System.Drawing.Point(16, 24)
        Me.lbl_grp_prof.Name = "lbl_grp_prof"
        Me.lbl_grp_prof.Size = New System.Drawing.Size(152, 16)
        Me.lbl_grp_prof.TabIndex = 5
        Me.lbl_grp_prof.Text = "Serija profila"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 43)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.Size = New System.Drawing.Size(196, 21)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 1
        '
        'btn_brisanje_op
        '
        Me.btn_brisanje_op.Enabled = False
        Me.btn_brisanje_op.Location = New System.Drawing.Point(221, 138)
        Me.btn_brisanje_op.Name = "btn_brisanje_op"
        Me.btn_brisanje_op.Size = New System.Drawing.Size(110, 27)
        Me.btn_brisanje_op.TabIndex = 5
        Me.btn_brisanje_op.Text = "Brisanje operacije"
        '
        'btn_promena_podataka
        '
        Me.btn_promena_podataka.Enabled = False
        Me.btn_promena_podataka.Location = New System.Drawing.Point(221, 105)
        Me.btn_promena_podataka.Name = "btn_promena_podataka"
        Me.btn_promena_podataka.Size = New System.Drawing.Size(110, 27)
        Me.btn_promena_podataka.TabIndex = 4
        Me.btn_promena_podataka.Text = "Promena podataka"
        '
        'btn_nova_op
        '
        Me.btn_nova_op.Enabled = False
        Me.btn_nova_op.Location = New System.Drawing.Point(221, 72)
        Me.btn_nova_op.Name = "btn_nova_op"
        Me.btn_nova_op.Size = New System.Drawing.Size(110, 27)
        Me.btn_nova_op.TabIndex = 3
        Me.btn_nova_op.Text = "Nova operacija"
        '
        'lst_operacije
        '
        Me.lst_operacije.BackColor = System.Drawing.Color.White
        Me.lst_operacije.Location = New System.Drawing.Point(16, 72)
        Me.lst_operacije.Name = "lst_operacije"
        Me.lst_operacije.Size = New System.Drawing.Size(196, 264)
        Me.lst_operacije.TabIndex = 2
        '
        'frm_podaci
        '
        Me.frm_podaci.Controls.Add(Me.cmb_pripadnost)
        Me.frm_podaci.Controls.Add(Me.lbl_pripadnost)
        Me.frm_podaci.Controls.Add(Me.chk_default)
        Me.frm_podaci.Controls.Add(Me.btn_odustani)
        Me.frm_podaci.Controls.Add(Me.btn_unesi)
        Me.frm_podaci.Controls.Add(Me.lbl_faktor)
        Me.frm_podaci.Controls.Add(Me.txt_jed_cena)
        Me.frm_podaci.Controls.Add(Me.lbl_jed_cena)
        Me.frm_podaci.Controls.Add(Me.txt_faktor)
        Me.frm_podaci.Controls.Add(Me.rch_formula_op)
        Me.frm_podaci.Controls.Add(Me.lbl_formula_op)
        Me.frm_podaci.Controls.Add(Me.lbl_sifra_op)
        Me.frm_podaci.Controls.Add(Me.txt_naziv_op)
        Me.frm_podaci.Controls.Add(Me.lbl_naziv_op)
        Me.frm_podaci.Controls.Add(Me.txt_sifra_op)
        Me.frm_podaci.Location = New System.Drawing.Point(358, 8)
        Me.frm_podaci.Name = "frm_podaci"
        Me.frm_podaci.Size = New System.Drawing.Size(347, 359)
        Me.frm_podaci.TabIndex = 2
        Me.frm_podaci.TabStop = False
        Me.frm_podaci.Visible = False
        '
        'cmb_pripadnost
        '
        Me.cmb_pripadnost.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_pripadnost.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_pripadnost.ForeColor = System.Drawing.Color.Black
        Me.cmb_pripadnost.Location = New System.Drawing.Point(16, 323)
        Me.cmb_pripadnost.Name = "cmb_pripadnost"
        Me.cmb_pripadnost.Size = New System.Drawing.Size(165, 21)
        Me.cmb_pripadnost.TabIndex = 12
        '
        'lbl_pripadnost
        '
        Me.lbl_pripadnost.Location = New System.Drawing.Point(13, 305)
        Me.lbl_pripadnost.Name = "lbl_pripadnost"
        Me.lbl_pripadnost.Size = New System.Drawing.Size(136, 15)
        Me.lbl_pripadnost.TabIndex = 13
        Me.lbl_pripadnost.Text = "Pripadnost"
        '
        'chk_default
        '
        Me.chk_default.Location = New System.Drawing.Point(16, 195)
        Me.chk_default.Name = "chk_default"
        Me.chk_default.Size = New System.Drawing.Size(140, 23)
        Me.chk_default.TabIndex = 9
        Me.chk_default.Text = "Podrazumevana"
        '
        'btn_odustani
        '
        Me.btn_odustani.Location = New System.Drawing.Point(195, 73)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(140, 27)
        Me.btn_odustani.TabIndex = 14
        Me.btn_odustani.Text = "Odustani"
        '
        'btn_unesi
        '
        Me.btn_unesi.Location = New System.Drawing.Point(195, 40)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(140, 28)
        Me.btn_unesi.TabIndex = 13
        Me.btn_unesi.Text = "Unesi /promeni"
        '
        'lbl_faktor
        '
        Me.lbl_faktor.Location = New System.Drawing.Point(16, 267)
        Me.lbl_faktor.Name = "lbl_faktor"
        Me.lbl_faktor.Size = New System.Drawing.Size(136, 12)
        Me.lbl_faktor.TabIndex = 8
        Me.lbl_faktor.Text = "Faktor"
        '
        'txt_jed_cena
        '
        Me.txt_jed_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_jed_cena.ForeColor = System.Drawing.Color.Black
        Me.txt_jed_cena.Location = New System.Drawing.Point(16, 244)
        Me.txt_jed_cena.Mandatory = True
        Me.txt_jed_cena.Name = "txt_jed_cena"
        Me.txt_jed_cena.Size = New System.Drawing.Size(165, 20)
        Me.txt_jed_cena.TabIndex = 10
        '
        'lbl_jed_cena
        '
        Me.lbl_jed_cena.Location = New System.Drawing.Point(16, 227)
        Me.lbl_jed_cena.Name = "lbl_jed_cena"
        Me.lbl_jed_cena.Size = New System.Drawing.Size(136, 14)
        Me.lbl_jed_cena.TabIndex = 6
        Me.lbl_jed_cena.Text = "Jedinicna cena"
        '
        'txt_faktor
        '
        Me.txt_faktor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_faktor.ForeColor = System.Drawing.Color.Black
        Me.txt_faktor.Location = New System.Drawing.Point(16, 282)
        Me.txt_faktor.Mandatory = True
        Me.txt_faktor.Name = "txt_faktor"
        Me.txt_faktor.Size = New System.Drawing.Size(165, 20)
        Me.txt_faktor.TabIndex = 11
        '
        'rch_formula_op
        '
        Me.rch_formula_op.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rch_formula_op.Location = New System.Drawing.Point(16, 120)
        Me.rch_formula_op.Name = "rch_formula_op"
        Me.rch_formula_op.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rch_formula_op.Size = New System.Drawing.Size(319, 69)
        Me.rch_formula_op.TabIndex = 8
        Me.rch_formula_op.Text = ""
        '
        'lbl_formula_op
        '
        Me.lbl_formula_op.Location = New System.Drawing.Point(16, 104)
        Me.lbl_formula_op.Name = "lbl_formula_op"
        Me.lbl_formula_op.Size = New System.Drawing.Size(96, 16)
        Me.lbl_formula_op.TabIndex = 4
        Me.lbl_formula_op.Text = "Formula"
        '
        'lbl_sifra_op
        '
        Me.lbl_sifra_op.Location = New System.Drawing.Point(16, 64)
        Me.lbl_sifra_op.Name = "lbl_sifra_op"
        Me.lbl_sifra_op.Size = New System.Drawing.Size(96, 12)
        Me.lbl_sifra_op.TabIndex = 2
        Me.lbl_sifra_op.Text = "Sifra"
        '
        'txt_naziv_op
        '
        Me.txt_naziv_op.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv_op.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv_op.Location = New System.Drawing.Point(16, 40)
        Me.txt_naziv_op.Mandatory = True
        Me.txt_naziv_op.Name = "txt_naziv_op"
        Me.txt_naziv_op.Size = New System.Drawing.Size(165, 20)
        Me.txt_naziv_op.TabIndex = 6
        '
        'lbl_naziv_op
        '
        Me.lbl_naziv_op.Location = New System.Drawing.Point(16, 24)
        Me.lbl_naziv_op.Name = "lbl_naziv_op"
        Me.lbl_naziv_op.Size = New System.Drawing.Size(96, 13)
        Me.lbl_naziv_op.TabIndex = 0
        Me.lbl_naziv_op.Text = "Naziv operacije"
        '
        'txt_sifra_op
        '
        Me.txt_sifra_op.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sifra_op.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra_op.Location = New System.Drawing.Point(16, 79)
        Me.txt_sifra_op.Mandatory = True
        Me.txt_sifra_op.Name = "txt_sifra_op"
        Me.txt_sifra_op.Size = New System.Drawing.Size(165, 20)
        Me.txt_sifra_op.TabIndex = 7
        '
        'radna_vremena
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(717, 415)
        Me.ControlBox = False
        Me.Controls.Add(Me.frm_podaci)
        Me.Controls.Add(Me.frm_def_vremena)
        Me.Controls.Add(Me.btn_zatvori_dijalog)
        Me.Name = "radna_vremena"
        Me.ShowInTaskbar = False
        Me.Text = "radna_vremena"
        Me.frm_def_vremena.ResumeLayout(False)
        Me.frm_podaci.ResumeLayout(False)
        Me.frm_podaci.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
