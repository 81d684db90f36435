Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Izvodjenje
    Inherits SyteVel.LocalizedForm
    Private components As System.ComponentModel.IContainer
    Public WithEvents lbl_grp_prof As System.Windows.Forms.Label
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents lbl_naziv As System.Windows.Forms.Label
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents _lbl_boje_0 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_0 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_1 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_1 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_2 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_2 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_3 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_3 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_4 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_4 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_5 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_5 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_6 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_6 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_7 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_7 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_8 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_8 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_9 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_9 As OPP3CustomControls.xComboBox
    Public WithEvents _lbl_boje_10 As System.Windows.Forms.Label
    Public WithEvents _cmb_boje_10 As OPP3CustomControls.xComboBox
    Public WithEvents btn_unesi As OPP3CustomControls.xButton
    Public WithEvents btn_odustani As OPP3CustomControls.xButton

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
        Me.lbl_grp_prof = New System.Windows.Forms.Label
        Me.cmb_grp_prof = New OPP3CustomControls.xComboBox
        Me.lbl_naziv = New System.Windows.Forms.Label
        Me.txt_naziv = New OPP3CustomControls.xTextBox
        Me._lbl_boje_0 = New System.Windows.Forms.Label
        Me._cmb_boje_0 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_1 = New System.Windows.Forms.Label
        Me._cmb_boje_1 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_2 = New System.Windows.Forms.Label
        Me._cmb_boje_2 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_3 = New System.Windows.Forms.Label
        Me._cmb_boje_3 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_4 = New System.Windows.Forms.Label
        Me._cmb_boje_4 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_5 = New System.Windows.Forms.Label
        Me._cmb_boje_5 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_6 = New System.Windows.Forms.Label
        Me._cmb_boje_6 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_7 = New System.Windows.Forms.Label
        Me._cmb_boje_7 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_8 = New System.Windows.Forms.Label
        Me._cmb_boje_8 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_9 = New System.Windows.Forms.Label
        Me._cmb_boje_9 = New OPP3CustomControls.xComboBox
        Me._lbl_boje_10 = New System.Windows.Forms.Label
        Me._cmb_boje_10 = New OPP3CustomControls.xComboBox
        Me.btn_unesi = New OPP3CustomControls.xButton
        Me.btn_odustani = New OPP3CustomControls.xButton
        Me.SuspendLayout()
        '
        'lbl_grp_prof
        '
        Me.lbl_grp_prof.Location = New System.Drawing.Point(16, 19)
        Me.lbl_grp_prof.Name = "lbl_grp_prof"
        Me.lbl_grp_prof.Size = New System.Drawing.Size(128, 16)
        Me.lbl_grp_prof.TabIndex = 0
        Me.lbl_grp_prof.Text = "Serija profila"
        '
        'cmb_grp_prof
        '
        Me.cmb_grp_prof.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_grp_prof.Location = New System.Drawing.Point(152, 16)
        Me.cmb_grp_prof.Name = "cmb_grp_prof"
        Me.cmb_grp_prof.Size = New System.Drawing.Size(175, 22)
        Me.cmb_grp_prof.TabIndex = 1
        '
        'lbl_naziv
        '
        Me.lbl_naziv.Location = New System.Drawing.Point(16, 47)
        Me.lbl_naziv.Name = "lbl_naziv"
        Me.lbl_naziv.Size = New System.Drawing.Size(128, 16)
        Me.lbl_naziv.TabIndex = 2
        Me.lbl_naziv.Text = "Naziv izvodjenja"
        '
        'txt_naziv
        '
        Me.txt_naziv.Location = New System.Drawing.Point(152, 44)
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(175, 20)
        Me.txt_naziv.TabIndex = 3
        Me.txt_naziv.Text = ""
        '
        '_lbl_boje_0
        '
        Me._lbl_boje_0.Location = New System.Drawing.Point(16, 75)
        Me._lbl_boje_0.Name = "_lbl_boje_0"
        Me._lbl_boje_0.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_0.TabIndex = 4
        Me._lbl_boje_0.Text = "Boja rama"
        '
        '_cmb_boje_0
        '
        Me._cmb_boje_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_0.Location = New System.Drawing.Point(152, 72)
        Me._cmb_boje_0.Name = "_cmb_boje_0"
        Me._cmb_boje_0.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_0.TabIndex = 5
        '
        '_lbl_boje_1
        '
        Me._lbl_boje_1.Location = New System.Drawing.Point(16, 103)
        Me._lbl_boje_1.Name = "_lbl_boje_1"
        Me._lbl_boje_1.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_1.TabIndex = 6
        Me._lbl_boje_1.Text = "Boja praga"
        '
        '_cmb_boje_1
        '
        Me._cmb_boje_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_1.Location = New System.Drawing.Point(152, 100)
        Me._cmb_boje_1.Name = "_cmb_boje_1"
        Me._cmb_boje_1.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_1.TabIndex = 7
        '
        '_lbl_boje_2
        '
        Me._lbl_boje_2.Location = New System.Drawing.Point(16, 131)
        Me._lbl_boje_2.Name = "_lbl_boje_2"
        Me._lbl_boje_2.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_2.TabIndex = 8
        Me._lbl_boje_2.Text = "Boja stuba"
        '
        '_cmb_boje_2
        '
        Me._cmb_boje_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_2.Location = New System.Drawing.Point(152, 128)
        Me._cmb_boje_2.Name = "_cmb_boje_2"
        Me._cmb_boje_2.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_2.TabIndex = 9
        '
        '_lbl_boje_3
        '
        Me._lbl_boje_3.Location = New System.Drawing.Point(16, 159)
        Me._lbl_boje_3.Name = "_lbl_boje_3"
        Me._lbl_boje_3.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_3.TabIndex = 10
        Me._lbl_boje_3.Text = "Boja gume rama"
        '
        '_cmb_boje_3
        '
        Me._cmb_boje_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_3.Location = New System.Drawing.Point(152, 156)
        Me._cmb_boje_3.Name = "_cmb_boje_3"
        Me._cmb_boje_3.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_3.TabIndex = 11
        '
        '_lbl_boje_4
        '
        Me._lbl_boje_4.Location = New System.Drawing.Point(16, 187)
        Me._lbl_boje_4.Name = "_lbl_boje_4"
        Me._lbl_boje_4.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_4.TabIndex = 12
        Me._lbl_boje_4.Text = "Boja krila"
        '
        '_cmb_boje_4
        '
        Me._cmb_boje_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_4.Location = New System.Drawing.Point(152, 184)
        Me._cmb_boje_4.Name = "_cmb_boje_4"
        Me._cmb_boje_4.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_4.TabIndex = 13
        '
        '_lbl_boje_5
        '
        Me._lbl_boje_5.Location = New System.Drawing.Point(16, 215)
        Me._lbl_boje_5.Name = "_lbl_boje_5"
        Me._lbl_boje_5.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_5.TabIndex = 14
        Me._lbl_boje_5.Text = "Boja gume krila"
        '
        '_cmb_boje_5
        '
        Me._cmb_boje_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_5.Location = New System.Drawing.Point(152, 212)
        Me._cmb_boje_5.Name = "_cmb_boje_5"
        Me._cmb_boje_5.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_5.TabIndex = 15
        '
        '_lbl_boje_6
        '
        Me._lbl_boje_6.Location = New System.Drawing.Point(16, 243)
        Me._lbl_boje_6.Name = "_lbl_boje_6"
        Me._lbl_boje_6.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_6.TabIndex = 16
        Me._lbl_boje_6.Text = "Boja kitlajsni"
        '
        '_cmb_boje_6
        '
        Me._cmb_boje_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_6.Location = New System.Drawing.Point(152, 240)
        Me._cmb_boje_6.Name = "_cmb_boje_6"
        Me._cmb_boje_6.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_6.TabIndex = 17
        '
        '_lbl_boje_7
        '
        Me._lbl_boje_7.Location = New System.Drawing.Point(16, 271)
        Me._lbl_boje_7.Name = "_lbl_boje_7"
        Me._lbl_boje_7.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_7.TabIndex = 18
        Me._lbl_boje_7.Text = "Boja gume stakla"
        '
        '_cmb_boje_7
        '
        Me._cmb_boje_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_7.Location = New System.Drawing.Point(152, 268)
        Me._cmb_boje_7.Name = "_cmb_boje_7"
        Me._cmb_boje_7.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_7.TabIndex = 19
        '
        '_lbl_boje_8
        '
        Me._lbl_boje_8.Location = New System.Drawing.Point(16, 299)
        Me._lbl_boje_8.Name = "_lbl_boje_8"
        Me._lbl_boje_8.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_8.TabIndex = 20
        Me._lbl_boje_8.Text = "Boja sprosni"
        '
        '_cmb_boje_8
        '
        Me._cmb_boje_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_8.Location = New System.Drawing.Point(152, 296)
        Me._cmb_boje_8.Name = "_cmb_boje_8"
        Me._cmb_boje_8.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_8.TabIndex = 21
        '
        '_lbl_boje_9
        '
        Me._lbl_boje_9.Location = New System.Drawing.Point(16, 327)
        Me._lbl_boje_9.Name = "_lbl_boje_9"
        Me._lbl_boje_9.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_9.TabIndex = 22
        Me._lbl_boje_9.Text = "Boja stuba krila"
        '
        '_cmb_boje_9
        '
        Me._cmb_boje_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_9.Location = New System.Drawing.Point(152, 324)
        Me._cmb_boje_9.Name = "_cmb_boje_9"
        Me._cmb_boje_9.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_9.TabIndex = 23
        '
        '_lbl_boje_10
        '
        Me._lbl_boje_10.Location = New System.Drawing.Point(16, 355)
        Me._lbl_boje_10.Name = "_lbl_boje_10"
        Me._lbl_boje_10.Size = New System.Drawing.Size(128, 16)
        Me._lbl_boje_10.TabIndex = 24
        Me._lbl_boje_10.Text = "Boja dodatnih elemenata"
        '
        '_cmb_boje_10
        '
        Me._cmb_boje_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmb_boje_10.Location = New System.Drawing.Point(152, 352)
        Me._cmb_boje_10.Name = "_cmb_boje_10"
        Me._cmb_boje_10.Size = New System.Drawing.Size(175, 22)
        Me._cmb_boje_10.TabIndex = 25
        '
        'btn_unesi
        '
        Me.btn_unesi.Location = New System.Drawing.Point(344, 16)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(136, 32)
        Me.btn_unesi.TabIndex = 26
        Me.btn_unesi.Text = "Sacuvaj"
        '
        'btn_odustani
        '
        Me.btn_odustani.Location = New System.Drawing.Point(344, 56)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(136, 32)
        Me.btn_odustani.TabIndex = 27
        Me.btn_odustani.Text = "Odustani"
        '
        'Izvodjenje
        '
        Me.AcceptButton = Me.btn_unesi
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(500, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me._cmb_boje_10)
        Me.Controls.Add(Me._lbl_boje_10)
        Me.Controls.Add(Me._cmb_boje_9)
        Me.Controls.Add(Me._lbl_boje_9)
        Me.Controls.Add(Me._cmb_boje_8)
        Me.Controls.Add(Me._lbl_boje_8)
        Me.Controls.Add(Me._cmb_boje_7)
        Me.Controls.Add(Me._lbl_boje_7)
        Me.Controls.Add(Me._cmb_boje_6)
        Me.Controls.Add(Me._lbl_boje_6)
        Me.Controls.Add(Me._cmb_boje_5)
        Me.Controls.Add(Me._lbl_boje_5)
        Me.Controls.Add(Me._cmb_boje_4)
        Me.Controls.Add(Me._lbl_boje_4)
        Me.Controls.Add(Me._cmb_boje_3)
        Me.Controls.Add(Me._lbl_boje_3)
        Me.Controls.Add(Me._cmb_boje_2)
        Me.Controls.Add(Me._lbl_boje_2)
        Me.Controls.Add(Me._cmb_boje_1)
        Me.Controls.Add(Me._lbl_boje_1)
        Me.Controls.Add(Me._cmb_boje_0)
        Me.Controls.Add(Me._lbl_boje_0)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.lbl_naziv)
        Me.Controls.Add(Me.cmb_grp_prof)
        Me.Controls.Add(Me.lbl_grp_prof)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Izvodjenje"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Izvodjenja"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
