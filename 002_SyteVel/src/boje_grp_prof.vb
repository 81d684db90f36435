' Lets the user choose which colours belong to a group from GRP_PROF, mark them as neutral, basic
' or standard, give each a code, and save everything in one database transaction. Loaded and added
' assignments are kept in memory as GrpProfBoje entries, each with a state: unchanged, new,
' modified or removed. The grid shows the current group's entries that are not removed, and a list
' box shows the colours still free for that group, cached per group. Adding and removing only move
' colours between these two structures, so edits survive switching groups. Only btnZatvori writes
' to the database, running INSERT, UPDATE or DELETE statements according to each entry's state.
Option Strict Off
Option Explicit On
Imports ADODB
Imports LorroDor.Common.BindingListViewCollection

Partial Friend Class boje_grp_prof
    Inherits LocalizedForm

    ''' <summary>
    ''' Shared scratch text: strSQL holds the statement being built and unos holds a name read from
    ''' a recordset. Every method overwrites them, so neither keeps a value between calls.
    ''' </summary>
    Private strSQL As String
    Private unos As String

    ''' <summary>
    ''' One Command object serves every statement in the save. Its ActiveConnection is set again
    ''' before each Execute.
    ''' </summary>
    Private komandaCom As New Command
    Public visestrukiIndex As Integer
    ''' <summary>
    ''' Id of the group being edited. New(Integer) sets it so PopuniComboGrpProf can preselect that
    ''' group, and selecting a combo item replaces it. btnIzbaci and btnUnesi use it as the key into
    ''' _dostupneBoje.
    ''' </summary>
    Public id_grp_prof As Integer
    ''' <summary>
    ''' GridSet is opened only by popuniGrid, and BojeSet by every other query. Each method opens
    ''' and closes its recordset before returning, so a recordset must be closed before it is opened
    ''' again.
    ''' </summary>
    Private GridSet As New Recordset
    Private BojeSet As New Recordset
    ''' <summary>
    ''' Starts True, and only New(Boolean) can set it False. When it is False, the Load handler
    ''' returns before building columns or filling the combo.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' id_grp_prof is left at 0 here, so PopuniComboGrpProf preselects an item only if some group
    ''' has id 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' The given id is matched against the combo items when Load calls PopuniComboGrpProf, and that
    ''' match selects the group shown first.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.id_grp_prof = id_grp_prof
    End Sub

#Region "Members"

    ''' <summary>
    ''' Save states for an assignment. eNedefinisano means unchanged since it was loaded, and
    ''' btnZatvori picks INSERT, UPDATE or DELETE from the other three.
    ''' </summary>
    Private Enum eStanjeGrpProfBoje
        eNedefinisano = 0
        eNova = 1
        eModifikovana = 2
        eObrisana = 3
    End Enum

    ''' <summary>
    ''' One colour assigned to one group, with its flags and code. The setters of the editable
    ''' properties record a change in _stanje, and UpdateString and InsertString turn the current
    ''' values into SQL text for btnZatvori.
    ''' </summary>
    Private Class GrpProfBoje
        Public Sub New(ByVal id_boje As Integer, ByVal id_grp_prof As Integer, _
                       ByVal naziv As String, ByVal sifra As String, _
                       ByVal osnovna As Boolean, ByVal neutralna As Boolean, ByVal nova As Boolean, ByVal standardna As Boolean)
            _id_boje = id_boje
            _id_grp_prof = id_grp_prof
            _naziv = naziv
            _sifra = sifra
            _osnovna = osnovna
            _neutralna = neutralna
            _standardna = standardna
            _nova = nova
            ' Entries created by btnUnesi pass nova True and start as eNova. Entries read by
            ' popuniGrid pass False and keep the default eNedefinisano.
            If nova = True Then
                _stanje = eStanjeGrpProfBoje.eNova
            End If
        End Sub

        Private _id_boje As Integer
        Private _id_grp_prof As Integer
        Private _naziv As String
        Private _sifra As String
        Private _osnovna As Boolean
        Private _neutralna As Boolean
        Private _standardna As Boolean
        Private _stanje As eStanjeGrpProfBoje = eStanjeGrpProfBoje.eNedefinisano
        Private _nova As Boolean

        Public ReadOnly Property Nova() As Boolean
            Get
                Return _nova
            End Get
        End Property

        Public ReadOnly Property ID_boje() As Integer
            Get
                Return _id_boje
            End Get
        End Property

        Public ReadOnly Property ID_grp_prof() As Integer
            Get
                Return _id_grp_prof
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public Property Sifra() As String
            Get
                Return _sifra
            End Get
            Set(ByVal value As String)
                _sifra = value
                ' An entry still waiting for its INSERT stays eNova, so the INSERT carries the new
                ' value. Any other state becomes eModifikovana. For example, a loaded entry in
                ' eNedefinisano whose code is edited becomes eModifikovana and is saved by UPDATE.
                _stanje = IIf(_stanje <> eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana, eStanjeGrpProfBoje.eNova)
            End Set
        End Property

        Public Property OsnovnaBoja() As Boolean
            Get
                Return _osnovna
            End Get
            Set(ByVal value As Boolean)
                _osnovna = value
                _stanje = IIf(_stanje <> eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana, eStanjeGrpProfBoje.eNova)
            End Set
        End Property

        Public Property NeutralnaBoja() As Boolean
            Get
                Return _neutralna
            End Get
            Set(ByVal value As Boolean)
                _neutralna = value
                _stanje = IIf(_stanje <> eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana, eStanjeGrpProfBoje.eNova)
            End Set
        End Property

        Public Property StandardnaBoja() As Boolean
            Get
                Return _standardna
            End Get
            Set(ByVal value As Boolean)
                _standardna = value
                _stanje = IIf(_stanje <> eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana, eStanjeGrpProfBoje.eNova)
            End Set
        End Property

        ''' <summary>
        ''' Integer view of _stanje. The filter string built in popuniGrid compares StanjeInt
        ''' against the integer value of eObrisana.
        ''' </summary>
        Public Property StanjeInt() As Integer
            Get
                Return CType(_stanje, Integer)
            End Get
            Set(ByVal value As Integer)
                _stanje = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the flag setters, this sets the state directly with no transition rule. btnIzbaci
        ''' and btnUnesi use it to mark and revive entries.
        ''' </summary>
        Public Property Stanje() As eStanjeGrpProfBoje
            Get
                Return _stanje
            End Get
            Set(ByVal value As eStanjeGrpProfBoje)
                _stanje = value
            End Set
        End Property

        ''' <summary>
        ''' The code has each single quote doubled, and each flag is written as 1 or 0. For example,
        ''' code A'1 with only OSNOVNA set gives SIFRA_BOJE = 'A''1', OSNOVNA = 1, NEUTRAL = 0,
        ''' STANDARDNA = 0, for the row keyed by this colour and group.
        ''' </summary>
        Public ReadOnly Property UpdateString() As String
            Get
                Return String.Format("UPDATE GRP_PROF_BOJE SET SIFRA_BOJE = '{0}', OSNOVNA = {1}, NEUTRAL = {2}, STANDARDNA = {3}" + _
                                     " WHERE ID_BOJE = {4} AND ID_GRP_PROF = {5}", _
                                     Replace(_sifra, "'", "''"), IIf(_osnovna, 1, 0), IIf(_neutralna, 1, 0), IIf(_standardna, 1, 0), _id_boje, _id_grp_prof)
            End Get
        End Property

        ''' <summary>
        ''' No column list is given, so the values fill GRP_PROF_BOJE in its column order. The order
        ''' here has to follow the table's layout, with the group id first, then the colour id, then
        ''' the quoted code.
        ''' </summary>
        Public ReadOnly Property InsertString() As String
            Get
                Return String.Format("INSERT INTO GRP_PROF_BOJE VALUES ({0}, {1}, '{2}', 1, 1, 1, 1, 1, 1, {3}, 0 , {4}, 1, {5})", _
                                     _id_grp_prof, _id_boje, Replace(_sifra, "'", "''"), IIf(_osnovna, 1, 0), IIf(_neutralna, 1, 0), IIf(_standardna, 1, 0))
            End Get
        End Property

        ''' <summary>
        ''' Two entries are equal when both the colour id and the group id match. Name, code, flags
        ''' and state play no part.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            Else
                Return Me.ID_boje = CType(obj, GrpProfBoje).ID_boje And Me.ID_grp_prof = CType(obj, GrpProfBoje).ID_grp_prof
            End If
        End Function

    End Class

    ''' <summary>
    ''' Entries for every group visited during this session, including removed ones. popuniGrid
    ''' filters the collection to the current group, and grid row indexes refer to that filtered
    ''' view.
    ''' </summary>
    Private _pridruzene_boje As New BindingListViewCollection(Of GrpProfBoje)

    ''' <summary>
    ''' Colours not assigned to a group, keyed by group id. popuniListuBoja fills a key the first
    ''' time its group is shown, and btnIzbaci and btnUnesi edit the list afterwards, so the
    ''' database is queried only once per group.
    ''' </summary>
    Private _dostupneBoje As New Generic.Dictionary(Of Integer, Generic.List(Of UredjeniPar))

#End Region

    ''' <summary>
    ''' Marks each selected grid row as removed and puts its colour back into the current group's
    ''' available list, then redraws both controls.
    ''' </summary>
    Private Sub btnIzbaci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnIzbaci.Click
        Dim i As Integer
        Dim grupa As GrpProfBoje

        For i = 0 To DataGridView_boje.SelectedRows.Count - 1
            ' The grid row index is used directly on the collection, which only works because the
            ' filtered view and the grid rows are in the same order.
            grupa = _pridruzene_boje.Item(DataGridView_boje.SelectedRows.Item(i).Index)
            If grupa Is Nothing Then Continue For
            ' Rows with colour id 0 and neutral rows stay in place and only show the messages
            ' Prevedi(285) and Prevedi(1177).
            If grupa.ID_boje = 0 Then
                MsgBox(Prevedi(285))
            ElseIf grupa.NeutralnaBoja Then
                MsgBox(Prevedi(1177))
            Else
                ' Only the state changes here. The filter hides the row once popuniGrid runs, and
                ' the database rows are deleted when btnZatvori saves.
                grupa.Stanje = eStanjeGrpProfBoje.eObrisana

                ' This assumes popuniListuBoja has already created the key for id_grp_prof, which
                ' happens whenever a group is selected. A missing key would raise
                ' KeyNotFoundException.
                Dim ID As Generic.List(Of UredjeniPar) = _dostupneBoje(id_grp_prof)
                Dim Pronadjeno As Boolean = False
                ' The colour is appended to the end of the list, so it shows last rather than at
                ' its original query position.
                ID.Add(New UredjeniPar(grupa.Naziv, grupa.ID_boje))
                _dostupneBoje(id_grp_prof) = ID
            End If
        Next

        ' popuniListuBoja redraws the list from the edited cache, and popuniGrid reapplies the
        ' filter so the removed rows disappear.
        popuniListuBoja()
        popuniGrid()

        ' Both buttons stay disabled until the user selects something again in the list or the
        ' grid.
        btnIzbaci.Enabled = False
        btnUnesi.Enabled = False
    End Sub

    ''' <summary>
    ''' Assigns each colour selected in the list to the current group, either by reviving an entry
    ''' removed earlier or by adding a new one, and then takes that colour out of the available
    ''' list.
    ''' </summary>
    Private Sub btnUnesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnesi.Click
        Dim i As Integer
        Dim j As Integer

        ' Removed entries are hidden by the grid filter, so the filter is cleared first to let the
        ' scan below find them.
        _pridruzene_boje.Filter = String.Empty

        For Each red As UredjeniPar In lstBoje.SelectedItems
            Dim postoji As Boolean = False

            For i = 0 To _pridruzene_boje.Count - 1
                If _pridruzene_boje.Item(i).ID_boje = red.Drugi AndAlso _pridruzene_boje.Item(i).ID_grp_prof = id_grp_prof AndAlso _pridruzene_boje.Item(i).Stanje = eStanjeGrpProfBoje.eObrisana Then
                    ' A colour loaded from the database that was removed and then added back
                    ' becomes eModifikovana, so it is saved with UPDATE rather than a second
                    ' INSERT. A colour added in this session returns to eNova.
                    _pridruzene_boje.Item(i).Stanje = IIf(_pridruzene_boje.Item(i).Nova, eStanjeGrpProfBoje.eNova, eStanjeGrpProfBoje.eModifikovana)
                    postoji = True
                    Exit For
                End If
            Next

            ' A colour not found among removed entries gets a fresh entry: nova is True so it
            ' starts in eNova, the code is empty and all three flags are False.
            If postoji = False Then
                _pridruzene_boje.Add(New GrpProfBoje(red.Drugi, id_grp_prof, red.Prvi.ToString, String.Empty, False, False, True, False))
            End If

            ' Only the first list entry with this colour id is removed. That is enough because
            ' each id is added at most once per group.
            Dim listTemp As Generic.List(Of UredjeniPar) = _dostupneBoje(id_grp_prof)
            For j = 0 To listTemp.Count - 1
                If listTemp.Item(j).Drugi = red.Drugi Then
                    listTemp.RemoveAt(j)
                    Exit For
                End If
            Next
            _dostupneBoje(id_grp_prof) = listTemp
        Next

        ' popuniGrid reapplies the filter that was cleared above, so the grid again shows only
        ' this group's entries that are not removed.
        popuniListuBoja()
        popuniGrid()
    End Sub

    ''' <summary>
    ''' Saves every pending change across all visited groups inside one transaction, then refreshes,
    ''' unregisters and closes the form.
    ''' </summary>
    Private Sub btnZatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZatvori.Click
        Dim pitanjeOdstampano As Boolean = False
        _pridruzene_boje.Filter = String.Empty
        For Each grupa As GrpProfBoje In _pridruzene_boje
            ' Any entry that is not eNedefinisano counts as a change. If nothing changed, no
            ' question is asked and the loop below runs no statements.
            If Not grupa.Stanje = eStanjeGrpProfBoje.eNedefinisano Then
                pitanjeOdstampano = True
            End If
        Next
        If pitanjeOdstampano Then
            ' Answering No returns before the transaction starts, which leaves the form open with
            ' all edits kept in memory.
            If MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Return
            End If
        End If

        Dim Wait As New CWaitCursor
        ' Set wait cursor.
        Wait.SetCursor(Nothing)
        ' clear any errors that may have occurred during processing
        MainFrame.DefInstance.conn.Errors.Clear()
        'start the transaction
        MainFrame.DefInstance.conn.BeginTrans()

        ' Iterates the unfiltered collection, so entries from every visited group are saved, not
        ' only those of the group shown.
        For Each grupa As GrpProfBoje In _pridruzene_boje
            Select Case grupa.Stanje
                ' Unchanged entries need no statement.
                Case eStanjeGrpProfBoje.eNedefinisano
                Case eStanjeGrpProfBoje.eModifikovana
                    'izvrsavam neophodni UPDATE
                    strSQL = grupa.UpdateString

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        ' Exit For, rather than Exit Sub, lets control reach the final check,
                        ' which shows the error message and closes the form.
                        Exit For
                    End If
                ' A new assignment inserts its GRP_PROF_BOJE row first, then adds price rows for
                ' the colour in the group's related tables. Each step rolls back and leaves the
                ' method on error.
                Case eStanjeGrpProfBoje.eNova
                    '   INSERT EXECUTE STATEMENT
                    strSQL = grupa.InsertString

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    Dim id_oj_prof As Integer = 0
                    ' ORDER BY ASC and reading only the first record take the lowest OJ_PROF id in
                    ' the group. If the group has none, the value stays 0.
                    strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF= " & grupa.ID_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                    BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With BojeSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            id_oj_prof = Integer.Parse(.Fields("id_oj_prof").Value)
                        End If
                    End With
                    BojeSet.Close()

                    ' INSERT … SELECT adds one row for each GL_PROF of the group. CENA is 0, and
                    ' the same id_oj_prof goes into all six ID_OJ columns. If the group has no
                    ' GL_PROF rows, nothing is inserted and no error is raised.
                    strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                    strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                    strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                    strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                    strSQL = strSQL & "SELECT ID_GL_PROF, " & grupa.ID_boje & " , 0,"
                    strSQL = strSQL & "6000," & id_oj_prof
                    strSQL = strSQL & ",0, " & id_oj_prof
                    strSQL = strSQL & ",0, " & id_oj_prof
                    strSQL = strSQL & ",6000," & id_oj_prof
                    strSQL = strSQL & ",0," & id_oj_prof
                    strSQL = strSQL & ",0," & id_oj_prof
                    strSQL = strSQL & ", 0,0 FROM GL_PROF WHERE ID_GRP_PROF = " & grupa.ID_grp_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' One BOJE_DOD_PROF row per DOD_PROF of the group, with price 0 and special
                    ' colour 0.
                    strSQL = "INSERT INTO BOJE_DOD_PROF ( ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                    strSQL = strSQL & " SELECT ID_DOD_PROF, " & grupa.ID_boje & ", 0, 0  "
                    strSQL = strSQL & " FROM DOD_PROF WHERE ID_GRP_PROF = " & grupa.ID_grp_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' One BOJE_KITLAJSNA row per KITLAJSNA of the group, with price 0 and discount
                    ' group 0.
                    strSQL = "INSERT INTO BOJE_KITLAJSNA (ID_KITLAJSNE, ID_BOJE, CENA, RABATNA_GRUPA) "
                    strSQL = strSQL & "SELECT ID_KITLAJSNE, " & grupa.ID_boje
                    strSQL = strSQL & ", 0, 0 FROM KITLAJSNA WHERE ID_GRP_PROF = " & grupa.ID_grp_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' The weight-group insert below runs only when the group has at least one
                    ' TEZ_GRUPE row.
                    Dim postojiTezinskaGrupa As Integer = 0
                    'provera da li postoje tezinske grupe
                    strSQL = "SELECT COUNT(ID_TG) AS BROJ FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & grupa.ID_grp_prof
                    BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With BojeSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            postojiTezinskaGrupa = Integer.Parse(.Fields("BROJ").Value)
                        End If
                    End With
                    BojeSet.Close()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    'ako postoji bar jedna tezinska grupa
                    If postojiTezinskaGrupa > 0 Then
                        'prvo sacuvati boje neto
                        strSQL = "INSERT INTO TEZ_GRUPE_BOJE (ID_TG, ID_BOJE, CENA_KG ) "
                        ' The source of the SELECT is TEZ_GRUPE_BOJE itself, so only weight groups
                        ' that already have at least one colour row receive a row for this colour.
                        ' For example, if the group has weight groups 4 and 9 but only 4 has
                        ' colours, a single row is inserted, for group 4.
                        strSQL = strSQL & "SELECT DISTINCT ID_TG, " & grupa.ID_boje
                        strSQL = strSQL & ", 0 FROM TEZ_GRUPE_BOJE WHERE ID_TG IN "
                        strSQL = strSQL & "( SELECT DISTINCT ID_TG FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & " )"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'desila se greska, rollback-ujem sve promene
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If

                ' A removal deletes the colour's rows from the dependent tables before the
                ' GRP_PROF_BOJE row, each limited to tables reached through this group. The checks
                ' on IZVODJENJA and IZVODJENJA_ROLETNE have to run before those tables are
                ' cleaned, or they would find nothing.
                Case eStanjeGrpProfBoje.eObrisana
                    '   DELETE
                    '   BAZNA JE DELETOVAN pa mi KASKADNO RADIMO BRISANJA PODTABELA
                    Dim izracunajIzvodjenja As Boolean

                    ' BOJE_PROF_OJ
                    strSQL = "DELETE * FROM BOJE_PROF_OJ WHERE (ID_BOJE = " & grupa.ID_boje
                    ' A row is removed when this colour is either its main colour or its special
                    ' colour, within the group's GL_PROF entries. BOJE_GUMA and BOJE_DOD_PROF
                    ' below use the same pair of columns.
                    strSQL = strSQL & " OR ID_SPEC_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GL_PROF IN ( SELECT ID_GL_PROF FROM GL_PROF "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' BOJE_KITLAJSNA
                    strSQL = "DELETE * FROM BOJE_KITLAJSNA WHERE ID_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & " AND ID_KITLAJSNE IN ( SELECT ID_KITLAJSNE FROM KITLAJSNA "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' BOJE_GUME
                    strSQL = "DELETE * FROM BOJE_GUMA WHERE (ID_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_SPEC_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GUME IN ( SELECT ID_GUME FROM SIS_GUMA "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' BOJE_DOD_PROF
                    strSQL = "DELETE * FROM BOJE_DOD_PROF WHERE (ID_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_SPEC_BOJE = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_DOD_PROF IN ( SELECT ID_DOD_PROF FROM DOD_PROF "
                    strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' IZVODJENJA_SISTEMA
                    izracunajIzvodjenja = False
                    ' RAMOVI
                    strSQL = "SELECT * FROM IZVODJENJA WHERE ("
                    ' This only checks whether any IZVODJENJA row of the group uses the colour in
                    ' one of its colour columns. The matching rows themselves are deleted further
                    ' down.
                    strSQL = strSQL & "BOJA_RAMA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_PRAGA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_STUBA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_RAMA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_KITLAJSNI = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_STAKLA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_SPROSNI = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_STUBA_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_DODATNIH_ELEMENATA = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GRP_PROF = " & grupa.ID_grp_prof

                    BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With BojeSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            izracunajIzvodjenja = True
                        End If
                    End With
                    BojeSet.Close()
                    ' When any such row exists, every IZVODJENJA_SISTEMA row of the group's
                    ' SIS_RAM (type 0), SIS_KRILO (type 1) and SIS_STAKLO (type 2) systems is
                    ' deleted, not just rows that involve this colour.
                    If izracunajIzvodjenja Then
                        strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 0 AND "
                        strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_RAM FROM SIS_RAM "
                        strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'desila se greska, rollback-ujem sve promene
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                        ' KRILA
                        strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 1 AND "
                        strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_KRILO FROM SIS_KRILO "
                        strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'desila se greska, rollback-ujem sve promene
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If

                        ' STAKLA
                        strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 2 AND "
                        strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_STAKLA FROM SIS_STAKLO "
                        strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'desila se greska, rollback-ujem sve promene
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If

                    ' The flag is reused for the IZVODJENJA_ROLETNE check, so it is reset here.
                    izracunajIzvodjenja = False
                    '   IZVODJENJA_ROLETNE
                    strSQL = "SELECT * FROM IZVODJENJA_ROLETNE WHERE "
                    strSQL = strSQL & "(ID_BOJE_LAMELICE = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_PRVE_LAMELICE= " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_GUME = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_KUTIJE_SPOLJA = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_KUTIJE_IZNUTRA = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_KUTIJE_GORE = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_KUTIJE_DOLE = " & grupa.ID_boje
                    strSQL = strSQL & " OR ID_BOJE_SPOJNICE =" & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GRP_PROF = " & grupa.ID_grp_prof

                    BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With BojeSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            izracunajIzvodjenja = True
                        End If
                    End With
                    BojeSet.Close()
                    ' A match deletes every IZVODJENJA_SISTEMA row of type 3 for the group's
                    ' SIS_ROLETNE systems.
                    If izracunajIzvodjenja Then
                        strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE TIP_SISTEMA = 3 AND "
                        strSQL = strSQL & "ID_SISTEMA IN (SELECT ID_SIS_ROLETNE FROM SIS_ROLETNE "
                        strSQL = strSQL & "WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'desila se greska, rollback-ujem sve promene
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If

                    '   IZVODJENJA
                    strSQL = "DELETE * FROM IZVODJENJA WHERE ("
                    ' This runs after the check above has already read these rows, so deleting
                    ' them here does not affect which IZVODJENJA_SISTEMA rows were cleared.
                    strSQL = strSQL & "BOJA_RAMA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_PRAGA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_STUBA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_RAMA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_KITLAJSNI = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_GUME_STAKLA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_SPROSNI = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_STUBA_KRILA = " & grupa.ID_boje
                    strSQL = strSQL & "OR BOJA_DODATNIH_ELEMENATA = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GRP_PROF = " & grupa.ID_grp_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' This delete also matches the two VODJICE columns, which are not part of the
                    ' IZVODJENJA_ROLETNE check above.
                    strSQL = "DELETE * FROM IZVODJENJA_ROLETNE WHERE ("
                    strSQL = strSQL & "ID_BOJE_KUTIJE_SPOLJA = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_KUTIJE_IZNUTRA = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_KUTIJE_GORE = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_KUTIJE_DOLE = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_LAMELICE = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_PRVE_LAMELICE = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_VODJICE_KRAJEVA = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_VODJICE_PODELA = " & grupa.ID_boje
                    strSQL = strSQL & "OR ID_BOJE_GUME = " & grupa.ID_boje
                    strSQL = strSQL & ") AND ID_GRP_PROF = " & grupa.ID_grp_prof


                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    '   GRP_PROF_BOJE
                    strSQL = "DELETE * FROM GRP_PROF_BOJE WHERE ID_BOJE = " & grupa.ID_boje
                    ' Errors from this statement are caught by the check that follows the Select
                    ' Case.
                    strSQL = strSQL & " AND ID_GRP_PROF = " & grupa.ID_grp_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    ' TEZ_GRUPE_BOJE
                    Dim obrisanaTezinska As Integer = 0
                    'provera da li postoje tezinske grupe
                    strSQL = "SELECT COUNT(ID_TG) AS BROJ FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & grupa.ID_grp_prof
                    BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With BojeSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            obrisanaTezinska = Integer.Parse(.Fields("BROJ").Value)
                        End If
                    End With
                    BojeSet.Close()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'desila se greska, rollback-ujem sve promene
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    'ako postoji bar jedna tezinska grupa
                    If obrisanaTezinska > 0 Then
                        ' The colour is removed only from weight groups that belong to this group.
                        strSQL = "DELETE * FROM TEZ_GRUPE_BOJE WHERE ID_BOJE = " & grupa.ID_boje
                        strSQL = strSQL & " AND ID_TG IN ( SELECT ID_TG FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & grupa.ID_grp_prof & ")"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                    End If

            End Select

            ' Also catches errors from statements that have no check right after them, such as the
            ' last deletes of a removal.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                'desila se greska, rollback-ujem sve promene
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit For
            End If


        Next

        ' The commit happens only if no statement left an error. The paths that roll back and use
        ' Exit Sub never reach this point and show no message.
        If MainFrame.DefInstance.conn.Errors.Count() = 0 Then
            'ako nema greski, onda radim commit
            MainFrame.DefInstance.conn.CommitTrans()
        Else
            'ispis greske
            MsgBox("Database error!")
        End If

        ' Runs after both a commit and a rolled-back save that ended with Exit For.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        ' Undoes the registration made in the Load handler.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switching groups keeps all in-memory edits. The handler only loads the new group's list and
    ''' grid, which add to the shared structures.
    ''' </summary>
    Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged
        If cmbGrp_prof.Items.Count = 0 Then
            Exit Sub
        End If

        If cmbGrp_prof.SelectedIndex >= 0 Then

            id_grp_prof = CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
            popuniListuBoja()
            popuniGrid()
        End If
    End Sub

    ''' <summary>
    ''' Shows the colours still free for the selected group, querying the database only the first
    ''' time that group is shown.
    ''' </summary>
    Private Sub popuniListuBoja()
        lstBoje.Items.Clear()

        Dim redosled As UredjeniPar

        ' The key is created before the query runs, so a group with no free colours is still
        ' cached, as an empty list.
        If _dostupneBoje.ContainsKey(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi) = False Then
            _dostupneBoje.Add(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, New Generic.List(Of UredjeniPar))
            lstBoje.Items.Clear()
            ' The NOT IN subquery leaves out colours already assigned to the group. DISTINCT folds
            ' the duplicates that the LEFT JOIN creates: a colour assigned to groups 2 and 5 joins
            ' twice, but it is listed once when group 3 is shown.
            strSQL = "SELECT DISTINCT BOJE.ID_BOJE, BOJE.IME_BOJE "
            strSQL = strSQL & "FROM BOJE LEFT JOIN GRP_PROF_BOJE ON BOJE.ID_BOJE = "
            strSQL = strSQL & "GRP_PROF_BOJE.ID_BOJE WHERE "
            strSQL = strSQL & "(((BOJE.ID_BOJE) Not In (SELECT ID_BOJE "
            strSQL = strSQL & "FROM GRP_PROF_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = "
            strSQL = strSQL & CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi & ")));"

            BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With BojeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do
                        unos = .Fields("IME_BOJE").Value.ToString()
                        _dostupneBoje.Item(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi).Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_boje").Value)))
                        .MoveNext()
                    Loop Until .EOF()
                End If
            End With

            BojeSet.Close()
        End If

        ' The list always comes from the cache, which also holds the edits made by btnIzbaci and
        ' btnUnesi.
        For Each redosled In _dostupneBoje.Item(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
            lstBoje.Items.Add(redosled)
        Next

    End Sub

    ''' <summary>
    ''' Fills the combo with every group, ordered by name, and selects the item whose id equals
    ''' id_grp_prof.
    ''' </summary>
    Public Sub PopuniComboGrpProf()
        Dim i As Long

        cmbGrp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF ORDER BY IME_GRP_PROF"

        BojeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString()
                    cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop Until .EOF()
            End If
        End With

        BojeSet.Close()

        If cmbGrp_prof.Items.Count > 0 Then
            ' If several items match, the last one wins. Setting SelectedIndex fires
            ' cmbGrp_prof_SelectedIndexChanged, which fills the list and the grid. If nothing
            ' matches, both stay empty until the user picks a group.
            For i = 0 To cmbGrp_prof.Items.Count - 1
                If CType(cmbGrp_prof.Items.Item(i), UredjeniPar).Drugi = id_grp_prof Then
                    cmbGrp_prof.SelectedIndex = i
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Builds the grid columns and fills the combo, unless the form was created with loadForm
    ''' False.
    ''' </summary>
    Private Sub boje_grp_prof_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)
        ' The form is registered here and removed from the list in btnZatvori_Click.
        MainFrame.VB7Forms.Forms.Add(Me)
        DataGridView_boje.Columns.Clear()
        ' Column positions 0 to 4 are name, neutral, basic, standard and code. CellValueNeeded,
        ' CellValueChanged and CellValidating address cells by these indexes, so the order must
        ' not change. Only the name column is read-only.
        Dim column As DataGridViewColumn = New DataGridViewTextBoxColumn
        column.Name = Prevedi(244)
        column.ReadOnly = True
        DataGridView_boje.Columns.Add(column)
        column = New DataGridViewCheckBoxColumn(False)
        column.Name = Prevedi(1144)
        DataGridView_boje.Columns.Add(column)
        column = New DataGridViewCheckBoxColumn(False)
        column.Name = Prevedi(1105)
        DataGridView_boje.Columns.Add(column)
        column = New DataGridViewCheckBoxColumn(False)
        column.Name = Prevedi(525)
        DataGridView_boje.Columns.Add(column)
        column = New DataGridViewTextBoxColumn
        column.Name = Prevedi(245)
        DataGridView_boje.Columns.Add(column)
        DataGridView_boje.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_boje.AutoResizeColumns()


        ' Called last, because selecting a group fills the grid, which needs the columns created
        ' above.
        PopuniComboGrpProf()
    End Sub

    ''' <summary>
    ''' Adding is enabled as soon as a list item is selected. btnUnesi itself works with the whole
    ''' multi-selection.
    ''' </summary>
    Private Sub lstBoje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstBoje.SelectedIndexChanged
        If lstBoje.SelectedIndex < 0 Then
            Exit Sub
        End If

        btnUnesi.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds the selected group's database assignments that are not yet in memory, then filters the
    ''' collection to that group and sizes the grid to the filtered count.
    ''' </summary>
    Private Sub popuniGrid()
        Dim idBoje As Integer
        Dim upozorenje As Boolean
        Dim osnovna As Boolean
        Dim neutralna As Boolean
        Dim standardna As Boolean
        Dim postojecaGrupa As GrpProfBoje
        Dim novaGrupa As GrpProfBoje

        ' Without a selected group there is no key for the query or the filter.
        If cmbGrp_prof.SelectedIndex < 0 Then Exit Sub

        strSQL = "SELECT BOJE.IME_BOJE, GRP_PROF_BOJE.OSNOVNA, GRP_PROF_BOJE.NEUTRAL, GRP_PROF_BOJE.SIFRA_BOJE, "
        strSQL = strSQL & "GRP_PROF_BOJE.STANDARDNA, GRP_PROF_BOJE.ID_BOJE FROM "
        strSQL = strSQL & "BOJE INNER JOIN GRP_PROF_BOJE ON BOJE.ID_BOJE = "
        strSQL = strSQL & "GRP_PROF_BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi

        _pridruzene_boje.Filter = String.Empty
        GridSet.Open(strSQL, MainFrame.DefInstance.conn)
        With GridSet

            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Any non-zero stored value counts as True, so both 1 and -1 read as set.
                    upozorenje = IIf(CInt(.Fields("NEUTRAL").Value) = 0, False, True)
                    osnovna = IIf(CInt(.Fields("OSNOVNA").Value) = 0, False, True)
                    standardna = IIf(CInt(.Fields("STANDARDNA").Value) = 0, False, True)
                    idBoje = CInt(.Fields("ID_BOJE").Value)
                    postojecaGrupa = Nothing
                    ' An entry already in memory for this colour and group is kept as it is. A
                    ' reload therefore never overwrites unsaved edits or brings back a colour
                    ' marked as removed.
                    For Each grupa As GrpProfBoje In _pridruzene_boje
                        If grupa.ID_boje = idBoje And CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi = grupa.ID_grp_prof Then
                            postojecaGrupa = grupa
                            Exit For
                        End If
                    Next
                    If postojecaGrupa Is Nothing Then
                        ' Loaded entries pass nova False, so they start as eNedefinisano and are
                        ' saved only if edited or removed.
                        novaGrupa = New GrpProfBoje(idBoje, CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, .Fields("IME_BOJE").Value.ToString(), .Fields("SIFRA_BOJE").Value.ToString(), osnovna, upozorenje, False, standardna)
                        _pridruzene_boje.Add(novaGrupa)
                    End If
                    .MoveNext()

                Loop Until .EOF()
            End If

        End With
        GridSet.Close()

        ' Each pass deselects the first selected row until none is left, so stale selections
        ' cannot point at rows whose meaning changes with the new filter.
        While Me.DataGridView_boje.SelectedRows.Count > 0
            Me.DataGridView_boje.Rows(Me.DataGridView_boje.SelectedRows(0).Index).Selected = False
        End While
        ' Example: for group 7 the filter reads "ID_grp_prof = 7 AND StanjeInt != 3", which hides
        ' other groups and removed entries.
        _pridruzene_boje.Filter = String.Format("ID_grp_prof = {0} AND StanjeInt != {1}", CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi, CType(eStanjeGrpProfBoje.eObrisana, Integer))
        ' The grid holds no data of its own. It asks CellValueNeeded for each cell, using row
        ' indexes into this filtered view.
        DataGridView_boje.RowCount = _pridruzene_boje.Count
        DataGridView_boje.Update()
        DataGridView_boje.Refresh()
        DataGridView_boje.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_boje.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Supplies each cell from the filtered collection entry at the same row index, following the
    ''' column order set up in the Load handler.
    ''' </summary>
    Private Sub DataGridView_boje_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_boje.CellValueNeeded
        ' Rows beyond the filtered count have no entry, so they are left blank.
        If e.RowIndex < 0 Or e.RowIndex >= _pridruzene_boje.Count Then
            Exit Sub
        End If
        Dim grupa As GrpProfBoje = _pridruzene_boje.Item(e.RowIndex)

        If grupa Is Nothing Then
            Exit Sub
        End If

        Select Case e.ColumnIndex
            Case 0
                e.Value = grupa.Naziv
            Case 1
                e.Value = grupa.NeutralnaBoja
            Case 2
                e.Value = grupa.OsnovnaBoja
            Case 3
                e.Value = grupa.StandardnaBoja
            Case 4
                e.Value = grupa.Sifra
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Writes an edited cell back into its entry. The property setters then mark the entry as
    ''' modified, unless it is new.
    ''' </summary>
    Private Sub DataGridView_boje_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_boje.CellValueChanged
        If e.RowIndex < 0 Or e.RowIndex >= _pridruzene_boje.Count Then
            Exit Sub
        End If
        Dim grupa As GrpProfBoje = _pridruzene_boje.Item(e.RowIndex)

        If grupa Is Nothing Then
            Exit Sub
        End If

        Dim i As Integer
        Select Case e.ColumnIndex
            Case 0
                'naziv
            Case 1
                'neutralna
                If DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue <> True Then
                    ' Moves the neutral flag to this row: the first neutral entry in the filtered
                    ' view loses it, then this entry gains it. For example, with row 1 neutral, a
                    ' change on row 3 clears row 1, sets row 3, and repaints both rows.
                    For i = 0 To _pridruzene_boje.Count - 1
                        If _pridruzene_boje.Item(i).NeutralnaBoja Then
                            _pridruzene_boje.Item(i).NeutralnaBoja = False
                            DataGridView_boje.InvalidateRow(i)
                            Exit For
                        End If
                    Next
                    grupa.NeutralnaBoja = True
                    DataGridView_boje.InvalidateRow(e.RowIndex)
                End If
            Case 2
                ' The checked state being edited is stored directly, and the setter records the
                ' change in the entry's state.
                grupa.OsnovnaBoja = DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
            Case 3
                grupa.StandardnaBoja = DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
            Case 4
                grupa.Sifra = DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' Closes without saving, so every pending in-memory change is discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stops the user from unchecking the neutral row by setting its cell back to True. The neutral
    ''' flag can therefore move only by checking another row, which CellValueChanged handles.
    ''' </summary>
    Private Sub DataGridView_boje_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView_boje.CellValidating
        If e.ColumnIndex = 1 AndAlso (e.FormattedValue = False And _pridruzene_boje.Item(e.RowIndex).NeutralnaBoja) Then
            Dim cell As DataGridViewCell = DataGridView_boje.Rows(e.RowIndex).Cells(e.ColumnIndex)
            cell.Value = True
            DataGridView_boje.InvalidateRow(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' An empty selection, such as the one left by the deselection in popuniGrid, leaves the
    ''' buttons unchanged. Any selected row enables removing and disables adding.
    ''' </summary>
    Private Sub DataGridView_boje_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_boje.SelectionChanged
        If DataGridView_boje.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        btnIzbaci.Enabled = True
        btnUnesi.Enabled = False
    End Sub
End Class
