''' <summary>
''' Edits per-client prices for one record keyed by _id_dorade. On load, every KLIJENTI row except
''' ID -1 becomes a CeneDorada entry with price -1. Existing CENE_DORADA_ROLETNI prices for that key
''' are then laid over the entries, and the list is shown in lst_cene. Picking a row and pressing
''' button_cena stores the typed price in that entry and flags it. ButtonOK then writes only flagged
''' entries inside one transaction on MainFrame's shared connection.
''' </summary>
Public Class CeneDoradaRoletni
    Inherits LocalizedForm

    ''' <summary>
    ''' Filters the price SELECT and keys every UPDATE and INSERT; it stays 0 when the Boolean
    ''' constructor is used.
    ''' </summary>
    Private _id_dorade As Integer
    ''' <summary>
    ''' Holds CeneDorada entries in the same order as lst_cene rows, so a selected ListView index is
    ''' used directly as an index here.
    ''' </summary>
    Private _cene As New ArrayList
    Private _comm As New ADODB.Command
    Private _recordSet As New ADODB.RecordSet
    Private strSQL As String = String.Empty
    ''' <summary>
    ''' When False, the Load handler returns at once, so no columns are added and _cene stays empty.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' A Cena of -1 means no stored price. Promenjen marks an edit to save, and Postojeci marks
    ''' that a database row already exists; together they choose between UPDATE and INSERT.
    ''' </summary>
    Private Class CeneDorada
        Private _id_klijenta As Integer
        Private _naziv As String
        Private _cena As Double
        Private _promenjen As Boolean = False
        Private _postojeci As Boolean = False


        Sub New(ByVal id_klijenta As Integer, ByVal naziv As String, ByVal cena As Double)
            _id_klijenta = id_klijenta
            _cena = cena
            _naziv = naziv
        End Sub

        Public ReadOnly Property ID_klijenta() As Integer
            Get
                Return _id_klijenta
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public Property Cena() As Double
            Get
                Return _cena
            End Get
            Set(ByVal Value As Double)
                _cena = Value
            End Set
        End Property

        Public Property Promenjen() As Boolean
            Get
                Return _promenjen
            End Get
            Set(ByVal Value As Boolean)
                _promenjen = Value
            End Set
        End Property

        Public Property Postojeci() As Boolean
            Get
                Return _postojeci
            End Get
            Set(ByVal Value As Boolean)
                _postojeci = Value
            End Set
        End Property
    End Class

    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' loadForm keeps its field default of True here, so Load fills the form.
    ''' </summary>
    Public Sub New(ByVal id_dorade As Integer)
        InitializeComponent()
        _id_dorade = id_dorade
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The error count checked after each Execute then reflects only the statements run by this
        ' click.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' Entries that were not edited produce no statement.
        For Each cd As CeneDorada In _cene
            If cd.Promenjen Then
                If cd.Postojeci Then
                    ' The invariant culture keeps the decimal point as '.', so 12.5 is sent as
                    ' 12.5 and not 12,5 under a comma culture.
                    strSQL = "UPDATE CENE_DORADA_ROLETNI SET CENA = " + cd.Cena.ToString(System.Globalization.CultureInfo.InvariantCulture) + _
                        " WHERE ID_DORADE = " + CStr(_id_dorade) + " AND ID_KLIJENTA = " + CStr(cd.ID_klijenta)
                Else
                    strSQL = "INSERT INTO CENE_DORADA_ROLETNI VALUES ( " + CStr(_id_dorade) + ", " + CStr(cd.ID_klijenta) + ", " + cd.Cena.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
                End If

                ' unos/update cene
                _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                _comm.CommandText = strSQL

                _comm.Execute()
                ' The first failure rolls back all statements run so far and leaves the dialog
                ' open with the remaining entries untried.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
            End If
        Next
        MainFrame.DefInstance.conn.CommitTrans()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub CeneDoradaRoletni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        ' Column 0 receives the name and column 1 the price, matching the order of stavke in
        ' PopuniListuCena.
        lst_cene.Columns.Add(Prevedi(1110), 200, HorizontalAlignment.Left)
        lst_cene.Columns.Add(Prevedi(317), 50, HorizontalAlignment.Right)

        PopuniPodatke()
    End Sub

    Private Sub PopuniPodatke()
        ' pravimo matricu za punjenje ListView-a sa klijentima
        strSQL = "SELECT ID_KLIJENTA,  FIRMA, PREZIME, IME FROM KLIJENTI WHERE ID_KLIJENTA <> -1"
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With _recordSet
            ' Skips the loop when the recordset is empty, since Do...Loop While runs its body once
            ' before testing EOF.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' The display name joins three columns with single spaces.
                    Dim naziv As String = .Fields("FIRMA").Value.ToString + " " + .Fields("PREZIME").Value.ToString + " " + .Fields("IME").Value.ToString
                    ' -1 marks "no price yet" until a matching price row replaces it.
                    _cene.Add(New CeneDorada(CInt(.Fields("ID_KLIJENTA").Value), naziv, -1))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordSet.Close()

        ' punimo matricu sa vec postojecim cenama
        strSQL = "SELECT ID_KLIJENTA, CENA FROM CENE_DORADA_ROLETNI WHERE ID_DORADE = " + CStr(_id_dorade)
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With _recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Linear search by client ID; price rows whose client is not in the list are
                    ' ignored.
                    For Each cd As CeneDorada In _cene
                        If cd.ID_klijenta = CInt(.Fields("ID_KLIJENTA").Value) Then
                            cd.Cena = CDbl(.Fields("CENA").Value)
                            cd.Postojeci = True
                            Exit For
                        End If
                    Next
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordSet.Close()

        PopuniListuCena()
    End Sub

    Private Sub PopuniListuCena()
        ' The list is fully rebuilt, so row indices stay aligned with _cene after every edit.
        lst_cene.Items.Clear()

        Dim stavke(2) As String

        For i As Integer = 0 To _cene.Count - 1
            Dim tred As CeneDorada = CType(_cene(i), CeneDorada)
            stavke(0) = tred.Naziv
            ' A missing price (-1) is shown as an empty cell.
            stavke(1) = IIf(tred.Cena <> -1, tred.Cena.ToString(), String.Empty)
            Dim item As New ListViewItem(stavke)
            lst_cene.Items.Add(item)
        Next
    End Sub

    Private Sub lst_cene_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_cene.SelectedIndexChanged
        ' With no selection only the button is disabled; the text box keeps its earlier state and
        ' text.
        If lst_cene.SelectedIndices.Count = 0 Then
            button_cena.Enabled = False
        Else
            TextBox_cena.Enabled = (lst_cene.SelectedIndices.Count <> 0)
            Dim cd As CeneDorada = _cene(lst_cene.SelectedIndices(0))

            ' A missing price is shown as 0 for editing.
            TextBox_cena.Text = CStr(IIf(cd.Cena = -1, 0, cd.Cena))
            button_cena.Enabled = True
        End If
    End Sub

    Private Sub button_cena_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles button_cena.Click
        Dim cena As String = TextBox_cena.Text

        ' Commas become the current culture's decimal separator, so "12,5" under a dot culture
        ' turns into "12.5" before IsNumeric and CDbl.
        If TextBox_cena.Text.IndexOf(",") <> -1 Then cena = cena.Replace(",", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ' Empty or non-numeric input shows a message and leaves the entry unchanged.
        If cena = String.Empty Or Not IsNumeric(cena) Then
            MsgBox(Prevedi(315))
            Exit Sub
        End If

        ' Only the first selected row is updated.
        Dim cd As CeneDorada = _cene(lst_cene.SelectedIndices(0))
        cd.Cena = CDbl(cena)
        ' Postojeci is not touched, so an entry loaded from the table is later UPDATEd and a new
        ' one INSERTed.
        cd.Promenjen = True
        ' Disabling the button forces a new selection before another price is applied.
        button_cena.Enabled = False
        PopuniListuCena()
        NapraviLockFajl(0, String.Empty)
    End Sub
End Class
