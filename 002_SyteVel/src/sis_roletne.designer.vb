Partial Class sis_roletne
    Inherits LocalizedForm

    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents cmb_kut_spojnica As OPP3CustomControls.xComboBox
    Public WithEvents txt_sirina_poklopca As OPP3CustomControls.xTextBox
    Public WithEvents cmb_kut_poklopac As OPP3CustomControls.xComboBox
    Public WithEvents txt_kut_visina As OPP3CustomControls.xTextBox
    Public WithEvents cmb_kut_de As OPP3CustomControls.xComboBox
    Public WithEvents cmb_kut_le As OPP3CustomControls.xComboBox
    Public WithEvents cmb_kut_do As OPP3CustomControls.xComboBox
    Public WithEvents cmb_kut_go As OPP3CustomControls.xComboBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents txt_max_visina As OPP3CustomControls.xTextBox
    Public WithEvents lbl_maksimalna_visina As System.Windows.Forms.Label
    Public WithEvents txt_debljina_kutije As OPP3CustomControls.xTextBox
    Public WithEvents lbl_debljina_kutije As System.Windows.Forms.Label
    Public WithEvents Label_gr_visina As System.Windows.Forms.Label
    Friend WithEvents CheckBox_dr_lamelica As OPP3CustomControls.xCheckBox
    Public WithEvents TextBox_kom_preko_visine As OPP3CustomControls.xTextBox
    Public WithEvents TextBox_kom_do_visine As OPP3CustomControls.xTextBox
    Public WithEvents TextBox_gr_visina As OPP3CustomControls.xTextBox
    Public WithEvents ComboBox_dr_lamelica As OPP3CustomControls.xComboBox
    Public WithEvents Label_preko_gr_visine As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents Label_do_gr_visine As System.Windows.Forms.Label

End Class
