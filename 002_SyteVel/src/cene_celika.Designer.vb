Partial Class cene_celika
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

	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cene_celika))
		Me.btnZavrsi = New OPP3CustomControls.xButton
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.XFindBox1 = New OPP3CustomControls.xFindBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lst_profili = New System.Windows.Forms.ListView
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmbGrp_prof = New OPP3CustomControls.xComboBox
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.lst_rg = New System.Windows.Forms.ListView
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.XButton_unesi2 = New OPP3CustomControls.xButton
		Me.btn_unesi = New OPP3CustomControls.xButton
		Me.txt_cena = New OPP3CustomControls.xTextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.rd_3 = New OPP3CustomControls.xRadioButton
		Me.rd_2 = New OPP3CustomControls.xRadioButton
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnZavrsi
		'
		Me.btnZavrsi.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
		Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnZavrsi.Location = New System.Drawing.Point(506, 13)
		Me.btnZavrsi.Name = "btnZavrsi"
		Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnZavrsi.Size = New System.Drawing.Size(152, 40)
		Me.btnZavrsi.TabIndex = 6
		Me.btnZavrsi.Text = "Zavrsi rad"
		Me.btnZavrsi.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		 Or System.Windows.Forms.AnchorStyles.Left) _
		 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.XFindBox1)
		Me.Frame2.Controls.Add(Me.Label2)
		Me.Frame2.Controls.Add(Me.lst_profili)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Frame2.Location = New System.Drawing.Point(8, 96)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(323, 380)
		Me.Frame2.TabIndex = 5
		Me.Frame2.TabStop = False
		'
		'XFindBox1
		'
		Me.XFindBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XFindBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.XFindBox1.Location = New System.Drawing.Point(16, 34)
		Me.XFindBox1.MaximumSize = New System.Drawing.Size(1000, 27)
		Me.XFindBox1.MinimumSize = New System.Drawing.Size(200, 27)
		Me.XFindBox1.Name = "XFindBox1"
		Me.XFindBox1.Size = New System.Drawing.Size(290, 27)
		Me.XFindBox1.TabIndex = 18
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 19)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(298, 17)
		Me.Label2.TabIndex = 17
		Me.Label2.Text = "nadji..."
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
		Me.lst_profili.Size = New System.Drawing.Size(290, 297)
		Me.lst_profili.TabIndex = 11
		Me.lst_profili.UseCompatibleStateImageBehavior = False
		Me.lst_profili.View = System.Windows.Forms.View.Details
		'
		'Frame1
		'
		Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cmbGrp_prof)
		Me.Frame1.Controls.Add(Me._Label1_1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(323, 80)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Osnovni podaci"
		'
		'cmbGrp_prof
		'
		Me.cmbGrp_prof.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		 Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmbGrp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.cmbGrp_prof.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbGrp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbGrp_prof.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbGrp_prof.ForeColor = System.Drawing.Color.Black
		Me.cmbGrp_prof.Location = New System.Drawing.Point(16, 40)
		Me.cmbGrp_prof.Name = "cmbGrp_prof"
		Me.cmbGrp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbGrp_prof.Size = New System.Drawing.Size(290, 22)
		Me.cmbGrp_prof.Sorted = True
		Me.cmbGrp_prof.TabIndex = 1
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.label3.Location = New System.Drawing.Point(16, 108)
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
		Me.lst_rg.Location = New System.Drawing.Point(16, 128)
		Me.lst_rg.MultiSelect = False
		Me.lst_rg.Name = "lst_rg"
		Me.lst_rg.Size = New System.Drawing.Size(280, 206)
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
		Me.GroupBox1.Location = New System.Drawing.Point(346, 96)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(312, 380)
		Me.GroupBox1.TabIndex = 14
		Me.GroupBox1.TabStop = False
		'
		'XButton_unesi2
		'
		Me.XButton_unesi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XButton_unesi2.Location = New System.Drawing.Point(160, 66)
		Me.XButton_unesi2.Name = "XButton_unesi2"
		Me.XButton_unesi2.Size = New System.Drawing.Size(136, 24)
		Me.XButton_unesi2.TabIndex = 15
		Me.XButton_unesi2.Text = "Unesi izmene"
		'
		'btn_unesi
		'
		Me.btn_unesi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_unesi.Location = New System.Drawing.Point(160, 340)
		Me.btn_unesi.Name = "btn_unesi"
		Me.btn_unesi.Size = New System.Drawing.Size(136, 24)
		Me.btn_unesi.TabIndex = 14
		Me.btn_unesi.Text = "Unesi izmene"
		'
		'txt_cena
		'
		Me.txt_cena.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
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
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(16, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(280, 17)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Cena"
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.rd_3)
		Me.GroupBox2.Controls.Add(Me.rd_2)
		Me.GroupBox2.Location = New System.Drawing.Point(344, 8)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(152, 80)
		Me.GroupBox2.TabIndex = 15
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Tip unosa"
		'
		'rd_3
		'
		Me.rd_3.Checked = True
		Me.rd_3.Location = New System.Drawing.Point(16, 48)
		Me.rd_3.Name = "rd_3"
		Me.rd_3.Size = New System.Drawing.Size(128, 16)
		Me.rd_3.TabIndex = 2
		Me.rd_3.TabStop = True
		Me.rd_3.Text = "Sekvencijalni"
		'
		'rd_2
		'
		Me.rd_2.Location = New System.Drawing.Point(16, 24)
		Me.rd_2.Name = "rd_2"
		Me.rd_2.Size = New System.Drawing.Size(128, 16)
		Me.rd_2.TabIndex = 1
		Me.rd_2.Text = "Visestruki"
		'
		'cene_celika
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(672, 488)
		Me.ControlBox = False
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnZavrsi)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(688, 526)
		Me.Name = "cene_celika"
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
#End Region 
	Public WithEvents btnZavrsi As OPP3CustomControls.xButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmbGrp_prof As OPP3CustomControls.xComboBox
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents lst_rg As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_cena As OPP3CustomControls.xTextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lst_profili As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rd_2 As OPP3CustomControls.xRadioButton
    Friend WithEvents rd_3 As OPP3CustomControls.xRadioButton
    Friend WithEvents XButton_unesi2 As OPP3CustomControls.xButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents btn_unesi As OPP3CustomControls.xButton
End Class
