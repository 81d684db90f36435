Partial Class Sistemi_kr
	Inherits LocalizedForm
	
	Public WithEvents cmb_ob1 As OPP3CustomControls.xComboBox
	Public WithEvents cmb_dole As OPP3CustomControls.xComboBox
	Public WithEvents cmb_levo As OPP3CustomControls.xComboBox
	Public WithEvents cmb_gore As OPP3CustomControls.xComboBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents S As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents XTextBox_podizanje2OTV As OPP3CustomControls.xTextBox
	Public WithEvents btnKopiraj As OPP3CustomControls.xButton
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Line9 As System.Windows.Forms.Label
End Class
