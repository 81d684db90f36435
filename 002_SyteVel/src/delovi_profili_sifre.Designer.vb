<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class delovi_profili_sifre
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_zatvori = New OPP3CustomControls.xButton()
        Me.txt_naziv = New OPP3CustomControls.xTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView_sifre = New System.Windows.Forms.DataGridView()
        Me.ButtonCancel = New OPP3CustomControls.xButton()
        CType(Me.DataGridView_sifre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_zatvori
        '
        Me.btn_zatvori.BackColor = System.Drawing.SystemColors.Control
        Me.btn_zatvori.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_zatvori.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_zatvori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_zatvori.Location = New System.Drawing.Point(628, 72)
        Me.btn_zatvori.Name = "btn_zatvori"
        Me.btn_zatvori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_zatvori.Size = New System.Drawing.Size(121, 36)
        Me.btn_zatvori.TabIndex = 2
        Me.btn_zatvori.Text = "Promeni podatke"
        Me.btn_zatvori.UseVisualStyleBackColor = False
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.SystemColors.Window
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_naziv.Location = New System.Drawing.Point(16, 24)
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.ReadOnly = True
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(315, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(112, 336)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(500, 32)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Ako zelite da se deo ne izdaje u nekoj od kombinacija grupe profila i boje, ostav" & _
            "ite prazno polje za sifru."
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(16, 336)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "NAPOMENA"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(576, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Sifre dela za razlicite boje i serije profila"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(192, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Naziv dela"
        '
        'DataGridView_sifre
        '
        Me.DataGridView_sifre.AllowUserToAddRows = False
        Me.DataGridView_sifre.AllowUserToDeleteRows = False
        Me.DataGridView_sifre.AllowUserToResizeRows = False
        Me.DataGridView_sifre.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView_sifre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView_sifre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_sifre.Location = New System.Drawing.Point(16, 72)
        Me.DataGridView_sifre.Name = "DataGridView_sifre"
        Me.DataGridView_sifre.RowHeadersVisible = False
        Me.DataGridView_sifre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView_sifre.Size = New System.Drawing.Size(596, 254)
        Me.DataGridView_sifre.TabIndex = 19
        Me.DataGridView_sifre.VirtualMode = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonCancel.Location = New System.Drawing.Point(628, 114)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonCancel.Size = New System.Drawing.Size(121, 25)
        Me.ButtonCancel.TabIndex = 20
        Me.ButtonCancel.Text = "Odustani"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'delovi_profili_sifre
        '
        Me.AcceptButton = Me.btn_zatvori
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(761, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.DataGridView_sifre)
        Me.Controls.Add(Me.btn_zatvori)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "delovi_profili_sifre"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sifre pojedinacnog dela"
        CType(Me.DataGridView_sifre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridView_sifre As System.Windows.Forms.DataGridView
	Public WithEvents ButtonCancel As OPP3CustomControls.xButton
	Public WithEvents btn_zatvori As OPP3CustomControls.xButton
	Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label

#End Region
End Class
