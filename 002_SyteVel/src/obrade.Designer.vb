Partial Class obrade
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_zatvori As OPP3CustomControls.xButton
    Friend WithEvents lst_obrade As OPP3CustomControls.xListBox
    Friend WithEvents lbl_obrade As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_promena_podataka As OPP3CustomControls.xButton
    Friend WithEvents btn_brisanje_obrade As OPP3CustomControls.xButton
    Friend WithEvents btn_nova_obrada As OPP3CustomControls.xButton
    Friend WithEvents lst_formule As OPP3CustomControls.xListBox
    Friend WithEvents lbl_formule As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_nova_formula As OPP3CustomControls.xButton
    Friend WithEvents btn_brisanje_formule As OPP3CustomControls.xButton
    Friend WithEvents btn_promena_podataka_formule As OPP3CustomControls.xButton
    Friend WithEvents rch_formula As System.Windows.Forms.RichTextBox
    Friend WithEvents lbl_obrada As System.Windows.Forms.Label
    Friend WithEvents txt_naziv_obrade As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_sifra_obrade As System.Windows.Forms.Label
    Friend WithEvents txt_sifra_obrade As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_formula As System.Windows.Forms.Label
    Friend WithEvents btn_grupisanje_obrada As OPP3CustomControls.xButton
    Friend WithEvents lbl_nacin_merenja As System.Windows.Forms.Label
    Friend WithEvents rd_merenje0 As OPP3CustomControls.xRadioButton
    Friend WithEvents rd_merenje1 As OPP3CustomControls.xRadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(obrade))
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.lst_obrade = New OPP3CustomControls.xListBox
        Me.lbl_obrade = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rd_merenje1 = New OPP3CustomControls.xRadioButton
        Me.rd_merenje0 = New OPP3CustomControls.xRadioButton
        Me.lbl_nacin_merenja = New System.Windows.Forms.Label
        Me.btn_grupisanje_obrada = New OPP3CustomControls.xButton
        Me.lbl_sifra_obrade = New System.Windows.Forms.Label
        Me.txt_sifra_obrade = New OPP3CustomControls.xTextBox
        Me.lbl_obrada = New System.Windows.Forms.Label
        Me.txt_naziv_obrade = New OPP3CustomControls.xTextBox
        Me.btn_nova_obrada = New OPP3CustomControls.xButton
        Me.btn_brisanje_obrade = New OPP3CustomControls.xButton
        Me.btn_promena_podataka = New OPP3CustomControls.xButton
        Me.lst_formule = New OPP3CustomControls.xListBox
        Me.lbl_formule = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbl_formula = New System.Windows.Forms.Label
        Me.rch_formula = New System.Windows.Forms.RichTextBox
        Me.btn_brisanje_formule = New OPP3CustomControls.xButton
        Me.btn_promena_podataka_formule = New OPP3CustomControls.xButton
        Me.btn_nova_formula = New OPP3CustomControls.xButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_zatvori
        '
        Me.btn_zatvori.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_zatvori.Location = New System.Drawing.Point(704, 361)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.Size = New System.Drawing.Size(152, 24)
        Me.btn_zatvori.TabIndex = 13
        Me.btn_zatvori.Text = "Zatvori dijalog"
        '
        'lst_obrade
        '
        Me.lst_obrade.BackColor = System.Drawing.Color.White
        Me.lst_obrade.Location = New System.Drawing.Point(8, 24)
        Me.lst_obrade.Name = "lst_obrade"
        Me.lst_obrade.Size = New System.Drawing.Size(192, 316)
        Me.lst_obrade.TabIndex = 1
        '
        'lbl_obrade
        '
        Me.lbl_obrade.Location = New System.Drawing.Point(8, 8)
        Me.lbl_obrade.Name = "lbl_obrade"
        Me.lbl_obrade.Size = New System.Drawing.Size(168, 16)
        Me.lbl_obrade.TabIndex = 2
        Me.lbl_obrade.Text = "Definisane obrade"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rd_merenje1)
        Me.GroupBox1.Controls.Add(Me.rd_merenje0)
        Me.GroupBox1.Controls.Add(Me.lbl_nacin_merenja)
        Me.GroupBox1.Controls.Add(Me.btn_grupisanje_obrada)
        Me.GroupBox1.Controls.Add(Me.lbl_sifra_obrade)
        Me.GroupBox1.Controls.Add(Me.txt_sifra_obrade)
        Me.GroupBox1.Controls.Add(Me.lbl_obrada)
        Me.GroupBox1.Controls.Add(Me.txt_naziv_obrade)
        Me.GroupBox1.Controls.Add(Me.btn_nova_obrada)
        Me.GroupBox1.Controls.Add(Me.btn_brisanje_obrade)
        Me.GroupBox1.Controls.Add(Me.btn_promena_podataka)
        Me.GroupBox1.Location = New System.Drawing.Point(208, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 328)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'rd_merenje1
        '
        Me.rd_merenje1.Location = New System.Drawing.Point(16, 152)
        Me.rd_merenje1.Name = "rd_merenje1"
        Me.rd_merenje1.Size = New System.Drawing.Size(144, 24)
        Me.rd_merenje1.TabIndex = 20
        Me.rd_merenje1.Text = "direktna v-st formule"
        '
        'rd_merenje0
        '
        Me.rd_merenje0.Checked = True
        Me.rd_merenje0.Location = New System.Drawing.Point(16, 128)
        Me.rd_merenje0.Name = "rd_merenje0"
        Me.rd_merenje0.Size = New System.Drawing.Size(144, 16)
        Me.rd_merenje0.TabIndex = 19
        Me.rd_merenje0.TabStop = True
        Me.rd_merenje0.Text = "od pocetka odsecka"
        '
        'lbl_nacin_merenja
        '
        Me.lbl_nacin_merenja.Location = New System.Drawing.Point(16, 105)
        Me.lbl_nacin_merenja.Name = "lbl_nacin_merenja"
        Me.lbl_nacin_merenja.Size = New System.Drawing.Size(136, 16)
        Me.lbl_nacin_merenja.TabIndex = 18
        Me.lbl_nacin_merenja.Text = "Nacin merenja"
        '
        'btn_grupisanje_obrada
        '
        Me.btn_grupisanje_obrada.Location = New System.Drawing.Point(8, 288)
        Me.btn_grupisanje_obrada.Name = "btn_grupisanje_obrada"
        Me.btn_grupisanje_obrada.Size = New System.Drawing.Size(152, 32)
        Me.btn_grupisanje_obrada.TabIndex = 7
        Me.btn_grupisanje_obrada.Text = "Grupisanje obrada"
        '
        'lbl_sifra_obrade
        '
        Me.lbl_sifra_obrade.Location = New System.Drawing.Point(8, 56)
        Me.lbl_sifra_obrade.Name = "lbl_sifra_obrade"
        Me.lbl_sifra_obrade.Size = New System.Drawing.Size(120, 16)
        Me.lbl_sifra_obrade.TabIndex = 17
        Me.lbl_sifra_obrade.Text = "Sifra obrade"
        '
        'txt_sifra_obrade
        '
        Me.txt_sifra_obrade.BackColor = System.Drawing.Color.White
        Me.txt_sifra_obrade.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra_obrade.Location = New System.Drawing.Point(8, 72)
        Me.txt_sifra_obrade.Name = "txt_sifra_obrade"
        Me.txt_sifra_obrade.Size = New System.Drawing.Size(152, 20)
        Me.txt_sifra_obrade.TabIndex = 3
        '
        'lbl_obrada
        '
        Me.lbl_obrada.Location = New System.Drawing.Point(8, 16)
        Me.lbl_obrada.Name = "lbl_obrada"
        Me.lbl_obrada.Size = New System.Drawing.Size(120, 16)
        Me.lbl_obrada.TabIndex = 15
        Me.lbl_obrada.Text = "Naziv obrade"
        '
        'txt_naziv_obrade
        '
        Me.txt_naziv_obrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv_obrade.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv_obrade.Location = New System.Drawing.Point(8, 32)
        Me.txt_naziv_obrade.Mandatory = True
        Me.txt_naziv_obrade.Name = "txt_naziv_obrade"
        Me.txt_naziv_obrade.Size = New System.Drawing.Size(152, 20)
        Me.txt_naziv_obrade.TabIndex = 2
        '
        'btn_nova_obrada
        '
        Me.btn_nova_obrada.Location = New System.Drawing.Point(8, 184)
        Me.btn_nova_obrada.Name = "btn_nova_obrada"
        Me.btn_nova_obrada.Size = New System.Drawing.Size(152, 24)
        Me.btn_nova_obrada.TabIndex = 4
        Me.btn_nova_obrada.Text = "Nova obrada"
        '
        'btn_brisanje_obrade
        '
        Me.btn_brisanje_obrade.Enabled = False
        Me.btn_brisanje_obrade.Location = New System.Drawing.Point(8, 248)
        Me.btn_brisanje_obrade.Name = "btn_brisanje_obrade"
        Me.btn_brisanje_obrade.Size = New System.Drawing.Size(152, 24)
        Me.btn_brisanje_obrade.TabIndex = 6
        Me.btn_brisanje_obrade.Text = "Brisanje obrade"
        '
        'btn_promena_podataka
        '
        Me.btn_promena_podataka.Enabled = False
        Me.btn_promena_podataka.Location = New System.Drawing.Point(8, 216)
        Me.btn_promena_podataka.Name = "btn_promena_podataka"
        Me.btn_promena_podataka.Size = New System.Drawing.Size(152, 24)
        Me.btn_promena_podataka.TabIndex = 5
        Me.btn_promena_podataka.Text = "Promena podataka"
        '
        'lst_formule
        '
        Me.lst_formule.BackColor = System.Drawing.Color.White
        Me.lst_formule.Location = New System.Drawing.Point(384, 24)
        Me.lst_formule.Name = "lst_formule"
        Me.lst_formule.Size = New System.Drawing.Size(224, 316)
        Me.lst_formule.TabIndex = 8
        '
        'lbl_formule
        '
        Me.lbl_formule.Location = New System.Drawing.Point(384, 8)
        Me.lbl_formule.Name = "lbl_formule"
        Me.lbl_formule.Size = New System.Drawing.Size(168, 16)
        Me.lbl_formule.TabIndex = 8
        Me.lbl_formule.Text = "Pridruzene formule"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl_formula)
        Me.GroupBox2.Controls.Add(Me.rch_formula)
        Me.GroupBox2.Controls.Add(Me.btn_brisanje_formule)
        Me.GroupBox2.Controls.Add(Me.btn_promena_podataka_formule)
        Me.GroupBox2.Controls.Add(Me.btn_nova_formula)
        Me.GroupBox2.Location = New System.Drawing.Point(624, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 328)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        '
        'lbl_formula
        '
        Me.lbl_formula.Location = New System.Drawing.Point(8, 16)
        Me.lbl_formula.Name = "lbl_formula"
        Me.lbl_formula.Size = New System.Drawing.Size(152, 16)
        Me.lbl_formula.TabIndex = 14
        Me.lbl_formula.Text = "Formula"
        '
        'rch_formula
        '
        Me.rch_formula.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rch_formula.Location = New System.Drawing.Point(8, 32)
        Me.rch_formula.Name = "rch_formula"
        Me.rch_formula.Size = New System.Drawing.Size(216, 176)
        Me.rch_formula.TabIndex = 9
        Me.rch_formula.Text = ""
        '
        'btn_brisanje_formule
        '
        Me.btn_brisanje_formule.Enabled = False
        Me.btn_brisanje_formule.Location = New System.Drawing.Point(8, 294)
        Me.btn_brisanje_formule.Name = "btn_brisanje_formule"
        Me.btn_brisanje_formule.Size = New System.Drawing.Size(216, 24)
        Me.btn_brisanje_formule.TabIndex = 12
        Me.btn_brisanje_formule.Text = "Brisanje formule"
        '
        'btn_promena_podataka_formule
        '
        Me.btn_promena_podataka_formule.Enabled = False
        Me.btn_promena_podataka_formule.Location = New System.Drawing.Point(8, 256)
        Me.btn_promena_podataka_formule.Name = "btn_promena_podataka_formule"
        Me.btn_promena_podataka_formule.Size = New System.Drawing.Size(216, 24)
        Me.btn_promena_podataka_formule.TabIndex = 11
        Me.btn_promena_podataka_formule.Text = "Promena podataka"
        '
        'btn_nova_formula
        '
        Me.btn_nova_formula.Enabled = False
        Me.btn_nova_formula.Location = New System.Drawing.Point(8, 216)
        Me.btn_nova_formula.Name = "btn_nova_formula"
        Me.btn_nova_formula.Size = New System.Drawing.Size(216, 24)
        Me.btn_nova_formula.TabIndex = 10
        Me.btn_nova_formula.Text = "Nova formula"
        '
        'obrade
        '
        Me.AcceptButton = Me.btn_zatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btn_zatvori
        Me.ClientSize = New System.Drawing.Size(866, 397)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lbl_formule)
        Me.Controls.Add(Me.lst_formule)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lbl_obrade)
        Me.Controls.Add(Me.lst_obrade)
        Me.Controls.Add(Me.btn_zatvori)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "obrade"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "obrade"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
