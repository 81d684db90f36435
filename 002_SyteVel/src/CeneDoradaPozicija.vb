' Lets the user view and edit one Cena value per client for the dorada whose ID was given to the
' constructor, and saves the edits to CENE_DORADA_POZICIJE. On Load, PopuniPodatke reads every
' client into _cene and fills in any stored Cena. PopuniListuCena then mirrors _cene into lst_cene
' row by row. Selecting a row and clicking button_cena edits the in-memory entry, and ButtonOK
' writes only the edited entries inside a single transaction. Row indexes in lst_cene are used
' directly as indexes into _cene, so both must stay in the same order.
Imports ADODB
Imports System.Globalization

Public Class CeneDoradaPozicija
    Inherits LocalizedForm


    ' lista cena
    Private Class CeneDorada
        ''' <summary>
        ''' One entry per client; a Cena of -1 means no stored value for this dorada.
        ''' </summary>
        Private _id_klijenta As Integer
        Private _naziv As String
        Private _cena As Double

        ''' <summary>
        ''' Set only by button_cena_Click; ButtonOK_Click skips entries left False.
        ''' </summary>
        Private _promenjen As Boolean = False
        ''' <summary>
        ''' True when a CENE_DORADA_POZICIJE row was found on load; chooses UPDATE over INSERT when
        ''' saving.
        ''' </summary>
        Private _postojeci As Boolean = False

        Public Sub New(ByVal id_klijenta As Integer, ByVal naziv As String, ByVal cena As Double)
            Me._id_klijenta = id_klijenta
            Me._cena = cena
            Me._naziv = naziv
        End Sub


        Public ReadOnly Property ID_klijenta() As Integer
            Get
                Return Me._id_klijenta
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return Me._naziv
            End Get
        End Property

        Public Property Cena() As Double
            Get
                Return Me._cena
            End Get
            Set(ByVal Value As Double)
                Me._cena = Value
            End Set
        End Property

        Public Property Promenjen() As Boolean
            Get
                Return Me._promenjen
            End Get
            Set(ByVal Value As Boolean)
                Me._promenjen = Value
            End Set
        End Property

        Public Property Postojeci() As Boolean
            Get
                Return Me._postojeci
            End Get
            Set(ByVal Value As Boolean)
                Me._postojeci = Value
            End Set
        End Property
    End Class

    Private _id_dorade As Integer
    ''' <summary>
    ''' Holds CeneDorada items in the same order as the rows of lst_cene.
    ''' </summary>
    Private _cene As New ArrayList
    Private _comm As New ADODB.Command
    Private _recordSet As New ADODB.RecordSet
    Private strSQL As String = String.Empty
    ''' <summary>
    ''' When False, the Load handler returns at once, so no columns, localization or data are set
    ''' up.
    ''' </summary>
    Private loadForm As Boolean = True


    ''' <summary>
    ''' _id_dorade is left at 0 with this constructor.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.loadForm = loadForm
    End Sub

    Sub New(ByVal id_dorade As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me._id_dorade = id_dorade
    End Sub

#Region "event handleri"

    '--------------------------------------------------------
    ' ok button
    '--------------------------------------------------------
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Cleared first so the Errors.Count check below sees only errors from this save.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        For Each cena As CeneDorada In Me._cene
            If cena.Promenjen Then
                If cena.Postojeci Then
                    ' InvariantCulture keeps '.' as the decimal separator in the SQL, e.g. 12.5 is
                    ' formatted as "12.5" whatever the machine's culture is.
                    Me.strSQL = String.Format(CultureInfo.InvariantCulture, _
                                    "UPDATE CENE_DORADA_POZICIJE SET CENA = {0} WHERE ID_DORADE = " & Me._id_dorade _
                                    & " AND ID_KLIJENTA = " & cena.ID_klijenta, cena.Cena)

                Else
                    ' The VALUES order assumes the table's columns are ID_DORADE, ID_KLIJENTA,
                    ' CENA.
                    Me.strSQL = String.Format(CultureInfo.InvariantCulture, _
                                    "INSERT INTO CENE_DORADA_POZICIJE VALUES ( " & Me._id_dorade & ", " _
                                        & cena.ID_klijenta & ", {0})", cena.Cena)
                End If

                Me._comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                Me._comm.CommandText = Me.strSQL
                Me._comm.Execute()

                ' On the first error the whole batch is rolled back and the form stays open, so no
                ' partial set of edits is kept.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

            End If

        Next


        ' Reached only after every changed entry has executed without a connection error.
        MainFrame.DefInstance.conn.CommitTrans()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    '------------------------------------------------------
    ' cancel button
    '------------------------------------------------------
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    '------------------------------------------------------------
    ' load forme
    '------------------------------------------------------------
    Private Sub CeneDoradaRoletni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not Me.loadForm Then
            Exit Sub
        End If


        Me.ApplyLocalization(0)
        Me.TextBox_cena.Mandatory = True

        ' Column order must match vrednosti in PopuniListuCena: name at index 0, Cena at index 1.
        Me.lst_cene.Columns.Add(deklaracije.Prevedi(1110), 200, HorizontalAlignment.Left)
        Me.lst_cene.Columns.Add(deklaracije.Prevedi(317), 50, HorizontalAlignment.Right)

        Me.PopuniPodatke()
    End Sub


#End Region


#Region "metode"

    '-------------------------------------------------------
    ' popuni podatke
    '-------------------------------------------------------
    Private Sub PopuniPodatke()

        ' punimo listu cena
        Me.strSQL = "SELECT ID_KLIJENTA,  FIRMA, PREZIME, IME FROM KLIJENTI WHERE ID_KLIJENTA <> -1"
        ' The client with ID -1 is left out of the list.
        Me._recordSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me._recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim naziv As String

                Do
                    ' The three fields are joined with spaces, so empty parts still leave their
                    ' separating spaces.
                    naziv = .Fields("FIRMA").Value.ToString() & " " & .Fields("PREZIME").Value.ToString() & " " & .Fields("IME").Value.ToString()
                    ' Starts at -1 until the second query finds a stored value.
                    Me._cene.Add(New CeneDorada(CInt(.Fields("ID_KLIJENTA").Value), naziv, -1))

                    .MoveNext()
                Loop While Not .EOF
            End If

        End With

        Me._recordSet.Close()


        ' cene
        Dim cena_item As CeneDorada
        Me.strSQL = "SELECT ID_KLIJENTA, CENA FROM CENE_DORADA_POZICIJE WHERE ID_DORADE = " & Me._id_dorade
        Me._recordSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me._recordSet
            ' Do...Loop While runs its body before testing EOF, so an empty recordset has to be
            ' skipped here.
            If Not .BOF And Not .EOF Then
                .MoveFirst()


                Do
                    ' Linear search by client ID; a stored row whose client is not in _cene is
                    ' ignored.
                    For Each cena_item In Me._cene
                        If cena_item.ID_klijenta = CInt(.Fields("ID_KLIJENTA").Value) Then
                            cena_item.Cena = CDbl(.Fields("CENA").Value)
                            ' Marks the entry as already stored, so a later edit saves it with
                            ' UPDATE rather than INSERT.
                            cena_item.Postojeci = True
                            Exit For
                        End If
                    Next
                    .MoveNext()
                Loop While Not .EOF
            End If

        End With
        Me._recordSet.Close()

        Me.PopuniListuCena()

    End Sub

    Private Sub PopuniListuCena()

        ' Rebuilt from scratch on every call, which also drops the current selection.
        Me.lst_cene.Items.Clear()

        Dim vrednosti(2) As String

        For i As Integer = 0 To Me._cene.Count - 1
            Dim cena As CeneDorada = CType(Me._cene(i), CeneDorada)

            vrednosti(0) = cena.Naziv
            ' The -1 sentinel is shown as an empty cell; other values use ToString in the current
            ' culture.
            vrednosti(1) = CStr(IIf(cena.Cena <> -1, cena.Cena.ToString, String.Empty))

            Dim item As New ListViewItem(vrednosti)
            Me.lst_cene.Items.Add(item)

        Next
    End Sub


    '-------------------------------------------------------
    ' listview cene selected index
    '-------------------------------------------------------
    Private Sub lst_cene_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_cene.SelectedIndexChanged

        ' With nothing selected only the button is disabled; TextBox_cena keeps its last text.
        If Me.lst_cene.SelectedIndices.Count = 0 Then
            Me.button_cena.Enabled = False
            Exit Sub
        End If

        Me.TextBox_cena.Enabled = Me.lst_cene.SelectedIndices.Count > 0

        Dim cena As CeneDorada = CType(Me._cene(Me.lst_cene.SelectedIndices(0)), CeneDorada)
        ' An entry without a stored value shows 0 in the editor.
        Me.TextBox_cena.Text = CStr(IIf(cena.Cena = -1, 0, cena.Cena))
        Me.button_cena.Enabled = True
    End Sub

    '-------------------------------------------------------
    ' promeni cenu
    '-------------------------------------------------------
    Private Sub button_cena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_cena.Click
        Dim cena As String = Me.TextBox_cena.Text

        ' A comma is turned into a point so the invariant parse accepts it, e.g. "12,5" becomes
        ' "12.5" and is stored as 12.5.
        If Me.TextBox_cena.Text.IndexOf(",") <> -1 Then
            cena = cena.Replace(",", ".")
        End If

        ' Or evaluates both sides; empty or non-numeric text shows a message and leaves the entry
        ' unchanged.
        If cena = String.Empty Or Not deklaracije.IsNumeric(cena) Then
            MsgBox(deklaracije.Prevedi(315))

        Else
            ' cena
            Dim item As CeneDorada = CType(Me._cene(Me.lst_cene.SelectedIndices(0)), CeneDorada)
            item.Cena = Double.Parse(cena, NumberStyles.Any, CultureInfo.InvariantCulture)
            item.Promenjen = True

            ' Disabled until a row is selected again, because the list rebuild below clears the
            ' selection.
            Me.button_cena.Enabled = False

            Me.PopuniListuCena()

            Dim res As Short = 0
            Dim lokalizacija As String = String.Empty
            ' Called after every accepted change, before the changes are saved with OK.
            deklaracije.NapraviLockFajl(res, lokalizacija)
        End If
    End Sub
#End Region

End Class
