Partial Class okovi_obrade
    Inherits LocalizedForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents frame_formule As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_dostupne_formule As System.Windows.Forms.Label
    Friend WithEvents lst_pridruzene_formule As OPP3CustomControls.xListBox
    Public WithEvents btn_nalevoF As OPP3CustomControls.xButton
    Public WithEvents btn_nadesnoF As OPP3CustomControls.xButton
    Friend WithEvents lst_dostupne_formule As OPP3CustomControls.xListBox
    Friend WithEvents btn_zatvori As OPP3CustomControls.xButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_do As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_do As System.Windows.Forms.Label
    Friend WithEvents txt_od As OPP3CustomControls.xTextBox
    Friend WithEvents lbl_od As System.Windows.Forms.Label
    Friend WithEvents lbl_naziv As System.Windows.Forms.Label
    Friend WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Friend WithEvents cmb_obrade As OPP3CustomControls.xComboBox
    Friend WithEvents lbl_obrade As System.Windows.Forms.Label
    Friend WithEvents lbl_pridruzene_formule As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.frame_formule = New System.Windows.Forms.GroupBox
        Me.lbl_obrade = New System.Windows.Forms.Label
        Me.cmb_obrade = New OPP3CustomControls.xComboBox
        Me.lbl_pridruzene_formule = New System.Windows.Forms.Label
        Me.lbl_dostupne_formule = New System.Windows.Forms.Label
        Me.lst_pridruzene_formule = New OPP3CustomControls.xListBox
        Me.btn_nalevoF = New OPP3CustomControls.xButton
        Me.btn_nadesnoF = New OPP3CustomControls.xButton
        Me.lst_dostupne_formule = New OPP3CustomControls.xListBox
        Me.btn_zatvori = New OPP3CustomControls.xButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txt_do = New OPP3CustomControls.xTextBox
        Me.lbl_do = New System.Windows.Forms.Label
        Me.txt_od = New OPP3CustomControls.xTextBox
        Me.lbl_od = New System.Windows.Forms.Label
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.lbl_naziv = New System.Windows.Forms.Label
        Me.frame_formule.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frame_formule
        '
        Me.frame_formule.Controls.Add(Me.lbl_obrade)
        Me.frame_formule.Controls.Add(Me.cmb_obrade)
        Me.frame_formule.Controls.Add(Me.lbl_pridruzene_formule)
        Me.frame_formule.Controls.Add(Me.lbl_dostupne_formule)
        Me.frame_formule.Controls.Add(Me.lst_pridruzene_formule)
        Me.frame_formule.Controls.Add(Me.btn_nalevoF)
        Me.frame_formule.Controls.Add(Me.btn_nadesnoF)
        Me.frame_formule.Controls.Add(Me.lst_dostupne_formule)
        Me.frame_formule.Location = New System.Drawing.Point(8, 80)
        Me.frame_formule.Name = "frame_formule"
        Me.frame_formule.Size = New System.Drawing.Size(512, 248)
        Me.frame_formule.TabIndex = 7
        Me.frame_formule.TabStop = False
        Me.frame_formule.Text = "Formule"
        '
        'lbl_obrade
        '
        Me.lbl_obrade.Location = New System.Drawing.Point(16, 24)
        Me.lbl_obrade.Name = "lbl_obrade"
        Me.lbl_obrade.Size = New System.Drawing.Size(224, 16)
        Me.lbl_obrade.TabIndex = 18
        Me.lbl_obrade.Text = "Obrade"
        '
        'cmb_obrade
        '
        Me.cmb_obrade.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_obrade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_obrade.ForeColor = System.Drawing.Color.Black
        Me.cmb_obrade.Location = New System.Drawing.Point(16, 40)
        Me.cmb_obrade.Name = "cmb_obrade"
        Me.cmb_obrade.Size = New System.Drawing.Size(274, 21)
        Me.cmb_obrade.Sorted = True
        Me.cmb_obrade.TabIndex = 1
        '
        'lbl_pridruzene_formule
        '
        Me.lbl_pridruzene_formule.Location = New System.Drawing.Point(288, 63)
        Me.lbl_pridruzene_formule.Name = "lbl_pridruzene_formule"
        Me.lbl_pridruzene_formule.Size = New System.Drawing.Size(152, 29)
        Me.lbl_pridruzene_formule.TabIndex = 16
        Me.lbl_pridruzene_formule.Text = "Pridruzene formule"
        Me.lbl_pridruzene_formule.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lbl_dostupne_formule
        '
        Me.lbl_dostupne_formule.Location = New System.Drawing.Point(16, 64)
        Me.lbl_dostupne_formule.Name = "lbl_dostupne_formule"
        Me.lbl_dostupne_formule.Size = New System.Drawing.Size(152, 28)
        Me.lbl_dostupne_formule.TabIndex = 15
        Me.lbl_dostupne_formule.Text = "Dostupne formule"
        Me.lbl_dostupne_formule.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lst_pridruzene_formule
        '
        Me.lst_pridruzene_formule.BackColor = System.Drawing.Color.White
        Me.lst_pridruzene_formule.Location = New System.Drawing.Point(288, 96)
        Me.lst_pridruzene_formule.Name = "lst_pridruzene_formule"
        Me.lst_pridruzene_formule.Size = New System.Drawing.Size(208, 134)
        Me.lst_pridruzene_formule.TabIndex = 5
        '
        'btn_nalevoF
        '
        Me.btn_nalevoF.BackColor = System.Drawing.SystemColors.Control
        Me.btn_nalevoF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_nalevoF.Enabled = False
        Me.btn_nalevoF.FlatAppearance.BorderSize = 0
        Me.btn_nalevoF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_nalevoF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_nalevoF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_nalevoF.Image = My.Resources.Resources.left
        Me.btn_nalevoF.Location = New System.Drawing.Point(232, 152)
        Me.btn_nalevoF.Name = "btn_nalevoF"
        Me.btn_nalevoF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_nalevoF.Size = New System.Drawing.Size(49, 40)
        Me.btn_nalevoF.TabIndex = 4
        Me.btn_nalevoF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_nalevoF.UseVisualStyleBackColor = False
        '
        'btn_nadesnoF
        '
        Me.btn_nadesnoF.BackColor = System.Drawing.SystemColors.Control
        Me.btn_nadesnoF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_nadesnoF.Enabled = False
        Me.btn_nadesnoF.FlatAppearance.BorderSize = 0
        Me.btn_nadesnoF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_nadesnoF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_nadesnoF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_nadesnoF.Image = My.Resources.Resources.right
        Me.btn_nadesnoF.Location = New System.Drawing.Point(232, 104)
        Me.btn_nadesnoF.Name = "btn_nadesnoF"
        Me.btn_nadesnoF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_nadesnoF.Size = New System.Drawing.Size(49, 40)
        Me.btn_nadesnoF.TabIndex = 3
        Me.btn_nadesnoF.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btn_nadesnoF.UseVisualStyleBackColor = False
        '
        'lst_dostupne_formule
        '
        Me.lst_dostupne_formule.BackColor = System.Drawing.Color.White
        Me.lst_dostupne_formule.Location = New System.Drawing.Point(16, 96)
        Me.lst_dostupne_formule.Name = "lst_dostupne_formule"
        Me.lst_dostupne_formule.Size = New System.Drawing.Size(208, 134)
        Me.lst_dostupne_formule.TabIndex = 2
        '
        'btn_zatvori
        '
        Me.btn_zatvori.Location = New System.Drawing.Point(392, 336)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.Size = New System.Drawing.Size(128, 25)
        Me.btn_zatvori.TabIndex = 6
        Me.btn_zatvori.Text = "Zatvori dijalog"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txt_do)
        Me.GroupBox1.Controls.Add(Me.lbl_do)
        Me.GroupBox1.Controls.Add(Me.txt_od)
        Me.GroupBox1.Controls.Add(Me.lbl_od)
        Me.GroupBox1.Controls.Add(Me.txt_naziv)
        Me.GroupBox1.Controls.Add(Me.lbl_naziv)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 64)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'txt_do
        '
        Me.txt_do.BackColor = System.Drawing.Color.White
        Me.txt_do.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_do.ForeColor = System.Drawing.Color.Black
        Me.txt_do.Location = New System.Drawing.Point(316, 32)
        Me.txt_do.Name = "txt_do"
        Me.txt_do.ReadOnly = True
        Me.txt_do.Size = New System.Drawing.Size(64, 13)
        Me.txt_do.TabIndex = 11
        '
        'lbl_do
        '
        Me.lbl_do.Location = New System.Drawing.Point(316, 16)
        Me.lbl_do.Name = "lbl_do"
        Me.lbl_do.Size = New System.Drawing.Size(64, 16)
        Me.lbl_do.TabIndex = 10
        Me.lbl_do.Text = "Do"
        '
        'txt_od
        '
        Me.txt_od.BackColor = System.Drawing.Color.White
        Me.txt_od.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_od.ForeColor = System.Drawing.Color.Black
        Me.txt_od.Location = New System.Drawing.Point(244, 32)
        Me.txt_od.Name = "txt_od"
        Me.txt_od.ReadOnly = True
        Me.txt_od.Size = New System.Drawing.Size(64, 13)
        Me.txt_od.TabIndex = 9
        '
        'lbl_od
        '
        Me.lbl_od.Location = New System.Drawing.Point(244, 16)
        Me.lbl_od.Name = "lbl_od"
        Me.lbl_od.Size = New System.Drawing.Size(64, 16)
        Me.lbl_od.TabIndex = 8
        Me.lbl_od.Text = "Od"
        '
        'txt_naziv
        '
        Me.txt_naziv.BackColor = System.Drawing.Color.White
        Me.txt_naziv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(12, 32)
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.ReadOnly = True
        Me.txt_naziv.Size = New System.Drawing.Size(224, 13)
        Me.txt_naziv.TabIndex = 7
        '
        'lbl_naziv
        '
        Me.lbl_naziv.Location = New System.Drawing.Point(12, 16)
        Me.lbl_naziv.Name = "lbl_naziv"
        Me.lbl_naziv.Size = New System.Drawing.Size(220, 16)
        Me.lbl_naziv.TabIndex = 6
        Me.lbl_naziv.Text = "Naziv dela"
        '
        'okovi_obrade
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_zatvori)
        Me.Controls.Add(Me.frame_formule)
        Me.Name = "okovi_obrade"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Obrade okova"
        Me.frame_formule.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
