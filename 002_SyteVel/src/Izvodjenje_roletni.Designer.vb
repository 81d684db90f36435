Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Izvodjenje_roletni
    Inherits SyteVel.LocalizedForm
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chk_sve_iste As OPP3CustomControls.xCheckBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents btn_odustani As OPP3CustomControls.xButton
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents _cmb_boje_0 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_1 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_2 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_3 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_4 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_5 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_6 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_7 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_8 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_9 As OPP3CustomControls.xComboBox
    Public WithEvents _cmb_boje_10 As OPP3CustomControls.xComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label_dr_lamelica As System.Windows.Forms.Label

    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._cmb_boje_10 = New OPP3CustomControls.xComboBox
        Me.Label_dr_lamelica = New System.Windows.Forms.Label
        Me._cmb_boje_6 = New OPP3CustomControls.xComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me._cmb_boje_8 = New OPP3CustomControls.xComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me._cmb_boje_3 = New OPP3CustomControls.xComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me._cmb_boje_2 = New OPP3CustomControls.xComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me._cmb_boje_1 = New OPP3CustomControls.xComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.chk_sve_iste = New OPP3CustomControls.xCheckBox
        Me._cmb_boje_9 = New OPP3CustomControls.xComboBox
        Me._cmb_boje_7 = New OPP3CustomControls.xComboBox
        Me._cmb_boje_5 = New OPP3CustomControls.xComboBox
        Me._cmb_boje_4 = New OPP3CustomControls.xComboBox
        Me._cmb_boje_0 = New OPP3CustomControls.xComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._cmb_boje_10)
        Me.Frame2.Controls.Add(Me.Label_dr_lamelica)
        Me.Frame2.Controls.Add(Me._cmb_boje_6)
        Me.Frame2.Controls.Add(Me.Label12)
        Me.Frame2.Controls.Add(Me._cmb_boje_8)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me._cmb_boje_3)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me._cmb_boje_2)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me._cmb_boje_1)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.chk_sve_iste)
        Me.Frame2.Controls.Add(Me._cmb_boje_9)
        Me.Frame2.Controls.Add(Me._cmb_boje_7)
        Me.Frame2.Controls.Add(Me._cmb_boje_5)
        Me.Frame2.Controls.Add(Me._cmb_boje_4)
        Me.Frame2.Controls.Add(Me._cmb_boje_0)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 109)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(342, 408)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Boje"
        '
        '_cmb_boje_10
        '
        Me._cmb_boje_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_10.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_10.Location = New System.Drawing.Point(160, 240)
        Me._cmb_boje_10.Name = "_cmb_boje_10"
        Me._cmb_boje_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_10.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_10.Sorted = True
        Me._cmb_boje_10.TabIndex = 29
        '
        'Label_dr_lamelica
        '
        Me.Label_dr_lamelica.BackColor = System.Drawing.SystemColors.Control
        Me.Label_dr_lamelica.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_dr_lamelica.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_dr_lamelica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_dr_lamelica.Location = New System.Drawing.Point(16, 240)
        Me.Label_dr_lamelica.Name = "Label_dr_lamelica"
        Me.Label_dr_lamelica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_dr_lamelica.Size = New System.Drawing.Size(136, 25)
        Me.Label_dr_lamelica.TabIndex = 30
        Me.Label_dr_lamelica.Text = "Boja druge lamelice"
        Me.Label_dr_lamelica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_cmb_boje_6
        '
        Me._cmb_boje_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_6.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_6.Location = New System.Drawing.Point(160, 272)
        Me._cmb_boje_6.Name = "_cmb_boje_6"
        Me._cmb_boje_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_6.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_6.Sorted = True
        Me._cmb_boje_6.TabIndex = 27
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(16, 272)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(136, 25)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Boja spojnice"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_cmb_boje_8
        '
        Me._cmb_boje_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_8.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_8.Location = New System.Drawing.Point(160, 336)
        Me._cmb_boje_8.Name = "_cmb_boje_8"
        Me._cmb_boje_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_8.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_8.Sorted = True
        Me._cmb_boje_8.TabIndex = 25
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(16, 336)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(136, 24)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Boja vodjice podela"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_cmb_boje_3
        '
        Me._cmb_boje_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_3.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_3.Location = New System.Drawing.Point(160, 144)
        Me._cmb_boje_3.Name = "_cmb_boje_3"
        Me._cmb_boje_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_3.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_3.Sorted = True
        Me._cmb_boje_3.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(16, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(136, 24)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Boja kutije dole"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_cmb_boje_2
        '
        Me._cmb_boje_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_2.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_2.Location = New System.Drawing.Point(160, 112)
        Me._cmb_boje_2.Name = "_cmb_boje_2"
        Me._cmb_boje_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_2.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_2.Sorted = True
        Me._cmb_boje_2.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(136, 24)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Boja kutije gore"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_cmb_boje_1
        '
        Me._cmb_boje_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_1.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_1.Location = New System.Drawing.Point(160, 80)
        Me._cmb_boje_1.Name = "_cmb_boje_1"
        Me._cmb_boje_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_1.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_1.Sorted = True
        Me._cmb_boje_1.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(136, 24)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Boja kutije iznutra"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk_sve_iste
        '
        Me.chk_sve_iste.BackColor = System.Drawing.SystemColors.Control
        Me.chk_sve_iste.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_sve_iste.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_sve_iste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_sve_iste.Location = New System.Drawing.Point(160, 18)
        Me.chk_sve_iste.Name = "chk_sve_iste"
        Me.chk_sve_iste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_sve_iste.Size = New System.Drawing.Size(129, 24)
        Me.chk_sve_iste.TabIndex = 18
        Me.chk_sve_iste.Text = "Ista boja za sve "
        Me.chk_sve_iste.UseVisualStyleBackColor = False
        '
        '_cmb_boje_9
        '
        Me._cmb_boje_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_9.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_9.Location = New System.Drawing.Point(160, 368)
        Me._cmb_boje_9.Name = "_cmb_boje_9"
        Me._cmb_boje_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_9.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_9.Sorted = True
        Me._cmb_boje_9.TabIndex = 12
        '
        '_cmb_boje_7
        '
        Me._cmb_boje_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_7.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_7.Location = New System.Drawing.Point(160, 304)
        Me._cmb_boje_7.Name = "_cmb_boje_7"
        Me._cmb_boje_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_7.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_7.Sorted = True
        Me._cmb_boje_7.TabIndex = 11
        '
        '_cmb_boje_5
        '
        Me._cmb_boje_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_5.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_5.Location = New System.Drawing.Point(160, 208)
        Me._cmb_boje_5.Name = "_cmb_boje_5"
        Me._cmb_boje_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_5.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_5.Sorted = True
        Me._cmb_boje_5.TabIndex = 10
        '
        '_cmb_boje_4
        '
        Me._cmb_boje_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_4.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_4.Location = New System.Drawing.Point(160, 176)
        Me._cmb_boje_4.Name = "_cmb_boje_4"
        Me._cmb_boje_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_4.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_4.Sorted = True
        Me._cmb_boje_4.TabIndex = 9
        '
        '_cmb_boje_0
        '
        Me._cmb_boje_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me._cmb_boje_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmb_boje_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmb_boje_0.ForeColor = System.Drawing.Color.Black
        Me._cmb_boje_0.Location = New System.Drawing.Point(160, 48)
        Me._cmb_boje_0.Name = "_cmb_boje_0"
        Me._cmb_boje_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmb_boje_0.Size = New System.Drawing.Size(167, 22)
        Me._cmb_boje_0.Sorted = True
        Me._cmb_boje_0.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 368)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(136, 24)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Boja gume"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(16, 304)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(136, 24)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Boja vodjice krajeva"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(136, 25)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Boja prve lamelice"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(136, 24)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Boja lamelice"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.Label3.Size = New System.Drawing.Size(136, 24)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Boja kutije spolja"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txt_naziv)
        Me.Frame1.Controls.Add(Me.cmb_grp_prof)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(342, 96)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Osnovni podaci"
        '
        'txt_naziv
        '
        Me.txt_naziv.AcceptsReturn = True
        Me.txt_naziv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.txt_naziv.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_naziv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_naziv.ForeColor = System.Drawing.Color.Black
        Me.txt_naziv.Location = New System.Drawing.Point(152, 64)
        Me.txt_naziv.Mandatory = True
        Me.txt_naziv.MaxLength = 0
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_naziv.Size = New System.Drawing.Size(175, 20)
        Me.txt_naziv.TabIndex = 6
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(194, Byte), Integer))
        Me.cmb_grp_prof.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_grp_prof.ForeColor = System.Drawing.Color.Black
        Me.cmb_grp_prof.Location = New System.Drawing.Point(152, 24)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_grp_prof.Size = New System.Drawing.Size(175, 22)
        Me.cmb_grp_prof.Sorted = True
        Me.cmb_grp_prof.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(128, 24)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Naziv izvodjenja"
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
        Me.Label1.Size = New System.Drawing.Size(128, 24)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Serija profila"
        '
        'btn_odustani
        '
        Me.btn_odustani.BackColor = System.Drawing.SystemColors.Control
        Me.btn_odustani.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_odustani.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_odustani.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_odustani.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_odustani.Location = New System.Drawing.Point(359, 79)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_odustani.Size = New System.Drawing.Size(136, 25)
        Me.btn_odustani.TabIndex = 1
        Me.btn_odustani.Text = "Odustani"
        Me.btn_odustani.UseVisualStyleBackColor = False
        '
        'btn_unesi
        '
        Me.btn_unesi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_unesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_unesi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_unesi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_unesi.Location = New System.Drawing.Point(359, 13)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_unesi.Size = New System.Drawing.Size(136, 60)
        Me.btn_unesi.TabIndex = 0
        Me.btn_unesi.Text = "Unesi novo izvodjenje"
        Me.btn_unesi.UseVisualStyleBackColor = False
        '
        'Izvodjenje_roletni
        '
        Me.AcceptButton = Me.btn_unesi
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(507, 527)
        Me.ControlBox = False
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Izvodjenje_roletni"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Izvodjenja"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
