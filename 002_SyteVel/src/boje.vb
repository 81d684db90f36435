' Shows the colour records of the BOJE table in a grid and lets the user add or edit them in
' memory, then writes the changes to the database in one transaction when finishing. On load,
' every row except ID_BOJE 0 is read into _boje as a BojaElementa. The grid pulls cell contents
' through CellValueNeeded by row index, so list position i must stay grid row i. _stanjeForme
' records whether the user is idle, entering a new colour or editing one, and _izabranaBoja is the
' element the edit panel writes into. Each element's Stanje tells btnZavrsi whether to INSERT it,
' UPDATE it or skip it.
Partial Friend Class boje
    Inherits LocalizedForm

    ' konstruktor klase 1
    Public Sub New(ByVal loadForm As Boolean)
        ' With loadForm False, boje_Load returns at once, so no columns, no data and no entry in
        ' MainFrame.VB7Forms.Forms are created.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = loadForm
    End Sub

    ' konstruktor klase 2
    Public Sub New(ByVal id_izabrane_boje As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The id picks the colour to open for editing, and -1 means none. For example, passing 5
        ' sets ePromena, and boje_Load then finds the row with ID_BOJE 5 and opens the edit panel
        ' on it. loadForm keeps its default True here.
        Me.id_boje = id_izabrane_boje

        If id_izabrane_boje <> -1 Then
            _stanjeForme = StanjeForme.ePromena
        Else
            _stanjeForme = StanjeForme.eNedefinisano
        End If
    End Sub

    Private strSQL As String
    Private unos As String
    Private komandaCom As New ADODB.Command
    Private BojeSet As New ADODB.RecordSet
    Private stanje As String
    Private currBoja As Integer
    Public id_boje As Integer

#Region "Boje forme"

#Region "Atributi"

    Private _stanjeForme As StanjeForme = StanjeForme.eNedefinisano
    Private _izabranaBoja As BojaElementa = Nothing

    ''' <summary>
    ''' Holds the colours in grid-row order. Entries are only ever appended, which keeps the index
    ''' mapping used by CellValueNeeded and SelectionChanged valid.
    ''' </summary>
    Private _boje As New List(Of BojaElementa)

#End Region '- Atributi

#Region "Konstante"

    Private Enum StanjeBoje
        eNedefinisana = 0
        eNova = 1
        ePromenjena = 2
    End Enum

#End Region '- Konstante

    Private loadForm As Boolean = True
    ''' <summary>
    ''' Holds an in-memory copy of one BOJE row (id, name, OLE colour value) together with its
    ''' change state.
    ''' </summary>
    Private Class BojaElementa

        '******************************************************************************************'
        '******************************************************************************************'

#Region "Atributi"

        Private _id As Integer
        Private _naziv As String = String.Empty
        Private _parametar As Integer
        ''' <summary>
        ''' Rows read from the database keep eNedefinisana until Naziv or Parametar is assigned.
        ''' </summary>
        Private _stanje As StanjeBoje = StanjeBoje.eNedefinisana

#End Region '- Atributi

        '******************************************************************************************'
        '******************************************************************************************'

#Region "Konstruktori"

        Public Sub New()
            ' A new element gets id -1, an empty name and white as an OLE colour. The chained
            ' constructor leaves eNedefinisana, so the assignment that follows is what marks it
            ' eNova. The -1 is never written, because inserts compute their own id.
            Me.New(-1, String.Empty, ColorTranslator.ToOle(Color.White))
            _stanje = StanjeBoje.eNova
        End Sub

        Public Sub New(ByVal id As Integer, ByVal naziv As String, ByVal parametar As Integer)
            _id = id
            _naziv = naziv
            _parametar = parametar
        End Sub

#End Region '- Konstruktori

        '******************************************************************************************'
        '******************************************************************************************'

        Public Overrides Function ToString() As String
            Return _naziv
        End Function

        '******************************************************************************************'
        '******************************************************************************************'

#Region "Svojstva"

        Public ReadOnly Property ID() As Integer
            Get
                Return _id
            End Get
        End Property

        Public Property Naziv() As String
            Get
                Return Me._naziv
            End Get
            Set(ByVal value As String)
                _naziv = value
                ' Assigning through Stanje only ever promotes eNedefinisana, so a new element
                ' stays eNova after its name is set.
                Me.Stanje = StanjeBoje.ePromenjena
            End Set
        End Property

        Public Property Parametar() As Integer
            Get
                Return Me._parametar
            End Get
            Set(ByVal value As Integer)
                _parametar = value
                Me.Stanje = StanjeBoje.ePromenjena
            End Set
        End Property

        Public Property Stanje() As StanjeBoje
            Get
                Return Me._stanje
            End Get
            Set(ByVal value As StanjeBoje)
                ' The assigned value is not stored. Only eNedefinisana moves to ePromenjena, while
                ' eNova and ePromenjena stay as they are.
                If _stanje = StanjeBoje.eNedefinisana Then
                    _stanje = StanjeBoje.ePromenjena
                End If
            End Set
        End Property

#End Region ' - Svojstva

        '******************************************************************************************'
        '******************************************************************************************'

    End Class

    Private Enum StanjeForme
        eNedefinisano = 0
        eNovo = 1
        ePromena = 2
    End Enum


#Region "Komande"

    ''' <summary>
    ''' Copies the text box and the colour button into _izabranaBoja, which ButtonNovaBoja,
    ''' SelectionChanged or boje_Load must already have set. An empty name leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub btnUnesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnesi.Click

        'proveri da li je prosao prvi uslov obaveznosti
        If String.IsNullOrEmpty(txtBoja.Text) Then
            Exit Sub
        End If

        ' These two assignments mark an existing element ePromenjena even when neither value
        ' differs.
        _izabranaBoja.Parametar = System.Drawing.ColorTranslator.ToOle(ButtonBoja.BackColor)
        _izabranaBoja.Naziv = txtBoja.Text

        If _stanjeForme = StanjeForme.eNovo Then
            _boje.Add(_izabranaBoja)
            ' Rows are supplied through CellValueNeeded, so the grid needs one more row before it
            ' will request the appended element.
            Me.DataGridView_boje.RowCount += 1
        End If

        Me.DataGridView_boje.Refresh()
        _stanjeForme = StanjeForme.eNedefinisano
        PromeniVidljivostKontrola(False)
    End Sub

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click

        ' Any element not in eNedefinisana state counts as an unsaved change.
        Dim ima As Boolean = False

        For Each item In _boje
            If item.Stanje <> StanjeBoje.eNedefinisana Then
                ima = True
                Exit For
            End If
        Next

        Dim msg As String
        Dim sacuvajKonfiguraciju As Boolean = False

        If ima = True Then

            msg = Prevedi(1059)
            ' Yes saves and closes, No closes without saving, and Cancel leaves the form open with
            ' its edits.
            Dim odgovor As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNoCancel)

            If odgovor = MsgBoxResult.Yes Then
                sacuvajKonfiguraciju = True
            ElseIf odgovor = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If

        If sacuvajKonfiguraciju Then
            ' Clearing first means the Errors.Count checks below only see errors raised during
            ' this save.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            'TO PRYDUGI NACIN DA SE ODREDI ID_BOJE, ALI NIKD DA SE NANO JE JED!!!!
            Dim id_boje As Integer = 0
            ' The highest existing id is read first, and new rows take consecutive ids above it.
            ' If the top id is 12 and there are two new colours, they are inserted as 13 and 14.
            ' With an empty table the value stays 0 and the first insert gets 1.
            strSQL = "SELECT ID_BOJE FROM BOJE ORDER BY ID_BOJE DESC"
            BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With BojeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    id_boje = Integer.Parse(.Fields("id_boje").Value)
                End If
            End With
            BojeSet.Close()

            ' On any error the transaction is rolled back and the form stays open.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If


            'TO JE TO, A MNOGO PRED KERATI NIKAD NA PAMET NECEMO NAUCIT SQL KOMANDE !!!

            For Each item In _boje
                Select Case item.Stanje
                    ' Rows that were neither added nor edited produce no statement.
                    Case StanjeBoje.eNedefinisana
                    Case StanjeBoje.eNova
                        ' Doubling single quotes keeps a name such as O'Brien inside the SQL
                        ' string literal.
                        strSQL = "INSERT INTO BOJE VALUES ( " & id_boje + 1 & ", '" & Replace(item.Naziv, "'", "''") & "', " & item.Parametar & ")"
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If (MainFrame.DefInstance.conn.Errors.Count > 0) Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If
                        ' The counter only advances after a successful insert, so ids stay
                        ' contiguous.
                        id_boje = id_boje + 1
                    Case StanjeBoje.ePromenjena
                        ' Updates are keyed on the id read at load time.
                        strSQL = "UPDATE BOJE SET IME_BOJE = '" & Replace(item.Naziv, "'", "''") & "', PARAM_BOJE = " & item.Parametar & " WHERE ID_BOJE =" & item.ID
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If (MainFrame.DefInstance.conn.Errors.Count > 0) Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If

                End Select
            Next


            ' The commit is reached only when every statement ran without adding to conn.Errors.
            MainFrame.DefInstance.conn.CommitTrans()

            Call deklaracije.NapraviLockFajl(CShort(1), Prevedi(289))

        End If

        ' Both No and a successful save end here, with the same sequence ButtonCancel uses.
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        Me.Close()

    End Sub

#End Region '- Komande

#End Region '- Boje forme

#Region "Forma Load"

    Private Sub boje_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        txtBoja.Mandatory = True
        MainFrame.VB7Forms.Forms.Add(Me)

        ' Column 0 never gets a value. CellValueNeeded only paints its background with the colour.
        Dim idKolone As New System.Windows.Forms.DataGridViewTextBoxColumn
        idKolone.Name = Prevedi(289)
        idKolone.ReadOnly = True
        idKolone.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView_boje.Columns.Add(idKolone)

        Dim nazKol As New System.Windows.Forms.DataGridViewTextBoxColumn
        nazKol.Name = Prevedi(244)
        nazKol.ReadOnly = True
        DataGridView_boje.Columns.Add(nazKol)

        DataGridView_boje.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_boje.AutoResizeColumns()
        ' The fixed width is applied after fill mode and autosizing so the colour column stays
        ' narrow.
        DataGridView_boje.Columns(0).Width = 40

        Dim izabrani As Integer = -1
        ' The row with ID_BOJE 0 is never listed, so it cannot be edited here. It is still counted
        ' when btnZavrsi picks the next id.
        strSQL = "SELECT * FROM BOJE WHERE ID_BOJE <> 0"
        BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    _boje.Add(New BojaElementa(Integer.Parse(.Fields("id_boje").Value), .Fields("IME_BOJE").Value.ToString, Integer.Parse(.Fields("PARAM_BOJE").Value)))
                    ' When the row's id equals the one given to the constructor, it becomes the
                    ' selected element and its index is remembered for preselection.
                    If Me.id_boje = Integer.Parse(.Fields("id_boje").Value) Then
                        _izabranaBoja = _boje(_boje.Count - 1)
                        izabrani = _boje.Count - 1
                    End If
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        BojeSet.Close()

        ' The row count is set once from the list, and later rows are added one at a time by
        ' btnUnesi.
        DataGridView_boje.RowCount = _boje.Count
        DataGridView_boje.Update()

        ' This only runs when constructor 2 received an id that was found among the loaded rows.
        If _stanjeForme = StanjeForme.ePromena And izabrani <> -1 Then
            DataGridView_boje.CurrentCell = DataGridView_boje.Item(1, izabrani)
            Call ButtonPromenaBoje_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Column 0 shows the stored OLE value converted back to a Color as the cell background, and
    ''' column 1 shows the name. The index guards skip header and out-of-range requests.
    ''' </summary>
    Private Sub DataGridView_boje_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_boje.CellValueNeeded

        If e.ColumnIndex < 0 Or e.ColumnIndex >= DataGridView_boje.Columns.Count Then Exit Sub
        If e.RowIndex < 0 Or e.RowIndex >= DataGridView_boje.RowCount Then Exit Sub

        Dim stav As BojaElementa
        stav = _boje(e.RowIndex)

        Select Case e.ColumnIndex
            Case 0
                DataGridView_boje.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = ColorTranslator.FromOle(stav.Parametar)
            Case 1
                e.Value = stav.Naziv
        End Select

    End Sub

    Private Sub DataGridView_boje_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_boje.CellClick

        ' Clicking the colour column moves the selection to the name cell of the same row.
        ' SelectionChanged reads the row from the first selected cell, so the same element is
        ' picked either way.
        If e.ColumnIndex <> 0 Or e.RowIndex < 0 Then Exit Sub

        DataGridView_boje.Item(0, e.RowIndex).Selected = False
        DataGridView_boje.Item(1, e.RowIndex).Selected = True
    End Sub

    Private Sub ButtonBoja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBoja.Click
        ' The dialog starts from the button's current colour, and its resulting colour is written
        ' back to the button.
        Me.CommonDialog1.Color = ButtonBoja.BackColor
        Me.CommonDialog1.ShowDialog()
        Me.ButtonBoja.BackColor = Me.CommonDialog1.Color

    End Sub

    Private Sub ButtonNovaBoja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNovaBoja.Click
        ' The new element is not in _boje yet. It is only added when btnUnesi is pressed, so
        ' cancelling simply drops it.
        _stanjeForme = StanjeForme.eNovo
        _izabranaBoja = New BojaElementa
        txtBoja.Text = String.Empty
        ButtonBoja.BackColor = Color.White
        PromeniVidljivostKontrola(True)
    End Sub

    ''' <summary>
    ''' Fills the panel from _izabranaBoja, which has to be non-null. boje_Load and DoubleClick call
    ''' it directly.
    ''' </summary>
    Private Sub ButtonPromenaBoje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPromenaBoje.Click
        _stanjeForme = StanjeForme.ePromena
        txtBoja.Text = _izabranaBoja.Naziv
        ButtonBoja.BackColor = ColorTranslator.FromOle(_izabranaBoja.Parametar)
        PromeniVidljivostKontrola(True)
    End Sub

    ''' <summary>
    ''' True locks the list buttons and opens GroupBox1 for editing. False reverses that and clears
    ''' the inputs.
    ''' </summary>
    Private Sub PromeniVidljivostKontrola(ByVal edit As Boolean)

        ButtonNovaBoja.Enabled = Not edit
        ButtonPromenaBoje.Enabled = Not edit
        ButtonBrisanje.Enabled = Not edit
        GroupBox1.Enabled = edit

        If Not edit Then
            txtBoja.Text = String.Empty
            ButtonBoja.BackColor = SystemColors.Control
        End If


    End Sub

    Private Sub ButtonOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOdustani.Click
        ' Discards the panel contents, then re-syncs _izabranaBoja with the grid selection so a
        ' dropped new element no longer sits there.
        _stanjeForme = StanjeForme.eNedefinisano
        PromeniVidljivostKontrola(False)
        DataGridView_boje_SelectionChanged(sender, e)
    End Sub

    Private Sub DataGridView_boje_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_boje.SelectionChanged

        ' With nothing selected there is no element to edit, so the edit button is disabled.
        If DataGridView_boje.SelectedCells.Count = 0 Then
            ButtonPromenaBoje.Enabled = False
            Exit Sub
        End If

        ' Returning while a new colour is being entered keeps _izabranaBoja on the new element
        ' instead of the clicked row.
        If _stanjeForme = StanjeForme.eNovo Then Exit Sub

        If _stanjeForme <> StanjeForme.ePromena Then
            ButtonPromenaBoje.Enabled = True
        Else
            _stanjeForme = StanjeForme.ePromena
        End If

        ' _izabranaBoja follows the selected row in every state except while a new colour is
        ' being entered, and btnUnesi writes into whichever element it holds.
        _izabranaBoja = _boje(DataGridView_boje.SelectedCells.Item(0).RowIndex)

    End Sub

    Private Sub DataGridView_boje_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_boje.DoubleClick

        If DataGridView_boje.SelectedCells.Count = 0 Then Exit Sub
        ' A pending new entry is abandoned so that the selection sync below is not skipped, and
        ' then the clicked row opens for editing.
        If _stanjeForme = StanjeForme.eNovo Then _stanjeForme = StanjeForme.eNedefinisano
        DataGridView_boje_SelectionChanged(sender, e)
        ButtonPromenaBoje_Click(Nothing, Nothing)
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' Closes without any prompt, so changes held in _boje are not written.
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        Me.Close()

    End Sub

#End Region '- Forma Load

End Class
