' Partial form class, derived from LocalizedForm, that holds the per-instance state for working
' with a record identified by id_grp_prof and id_sis_krila: ADODB command and recordset objects,
' an edit state, copy-related fields and fixed-size arrays of combo boxes and integers. Both
' constructors run InitializeComponent before touching any field, then either record the loadForm
' flag or store the two ids and choose the edit state from id_sis_krila. The designer controls are
' declared Public WithEvents, so Handles clauses can bind to them by name.
Partial Friend Class Sistemi_kr
    Inherits LocalizedForm
    Dim strSQL As String
    Dim unos As String
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' As New applies to every name in the list, so SistemiSet and SistemiSet2 each get their own
    ''' new RecordSet rather than sharing one.
    ''' </summary>
    Dim SistemiSet, SistemiSet2 As New ADODB.RecordSet
    Dim ListaSet As New ADODB.RecordSet
    Dim stanje As deklaracije.StanjeKontrole
    Dim id_grp_prof As Integer
    Dim id_sis_krila As Integer
    ''' <summary>
    ''' Defaults to True; only the Boolean constructor can change it, so the two-id constructor
    ''' always leaves it True.
    ''' </summary>
    Dim loadForm As Boolean = True
    Dim kopiranje As Boolean
    Dim id_kopiranog_sis_krila As Integer
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 9 slots (0 to 8); likewise
    ''' combo_list_lstubovi holds 3, combo_list holds 7, and polozaji is 9 by 4, 36 cells.
    ''' </summary>
    Dim combo_list_krila(8) As System.Windows.Forms.ComboBox
    Dim combo_list_lstubovi(2) As System.Windows.Forms.ComboBox 'NULTI RED
    Dim polozaji(8, 3) As Integer 'PRVA DIMENZIJA - POZICIJA, DRUGA DIMENZIJA - VISINA, ŠIRINA, DEBLJINA
    Dim combo_list(6) As System.Windows.Forms.ComboBox

#Region "Windows Form Designer generated code "
	Public Sub New(ByVal loadForm As Boolean)
		MyBase.New()
		InitializeComponent()
        ' Me is required because the parameter shadows the field; without it the value would be
        ' assigned back to the parameter and the field would stay True.
        Me.loadForm = loadForm
	End Sub
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_sis_krila As Integer)
        MyBase.New()
        InitializeComponent()
        ' Same shadowing applies here and on the next line, so Me qualifies both ids.
        Me.id_grp_prof = id_grp_prof
        Me.id_sis_krila = id_sis_krila
        'Od prenosa forme iz OPPro4
        If (id_sis_krila = -1) Then
            ' -1 is the only value treated as no existing record and gives sk_novo; any other id,
            ' including 0, gives sk_promena. This runs after InitializeComponent, so the controls
            ' already exist when the state changes.
            PromeniStanje(deklaracije.StanjeKontrole.sk_novo)
        Else
            PromeniStanje(deklaracije.StanjeKontrole.sk_promena)
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose call, not on the finalizer
		' path.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form is disposed in both cases, after this class's components.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lst_izvodjenja As OPP3CustomControls.xListBox
    Public WithEvents btn_dod_prof As OPP3CustomControls.xButton
	Public WithEvents lst_stakla As OPP3CustomControls.xListBox
    Public WithEvents cmb_zatvori As OPP3CustomControls.xButton
    Public WithEvents lst_do As OPP3CustomControls.xComboBox
    Public WithEvents lst_go As OPP3CustomControls.xComboBox
    Public WithEvents do_de As OPP3CustomControls.xComboBox
    Public WithEvents de_do As OPP3CustomControls.xComboBox
    Public WithEvents do_le As OPP3CustomControls.xComboBox
    Public WithEvents le_do As OPP3CustomControls.xComboBox
    Public WithEvents de_go As OPP3CustomControls.xComboBox
    Public WithEvents go_de As OPP3CustomControls.xComboBox
    Public WithEvents go_le As OPP3CustomControls.xComboBox
    Public WithEvents cmb_promeni As OPP3CustomControls.xButton
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents le_go As OPP3CustomControls.xComboBox
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Line14 As System.Windows.Forms.Label
	Public WithEvents Line13 As System.Windows.Forms.Label
	Public WithEvents Line12 As System.Windows.Forms.Label
	Public WithEvents Line10 As System.Windows.Forms.Label
	Public WithEvents Line11 As System.Windows.Forms.Label
	Public WithEvents Line8 As System.Windows.Forms.Label
	Public WithEvents Line7 As System.Windows.Forms.Label
	Public WithEvents Line6 As System.Windows.Forms.Label
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents cmb_lstub As OPP3CustomControls.xComboBox
    Public WithEvents cmb_ob2 As OPP3CustomControls.xComboBox
    Public WithEvents cmb_desno As OPP3CustomControls.xComboBox
    Public WithEvents lst_sis As System.Windows.Forms.ListView
    Public WithEvents XCheckBox_profili As OPP3CustomControls.xCheckBox
    Public WithEvents XCheckBox_spajanja As OPP3CustomControls.xCheckBox
#End Region
End Class
