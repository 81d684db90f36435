Option Explicit On
Option Strict On

Partial Public Class RadnoMestoPromena
    Inherits LocalizedForm

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByVal naziv As String, ByVal opis As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        TextBox_naziv.Text = naziv
        TextBox_opis.Text = opis
    End Sub

    Private Sub Button_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_odustani.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub button_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_unesi.Click
        ' An empty name shows a warning and keeps the dialog open without setting DialogResult.
        If (TextBox_naziv.Text = String.Empty) Then
            MsgBox(Prevedi(870))
            Exit Sub
        End If

        Dim tmpInt16 As Int16 = 0
        Dim tmpString As String = String.Empty
        ' This runs before OK is set, so if it throws, the dialog neither closes nor reports OK.
        NapraviLockFajl(tmpInt16, tmpString)

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Public ReadOnly Property Naziv() As String
        Get
            Return TextBox_naziv.Text
        End Get
    End Property
    Public ReadOnly Property Opis() As String
        Get
            Return TextBox_opis.Text
        End Get
    End Property

    Private loadForm As Boolean = True

    ''' <summary>
    ''' Captions follow the name present at load: an empty name picks mode 1 (add), otherwise 2
    ''' (edit), so New(naziv, opis) opens in edit mode. New(False) skips this.
    ''' </summary>
    Private Sub RadnoMestoPromena_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub

        If TextBox_naziv.Text = String.Empty Then
            Me.ApplyLocalization(1)
        Else
            Me.ApplyLocalization(2)
        End If
    End Sub
End Class
