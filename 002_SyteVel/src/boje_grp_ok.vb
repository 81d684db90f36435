' Lets the user pick a group in cmbGrp_prof and edit which colors are linked to it in GRP_OK_BOJE,
' along with each link's SIFRA_BOJE code. Colors not yet linked are cached per group in
' _dostupneBoje and shown in lstBoje. Linked colors are held as GrpProfOk objects in
' _pridruzene_boje, whose filtered view sets the grid's row count and feeds its cells through
' CellValueNeeded. The insert, remove and edit actions only change these in-memory objects and
' their states, across any number of groups. Nothing is written until btnZatvori turns each state
' into an INSERT, UPDATE or DELETE inside one transaction; btnCancel closes without writing.
Option Strict Off
Option Explicit On

Imports LorroDor.Common.BindingListViewCollection
Friend Class boje_grp_ok
    Inherits LocalizedForm
    ''' <summary>
    ''' One color-to-group link with its pending change state; ID_boje and ID_grp_ok together
    ''' identify it, as in Equals and in the WHERE clauses of the generated statements.
    ''' </summary>
    Private Class GrpProfOk

        Public Sub New(ByVal id_boje As Integer, ByVal id_grp_ok As Integer, ByVal naziv As String, ByVal sifra As String, ByVal nova As Boolean)
            _id_boje = id_boje
            _id_grp_ok = id_grp_ok
            _naziv = naziv
            _sifra = sifra
            _nova = nova
            ' Rows read from the database pass False and keep eNedefinisano, meaning there is
            ' nothing to write for them.
            If nova Then
                _stanje = eStanjeGrpProfBoje.eNova
            End If
        End Sub

        Private _id_boje As Integer
        Public ReadOnly Property ID_boje() As Integer
            Get
                Return _id_boje
            End Get
        End Property

        Private _id_grp_ok As Integer
        Public ReadOnly Property ID_grp_ok() As Integer
            Get
                Return _id_grp_ok
            End Get
        End Property

        Private _nova As Boolean
        Public ReadOnly Property Nova() As Boolean
            Get
                Return _nova
            End Get
        End Property

        Private _naziv As String
        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Private _sifra As String
        Public Property Sifra() As String
            Get
                Return _sifra
            End Get

            Set(ByVal Value As String)
                _sifra = Value
                ' Any state except eNova becomes eModifikovana, so a link not yet in the table
                ' stays an insert after its code is edited: a loaded row goes from 0 to 2, while a
                ' new row stays 1.
                _stanje = IIf((_stanje <> eStanjeGrpProfBoje.eNova), eStanjeGrpProfBoje.eModifikovana, eStanjeGrpProfBoje.eNova)
            End Set

        End Property

        ''' <summary>
        ''' Integer view of the same state, needed because the filter string built in popuniGrid
        ''' compares StanjeInt against a number.
        ''' </summary>
        Public Property StanjeInt() As Integer
            Get
                Return _stanje
            End Get

            Set(ByVal Value As Integer)
                _stanje = Value
            End Set
        End Property

        Private _stanje As eStanjeGrpProfBoje = eStanjeGrpProfBoje.eNedefinisano
        Public Property Stanje() As eStanjeGrpProfBoje
            Get
                Return _stanje
            End Get

            Set(ByVal Value As eStanjeGrpProfBoje)
                _stanje = Value
            End Set

        End Property

        Public ReadOnly Property UpdateString() As String
            Get
                ' Single quotes in the code are doubled so the value stays inside the SQL string
                ' literal; the ids are integers and are inserted as they are.
                Return String.Format("UPDATE GRP_OK_BOJE SET SIFRA_BOJE = '{0}' WHERE ID_BOJE = {1} AND ID_GRP_OK = {2}", Replace(_sifra, "'", "''"), _id_boje, _id_grp_ok)
            End Get
        End Property

        Public ReadOnly Property InsertString() As String
            Get
                ' No column list is given, so the values must follow the table's column order:
                ' group id, color id, code.
                Return String.Format("INSERT INTO GRP_OK_BOJE VALUES ({0}, {1}, '{2}')", _id_grp_ok, _id_boje, Replace(_sifra, "'", "''"))
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean

            ' Two entries are equal when both ids match, whatever their name, code or state.
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            Else
                Return ID_boje = CType(obj, GrpProfOk).ID_boje And ID_grp_ok = CType(obj, GrpProfOk).ID_grp_ok
            End If
        End Function

    End Class

    ''' <summary>
    ''' Pending change for a link. eNedefinisano means unchanged and is skipped on save; the numeric
    ''' values reach the grid filter through StanjeInt.
    ''' </summary>
    Private Enum eStanjeGrpProfBoje As Integer
        eNedefinisano = 0
        eNova = 1
        eModifikovana = 2
        eObrisana = 3
    End Enum

    ''' <summary>
    ''' Shared scratch buffer for every query built in this form.
    ''' </summary>
    Private strSQL As String
    Private unos As String

    Private komandaCom As New ADODB.Command

    Public visestrukiIndex As Integer

    ''' <summary>
    ''' Group currently being edited; set by the constructor, then overwritten from the combo's
    ''' selected pair each time the selection changes.
    ''' </summary>
    Public id_grp_ok As Integer

    ''' <summary>
    ''' Recordsets reused for every query; each Open is paired with a Close so the next Open on the
    ''' same object can run.
    ''' </summary>
    Private GridSet As New ADODB.RecordSet
    Private BojeSet As New ADODB.RecordSet

    ''' <summary>
    ''' When False, the Load handler returns at once and the form is left unpopulated.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Links for every group visited so far, with their pending states. The Filter narrows the view
    ''' to the current group, so code that needs all entries clears it first.
    ''' </summary>
    Private _pridruzene_boje As New BindingListViewCollection(Of GrpProfOk)

    ''' <summary>
    ''' Maps a group id to the colors that can still be linked to it; filled from the database once
    ''' per group, then changed only in memory by the insert and remove buttons.
    ''' </summary>
    Private _dostupneBoje As New Dictionary(Of Integer, List(Of UredjeniPar))

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Sub New(ByVal id_grp_ok As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.id_grp_ok = id_grp_ok

    End Sub

    Private Sub btnIzbaci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnIzbaci.Click

        Dim i As Integer
        For i = 0 To DataGridView_boje.SelectedRows.Count - 1
            ' Grid row indexes equal indexes into the filtered list, because popuniGrid sets the
            ' grid's row count from the filtered count.
            Dim grp_prof_boja As GrpProfOk = _pridruzene_boje(DataGridView_boje.SelectedRows.Item(i).Index)
            If grp_prof_boja Is Nothing Then Continue For
            ' An entry with color id zero is refused with a message and left unchanged.
            If grp_prof_boja.ID_boje = 0 Then
                MsgBox(Prevedi(285))
                Continue For
            End If

            ' Only marked; the entry stays in the list so a save can issue the DELETE, while
            ' popuniGrid's filter hides it.
            grp_prof_boja.Stanje = eStanjeGrpProfBoje.eObrisana
            ' The color returns to the available list, appended at the end. The key exists because
            ' popuniListuBoja has already run for the selected group.
            Dim lstBojeGrpOK As List(Of UredjeniPar) = _dostupneBoje(id_grp_ok)
            Dim nasao As Boolean = False
            'Ubacujemo vrednost u listu
            lstBojeGrpOK.Add(New UredjeniPar(grp_prof_boja.Naziv, grp_prof_boja.ID_boje))

            _dostupneBoje(id_grp_ok) = lstBojeGrpOK

        Next

        popuniListuBoja()

        'prikazujemo skup boja nad kojima se uradila promena
        popuniGrid()

        ' Both buttons stay off until a new selection in the grid or the list box enables one of
        ' them again.
        btnIzbaci.Enabled = False
        btnUnesi.Enabled = False

    End Sub

    Private Sub btnUnesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnesi.Click

        'Izbacujemo filter nad BindingListView-om da bismo imali ceo skup
        _pridruzene_boje.Filter = String.Empty

        ' The loop variable shadows the unos field, and the local lstBoje declared below shadows
        ' the list box only inside the body.
        For Each unos As UredjeniPar In lstBoje.SelectedItems

            Dim nasao As Boolean = False

            ' An entry for this color and group that was removed earlier in the session is revived
            ' instead of adding a duplicate.
            For i As Integer = 0 To _pridruzene_boje.Count - 1
                If _pridruzene_boje(i).ID_boje <> unos.Drugi Then Continue For
                If _pridruzene_boje(i).ID_grp_ok <> id_grp_ok Then Continue For
                If _pridruzene_boje(i).Stanje <> eStanjeGrpProfBoje.eObrisana Then Continue For
                ' A revived entry returns to eNova if it never existed in the table; otherwise it
                ' becomes eModifikovana, so the save rewrites its code with an UPDATE rather than
                ' deleting it.
                _pridruzene_boje(i).Stanje = IIf(_pridruzene_boje(i).Nova, eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana)
                nasao = True
                Exit For
            Next

            'Ako je dodata boja ovde, to znaci da je nova, tj.nepostojeca u bazi!
            If Not nasao Then _pridruzene_boje.Add(New GrpProfOk(unos.Drugi, id_grp_ok, unos.Prvi.ToString(), String.Empty, True))
            'Brisemo iz listBoxa
            Dim lstBoje As List(Of UredjeniPar) = _dostupneBoje(id_grp_ok)
            ' Removes the first pair with this color id from the cached list; the list box itself
            ' is rebuilt afterwards by popuniListuBoja.
            For i As Integer = 0 To lstBoje.Count - 1
                If lstBoje(i).Drugi = unos.Drugi Then
                    lstBoje.RemoveAt(i)
                    Exit For
                End If

            Next

            _dostupneBoje(id_grp_ok) = lstBoje

        Next

        ' Rebuilding the grid also reapplies the filter cleared at the top.
        popuniListuBoja()
        popuniGrid()

    End Sub

    Private Sub btnZatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZatvori.Click

        Dim imaPromena As Boolean = False

        '(Za svaki slucaj) Podesavamo filter da ne bismo dobili podskup liste!
        _pridruzene_boje.Filter = String.Empty

        'provera da li se nesto promenilo
        Dim boja_grp_prof As GrpProfOk
        ' Any entry not in eNedefinisano counts as a pending change, including entries of groups
        ' other than the one shown.
        For Each boja_grp_prof In _pridruzene_boje
            If boja_grp_prof.Stanje <> eStanjeGrpProfBoje.eNedefinisano Then
                imaPromena = True
            End If
        Next boja_grp_prof

        If imaPromena Then
            ' Answering No leaves the form open with all staged changes kept.
            If MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If

        Dim WC As New CWaitCursor

        WC.SetCursor(Nothing)

        ' Errors are cleared first because each command's success is judged afterwards only by
        ' conn.Errors.Count.
        MainFrame.DefInstance.conn.Errors.Clear()

        MainFrame.DefInstance.conn.BeginTrans()

        For Each boja_grp_prof In _pridruzene_boje
            ' Entries are written in list order inside one transaction; eNedefinisano needs no
            ' statement.
            Select Case boja_grp_prof.Stanje
                Case eStanjeGrpProfBoje.eNedefinisano

                Case eStanjeGrpProfBoje.eModifikovana
                    strSQL = boja_grp_prof.UpdateString

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        ' An update failure leaves only the loop, so control reaches the
                        ' Errors.Count check below.
                        Exit For
                    End If

                Case eStanjeGrpProfBoje.eNova
                    strSQL = boja_grp_prof.InsertString

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        ' The insert and delete cases return right after rollback, with no message
                        ' and the form left open.
                        Exit Sub
                    End If

                Case eStanjeGrpProfBoje.eObrisana
                    ' Rows are matched by both ids, as in UpdateString.
                    strSQL = "DELETE * FROM GRP_OK_BOJE WHERE ID_BOJE = " & boja_grp_prof.ID_boje
                    strSQL = strSQL & " AND ID_GRP_OK = " & boja_grp_prof.ID_grp_ok

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
            End Select

        Next boja_grp_prof

        If MainFrame.DefInstance.conn.Errors.Count = 0 Then
            MainFrame.DefInstance.conn.CommitTrans()
        Else
            MsgBox("Database error!")
            Exit Sub
        End If

        ' After a successful commit, the OpenPro list is refreshed and the form is removed from
        ' VB7Forms before closing.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        MainFrame.VB7Forms.Forms.Remove(Me)

        Me.Close()

        Return

    End Sub

    ''' <summary>
    ''' Also raised when PopuniComboGrpProf sets SelectedIndex, which is how the list and the grid
    ''' are first filled.
    ''' </summary>
    Public Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged

        If cmbGrp_prof.Items.Count = 0 Then Exit Sub

        If cmbGrp_prof.SelectedIndex >= 0 Then
            ' The pair's Drugi holds the group id.
            id_grp_ok = CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
            popuniListuBoja()
            popuniGrid()
        End If

    End Sub

    ''' <summary>
    ''' Requires a selected group in cmbGrp_prof, because every lookup reads its SelectedItem.
    ''' </summary>
    Private Sub popuniListuBoja()
        lstBoje.Items.Clear()
        Dim boja As UredjeniPar

        'Popunjavam listu omiljenih radi izbora
        If Not _dostupneBoje.ContainsKey(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi) Then
            _dostupneBoje.Add(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, New List(Of UredjeniPar))
            lstBoje.Items.Clear()

            ' The subquery keeps only colors with no link to this group; DISTINCT drops the
            ' repeats that the LEFT JOIN produces when a color is linked to several other groups.
            strSQL = "SELECT DISTINCT BOJE.ID_BOJE, BOJE.IME_BOJE "
            strSQL += "FROM BOJE LEFT JOIN GRP_OK_BOJE ON BOJE.ID_BOJE = "
            strSQL += "GRP_OK_BOJE.ID_BOJE WHERE "
            strSQL += "(((BOJE.ID_BOJE) Not In (SELECT ID_BOJE "
            strSQL += "FROM GRP_OK_BOJE WHERE GRP_OK_BOJE.ID_GRP_OK = "
            strSQL = strSQL & CStr(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi) & ")));"


            BojeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With BojeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        unos = .Fields("IME_BOJE").Value.ToString()
                        _dostupneBoje(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi).Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_boje").Value))))
                        .MoveNext()
                    Loop
                End If
            End With
            BojeSet.Close()
        End If

        ' The list box always shows the cache, so colors moved by the buttons appear or disappear
        ' without a new query.
        For Each boja In _dostupneBoje(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
            lstBoje.Items.Add(boja)
        Next

    End Sub

    ''' <summary>
    ''' Loads all groups, ordered by name, as pairs of name and id.
    ''' </summary>
    Public Sub PopuniComboGrpProf()

        cmbGrp_prof.Items.Clear()

        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK ORDER BY NAZIV_GRP_OK"

        BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("NAZIV_GRP_OK").Value.ToString()
                    cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("ID_GRP_OK").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        BojeSet.Close()

        If cmbGrp_prof.Items.Count > 0 Then
            Dim index As Int64 = 0
            ' Checks every item and selects the one whose id equals id_grp_ok, the last one if
            ' several match; if none matches, nothing is selected and the list and grid stay
            ' empty.
            While index <= cmbGrp_prof.Items.Count - 1
                If CType(cmbGrp_prof.Items(CInt(index)), UredjeniPar).Drugi = id_grp_ok Then
                    cmbGrp_prof.SelectedIndex = CInt(index)
                End If
                index = index + 1
            End While
        End If

    End Sub

    Private Sub boje_grp_prof_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Forms built with New(False) skip all setup; the other constructor keeps the default
        ' True.
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)

        DataGridView_boje.Columns.Clear()

        Dim kolona As DataGridViewColumn

        ' Column 0 shows the color name and is read-only; column 1 holds the editable code. The
        ' cell handlers below depend on this order.
        kolona = New DataGridViewTextBoxColumn
        kolona.Name = deklaracije.Prevedi(244)
        kolona.ReadOnly = True
        DataGridView_boje.Columns.Add(kolona)

        kolona = New DataGridViewTextBoxColumn
        kolona.Name = deklaracije.Prevedi(245)
        DataGridView_boje.Columns.Add(kolona)

        DataGridView_boje.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_boje.AutoResizeColumns()

        ' Selecting the current group here triggers the first fill of the list and the grid.
        PopuniComboGrpProf()

    End Sub

    Private Sub lstBoje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBoje.SelectedIndexChanged

        If (lstBoje.SelectedIndex < 0) Then Exit Sub

        btnUnesi.Enabled = True

    End Sub

    ''' <summary>
    ''' Merges the selected group's stored links into _pridruzene_boje and shows that group's
    ''' entries that are not marked deleted.
    ''' </summary>
    Private Sub popuniGrid()

        If (cmbGrp_prof.SelectedIndex < 0) Then Exit Sub

        'Prvo izvlacimo spisak vec pridruzenih boja
        strSQL = "SELECT BOJE.IME_BOJE, GRP_OK_BOJE.SIFRA_BOJE, GRP_OK_BOJE.ID_BOJE FROM "
        strSQL += "BOJE INNER JOIN GRP_OK_BOJE ON BOJE.ID_BOJE = "
        strSQL += "GRP_OK_BOJE.ID_BOJE WHERE GRP_OK_BOJE.ID_GRP_OK = "
        strSQL += CStr(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)

        Dim id As Integer
        Dim boja, b, nova As GrpProfOk

        'Izbacujemo filter nad BindingListView-om da bismo imali ceo skup
        _pridruzene_boje.Filter = String.Empty

        GridSet.Open(strSQL, MainFrame.DefInstance.conn)

        With GridSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do While Not .EOF
                    id = CInt(.Fields("ID_BOJE").Value)
                    boja = Nothing
                    ' Entries already loaded are kept as they are, so edits and removals staged
                    ' earlier survive a reload or a switch back to this group; only unseen rows
                    ' are added, in the unchanged state.
                    For Each b In _pridruzene_boje
                        If b.ID_boje = id And CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi = b.ID_grp_ok Then
                            boja = b
                            Exit For
                        End If
                    Next b
                    If Not boja Is Nothing Then
                        'Ova boja je vec bila preuzeta iz baze
                    Else
                        nova = New GrpProfOk(id, CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, .Fields("IME_BOJE").Value.ToString(), .Fields("SIFRA_BOJE").Value.ToString(), False)
                        _pridruzene_boje.Add(nova)
                    End If
                    .MoveNext()
                Loop
            End If
        End With

        GridSet.Close()

        ' Clears the selection one row at a time so no old selection points at rows of the rebuilt
        ' view.
        While DataGridView_boje.SelectedRows.Count > 0
            DataGridView_boje.Rows(DataGridView_boje.SelectedRows(0).Index).Selected = False
        End While

        'Vracamo filter da se prikazu samo podaci koje zelim
        _pridruzene_boje.Filter = String.Format("ID_grp_ok = {0} AND StanjeInt != {1}", CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, CInt(eStanjeGrpProfBoje.eObrisana))

        ' The row count follows the filtered count; cell contents are supplied by CellValueNeeded.
        DataGridView_boje.RowCount = _pridruzene_boje.Count

        DataGridView_boje.Update()
        DataGridView_boje.Refresh()

        DataGridView_boje.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_boje.AutoResizeColumns()

    End Sub


    Private Sub DataGridView_boje_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_boje.CellValueNeeded

        ' Rows outside the filtered list get no value.
        If e.RowIndex < 0 Or e.RowIndex >= _pridruzene_boje.Count Then Exit Sub

        Dim boja As GrpProfOk = _pridruzene_boje(e.RowIndex)

        If boja Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case 0 ' naziv
                e.Value = boja.Naziv
            Case 1 ' sifra
                e.Value = boja.Sifra
            Case Else
                ' Do nothing.
        End Select
    End Sub

    Private Sub DataGridView_boje_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_boje.CellValueChanged

        If e.RowIndex < 0 Or e.RowIndex >= _pridruzene_boje.Count Then Exit Sub

        Dim boja As GrpProfOk = _pridruzene_boje(e.RowIndex)

        If boja Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case 0
                'nothing
            Case 1
                ' sifra
                boja.Sifra = CType(DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue, String)
            Case Else
                ' Do nothing.
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Staged changes are discarded; nothing is written to the database.
        MyBase.DialogResult = System.Windows.Forms.DialogResult.Cancel
        MainFrame.VB7Forms.Forms.Remove(Me)
        MyBase.Close()
    End Sub

    Private Sub DataGridView_boje_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_boje.CellValidating

    End Sub

    Private Sub DataGridView_boje_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView_boje.SelectionChanged

        ' Selecting grid rows enables removal and disables insertion; an empty selection leaves
        ' both buttons as they were.
        If DataGridView_boje.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        btnIzbaci.Enabled = True
        btnUnesi.Enabled = False

    End Sub
End Class
