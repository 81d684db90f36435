' Partial form class that holds the working state and designer-created controls for a window with
' a tree view, an element grid, a find box and action buttons. The state includes an ADODB command
' and two recordsets, column-width arrays, and the currently chosen element kind. There are two
' constructors: the parameterless one attaches the form to MainFrame.DefInstance as an MDI child,
' while the Boolean one only records the loadForm flag.
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports LorroDor.Common
Imports SourceLibrary.Tos
Imports List_of

Imports OPPCOMMON
Imports OPPTREE

Imports ADODB

Imports OPPFUNCTIONS
Imports SourceLibrary.FileFunctions
Imports SourceLibrary
Imports OPPTREE.TREEDATABASE


Partial Public Class OpenPROmain2
    Inherits LocalizedForm

    Private strSQL As String
    Private komandaCom As New ADODB.Command
    Private opmSet As New ADODB.RecordSet
    Private dynSet As New ADODB.RecordSet
    ''' <summary>
    ''' A VB array bound is the last index, so sirine_kolona_mod4(3) holds four widths (0 to 3),
    ''' mod3 holds six and mod2 holds three.
    ''' </summary>
    Private sirine_kolona_mod4(3) As Integer
    Private sirine_kolona_mod3(5) As Integer
    Private sirine_kolona_mod2(2) As Integer
    Private sirine_kolona_mod1 As Integer
    Private lst_sirina As Double
    ''' <summary>
    ''' Defaults to True and is replaced only by the one-argument constructor.
    ''' </summary>
    Private loadForm As Boolean = True
    Private _elementi As New BindingListViewCollection.BindingListViewCollection(Of DbItem)
    ''' <summary>
    ''' Starts at RE_NISTA until another element kind is chosen.
    ''' </summary>
    Public izabrano As RADNI_ELEMENT = RADNI_ELEMENT.RE_NISTA

    Public id_radne_grp_prof As Integer = -1
    Public id_radne_grp_ok As Integer = -1


    ''' <summary>
    ''' Unlike the parameterless constructor, this one leaves MdiParent unset.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

#Region "=============================================PROGRAM FORMI"
    Sub New()
        ' MdiParent is assigned before InitializeComponent builds the controls.
        MdiParent = MainFrame.DefInstance
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit dispose, but the base dispose runs in
        ' both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These control fields are filled in by InitializeComponent, so they are Nothing until a
    ''' constructor has run it.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btn_kopiranje As OPP3CustomControls.xButton
    Public WithEvents btn_obrisi As OPP3CustomControls.xButton
    Public WithEvents btn_promeni As OPP3CustomControls.xButton
    Public WithEvents btn_boja As OPP3CustomControls.xButton
    Public WithEvents btn_novi As OPP3CustomControls.xButton
    Public WithEvents cmb_grp_prof As OPP3CustomControls.xComboBox
    Public WithEvents lbl_grp_prof As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_sadrzaj As OPP3CustomControls.xButton
    Friend WithEvents ImageList_tree As System.Windows.Forms.ImageList
    Friend WithEvents DataGridView_elementi As System.Windows.Forms.DataGridView
    Friend WithEvents XFindBox1 As OPP3CustomControls.xFindBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region

End Class
