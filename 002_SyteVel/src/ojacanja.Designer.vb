<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ojacanja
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ojacanja))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_odustani = New OPP3CustomControls.xButton()
        Me.btn_promeni = New OPP3CustomControls.xButton()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox()
        Me.txt_formula = New OPP3CustomControls.xTextBox()
        Me.txt_naziv = New OPP3CustomControls.xTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_cena = New OPP3CustomControls.xTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn_fileDialog = New OPP3CustomControls.xButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(365, 59)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(104, 25)
        Me.btn_odustani.TabIndex = 2
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(365, 12)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(104, 41)
        Me.btn_promeni.TabIndex = 1
        Me.btn_promeni.Text = "Unesi"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmb_grp_prof)
        Me.Frame1.Controls.Add(Me.txt_formula)
        Me.Frame1.Controls.Add(Me.txt_naziv)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(342, 157)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(16, 36)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(310, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 9
        '
        'txt_formula
        '
        Me.txt_formula.AcceptsReturn = True
        Me.txt_formula.BackColor = System.Drawing.Color.White
        Me.txt_formula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula.ForeColor = System.Drawing.Color.Black
        Me.txt_formula.Location = New System.Drawing.Point(16, 120)
        Me.txt_formula.Mandatory = True
        Me.txt_formula.MaxLength = 0
        Me.txt_formula.Name = "txt_formula"
        Me.txt_formula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula.Size = New System.Drawing.Size(310, 20)
        Me.txt_formula.TabIndex = 5
        Me.txt_formula.Text = "0"
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(16, 80)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(310, 20)
        Me.txt_naziv.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(120, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Serija profila"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 103)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(120, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Formula"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Naziv / Sifra"
        '
        'txt_cena
        '
        Me.txt_cena.AcceptsReturn = True
        Me.txt_cena.BackColor = System.Drawing.Color.White
        Me.txt_cena.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_cena.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_cena.ForeColor = System.Drawing.Color.Black
        Me.txt_cena.Location = New System.Drawing.Point(365, 119)
        Me.txt_cena.Mandatory = True
        Me.txt_cena.MaxLength = 0
        Me.txt_cena.Name = "txt_cena"
        Me.txt_cena.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cena.Size = New System.Drawing.Size(96, 20)
        Me.txt_cena.TabIndex = 7
        Me.txt_cena.Text = "0"
        Me.txt_cena.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(362, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Cena"
        Me.Label3.Visible = False
        '
        'btn_fileDialog
        '
        Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fileDialog.Location = New System.Drawing.Point(318, 197)
        Me.btn_fileDialog.Name = "btn_fileDialog"
        Me.btn_fileDialog.Size = New System.Drawing.Size(32, 24)
        Me.btn_fileDialog.TabIndex = 53
        Me.btn_fileDialog.Text = ".."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(24, 182)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(248, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Putanja fajla sa slikom profila"
        '
        'txt_putanjaSlike
        '
        Me.txt_putanjaSlike.BackColor = System.Drawing.Color.White
        Me.txt_putanjaSlike.ForeColor = System.Drawing.Color.Black
        Me.txt_putanjaSlike.Location = New System.Drawing.Point(24, 201)
        Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
        Me.txt_putanjaSlike.Size = New System.Drawing.Size(288, 20)
        Me.txt_putanjaSlike.TabIndex = 52
        '
        'ojacanja
        '
        Me.AcceptButton = Me.btn_promeni
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(481, 238)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_fileDialog)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_putanjaSlike)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txt_cena)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ojacanja"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ojacanja"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_cena As OPP3CustomControls.xTextBox
    Public WithEvents txt_formula As OPP3CustomControls.xTextBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_fileDialog As OPP3CustomControls.xButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
#End Region
End Class
