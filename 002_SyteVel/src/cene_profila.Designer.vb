Partial Class cene_profila
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cene_profila))
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.XFindBox1 = New OPP3CustomControls.xFindBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.lst_profili = New System.Windows.Forms.ListView
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.opt_dod_prof = New OPP3CustomControls.xRadioButton
		Me.opt_dod_rol = New OPP3CustomControls.xRadioButton
		Me.cmbBoja = New OPP3CustomControls.xComboBox
		Me.cmbGrp_prof = New OPP3CustomControls.xComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.lst_rg = New System.Windows.Forms.ListView
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.XButton_unesi2 = New OPP3CustomControls.xButton
		Me.btn_unesi = New OPP3CustomControls.xButton
		Me.txt_cena = New OPP3CustomControls.xTextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.rd_2 = New OPP3CustomControls.xRadioButton
		Me.rd_3 = New OPP3CustomControls.xRadioButton
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.btnZavrsi = New OPP3CustomControls.xButton
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.XFindBox1)
		Me.Frame2.Controls.Add(Me.Label4)
		Me.Frame2.Controls.Add(Me.lst_profili)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.Color.FromARGB(CType(192, Byte), CType(0, Byte), CType(0, Byte))
		Me.Frame2.Location = New System.Drawing.Point(8, 112)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(331, 334)
		Me.Frame2.TabIndex = 5
		Me.Frame2.TabStop = False
		'
		'XFindBox1
		'
		Me.XFindBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.XFindBox1.Enabled = False
		Me.XFindBox1.Location = New System.Drawing.Point(16, 33)
		Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
		Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
		Me.XFindBox1.Name = "XFindBox1"
		Me.XFindBox1.Size = New System.Drawing.Size(298, 27)
		Me.XFindBox1.TabIndex = 22
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 18)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(306, 17)
		Me.Label4.TabIndex = 21
		Me.Label4.Text = "nadji..."
		'
		'lst_profili
		'
		Me.lst_profili.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lst_profili.FullRowSelect = True
		Me.lst_profili.GridLines = True
		Me.lst_profili.HideSelection = False
		Me.lst_profili.Location = New System.Drawing.Point(16, 66)
		Me.lst_profili.Name = "lst_profili"
		Me.lst_profili.Size = New System.Drawing.Size(298, 251)
		Me.lst_profili.TabIndex = 11
		Me.lst_profili.UseCompatibleStateImageBehavior = False
		Me.lst_profili.View = System.Windows.Forms.View.Details
		'
		'Frame1
		'
		Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.opt_dod_prof)
		Me.Frame1.Controls.Add(Me.opt_dod_rol)
		Me.Frame1.Controls.Add(Me.cmbBoja)
		Me.Frame1.Controls.Add(Me.cmbGrp_prof)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me._Label1_1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(331, 97)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Osnovni podaci"
		'
		'opt_dod_prof
		'
		Me.opt_dod_prof.BackColor = System.Drawing.SystemColors.Control
		Me.opt_dod_prof.Checked = True
		Me.opt_dod_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.opt_dod_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opt_dod_prof.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opt_dod_prof.Location = New System.Drawing.Point(112, 72)
		Me.opt_dod_prof.Name = "opt_dod_prof"
		Me.opt_dod_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt_dod_prof.Size = New System.Drawing.Size(96, 17)
		Me.opt_dod_prof.TabIndex = 11
		Me.opt_dod_prof.TabStop = True
		Me.opt_dod_prof.Text = "profili"
		Me.opt_dod_prof.UseVisualStyleBackColor = False
		'
		'opt_dod_rol
		'
		Me.opt_dod_rol.BackColor = System.Drawing.SystemColors.Control
		Me.opt_dod_rol.Cursor = System.Windows.Forms.Cursors.Default
		Me.opt_dod_rol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.opt_dod_rol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opt_dod_rol.Location = New System.Drawing.Point(216, 72)
		Me.opt_dod_rol.Name = "opt_dod_rol"
		Me.opt_dod_rol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt_dod_rol.Size = New System.Drawing.Size(112, 17)
		Me.opt_dod_rol.TabIndex = 10
		Me.opt_dod_rol.Text = "roletne"
		Me.opt_dod_rol.UseVisualStyleBackColor = False
		'
		'cmbBoja
		'
		Me.cmbBoja.BackColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(194, Byte), CType(194, Byte))
		Me.cmbBoja.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBoja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBoja.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbBoja.ForeColor = System.Drawing.Color.Black
		Me.cmbBoja.Location = New System.Drawing.Point(185, 40)
		Me.cmbBoja.Name = "cmbBoja"
		Me.cmbBoja.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBoja.Size = New System.Drawing.Size(129, 22)
		Me.cmbBoja.Sorted = True
		Me.cmbBoja.TabIndex = 2
		'
		'cmbGrp_prof
		'
		Me.cmbGrp_prof.BackColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(194, Byte), CType(194, Byte))
		Me.cmbGrp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbGrp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbGrp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbGrp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmbGrp_prof.Location = New System.Drawing.Point(16, 40)
		Me.cmbGrp_prof.Name = "cmbGrp_prof"
		Me.cmbGrp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbGrp_prof.Size = New System.Drawing.Size(163, 22)
		Me.cmbGrp_prof.Sorted = True
		Me.cmbGrp_prof.TabIndex = 1
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(182, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(120, 17)
		Me.Label2.TabIndex = 4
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
		Me._Label1_1.Size = New System.Drawing.Size(120, 17)
		Me._Label1_1.TabIndex = 3
		Me._Label1_1.Text = "Serija profila"
		'
		'label3
		'
		Me.label3.BackColor = System.Drawing.SystemColors.Control
		Me.label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label3.ForeColor = System.Drawing.Color.FromARGB(CType(192, Byte), CType(0, Byte), CType(0, Byte))
		Me.label3.Location = New System.Drawing.Point(16, 102)
		Me.label3.Name = "label3"
		Me.label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.label3.Size = New System.Drawing.Size(280, 17)
		Me.label3.TabIndex = 9
		Me.label3.Text = "Grupe troskova"
		'
		'lst_rg
		'
		Me.lst_rg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lst_rg.FullRowSelect = True
		Me.lst_rg.GridLines = True
		Me.lst_rg.HideSelection = False
		Me.lst_rg.Location = New System.Drawing.Point(16, 122)
		Me.lst_rg.MultiSelect = False
		Me.lst_rg.Name = "lst_rg"
		Me.lst_rg.Size = New System.Drawing.Size(280, 166)
		Me.lst_rg.TabIndex = 10
		Me.lst_rg.UseCompatibleStateImageBehavior = False
		Me.lst_rg.View = System.Windows.Forms.View.Details
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.XButton_unesi2)
		Me.GroupBox1.Controls.Add(Me.btn_unesi)
		Me.GroupBox1.Controls.Add(Me.txt_cena)
		Me.GroupBox1.Controls.Add(Me.lst_rg)
		Me.GroupBox1.Controls.Add(Me.label3)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Enabled = False
		Me.GroupBox1.Location = New System.Drawing.Point(354, 112)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(312, 334)
		Me.GroupBox1.TabIndex = 14
		Me.GroupBox1.TabStop = False
		'
		'XButton_unesi2
		'
		Me.XButton_unesi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XButton_unesi2.Location = New System.Drawing.Point(160, 64)
		Me.XButton_unesi2.Name = "XButton_unesi2"
		Me.XButton_unesi2.Size = New System.Drawing.Size(136, 24)
		Me.XButton_unesi2.TabIndex = 15
		Me.XButton_unesi2.Text = "Unesi izmene"
		'
		'btn_unesi
		'
		Me.btn_unesi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_unesi.Location = New System.Drawing.Point(160, 294)
		Me.btn_unesi.Name = "btn_unesi"
		Me.btn_unesi.Size = New System.Drawing.Size(136, 24)
		Me.btn_unesi.TabIndex = 14
		Me.btn_unesi.Text = "Unesi izmene"
		'
		'txt_cena
		'
		Me.txt_cena.BackColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(194, Byte), CType(194, Byte))
		Me.txt_cena.ForeColor = System.Drawing.Color.Black
		Me.txt_cena.Location = New System.Drawing.Point(16, 40)
		Me.txt_cena.Mandatory = True
		Me.txt_cena.Name = "txt_cena"
		Me.txt_cena.Size = New System.Drawing.Size(280, 20)
		Me.txt_cena.TabIndex = 11
		Me.txt_cena.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromARGB(CType(192, Byte), CType(0, Byte), CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(16, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(280, 17)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Cena"
		'
		'rd_2
		'
		Me.rd_2.Location = New System.Drawing.Point(16, 32)
		Me.rd_2.Name = "rd_2"
		Me.rd_2.Size = New System.Drawing.Size(128, 16)
		Me.rd_2.TabIndex = 1
		Me.rd_2.Text = "Visestruki"
		'
		'rd_3
		'
		Me.rd_3.Checked = True
		Me.rd_3.Location = New System.Drawing.Point(16, 56)
		Me.rd_3.Name = "rd_3"
		Me.rd_3.Size = New System.Drawing.Size(128, 16)
		Me.rd_3.TabIndex = 2
		Me.rd_3.TabStop = True
		Me.rd_3.Text = "Sekvencijalni"
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.rd_3)
		Me.GroupBox2.Controls.Add(Me.rd_2)
		Me.GroupBox2.Location = New System.Drawing.Point(354, 8)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(152, 97)
		Me.GroupBox2.TabIndex = 15
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Tip unosa"
		'
		'btnZavrsi
		'
		Me.btnZavrsi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnZavrsi.Location = New System.Drawing.Point(514, 12)
		Me.btnZavrsi.Name = "btnZavrsi"
		Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnZavrsi.Size = New System.Drawing.Size(152, 44)
		Me.btnZavrsi.TabIndex = 6
		Me.btnZavrsi.Text = "Zavrsi rad"
		Me.btnZavrsi.UseVisualStyleBackColor = False
		'
		'cene_profila
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(680, 458)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnZavrsi)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(688, 496)
		Me.Name = "cene_profila"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Cene glavnih profila"
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents btnZavrsi As OPP3CustomControls.xButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents opt_dod_prof As OPP3CustomControls.xRadioButton
	Public WithEvents opt_dod_rol As OPP3CustomControls.xRadioButton
	Public WithEvents cmbBoja As OPP3CustomControls.xComboBox
	Public WithEvents cmbGrp_prof As OPP3CustomControls.xComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents label3 As System.Windows.Forms.Label
	Friend WithEvents lst_rg As System.Windows.Forms.ListView
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents txt_cena As OPP3CustomControls.xTextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lst_profili As System.Windows.Forms.ListView
	Friend WithEvents rd_2 As OPP3CustomControls.xRadioButton
	Friend WithEvents rd_3 As OPP3CustomControls.xRadioButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents XButton_unesi2 As OPP3CustomControls.xButton
	Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents btn_unesi As OPP3CustomControls.xButton
#End Region 
End Class
