<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cene_okova
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cene_okova))
		Me.btnZavrsi = New OPP3CustomControls.xButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.XFindBox1 = New OPP3CustomControls.xFindBox
		Me.lst_profili = New System.Windows.Forms.ListView
		Me.txt_total = New OPP3CustomControls.xTextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.chk_vezani_za_grp_prof = New OPP3CustomControls.xCheckBox
        Me.cmbBoja = New OPP3CustomControls.xComboBox
		Me.cmb_grp_ok = New OPP3CustomControls.xComboBox
		Me.lbl_grp_prof = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.rd_3 = New OPP3CustomControls.xRadioButton
		Me.rd_2 = New OPP3CustomControls.xRadioButton
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.XButton_unesi2 = New OPP3CustomControls.xButton
		Me.btn_unesi = New OPP3CustomControls.xButton
		Me.lst_rg = New System.Windows.Forms.ListView
		Me.txt_cena = New OPP3CustomControls.xTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnZavrsi
        '
        Me.btnZavrsi.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
        Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnZavrsi.Location = New System.Drawing.Point(632, 12)
        Me.btnZavrsi.Name = "btnZavrsi"
        Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnZavrsi.Size = New System.Drawing.Size(104, 40)
        Me.btnZavrsi.TabIndex = 4
        Me.btnZavrsi.Text = "Zavrsi rad"
        Me.btnZavrsi.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.XFindBox1)
        Me.Frame2.Controls.Add(Me.lst_profili)
        Me.Frame2.Controls.Add(Me.txt_total)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Frame2.Location = New System.Drawing.Point(8, 120)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(448, 350)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        '
        'XFindBox1
        '
        Me.XFindBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.XFindBox1.Enabled = False
        Me.XFindBox1.Location = New System.Drawing.Point(17, 32)
        Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
        Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
        Me.XFindBox1.Name = "XFindBox1"
        Me.XFindBox1.Size = New System.Drawing.Size(415, 27)
        Me.XFindBox1.TabIndex = 22
        '
        'lst_profili
        '
        Me.lst_profili.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lst_profili.FullRowSelect = True
        Me.lst_profili.GridLines = True
        Me.lst_profili.HideSelection = False
        Me.lst_profili.Location = New System.Drawing.Point(16, 65)
        Me.lst_profili.Name = "lst_profili"
        Me.lst_profili.Size = New System.Drawing.Size(416, 245)
        Me.lst_profili.TabIndex = 17
        Me.lst_profili.UseCompatibleStateImageBehavior = False
        Me.lst_profili.View = System.Windows.Forms.View.Details
        '
        'txt_total
        '
        Me.txt_total.AcceptsReturn = True
        Me.txt_total.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_total.BackColor = System.Drawing.SystemColors.Control
        Me.txt_total.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_total.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_total.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_total.ForeColor = System.Drawing.Color.Black
        Me.txt_total.Location = New System.Drawing.Point(384, 318)
        Me.txt_total.MaxLength = 0
        Me.txt_total.Name = "txt_total"
        Me.txt_total.ReadOnly = True
        Me.txt_total.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_total.Size = New System.Drawing.Size(49, 13)
        Me.txt_total.TabIndex = 14
        Me.txt_total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Enabled = False
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(144, 19)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "nadji..."
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(226, 318)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(152, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Ukupno delova"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmb_grp_prof)
        Me.Frame1.Controls.Add(Me.chk_vezani_za_grp_prof)
        Me.Frame1.Controls.Add(Me.cmbBoja)
        Me.Frame1.Controls.Add(Me.cmb_grp_ok)
        Me.Frame1.Controls.Add(Me.lbl_grp_prof)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(448, 104)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Osnovni podaci"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(304, 40)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(129, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 11
        '
        'chk_vezani_za_grp_prof
        '
        Me.chk_vezani_za_grp_prof.BackColor = System.Drawing.SystemColors.Control
        Me.chk_vezani_za_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_vezani_za_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_vezani_za_grp_prof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_vezani_za_grp_prof.Location = New System.Drawing.Point(160, 72)
        Me.chk_vezani_za_grp_prof.Name = "chk_vezani_za_grp_prof"
        Me.chk_vezani_za_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_vezani_za_grp_prof.Size = New System.Drawing.Size(264, 24)
        Me.chk_vezani_za_grp_prof.TabIndex = 10
        Me.chk_vezani_za_grp_prof.Text = "Delovi vezani za seriju profila"
        Me.chk_vezani_za_grp_prof.UseVisualStyleBackColor = False
        '
        'cmbBoja
        '
        Me.cmbBoja.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmbBoja.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBoja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBoja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBoja.ForeColor = System.Drawing.Color.Black
        Me.cmbBoja.Location = New System.Drawing.Point(160, 40)
        Me.cmbBoja.Name = "cmbBoja"
        Me.cmbBoja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBoja.Size = New System.Drawing.Size(129, 22)
        Me.cmbBoja.Sorted = True
        Me.cmbBoja.TabIndex = 2
        '
        'cmb_grp_ok
        '
        Me.cmb_grp_ok.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_ok.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_ok.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_ok.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_ok.Location = New System.Drawing.Point(16, 40)
        Me.cmb_grp_ok.Name = "cmb_grp_ok"
        Me.cmb_grp_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_ok.Size = New System.Drawing.Size(129, 22)
        Me.cmb_grp_ok.Sorted = True
        Me.cmb_grp_ok.TabIndex = 1
        '
        'lbl_grp_prof
        '
        Me.lbl_grp_prof.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_grp_prof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_grp_prof.Location = New System.Drawing.Point(304, 24)
        Me.lbl_grp_prof.Name = "lbl_grp_prof"
        Me.lbl_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_grp_prof.Size = New System.Drawing.Size(128, 17)
        Me.lbl_grp_prof.TabIndex = 12
        Me.lbl_grp_prof.Text = "Serija profila"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(160, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(128, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Boja"
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(16, 24)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(128, 17)
        Me._Label1_1.TabIndex = 6
        Me._Label1_1.Text = "Grupa okova"
        '
        'label3
        '
        Me.label3.BackColor = System.Drawing.SystemColors.Control
        Me.label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.label3.Location = New System.Drawing.Point(16, 100)
        Me.label3.Name = "label3"
        Me.label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label3.Size = New System.Drawing.Size(232, 17)
        Me.label3.TabIndex = 8
        Me.label3.Text = "Grupe troskova"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rd_3)
        Me.GroupBox2.Controls.Add(Me.rd_2)
        Me.GroupBox2.Location = New System.Drawing.Point(472, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 104)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tip unosa"
        '
        'rd_3
        '
        Me.rd_3.Checked = True
        Me.rd_3.Location = New System.Drawing.Point(16, 64)
        Me.rd_3.Name = "rd_3"
        Me.rd_3.Size = New System.Drawing.Size(128, 16)
        Me.rd_3.TabIndex = 2
        Me.rd_3.TabStop = True
        Me.rd_3.Text = "Sekvencijalni"
        '
        'rd_2
        '
        Me.rd_2.Location = New System.Drawing.Point(16, 32)
        Me.rd_2.Name = "rd_2"
        Me.rd_2.Size = New System.Drawing.Size(128, 16)
        Me.rd_2.TabIndex = 1
        Me.rd_2.Text = "Visestruki"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.XButton_unesi2)
        Me.GroupBox1.Controls.Add(Me.btn_unesi)
        Me.GroupBox1.Controls.Add(Me.lst_rg)
        Me.GroupBox1.Controls.Add(Me.txt_cena)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.label3)
        Me.GroupBox1.Location = New System.Drawing.Point(472, 120)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 350)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'XButton_unesi2
        '
        Me.XButton_unesi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XButton_unesi2.Location = New System.Drawing.Point(112, 58)
        Me.XButton_unesi2.Name = "XButton_unesi2"
        Me.XButton_unesi2.Size = New System.Drawing.Size(136, 24)
        Me.XButton_unesi2.TabIndex = 17
        Me.XButton_unesi2.Text = "Unesi izmene"
        '
        'btn_unesi
        '
        Me.btn_unesi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_unesi.Location = New System.Drawing.Point(112, 310)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(136, 24)
        Me.btn_unesi.TabIndex = 16
        Me.btn_unesi.Text = "Unesi izmene"
        '
        'lst_rg
        '
        Me.lst_rg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lst_rg.FullRowSelect = True
        Me.lst_rg.GridLines = True
        Me.lst_rg.HideSelection = False
        Me.lst_rg.Location = New System.Drawing.Point(16, 120)
        Me.lst_rg.MultiSelect = False
        Me.lst_rg.Name = "lst_rg"
        Me.lst_rg.Size = New System.Drawing.Size(232, 182)
        Me.lst_rg.TabIndex = 15
        Me.lst_rg.UseCompatibleStateImageBehavior = False
        Me.lst_rg.View = System.Windows.Forms.View.Details
        '
        'txt_cena
        '
        Me.txt_cena.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_cena.ForeColor = System.Drawing.Color.Black
        Me.txt_cena.Location = New System.Drawing.Point(16, 32)
        Me.txt_cena.Mandatory = True
        Me.txt_cena.Name = "txt_cena"
        Me.txt_cena.Size = New System.Drawing.Size(232, 20)
        Me.txt_cena.TabIndex = 13
        Me.txt_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(232, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Cena"
        '
        'cene_okova
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(746, 482)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnZavrsi)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(754, 490)
        Me.Name = "cene_okova"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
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
	Public WithEvents btnZavrsi As OPP3CustomControls.xButton
	Public WithEvents txt_total As OPP3CustomControls.xTextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
	Public WithEvents chk_vezani_za_grp_prof As OPP3CustomControls.xCheckBox
	Public WithEvents cmbBoja As OPP3CustomControls.xComboBox
	Public WithEvents cmb_grp_ok As OPP3CustomControls.xComboBox
	Public WithEvents lbl_grp_prof As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents label3 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rd_3 As OPP3CustomControls.xRadioButton
    Friend WithEvents rd_2 As OPP3CustomControls.xRadioButton
    Friend WithEvents lst_profili As System.Windows.Forms.ListView
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_cena As OPP3CustomControls.xTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lst_rg As System.Windows.Forms.ListView
    Friend WithEvents XButton_unesi2 As OPP3CustomControls.xButton
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents btn_unesi As OPP3CustomControls.xButton
#End Region
End Class
