Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class sis_staklo
    Inherits SyteVel.LocalizedForm
    Private components As System.ComponentModel.IContainer
    Public WithEvents lbl_grp_prof As System.Windows.Forms.Label
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents lbl_naziv As System.Windows.Forms.Label
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents lbl_staklo As System.Windows.Forms.Label
    Public WithEvents cmb_staklo As OPP3CustomControls.xComboBox
    Public WithEvents lbl_kitlajsna As System.Windows.Forms.Label
    Public WithEvents cmb_kitlajsna As OPP3CustomControls.xComboBox
    Public WithEvents lbl_guma_spolja As System.Windows.Forms.Label
    Public WithEvents cmb_guma_spolja As OPP3CustomControls.xComboBox
    Public WithEvents lbl_prep_gume_spolja As System.Windows.Forms.Label
    Public WithEvents txt_prep_gume_spolja As OPP3CustomControls.xTextBox
    Public WithEvents lbl_guma_unutra As System.Windows.Forms.Label
    Public WithEvents cmb_guma_unutra As OPP3CustomControls.xComboBox
    Public WithEvents lbl_prep_gume_unutra As System.Windows.Forms.Label
    Public WithEvents txt_prep_gume_unutra As OPP3CustomControls.xTextBox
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
        Me.lbl_staklo = New System.Windows.Forms.Label
        Me.cmb_staklo = New OPP3CustomControls.xComboBox
        Me.lbl_kitlajsna = New System.Windows.Forms.Label
        Me.cmb_kitlajsna = New OPP3CustomControls.xComboBox
        Me.lbl_guma_spolja = New System.Windows.Forms.Label
        Me.cmb_guma_spolja = New OPP3CustomControls.xComboBox
        Me.lbl_prep_gume_spolja = New System.Windows.Forms.Label
        Me.txt_prep_gume_spolja = New OPP3CustomControls.xTextBox
        Me.lbl_guma_unutra = New System.Windows.Forms.Label
        Me.cmb_guma_unutra = New OPP3CustomControls.xComboBox
        Me.lbl_prep_gume_unutra = New System.Windows.Forms.Label
        Me.txt_prep_gume_unutra = New OPP3CustomControls.xTextBox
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
        Me.lbl_naziv.Text = "Naziv sistema"
        '
        'txt_naziv
        '
        Me.txt_naziv.Location = New System.Drawing.Point(152, 44)
        Me.txt_naziv.Name = "txt_naziv"
        Me.txt_naziv.Size = New System.Drawing.Size(175, 20)
        Me.txt_naziv.TabIndex = 3
        Me.txt_naziv.Text = ""
        '
        'lbl_staklo
        '
        Me.lbl_staklo.Location = New System.Drawing.Point(16, 75)
        Me.lbl_staklo.Name = "lbl_staklo"
        Me.lbl_staklo.Size = New System.Drawing.Size(128, 16)
        Me.lbl_staklo.TabIndex = 4
        Me.lbl_staklo.Text = "Staklo"
        '
        'cmb_staklo
        '
        Me.cmb_staklo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_staklo.Location = New System.Drawing.Point(152, 72)
        Me.cmb_staklo.Name = "cmb_staklo"
        Me.cmb_staklo.Size = New System.Drawing.Size(175, 22)
        Me.cmb_staklo.TabIndex = 5
        '
        'lbl_kitlajsna
        '
        Me.lbl_kitlajsna.Location = New System.Drawing.Point(16, 103)
        Me.lbl_kitlajsna.Name = "lbl_kitlajsna"
        Me.lbl_kitlajsna.Size = New System.Drawing.Size(128, 16)
        Me.lbl_kitlajsna.TabIndex = 6
        Me.lbl_kitlajsna.Text = "Sistem kitlajsni"
        '
        'cmb_kitlajsna
        '
        Me.cmb_kitlajsna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_kitlajsna.Location = New System.Drawing.Point(152, 100)
        Me.cmb_kitlajsna.Name = "cmb_kitlajsna"
        Me.cmb_kitlajsna.Size = New System.Drawing.Size(175, 22)
        Me.cmb_kitlajsna.TabIndex = 7
        '
        'lbl_guma_spolja
        '
        Me.lbl_guma_spolja.Location = New System.Drawing.Point(16, 131)
        Me.lbl_guma_spolja.Name = "lbl_guma_spolja"
        Me.lbl_guma_spolja.Size = New System.Drawing.Size(128, 16)
        Me.lbl_guma_spolja.TabIndex = 8
        Me.lbl_guma_spolja.Text = "Guma spolja"
        '
        'cmb_guma_spolja
        '
        Me.cmb_guma_spolja.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_guma_spolja.Location = New System.Drawing.Point(152, 128)
        Me.cmb_guma_spolja.Name = "cmb_guma_spolja"
        Me.cmb_guma_spolja.Size = New System.Drawing.Size(175, 22)
        Me.cmb_guma_spolja.TabIndex = 9
        '
        'lbl_prep_gume_spolja
        '
        Me.lbl_prep_gume_spolja.Location = New System.Drawing.Point(16, 159)
        Me.lbl_prep_gume_spolja.Name = "lbl_prep_gume_spolja"
        Me.lbl_prep_gume_spolja.Size = New System.Drawing.Size(128, 16)
        Me.lbl_prep_gume_spolja.TabIndex = 10
        Me.lbl_prep_gume_spolja.Text = "Preklop gume spolja"
        '
        'txt_prep_gume_spolja
        '
        Me.txt_prep_gume_spolja.Location = New System.Drawing.Point(152, 156)
        Me.txt_prep_gume_spolja.Name = "txt_prep_gume_spolja"
        Me.txt_prep_gume_spolja.Size = New System.Drawing.Size(175, 20)
        Me.txt_prep_gume_spolja.TabIndex = 11
        Me.txt_prep_gume_spolja.Text = ""
        '
        'lbl_guma_unutra
        '
        Me.lbl_guma_unutra.Location = New System.Drawing.Point(16, 187)
        Me.lbl_guma_unutra.Name = "lbl_guma_unutra"
        Me.lbl_guma_unutra.Size = New System.Drawing.Size(128, 16)
        Me.lbl_guma_unutra.TabIndex = 12
        Me.lbl_guma_unutra.Text = "Guma unutra"
        '
        'cmb_guma_unutra
        '
        Me.cmb_guma_unutra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_guma_unutra.Location = New System.Drawing.Point(152, 184)
        Me.cmb_guma_unutra.Name = "cmb_guma_unutra"
        Me.cmb_guma_unutra.Size = New System.Drawing.Size(175, 22)
        Me.cmb_guma_unutra.TabIndex = 13
        '
        'lbl_prep_gume_unutra
        '
        Me.lbl_prep_gume_unutra.Location = New System.Drawing.Point(16, 215)
        Me.lbl_prep_gume_unutra.Name = "lbl_prep_gume_unutra"
        Me.lbl_prep_gume_unutra.Size = New System.Drawing.Size(128, 16)
        Me.lbl_prep_gume_unutra.TabIndex = 14
        Me.lbl_prep_gume_unutra.Text = "Preklop gume unutra"
        '
        'txt_prep_gume_unutra
        '
        Me.txt_prep_gume_unutra.Location = New System.Drawing.Point(152, 212)
        Me.txt_prep_gume_unutra.Name = "txt_prep_gume_unutra"
        Me.txt_prep_gume_unutra.Size = New System.Drawing.Size(175, 20)
        Me.txt_prep_gume_unutra.TabIndex = 15
        Me.txt_prep_gume_unutra.Text = ""
        '
        'btn_unesi
        '
        Me.btn_unesi.Location = New System.Drawing.Point(344, 16)
        Me.btn_unesi.Name = "btn_unesi"
        Me.btn_unesi.Size = New System.Drawing.Size(136, 32)
        Me.btn_unesi.TabIndex = 16
        Me.btn_unesi.Text = "Sacuvaj"
        '
        'btn_odustani
        '
        Me.btn_odustani.Location = New System.Drawing.Point(344, 56)
        Me.btn_odustani.Name = "btn_odustani"
        Me.btn_odustani.Size = New System.Drawing.Size(136, 32)
        Me.btn_odustani.TabIndex = 17
        Me.btn_odustani.Text = "Odustani"
        '
        'sis_staklo
        '
        Me.AcceptButton = Me.btn_unesi
        Me.CancelButton = Me.btn_odustani
        Me.ClientSize = New System.Drawing.Size(500, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_odustani)
        Me.Controls.Add(Me.btn_unesi)
        Me.Controls.Add(Me.txt_prep_gume_unutra)
        Me.Controls.Add(Me.lbl_prep_gume_unutra)
        Me.Controls.Add(Me.cmb_guma_unutra)
        Me.Controls.Add(Me.lbl_guma_unutra)
        Me.Controls.Add(Me.txt_prep_gume_spolja)
        Me.Controls.Add(Me.lbl_prep_gume_spolja)
        Me.Controls.Add(Me.cmb_guma_spolja)
        Me.Controls.Add(Me.lbl_guma_spolja)
        Me.Controls.Add(Me.cmb_kitlajsna)
        Me.Controls.Add(Me.lbl_kitlajsna)
        Me.Controls.Add(Me.cmb_staklo)
        Me.Controls.Add(Me.lbl_staklo)
        Me.Controls.Add(Me.txt_naziv)
        Me.Controls.Add(Me.lbl_naziv)
        Me.Controls.Add(Me.cmb_grp_prof)
        Me.Controls.Add(Me.lbl_grp_prof)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sis_staklo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sistem stakla"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
