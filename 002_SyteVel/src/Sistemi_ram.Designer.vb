Partial Class Sistemi_ram
    Inherits LocalizedForm
    Public WithEvents cmb_stub As OPP3CustomControls.xComboBox
    Public WithEvents cmb_dole As OPP3CustomControls.xComboBox
    Public WithEvents cmb_levo As OPP3CustomControls.xComboBox
    Public WithEvents cmb_gore As OPP3CustomControls.xComboBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lst_sis As System.Windows.Forms.ListView
    Public WithEvents btnKopiraj As OPP3CustomControls.xButton
    Public WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents XCheckBox_spajanja As OPP3CustomControls.xCheckBox
    Friend WithEvents XCheckBox_profili As OPP3CustomControls.xCheckBox
    Public WithEvents lblStakla As System.Windows.Forms.Label
End Class
