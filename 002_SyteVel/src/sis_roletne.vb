' Declares the fields and constructors of a Windows form for one roller-shutter system record,
' backed by ADODB command and recordset objects. One constructor takes only a load flag. The other
' takes a profile-group id and a record id, and picks a new-record or edit state from the id.
Imports ADODB

Partial Friend Class sis_roletne
    Inherits LocalizedForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are public and declared WithEvents, so event handlers declared with Handles
    ''' clauses on these fields stay attached when a control is assigned.
    ''' </summary>
    Public WithEvents lst_izvodjenja As OPP3CustomControls.xListBox
    Public WithEvents cmb_vodjica_podela As OPP3CustomControls.xComboBox
    Public WithEvents opt_vodjica_2 As OPP3CustomControls.xRadioButton
    Public WithEvents opt_vodjica_1 As OPP3CustomControls.xRadioButton
    Public WithEvents btn_opreme As OPP3CustomControls.xButton
    Public WithEvents btn_kopiraj As OPP3CustomControls.xButton
    Public WithEvents lst_konstrukcije As OPP3CustomControls.xListBox
    Public WithEvents opt_lager_3 As OPP3CustomControls.xRadioButton
    Public WithEvents opt_lager_2 As OPP3CustomControls.xRadioButton
    Public WithEvents opt_lager_1 As OPP3CustomControls.xRadioButton
    Public WithEvents txt_sirina_lager_podela As OPP3CustomControls.xTextBox
    Public WithEvents cmb_lager_podela As OPP3CustomControls.xComboBox
    Public WithEvents txt_sirina_lager_kraj As OPP3CustomControls.xTextBox
    Public WithEvents cmb_lager_kraj As OPP3CustomControls.xComboBox
    Public WithEvents lbl_sirina_lager_podela As System.Windows.Forms.Label
    Public WithEvents lbl_lager_podela As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents cmb_mehanizam As OPP3CustomControls.xComboBox
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents txt_naziv As OPP3CustomControls.xTextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents txt_formula_kom As OPP3CustomControls.xTextBox
    Public WithEvents cmb_lamelica As OPP3CustomControls.xComboBox
    Public WithEvents txt_formula_sti_mm As OPP3CustomControls.xTextBox
    Public WithEvents cmb_stiropor As OPP3CustomControls.xComboBox
    Public WithEvents txt_formula_okl_mm As OPP3CustomControls.xTextBox
    Public WithEvents cmb_oklagija As OPP3CustomControls.xComboBox
    Public WithEvents cmb_vodjica_kraj As OPP3CustomControls.xComboBox
    Public WithEvents cmb_p_lamelica As OPP3CustomControls.xComboBox
    Public WithEvents btn_odustani As OPP3CustomControls.xButton

    '#########POCETAK Deklaracije varijabli.
    Dim strSQL As String
    ''' <summary>
    ''' The command and the three recordsets are created with the form. The state starts as
    ''' sk_nedefinisano and stays there unless the two-id constructor changes it.
    ''' </summary>
    Private unos As String
    Private komandaCom As New Command
    Private RoletneSet As New RecordSet
    Private Roletne2Set As New RecordSet
    Private SistemiSet2 As New RecordSet
    Private stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    Private preckicaSeBrise As Boolean
    '#########KRAJ Deklaracije varijabli.

    Public id_grp_prof, id_sis_roletne As Integer


    ''' <summary>
    ''' Defaults to True and keeps that value unless the Boolean constructor overwrites it.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' This constructor sets neither id nor state, so both ids stay 0 and the state stays
    ''' sk_nedefinisano.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        InitializeComponent()
        ' Me is needed because the parameter has the same name as the field and hides it.
        Me.loadForm = loadForm
    End Sub

    '#########POCETAK Forma_load. ( lista_SIS_ROLETNE )
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_sis_roletne As Integer)
        'Ovaj poziv je potreban zbog Windows Form dizajnera.
        MyBase.New()

        InitializeComponent()

        ' Me separates the fields from the parameters of the same name.
        Me.id_grp_prof = id_grp_prof
        Me.id_sis_roletne = id_sis_roletne

        ' An id of -1 marks a new record and any other value means edit. For example, New(5, -1)
        ' gives sk_novo and New(5, 12) gives sk_promena.
        If id_sis_roletne = -1 Then
            PromeniStanje(deklaracije.StanjeKontrole.sk_novo)
        Else
            PromeniStanje(deklaracije.StanjeKontrole.sk_promena)
        End If
    End Sub
    '#########KRAJ SUB.

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call, not during
        ' finalization. The base Dispose runs in both cases.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
