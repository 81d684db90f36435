' Declares part of a localized form whose constructors run InitializeComponent and then record how
' the form was opened, while the rest of its state lives in instance fields shared by its other
' members. The first constructor only stores the loadForm flag; the second stores id_grp_prof and
' id_sis_rama and picks the control state from the id. ADODB command and recordset objects are
' created with each instance and kept for its lifetime, next to fixed-size arrays of combo boxes
' and an integer grid.
Imports System.Math
Imports ADODB
Imports OPP3CustomControls
Partial Friend Class Sistemi_ram
    Inherits LocalizedForm

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Field initializers have already set loadForm to True by the time this body runs, so the
    ''' argument assigned at the end overrides that default.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call (Disposing True)
        ' and only if it was created; the base Dispose runs in every case.
        If Disposing Then
            If Not components Is Nothing Then components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lst_izvodjenja As OPP3CustomControls.xListBox
    Public WithEvents btn_dod_prof As OPP3CustomControls.xButton
    Public WithEvents lst_stakla As OPP3CustomControls.xListBox
    Public WithEvents cmb_zatvori As OPP3CustomControls.xButton
    Public WithEvents st_do As OPP3CustomControls.xComboBox
    Public WithEvents st_go As OPP3CustomControls.xComboBox
    Public WithEvents pr_de As OPP3CustomControls.xComboBox
    Public WithEvents pr_le As OPP3CustomControls.xComboBox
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
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Line14 As System.Windows.Forms.Label
    Public WithEvents Line13 As System.Windows.Forms.Label
    Public WithEvents Line12 As System.Windows.Forms.Label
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
    Public WithEvents cmb_precka As OPP3CustomControls.xComboBox
    Public WithEvents cmb_desno As OPP3CustomControls.xComboBox
#End Region

    Dim strSQL As String
    Dim unos As String
    Dim komandaCom As New ADODB.Command
    Dim SistemiSet As New ADODB.Recordset
    Dim SistemiSet2 As New ADODB.Recordset
    Dim ListaSet As New ADODB.Recordset
    ''' <summary>
    ''' The first constructor never changes this value; the second always calls PromeniStanje with a
    ''' new state.
    ''' </summary>
    Dim stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    Public id_grp_prof As Integer
    Public id_sis_rama As Integer
    ''' <summary>
    ''' The second constructor never assigns this, so forms built through it keep True.
    ''' </summary>
    Dim loadForm As Boolean = True
    Dim kopiranje As Boolean
    Dim id_kopiranog_sis_rama As Integer

    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 9 slots (0 to 8) and combo_list_precke
    ''' holds 5 (0 to 4).
    ''' </summary>
    Dim combo_list_ramovi(8) As ComboBox
    Dim combo_list_precke(4) As ComboBox
    ''' <summary>
    ''' Bounds are upper indices here too: 9 rows by 4 columns, 36 integers, all zero until filled.
    ''' </summary>
    Dim polozaji(8, 3) As Integer

    ''' <summary>
    ''' Seven slots, indices 0 to 6.
    ''' </summary>
    Dim combo_list(6) As ComboBox

    ''' <summary>
    ''' InitializeComponent runs before PromeniStanje is called, so the controls already exist by
    ''' then.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_sis_rama As Integer)
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_sis_rama = id_sis_rama
        ' Only exactly -1 selects sk_novo; any other id, for example 0 or 15, selects sk_promena.
        If id_sis_rama = -1 Then
            PromeniStanje(deklaracije.StanjeKontrole.sk_novo)
        Else
            PromeniStanje(deklaracije.StanjeKontrole.sk_promena)
        End If
    End Sub
End Class
