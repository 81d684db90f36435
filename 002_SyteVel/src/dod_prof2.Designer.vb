<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dod_prof2
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btn_cancel = New OPP3CustomControls.xButton
		Me.btn_zavrsi = New OPP3CustomControls.xButton
		Me.frm_boje = New System.Windows.Forms.GroupBox
		Me.btn_odustani = New OPP3CustomControls.xButton
		Me.btn_pridruzi = New OPP3CustomControls.xButton
		Me.btn_obrisi = New OPP3CustomControls.xButton
		Me.lst_pri_boje = New OPP3CustomControls.xListBox
		Me.lst_def_boje = New OPP3CustomControls.xListBox
		Me.btn_dodaj_boju = New OPP3CustomControls.xButton
		Me.cmb_boje = New OPP3CustomControls.xComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.ComboBox_uloga = New OPP3CustomControls.xComboBox()
        Me.Label_uloga = New System.Windows.Forms.Label()
        Me.txtNaziv = New OPP3CustomControls.xTextBox
		Me.txtSifra = New OPP3CustomControls.xTextBox
		Me.cmbGrp_prof = New OPP3CustomControls.xComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.ComboBox_jed_mere = New OPP3CustomControls.xComboBox
		Me.lbl_novo2 = New System.Windows.Forms.Label
		Me.lbl_novo = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox_foliranje = New OPP3CustomControls.xCheckBox
        Me.CheckBox_pslastifikacija = New OPP3CustomControls.xCheckBox
		Me.frm_boje.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		Me.btn_cancel.BackColor = System.Drawing.SystemColors.Control
		Me.btn_cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_cancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_cancel.Location = New System.Drawing.Point(520, 357)
		Me.btn_cancel.Name = "btn_cancel"
		Me.btn_cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_cancel.Size = New System.Drawing.Size(97, 32)
		Me.btn_cancel.TabIndex = 28
		Me.btn_cancel.Text = "Odustani"
		Me.btn_cancel.UseVisualStyleBackColor = False
		Me.btn_zavrsi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zavrsi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zavrsi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zavrsi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zavrsi.Location = New System.Drawing.Point(623, 357)
		Me.btn_zavrsi.Name = "btn_zavrsi"
		Me.btn_zavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zavrsi.Size = New System.Drawing.Size(149, 32)
		Me.btn_zavrsi.TabIndex = 29
		Me.btn_zavrsi.Text = "Zatvori dijalog"
		Me.btn_zavrsi.UseVisualStyleBackColor = False
		Me.frm_boje.BackColor = System.Drawing.SystemColors.Control
		Me.frm_boje.Controls.Add(Me.btn_odustani)
		Me.frm_boje.Controls.Add(Me.btn_pridruzi)
		Me.frm_boje.Controls.Add(Me.btn_obrisi)
		Me.frm_boje.Controls.Add(Me.lst_pri_boje)
		Me.frm_boje.Controls.Add(Me.lst_def_boje)
		Me.frm_boje.Controls.Add(Me.btn_dodaj_boju)
		Me.frm_boje.Controls.Add(Me.cmb_boje)
		Me.frm_boje.Controls.Add(Me.Label7)
		Me.frm_boje.Controls.Add(Me.Label6)
		Me.frm_boje.Controls.Add(Me.Label5)
		Me.frm_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frm_boje.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_boje.Location = New System.Drawing.Point(243, 8)
		Me.frm_boje.Name = "frm_boje"
		Me.frm_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_boje.Size = New System.Drawing.Size(528, 337)
		Me.frm_boje.TabIndex = 15
		Me.frm_boje.TabStop = False
		Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
		Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btn_odustani.Enabled = False
		Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_odustani.Location = New System.Drawing.Point(416, 136)
		Me.btn_odustani.Name = "btn_odustani"
		Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_odustani.Size = New System.Drawing.Size(97, 25)
		Me.btn_odustani.TabIndex = 25
		Me.btn_odustani.Text = "Odustani"
		Me.btn_odustani.UseVisualStyleBackColor = False
		Me.btn_odustani.Visible = False
		Me.btn_pridruzi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_pridruzi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_pridruzi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_pridruzi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_pridruzi.Location = New System.Drawing.Point(416, 88)
		Me.btn_pridruzi.Name = "btn_pridruzi"
		Me.btn_pridruzi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_pridruzi.Size = New System.Drawing.Size(97, 41)
		Me.btn_pridruzi.TabIndex = 24
		Me.btn_pridruzi.Text = "Unesi  pridruzivanja"
		Me.btn_pridruzi.UseVisualStyleBackColor = False
		Me.btn_obrisi.BackColor = System.Drawing.SystemColors.Control
		Me.btn_obrisi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_obrisi.Enabled = False
		Me.btn_obrisi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_obrisi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_obrisi.Location = New System.Drawing.Point(336, 32)
		Me.btn_obrisi.Name = "btn_obrisi"
		Me.btn_obrisi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_obrisi.Size = New System.Drawing.Size(104, 25)
		Me.btn_obrisi.TabIndex = 19
		Me.btn_obrisi.Text = "Obrisi boju"
		Me.btn_obrisi.UseVisualStyleBackColor = False
		Me.lst_pri_boje.BackColor = System.Drawing.Color.White
		Me.lst_pri_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_pri_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_pri_boje.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_pri_boje.ItemHeight = 14
		Me.lst_pri_boje.Location = New System.Drawing.Point(216, 88)
		Me.lst_pri_boje.Name = "lst_pri_boje"
		Me.lst_pri_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_pri_boje.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lst_pri_boje.Size = New System.Drawing.Size(184, 228)
		Me.lst_pri_boje.Sorted = True
		Me.lst_pri_boje.TabIndex = 23
		Me.lst_def_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.lst_def_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_def_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lst_def_boje.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_def_boje.ItemHeight = 14
		Me.lst_def_boje.Location = New System.Drawing.Point(16, 88)
		Me.lst_def_boje.MandatoryState = OPP3CustomControls.ListBoxMandatoryState.lbms_not_mandatory
		Me.lst_def_boje.Name = "lst_def_boje"
		Me.lst_def_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_def_boje.Size = New System.Drawing.Size(184, 228)
		Me.lst_def_boje.Sorted = True
		Me.lst_def_boje.TabIndex = 21
		Me.btn_dodaj_boju.BackColor = System.Drawing.SystemColors.Control
		Me.btn_dodaj_boju.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_dodaj_boju.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_dodaj_boju.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_dodaj_boju.Location = New System.Drawing.Point(216, 32)
		Me.btn_dodaj_boju.Name = "btn_dodaj_boju"
		Me.btn_dodaj_boju.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_dodaj_boju.Size = New System.Drawing.Size(112, 25)
		Me.btn_dodaj_boju.TabIndex = 18
		Me.btn_dodaj_boju.Text = "Dodaj boju"
		Me.btn_dodaj_boju.UseVisualStyleBackColor = False
		Me.cmb_boje.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_boje.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_boje.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_boje.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_boje.ForeColor = System.Drawing.Color.Black
		Me.cmb_boje.Location = New System.Drawing.Point(16, 32)
		Me.cmb_boje.Name = "cmb_boje"
		Me.cmb_boje.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_boje.Size = New System.Drawing.Size(184, 22)
		Me.cmb_boje.Sorted = True
		Me.cmb_boje.TabIndex = 17
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(216, 56)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(184, 32)
		Me.Label7.TabIndex = 22
		Me.Label7.Text = "Pridruzen bojama profila"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 56)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(184, 32)
		Me.Label6.TabIndex = 20
		Me.Label6.Text = "Definisan u bojama"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(184, 17)
		Me.Label5.TabIndex = 16
		Me.Label5.Text = "Boja dod. profila"
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.ComboBox_uloga)
        Me.Frame1.Controls.Add(Me.Label_uloga)
		Me.Frame1.Controls.Add(Me.txtNaziv)
		Me.Frame1.Controls.Add(Me.txtSifra)
		Me.Frame1.Controls.Add(Me.cmbGrp_prof)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(229, 201)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Osnovni podaci"
        Me.ComboBox_uloga.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.ComboBox_uloga.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox_uloga.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_uloga.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_uloga.ForeColor = System.Drawing.Color.Black
        Me.ComboBox_uloga.Location = New System.Drawing.Point(16, 160)
        Me.ComboBox_uloga.Name = "ComboBox_uloga"
        Me.ComboBox_uloga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox_uloga.Size = New System.Drawing.Size(197, 22)
        Me.ComboBox_uloga.TabIndex = 9
        Me.Label_uloga.BackColor = System.Drawing.SystemColors.Control
        Me.Label_uloga.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_uloga.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_uloga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_uloga.Location = New System.Drawing.Point(16, 143)
        Me.Label_uloga.Name = "Label_uloga"
        Me.Label_uloga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_uloga.Size = New System.Drawing.Size(197, 17)
        Me.Label_uloga.TabIndex = 8
        Me.Label_uloga.Text = "Uloga"
		Me.txtNaziv.AcceptsReturn = True
		Me.txtNaziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txtNaziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNaziv.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNaziv.ForeColor = System.Drawing.Color.Black
		Me.txtNaziv.Location = New System.Drawing.Point(16, 32)
		Me.txtNaziv.Mandatory = True
		Me.txtNaziv.MaxLength = 0
		Me.txtNaziv.Name = "txtNaziv"
		Me.txtNaziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNaziv.Size = New System.Drawing.Size(197, 20)
		Me.txtNaziv.TabIndex = 3
		Me.txtSifra.AcceptsReturn = True
		Me.txtSifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txtSifra.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSifra.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSifra.ForeColor = System.Drawing.Color.Black
		Me.txtSifra.Location = New System.Drawing.Point(16, 72)
		Me.txtSifra.Mandatory = True
		Me.txtSifra.MaxLength = 0
		Me.txtSifra.Name = "txtSifra"
		Me.txtSifra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSifra.Size = New System.Drawing.Size(197, 20)
		Me.txtSifra.TabIndex = 5
		Me.cmbGrp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmbGrp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbGrp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbGrp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbGrp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmbGrp_prof.Location = New System.Drawing.Point(16, 111)
		Me.cmbGrp_prof.Name = "cmbGrp_prof"
		Me.cmbGrp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbGrp_prof.Size = New System.Drawing.Size(197, 22)
		Me.cmbGrp_prof.Sorted = True
		Me.cmbGrp_prof.TabIndex = 7
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(197, 17)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Naziv"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(197, 17)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Sifra"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 95)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(197, 17)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Serija profila"
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.ComboBox_jed_mere)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 212)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(229, 63)
		Me.Frame3.TabIndex = 10
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Jedinica mere"
		Me.ComboBox_jed_mere.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_jed_mere.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboBox_jed_mere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_jed_mere.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboBox_jed_mere.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_jed_mere.Location = New System.Drawing.Point(16, 25)
		Me.ComboBox_jed_mere.Name = "ComboBox_jed_mere"
		Me.ComboBox_jed_mere.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboBox_jed_mere.Size = New System.Drawing.Size(197, 22)
		Me.ComboBox_jed_mere.TabIndex = 11
		Me.lbl_novo2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_novo2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_novo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl_novo2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lbl_novo2.Location = New System.Drawing.Point(10, 357)
		Me.lbl_novo2.Name = "lbl_novo2"
		Me.lbl_novo2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_novo2.Size = New System.Drawing.Size(152, 25)
		Me.lbl_novo2.TabIndex = 26
		Me.lbl_novo2.Text = "NAPOMENA:"
		Me.lbl_novo2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lbl_novo.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_novo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_novo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl_novo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_novo.Location = New System.Drawing.Point(168, 357)
		Me.lbl_novo.Name = "lbl_novo"
		Me.lbl_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_novo.Size = New System.Drawing.Size(306, 35)
		Me.lbl_novo.TabIndex = 27
		Me.lbl_novo.Text = " Novi dodatni profil se definise sa sirovom bojom pridruzenom svim bojama profila i" & _
		" cenom 0.00."
		Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.CheckBox_foliranje)
        Me.GroupBox1.Controls.Add(Me.CheckBox_pslastifikacija)
		Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox1.Location = New System.Drawing.Point(8, 278)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox1.Size = New System.Drawing.Size(229, 67)
		Me.GroupBox1.TabIndex = 12
		Me.GroupBox1.TabStop = False
        Me.CheckBox_foliranje.Location = New System.Drawing.Point(16, 36)
        Me.CheckBox_foliranje.Name = "CheckBox_foliranje"
        Me.CheckBox_foliranje.Size = New System.Drawing.Size(197, 24)
        Me.CheckBox_foliranje.TabIndex = 14
        Me.CheckBox_foliranje.Text = "Foliranje"
		Me.CheckBox_pslastifikacija.Location = New System.Drawing.Point(16, 13)
		Me.CheckBox_pslastifikacija.Name = "CheckBox_pslastifikacija"
		Me.CheckBox_pslastifikacija.Size = New System.Drawing.Size(197, 24)
		Me.CheckBox_pslastifikacija.TabIndex = 13
		Me.CheckBox_pslastifikacija.Text = "Plastifikacija"
		Me.AcceptButton = Me.btn_zavrsi
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.btn_cancel
		Me.ClientSize = New System.Drawing.Size(784, 399)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btn_cancel)
		Me.Controls.Add(Me.btn_zavrsi)
		Me.Controls.Add(Me.frm_boje)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Frame3)
		Me.Controls.Add(Me.lbl_novo2)
		Me.Controls.Add(Me.lbl_novo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.DoubleBuffered = True
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "dod_prof2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Dodatni profili glavnih profila"
		Me.frm_boje.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents btn_cancel As OPP3CustomControls.xButton
	Public WithEvents btn_zavrsi As OPP3CustomControls.xButton
	Public WithEvents btn_odustani As OPP3CustomControls.xButton
	Public WithEvents btn_pridruzi As OPP3CustomControls.xButton
	Public WithEvents btn_obrisi As OPP3CustomControls.xButton
	Public WithEvents lst_pri_boje As OPP3CustomControls.xListBox
	Public WithEvents lst_def_boje As OPP3CustomControls.xListBox
	Public WithEvents btn_dodaj_boju As OPP3CustomControls.xButton
	Public WithEvents cmb_boje As OPP3CustomControls.xComboBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents frm_boje As System.Windows.Forms.GroupBox
	Public WithEvents txtNaziv As OPP3CustomControls.xTextBox
	Public WithEvents txtSifra As OPP3CustomControls.xTextBox
	Public WithEvents cmbGrp_prof As OPP3CustomControls.xComboBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents lbl_novo2 As System.Windows.Forms.Label
	Public WithEvents lbl_novo As System.Windows.Forms.Label
	Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents CheckBox_pslastifikacija As OPP3CustomControls.xCheckBox
	Public WithEvents ComboBox_jed_mere As OPP3CustomControls.xComboBox
    Public WithEvents ComboBox_uloga As OPP3CustomControls.xComboBox
    Public WithEvents Label_uloga As System.Windows.Forms.Label
    Friend WithEvents CheckBox_foliranje As OPP3CustomControls.xCheckBox
#End Region
End Class
