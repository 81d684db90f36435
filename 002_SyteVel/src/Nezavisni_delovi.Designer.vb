Partial Friend Class Nezavisni_delovi
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Nezavisni_delovi))
		Me.podaci_frame = New System.Windows.Forms.GroupBox
		Me.XFindBox1 = New OPP3CustomControls.xFindBox
		Me.DataGridView_zav_delovi = New System.Windows.Forms.DataGridView
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.PridruziDeoCelomRasteruToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.UklniDeoIzCelogRasteraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.lst_zav_delovi = New System.Windows.Forms.ListView
		Me.txt_naziv = New OPP3CustomControls.xTextBox
		Me.btn_nadesno = New OPP3CustomControls.xButton
		Me.btn_nalevo = New OPP3CustomControls.xButton
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.btn_zatvori = New OPP3CustomControls.xButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.DataGridView_nez_delovi = New System.Windows.Forms.DataGridView
		Me.ComboBox_klijenti = New OPP3CustomControls.xComboBox
		Me.btn_obrade = New OPP3CustomControls.xButton
		Me.btn_cene = New OPP3CustomControls.xButton
		Me.btn_brisanje_dela = New OPP3CustomControls.xButton
		Me.btn_novi_deo = New OPP3CustomControls.xButton
		Me.cmb_grp_ok = New OPP3CustomControls.xComboBox
		Me.cmb_vrsta_delova = New OPP3CustomControls.xComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label_klijent = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.ButtonCancel = New OPP3CustomControls.xButton
		Me.podaci_frame.SuspendLayout()
		CType(Me.DataGridView_zav_delovi, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ContextMenuStrip1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.DataGridView_nez_delovi, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'podaci_frame
		'
		Me.podaci_frame.BackColor = System.Drawing.SystemColors.Control
		Me.podaci_frame.Controls.Add(Me.XFindBox1)
		Me.podaci_frame.Controls.Add(Me.DataGridView_zav_delovi)
		Me.podaci_frame.Controls.Add(Me.lst_zav_delovi)
		Me.podaci_frame.Controls.Add(Me.txt_naziv)
		Me.podaci_frame.Controls.Add(Me.btn_nadesno)
		Me.podaci_frame.Controls.Add(Me.btn_nalevo)
		Me.podaci_frame.Controls.Add(Me.Label4)
		Me.podaci_frame.Controls.Add(Me.Label6)
		Me.podaci_frame.Controls.Add(Me.Label7)
		Me.podaci_frame.Controls.Add(Me.Label5)
		Me.podaci_frame.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.podaci_frame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.podaci_frame.Location = New System.Drawing.Point(405, 1)
		Me.podaci_frame.Name = "podaci_frame"
		Me.podaci_frame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.podaci_frame.Size = New System.Drawing.Size(633, 423)
		Me.podaci_frame.TabIndex = 12
		Me.podaci_frame.TabStop = False
		Me.podaci_frame.Visible = False
		'
		'XFindBox1
		'
		Me.XFindBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.XFindBox1.Location = New System.Drawing.Point(16, 86)
		Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 29)
		Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 29)
		Me.XFindBox1.Name = "XFindBox1"
		Me.XFindBox1.Size = New System.Drawing.Size(248, 29)
		Me.XFindBox1.TabIndex = 62
		'
		'DataGridView_zav_delovi
		'
		Me.DataGridView_zav_delovi.AllowUserToAddRows = False
		Me.DataGridView_zav_delovi.AllowUserToDeleteRows = False
		Me.DataGridView_zav_delovi.AllowUserToResizeRows = False
		Me.DataGridView_zav_delovi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DataGridView_zav_delovi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.DataGridView_zav_delovi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView_zav_delovi.ContextMenuStrip = Me.ContextMenuStrip1
		Me.DataGridView_zav_delovi.GridColor = System.Drawing.Color.LightGray
		Me.DataGridView_zav_delovi.Location = New System.Drawing.Point(328, 128)
		Me.DataGridView_zav_delovi.MultiSelect = False
		Me.DataGridView_zav_delovi.Name = "DataGridView_zav_delovi"
		Me.DataGridView_zav_delovi.RowHeadersVisible = False
		Me.DataGridView_zav_delovi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.DataGridView_zav_delovi.Size = New System.Drawing.Size(289, 278)
		Me.DataGridView_zav_delovi.TabIndex = 31
		Me.DataGridView_zav_delovi.VirtualMode = True
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PridruziDeoCelomRasteruToolStripMenuItem, Me.UklniDeoIzCelogRasteraToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		Me.ContextMenuStrip1.Size = New System.Drawing.Size(213, 48)
		'
		'PridruziDeoCelomRasteruToolStripMenuItem
		'
		Me.PridruziDeoCelomRasteruToolStripMenuItem.Name = "PridruziDeoCelomRasteruToolStripMenuItem"
		Me.PridruziDeoCelomRasteruToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
		Me.PridruziDeoCelomRasteruToolStripMenuItem.Text = "Pridruzi deo celom rasteru"
		'
		'UklniDeoIzCelogRasteraToolStripMenuItem
		'
		Me.UklniDeoIzCelogRasteraToolStripMenuItem.Name = "UklniDeoIzCelogRasteraToolStripMenuItem"
		Me.UklniDeoIzCelogRasteraToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
		Me.UklniDeoIzCelogRasteraToolStripMenuItem.Text = "Ukloni deo iz celog rastera"
		'
		'lst_zav_delovi
		'
		Me.lst_zav_delovi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lst_zav_delovi.FullRowSelect = True
		Me.lst_zav_delovi.GridLines = True
		Me.lst_zav_delovi.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lst_zav_delovi.HideSelection = False
		Me.lst_zav_delovi.Location = New System.Drawing.Point(16, 128)
		Me.lst_zav_delovi.MultiSelect = False
		Me.lst_zav_delovi.Name = "lst_zav_delovi"
		Me.lst_zav_delovi.Size = New System.Drawing.Size(248, 278)
		Me.lst_zav_delovi.TabIndex = 23
		Me.lst_zav_delovi.UseCompatibleStateImageBehavior = False
		Me.lst_zav_delovi.View = System.Windows.Forms.View.Details
		'
		'txt_naziv
		'
		Me.txt_naziv.AcceptsReturn = True
		Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txt_naziv.ForeColor = System.Drawing.Color.Black
		Me.txt_naziv.Location = New System.Drawing.Point(16, 32)
		Me.txt_naziv.Mandatory = True
		Me.txt_naziv.MaxLength = 0
		Me.txt_naziv.Name = "txt_naziv"
		Me.txt_naziv.ReadOnly = True
		Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_naziv.Size = New System.Drawing.Size(601, 20)
		Me.txt_naziv.TabIndex = 17
		'
		'btn_nadesno
		'
		Me.btn_nadesno.BackColor = System.Drawing.SystemColors.Control
		Me.btn_nadesno.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_nadesno.Enabled = False
		Me.btn_nadesno.FlatAppearance.BorderSize = 0
		Me.btn_nadesno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btn_nadesno.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_nadesno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_nadesno.Image = My.Resources.Resources.right
		Me.btn_nadesno.Location = New System.Drawing.Point(272, 145)
		Me.btn_nadesno.Name = "btn_nadesno"
		Me.btn_nadesno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_nadesno.Size = New System.Drawing.Size(49, 40)
		Me.btn_nadesno.TabIndex = 16
		Me.btn_nadesno.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btn_nadesno.UseVisualStyleBackColor = False
		'
		'btn_nalevo
		'
		Me.btn_nalevo.BackColor = System.Drawing.SystemColors.Control
		Me.btn_nalevo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_nalevo.Enabled = False
		Me.btn_nalevo.FlatAppearance.BorderSize = 0
		Me.btn_nalevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btn_nalevo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_nalevo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_nalevo.Image = My.Resources.Resources.left
		Me.btn_nalevo.Location = New System.Drawing.Point(272, 191)
		Me.btn_nalevo.Name = "btn_nalevo"
		Me.btn_nalevo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_nalevo.Size = New System.Drawing.Size(49, 41)
		Me.btn_nalevo.TabIndex = 15
		Me.btn_nalevo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btn_nalevo.UseVisualStyleBackColor = False
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 16)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(100, 14)
		Me.Label4.TabIndex = 22
		Me.Label4.Text = "Naziv grupe delova"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 112)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(80, 14)
		Me.Label6.TabIndex = 21
		Me.Label6.Text = "Dostupni delovi"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(328, 112)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(86, 14)
		Me.Label7.TabIndex = 20
		Me.Label7.Text = "Pridruzeni delovi"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 71)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(38, 14)
		Me.Label5.TabIndex = 19
		Me.Label5.Text = "nadji..."
		'
		'btn_zatvori
		'
		Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
		Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_zatvori.Location = New System.Drawing.Point(893, 439)
		Me.btn_zatvori.Name = "btn_zatvori"
		Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_zatvori.Size = New System.Drawing.Size(145, 32)
		Me.btn_zatvori.TabIndex = 7
		Me.btn_zatvori.Text = "Unesi izmene"
		Me.btn_zatvori.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.DataGridView_nez_delovi)
		Me.Frame1.Controls.Add(Me.ComboBox_klijenti)
		Me.Frame1.Controls.Add(Me.btn_obrade)
		Me.Frame1.Controls.Add(Me.btn_cene)
		Me.Frame1.Controls.Add(Me.btn_brisanje_dela)
		Me.Frame1.Controls.Add(Me.btn_novi_deo)
		Me.Frame1.Controls.Add(Me.cmb_grp_ok)
		Me.Frame1.Controls.Add(Me.cmb_vrsta_delova)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label_klijent)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 0)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(391, 424)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		'
		'DataGridView_nez_delovi
		'
		Me.DataGridView_nez_delovi.AllowUserToAddRows = False
		Me.DataGridView_nez_delovi.AllowUserToDeleteRows = False
		Me.DataGridView_nez_delovi.AllowUserToResizeRows = False
		Me.DataGridView_nez_delovi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DataGridView_nez_delovi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.DataGridView_nez_delovi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView_nez_delovi.GridColor = System.Drawing.Color.LightGray
		Me.DataGridView_nez_delovi.Location = New System.Drawing.Point(16, 166)
		Me.DataGridView_nez_delovi.MultiSelect = False
		Me.DataGridView_nez_delovi.Name = "DataGridView_nez_delovi"
		Me.DataGridView_nez_delovi.RowHeadersVisible = False
		Me.DataGridView_nez_delovi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.DataGridView_nez_delovi.Size = New System.Drawing.Size(245, 241)
		Me.DataGridView_nez_delovi.TabIndex = 30
		Me.DataGridView_nez_delovi.VirtualMode = True
		'
		'ComboBox_klijenti
		'
		Me.ComboBox_klijenti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.ComboBox_klijenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox_klijenti.Enabled = False
		Me.ComboBox_klijenti.ForeColor = System.Drawing.Color.Black
		Me.ComboBox_klijenti.FormattingEnabled = True
		Me.ComboBox_klijenti.Location = New System.Drawing.Point(16, 113)
		Me.ComboBox_klijenti.Name = "ComboBox_klijenti"
		Me.ComboBox_klijenti.Size = New System.Drawing.Size(358, 22)
		Me.ComboBox_klijenti.TabIndex = 17
		Me.ComboBox_klijenti.Visible = False
		'
		'btn_obrade
		'
		Me.btn_obrade.Enabled = False
		Me.btn_obrade.Location = New System.Drawing.Point(270, 352)
		Me.btn_obrade.Name = "btn_obrade"
		Me.btn_obrade.Size = New System.Drawing.Size(104, 24)
		Me.btn_obrade.TabIndex = 12
		Me.btn_obrade.Text = "Obrade"
		'
		'btn_cene
		'
		Me.btn_cene.BackColor = System.Drawing.SystemColors.Control
		Me.btn_cene.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_cene.Enabled = False
		Me.btn_cene.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_cene.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_cene.Location = New System.Drawing.Point(270, 383)
		Me.btn_cene.Name = "btn_cene"
		Me.btn_cene.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_cene.Size = New System.Drawing.Size(105, 24)
		Me.btn_cene.TabIndex = 11
		Me.btn_cene.Text = "Cene delova"
		Me.btn_cene.UseVisualStyleBackColor = False
		Me.btn_cene.Visible = False
		'
		'btn_brisanje_dela
		'
		Me.btn_brisanje_dela.BackColor = System.Drawing.SystemColors.Control
		Me.btn_brisanje_dela.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_brisanje_dela.Enabled = False
		Me.btn_brisanje_dela.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_brisanje_dela.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_brisanje_dela.Location = New System.Drawing.Point(270, 212)
		Me.btn_brisanje_dela.Name = "btn_brisanje_dela"
		Me.btn_brisanje_dela.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_brisanje_dela.Size = New System.Drawing.Size(105, 24)
		Me.btn_brisanje_dela.TabIndex = 6
		Me.btn_brisanje_dela.Text = "Obrisi"
		Me.btn_brisanje_dela.UseVisualStyleBackColor = False
		'
		'btn_novi_deo
		'
		Me.btn_novi_deo.BackColor = System.Drawing.SystemColors.Control
		Me.btn_novi_deo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_novi_deo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btn_novi_deo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_novi_deo.Location = New System.Drawing.Point(270, 166)
		Me.btn_novi_deo.Name = "btn_novi_deo"
		Me.btn_novi_deo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_novi_deo.Size = New System.Drawing.Size(105, 40)
		Me.btn_novi_deo.TabIndex = 4
		Me.btn_novi_deo.Text = "Nova grupa"
		Me.btn_novi_deo.UseVisualStyleBackColor = False
		'
		'cmb_grp_ok
		'
		Me.cmb_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_grp_ok.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_grp_ok.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_grp_ok.ForeColor = System.Drawing.Color.Black
		Me.cmb_grp_ok.Location = New System.Drawing.Point(16, 32)
		Me.cmb_grp_ok.Name = "cmb_grp_ok"
		Me.cmb_grp_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_grp_ok.Size = New System.Drawing.Size(358, 22)
		Me.cmb_grp_ok.Sorted = True
		Me.cmb_grp_ok.TabIndex = 1
		'
		'cmb_vrsta_delova
		'
		Me.cmb_vrsta_delova.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmb_vrsta_delova.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_vrsta_delova.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_vrsta_delova.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmb_vrsta_delova.ForeColor = System.Drawing.Color.Black
		Me.cmb_vrsta_delova.Location = New System.Drawing.Point(16, 72)
		Me.cmb_vrsta_delova.Name = "cmb_vrsta_delova"
		Me.cmb_vrsta_delova.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_vrsta_delova.Size = New System.Drawing.Size(358, 22)
		Me.cmb_vrsta_delova.Sorted = True
		Me.cmb_vrsta_delova.TabIndex = 2
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(69, 14)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Grupa okova"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 146)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(176, 17)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "Grupe delova"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 57)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(69, 14)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Vrsta delova"
		'
		'Label_klijent
		'
		Me.Label_klijent.AutoSize = True
		Me.Label_klijent.Location = New System.Drawing.Point(16, 97)
		Me.Label_klijent.Name = "Label_klijent"
		Me.Label_klijent.Size = New System.Drawing.Size(35, 14)
		Me.Label_klijent.TabIndex = 16
		Me.Label_klijent.Text = "Klijent"
		Me.Label_klijent.Visible = False
		'
		'Label8
		'
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.Color.Maroon
		Me.Label8.Location = New System.Drawing.Point(8, 439)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(80, 16)
		Me.Label8.TabIndex = 13
		Me.Label8.Text = "NAPOMENA"
		'
		'Label9
		'
		Me.Label9.Location = New System.Drawing.Point(104, 439)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(628, 32)
		Me.Label9.TabIndex = 14
		Me.Label9.Text = "Za grupe delova definisane po visini ili sirini vanjske mere formula pridruzivanj" & _
			"a pojednicanih delova je VM - vrednost koju unosite."
		'
		'ButtonCancel
		'
		Me.ButtonCancel.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ButtonCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ButtonCancel.Location = New System.Drawing.Point(769, 439)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ButtonCancel.Size = New System.Drawing.Size(118, 32)
		Me.ButtonCancel.TabIndex = 15
		Me.ButtonCancel.Text = "Odustani"
		Me.ButtonCancel.UseVisualStyleBackColor = False
		'
		'Nezavisni_delovi
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1047, 489)
		Me.ControlBox = False
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.Label8)
		Me.Controls.Add(Me.podaci_frame)
		Me.Controls.Add(Me.btn_zatvori)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Nezavisni_delovi"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Grupe delova"
		Me.podaci_frame.ResumeLayout(False)
		Me.podaci_frame.PerformLayout()
		CType(Me.DataGridView_zav_delovi, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.DataGridView_nez_delovi, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

    Friend WithEvents Label_klijent As System.Windows.Forms.Label
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents ComboBox_klijenti As OPP3CustomControls.xComboBox

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents btn_nadesno As OPP3CustomControls.xButton
    Public WithEvents btn_nalevo As OPP3CustomControls.xButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents podaci_frame As System.Windows.Forms.GroupBox
    Public WithEvents btn_zatvori As OPP3CustomControls.xButton
    Public WithEvents btn_cene As OPP3CustomControls.xButton
    Public WithEvents btn_brisanje_dela As OPP3CustomControls.xButton
    Public WithEvents btn_novi_deo As OPP3CustomControls.xButton
    Public WithEvents cmb_grp_ok As OPP3CustomControls.xComboBox
    Public WithEvents cmb_vrsta_delova As OPP3CustomControls.xComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btn_obrade As OPP3CustomControls.xButton
    Public WithEvents ButtonCancel As OPP3CustomControls.xButton
    Friend WithEvents DataGridView_nez_delovi As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView_zav_delovi As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PridruziDeoCelomRasteruToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UklniDeoIzCelogRasteraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lst_zav_delovi As System.Windows.Forms.ListView
#End Region
End Class
