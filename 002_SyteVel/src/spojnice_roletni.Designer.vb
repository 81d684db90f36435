Option Strict Off
Option Explicit On
Partial Class spojnice_roletni
#Region "Windows Form Designer generated code "
	Inherits LocalizedForm
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_promeni = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btnPridruzivanje = New OPP3CustomControls.xButton
        Me.label = New System.Windows.Forms.GroupBox
        Me.txt_formula = New OPP3CustomControls.xTextBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.txt_sifra = New OPP3CustomControls.xTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn_fileDialog = New OPP3CustomControls.xButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_putanjaSlike = New OPP3CustomControls.xTextBox
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.label.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_promeni
        '
        Me.btn_promeni.BackColor = System.Drawing.SystemColors.Control
        Me.btn_promeni.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_promeni.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_promeni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_promeni.Location = New System.Drawing.Point(394, 16)
        Me.btn_promeni.Name = "btn_promeni"
        Me.btn_promeni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_promeni.Size = New System.Drawing.Size(161, 49)
        Me.btn_promeni.TabIndex = 5
        Me.btn_promeni.Text = "Promeni podatke ovog profila"
        Me.btn_promeni.UseVisualStyleBackColor = False
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(394, 72)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(161, 25)
        Me.btn_odustani.TabIndex = 6
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btnPridruzivanje
        '
        Me.btnPridruzivanje.BackColor = System.Drawing.SystemColors.Control
        Me.btnPridruzivanje.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPridruzivanje.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPridruzivanje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPridruzivanje.Location = New System.Drawing.Point(394, 144)
        Me.btnPridruzivanje.Name = "btnPridruzivanje"
        Me.btnPridruzivanje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPridruzivanje.Size = New System.Drawing.Size(161, 25)
        Me.btnPridruzivanje.TabIndex = 7
        Me.btnPridruzivanje.Text = "Dodatni profili"
        Me.btnPridruzivanje.UseVisualStyleBackColor = False
        '
        'label
        '
        Me.label.BackColor = System.Drawing.SystemColors.Control
        Me.label.Controls.Add(Me.txt_formula)
        Me.label.Controls.Add(Me.txt_naziv)
        Me.label.Controls.Add(Me.cmb_grp_prof)
        Me.label.Controls.Add(Me.txt_sifra)
        Me.label.Controls.Add(Me.Label4)
        Me.label.Controls.Add(Me.Label1)
        Me.label.Controls.Add(Me.Label2)
        Me.label.Controls.Add(Me.Label3)
        Me.label.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label.Location = New System.Drawing.Point(8, 8)
        Me.label.Name = "label"
        Me.label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.label.Size = New System.Drawing.Size(370, 161)
        Me.label.TabIndex = 0
        Me.label.TabStop = False
        Me.label.Text = "Osnovni podaci"
        '
        'txt_formula
        '
        Me.txt_formula.AcceptsReturn = True
        Me.txt_formula.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_formula.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_formula.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_formula.ForeColor = System.Drawing.Color.Black
        Me.txt_formula.Location = New System.Drawing.Point(80, 128)
        Me.txt_formula.Mandatory = True
        Me.txt_formula.MaxLength = 0
        Me.txt_formula.Name = "txt_formula"
        Me.txt_formula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_formula.Size = New System.Drawing.Size(210, 20)
        Me.txt_formula.TabIndex = 4
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(80, 24)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(273, 20)
        Me.txt_naziv.TabIndex = 1
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(80, 80)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(273, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 3
        '
        'txt_sifra
        '
        Me.txt_sifra.AcceptsReturn = True
        Me.txt_sifra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_sifra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_sifra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_sifra.ForeColor = System.Drawing.Color.Black
        Me.txt_sifra.Location = New System.Drawing.Point(80, 48)
        Me.txt_sifra.Mandatory = True
        Me.txt_sifra.MaxLength = 0
        Me.txt_sifra.Name = "txt_sifra"
        Me.txt_sifra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_sifra.Size = New System.Drawing.Size(273, 20)
        Me.txt_sifra.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Formula"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Naziv"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(64, 33)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Serija profila"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Sifra"
        '
        'btn_fileDialog
        '
        Me.btn_fileDialog.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fileDialog.Location = New System.Drawing.Point(346, 192)
        Me.btn_fileDialog.Name = "btn_fileDialog"
        Me.btn_fileDialog.Size = New System.Drawing.Size(32, 24)
        Me.btn_fileDialog.TabIndex = 48
        Me.btn_fileDialog.Text = ".."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(248, 16)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Putanja fajla sa slikom profila"
        '
        'txt_putanjaSlike
        '
        Me.txt_putanjaSlike.Location = New System.Drawing.Point(8, 194)
        Me.txt_putanjaSlike.Name = "txt_putanjaSlike"
        Me.txt_putanjaSlike.Size = New System.Drawing.Size(332, 20)
        Me.txt_putanjaSlike.TabIndex = 47
        '
        'spojnice_roletni
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(567, 226)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_fileDialog)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txt_putanjaSlike)
        Me.Controls.Add(Me.btn_promeni)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btnPridruzivanje)
        Me.Controls.Add(Me.label)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "spojnice_roletni"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Spojnice kutija roletni"
        Me.label.ResumeLayout(False)
        Me.label.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btnPridruzivanje As OPP3CustomControls.xButton
    Public WithEvents txt_formula As OPP3CustomControls.xTextBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_sifra As OPP3CustomControls.xTextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents label As System.Windows.Forms.GroupBox
    Friend WithEvents btn_fileDialog As OPP3CustomControls.xButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_putanjaSlike As OPP3CustomControls.xTextBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
#End Region
End Class
