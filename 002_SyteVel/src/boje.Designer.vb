Partial Class boje
#Region "Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer

	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(boje))
		Me.btnZavrsi = New OPP3CustomControls.xButton
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.ButtonBrisanje = New OPP3CustomControls.xButton
		Me.ButtonPromenaBoje = New OPP3CustomControls.xButton
		Me.ButtonNovaBoja = New OPP3CustomControls.xButton
		Me.DataGridView_boje = New System.Windows.Forms.DataGridView
		Me.btnUnesi = New OPP3CustomControls.xButton
		Me.txtBoja = New OPP3CustomControls.xTextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.CommonDialog1 = New System.Windows.Forms.ColorDialog
		Me.ButtonCancel = New OPP3CustomControls.xButton
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.ButtonOdustani = New OPP3CustomControls.xButton
		Me.ButtonBoja = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		CType(Me.DataGridView_boje, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnZavrsi
		'
		Me.btnZavrsi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnZavrsi.BackColor = System.Drawing.SystemColors.Control
		Me.btnZavrsi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnZavrsi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnZavrsi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnZavrsi.Location = New System.Drawing.Point(750, 13)
		Me.btnZavrsi.Name = "btnZavrsi"
		Me.btnZavrsi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnZavrsi.Size = New System.Drawing.Size(127, 41)
		Me.btnZavrsi.TabIndex = 2
		Me.btnZavrsi.Text = "Unesi izmene"
		Me.btnZavrsi.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.ButtonBrisanje)
		Me.Frame1.Controls.Add(Me.ButtonPromenaBoje)
		Me.Frame1.Controls.Add(Me.ButtonNovaBoja)
		Me.Frame1.Controls.Add(Me.DataGridView_boje)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(445, 266)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Dosad definisane boje"
		'
		'ButtonBrisanje
		'
		Me.ButtonBrisanje.Enabled = False
		Me.ButtonBrisanje.Location = New System.Drawing.Point(293, 79)
		Me.ButtonBrisanje.Name = "ButtonBrisanje"
		Me.ButtonBrisanje.Size = New System.Drawing.Size(138, 23)
		Me.ButtonBrisanje.TabIndex = 14
		Me.ButtonBrisanje.Text = "Brisanje"
		Me.ButtonBrisanje.UseVisualStyleBackColor = True
		Me.ButtonBrisanje.Visible = False
		'
		'ButtonPromenaBoje
		'
		Me.ButtonPromenaBoje.Enabled = False
		Me.ButtonPromenaBoje.Location = New System.Drawing.Point(293, 50)
		Me.ButtonPromenaBoje.Name = "ButtonPromenaBoje"
		Me.ButtonPromenaBoje.Size = New System.Drawing.Size(138, 23)
		Me.ButtonPromenaBoje.TabIndex = 13
		Me.ButtonPromenaBoje.Text = "Promena podataka"
		Me.ButtonPromenaBoje.UseVisualStyleBackColor = True
		'
		'ButtonNovaBoja
		'
		Me.ButtonNovaBoja.Location = New System.Drawing.Point(293, 21)
		Me.ButtonNovaBoja.Name = "ButtonNovaBoja"
		Me.ButtonNovaBoja.Size = New System.Drawing.Size(138, 23)
		Me.ButtonNovaBoja.TabIndex = 12
		Me.ButtonNovaBoja.Text = "Nova"
		Me.ButtonNovaBoja.UseVisualStyleBackColor = True
		'
		'DataGridView_boje
		'
		Me.DataGridView_boje.AllowUserToAddRows = False
		Me.DataGridView_boje.AllowUserToResizeRows = False
		Me.DataGridView_boje.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.DataGridView_boje.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView_boje.Location = New System.Drawing.Point(17, 21)
		Me.DataGridView_boje.MultiSelect = False
		Me.DataGridView_boje.Name = "DataGridView_boje"
		Me.DataGridView_boje.RowHeadersVisible = False
		Me.DataGridView_boje.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.DataGridView_boje.Size = New System.Drawing.Size(261, 228)
		Me.DataGridView_boje.TabIndex = 11
		Me.DataGridView_boje.VirtualMode = True
		'
		'btnUnesi
		'
		Me.btnUnesi.BackColor = System.Drawing.SystemColors.Control
		Me.btnUnesi.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnUnesi.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnUnesi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUnesi.Location = New System.Drawing.Point(139, 193)
		Me.btnUnesi.Name = "btnUnesi"
		Me.btnUnesi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnUnesi.Size = New System.Drawing.Size(113, 25)
		Me.btnUnesi.TabIndex = 5
		Me.btnUnesi.Text = "Primeni"
		Me.btnUnesi.UseVisualStyleBackColor = False
		'
		'txtBoja
		'
		Me.txtBoja.AcceptsReturn = True
		Me.txtBoja.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
		Me.txtBoja.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBoja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBoja.ForeColor = System.Drawing.Color.Black
		Me.txtBoja.Location = New System.Drawing.Point(18, 41)
		Me.txtBoja.Mandatory = True
		Me.txtBoja.MaxLength = 0
		Me.txtBoja.Name = "txtBoja"
		Me.txtBoja.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBoja.Size = New System.Drawing.Size(234, 20)
		Me.txtBoja.TabIndex = 3
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(18, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(234, 17)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Naziv nove boje"
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(748, 193)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(129, 72)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "Morate definisati dostupne boje za pojedine grupe profila!"
		'
		'Label5
		'
		Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.Color.FromARGB(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(748, 176)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(81, 17)
		Me.Label5.TabIndex = 6
		Me.Label5.Text = "NAPOMENA"
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ButtonCancel.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.ButtonCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ButtonCancel.Location = New System.Drawing.Point(750, 60)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ButtonCancel.Size = New System.Drawing.Size(129, 31)
		Me.ButtonCancel.TabIndex = 8
		Me.ButtonCancel.Text = "Odustani"
		Me.ButtonCancel.UseVisualStyleBackColor = False
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.ButtonOdustani)
		Me.GroupBox1.Controls.Add(Me.ButtonBoja)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtBoja)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.btnUnesi)
		Me.GroupBox1.Enabled = False
		Me.GroupBox1.Location = New System.Drawing.Point(466, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(270, 266)
		Me.GroupBox1.TabIndex = 11
		Me.GroupBox1.TabStop = False
		'
		'ButtonOdustani
		'
		Me.ButtonOdustani.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonOdustani.Cursor = System.Windows.Forms.Cursors.Default
		Me.ButtonOdustani.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonOdustani.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ButtonOdustani.Location = New System.Drawing.Point(139, 224)
		Me.ButtonOdustani.Name = "ButtonOdustani"
		Me.ButtonOdustani.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ButtonOdustani.Size = New System.Drawing.Size(113, 25)
		Me.ButtonOdustani.TabIndex = 12
		Me.ButtonOdustani.Text = "Odustani"
		Me.ButtonOdustani.UseVisualStyleBackColor = False
		'
		'ButtonBoja
		'
		Me.ButtonBoja.BackColor = System.Drawing.SystemColors.Control
		Me.ButtonBoja.Cursor = System.Windows.Forms.Cursors.Default
		Me.ButtonBoja.FlatAppearance.BorderColor = System.Drawing.Color.Gray
		Me.ButtonBoja.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.ButtonBoja.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ButtonBoja.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ButtonBoja.Location = New System.Drawing.Point(18, 84)
		Me.ButtonBoja.Name = "ButtonBoja"
		Me.ButtonBoja.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ButtonBoja.Size = New System.Drawing.Size(113, 25)
		Me.ButtonBoja.TabIndex = 11
		Me.ButtonBoja.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(15, 66)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(237, 15)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = "Promena parametara boje"
		'
		'boje
		'
		Me.AcceptButton = Me.btnZavrsi
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.ButtonCancel
		Me.ClientSize = New System.Drawing.Size(889, 285)
		Me.ControlBox = False
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.btnZavrsi)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "boje"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Boje"
		Me.Frame1.ResumeLayout(False)
		CType(Me.DataGridView_boje, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents btnZavrsi As OPP3CustomControls.xButton
	Public WithEvents btnUnesi As OPP3CustomControls.xButton
	Public WithEvents txtBoja As OPP3CustomControls.xTextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents ButtonCancel As OPP3CustomControls.xButton
	Friend WithEvents DataGridView_boje As System.Windows.Forms.DataGridView
	Friend WithEvents ButtonBrisanje As OPP3CustomControls.xButton
	Friend WithEvents ButtonPromenaBoje As OPP3CustomControls.xButton
	Friend WithEvents ButtonNovaBoja As OPP3CustomControls.xButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents ButtonBoja As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents ButtonOdustani As OPP3CustomControls.xButton
	Friend WithEvents CommonDialog1 As System.Windows.Forms.ColorDialog
#End Region 
End Class
