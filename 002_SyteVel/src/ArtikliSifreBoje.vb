' Edits the per-colour codes stored in ARTIKLI_BOJE_SIFRE for the articles of one group, article
' type and colour. Choosing a group fills the colour combo. Choosing a colour or a type loads the
' matching articles into _tekuci_abs and shows them in the grid. Each loaded combination is
' cached, so its rows and any unsaved edits are reused when it is chosen again. Edits go back into
' the row objects through CellLostFocus. OK then writes every changed row in one transaction, as a
' delete followed by an insert, using the shared connection on MainFrame.DefInstance.
Option Explicit On 

Imports ADODB

Public Class ArtikliSifreBoje

#Region "nested classes"
    ''' <summary>
    ''' Key made of group, article type and colour. It identifies one loaded combination in
    ''' _grupe_boje_sifre and tags every article row that belongs to it.
    ''' </summary>
    Private Class GrupaBojaSifra

        Private _id_grp_prof As Integer
        Private _tip_artikla As deklaracije.TipArtikla
        Private _id_boje As Integer

        Public Sub New(ByVal id_grp_prof As Integer, ByVal tip_artikla As deklaracije.TipArtikla, ByVal id_boje As Integer)

            _id_grp_prof = id_grp_prof
            _id_boje = id_boje
            _tip_artikla = tip_artikla

        End Sub

        Public ReadOnly Property IDGrpProf() As Integer
            Get
                Return _id_grp_prof
            End Get
        End Property

        Public ReadOnly Property IDBoje() As Integer
            Get
                Return _id_boje
            End Get
        End Property

        Public ReadOnly Property TipArtikla() As deklaracije.TipArtikla
            Get
                Return _tip_artikla
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean

            ' Nothing and objects of any other runtime type are never equal. Otherwise all three
            ' fields must match, so group 5, type 0, colour 3 differs from group 5, type 1, colour
            ' 3.
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            Else
                Dim gbsp As GrupaBojaSifra = CType(obj, GrupaBojaSifra)
                Return Me._id_grp_prof = gbsp._id_grp_prof And Me._id_boje = gbsp._id_boje And Me._tip_artikla = gbsp._tip_artikla
            End If

        End Function

    End Class

    ''' <summary>
    ''' One article under one key, holding its display name, its code with the colour suffix, and
    ''' the editable stored code. The instance is shared between _artikliBojeSifre and _tekuci_abs,
    ''' so an edit made through the grid is seen by the save loop.
    ''' </summary>
    Private Class ArtikliBojeSifre

        Private _grupaBojaSifra As GrupaBojaSifra
        Private _id_artikla As Integer
        Private _naziv As String
        Private _sifra_artikla As String
        Private _sifra As String
        ''' <summary>
        ''' Starts False and is set only by grid_sifre_CellLostFocus. ButtonOK_Click writes only
        ''' rows where it is True.
        ''' </summary>
        Private _promenjen As Boolean = False

        Public Sub New(ByVal grupa_boja_sifra As GrupaBojaSifra, ByVal id_artikla As Integer, ByVal naziv As String, ByVal sifra_artikla As String, ByVal sifra As String)

            _grupaBojaSifra = grupa_boja_sifra
            _id_artikla = id_artikla
            _sifra = sifra
            _naziv = naziv
            _sifra_artikla = sifra_artikla

        End Sub

        Public ReadOnly Property Grupa_Boja_Sifra() As GrupaBojaSifra
            Get
                Return _grupaBojaSifra
            End Get
        End Property

        Public ReadOnly Property IDArtikla() As Integer
            Get
                Return _id_artikla
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public ReadOnly Property SifraArtikla() As String
            Get
                Return _sifra_artikla
            End Get
        End Property

        Public Property Sifra() As String
            Get
                Return _sifra
            End Get
            Set(ByVal Value As String)
                _sifra = Value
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

        ''' <summary>
        ''' Builds an UPDATE keyed on all four key columns. Single quotes in the code are doubled,
        ''' so O'1 is written as 'O''1'.
        ''' </summary>
        Public Function VratiUpdateString() As String
            Dim temp As String

            temp = "UPDATE ARTIKLI_BOJE_SIFRE SET SIFRA='" & Replace(_sifra, "'", "''") & "' WHERE ID_GRP_PROF = " & _grupaBojaSifra.IDGrpProf
            temp &= " AND ID_ARTIKLA = " & _id_artikla
            temp &= " AND ID_TIP_ARTIKLA = " & _grupaBojaSifra.TipArtikla
            temp &= " AND ID_BOJE = " & _grupaBojaSifra.IDBoje

            VratiUpdateString = temp
        End Function

        Public Function VratiDeleteString() As String
            Dim temp As String

            ' Removes the stored row for exactly this group, article, type and colour. The save
            ' loop runs it first, so the insert that follows replaces the old code rather than
            ' adding a second one.
            temp = "DELETE * FROM ARTIKLI_BOJE_SIFRE WHERE ID_GRP_PROF = " & _grupaBojaSifra.IDGrpProf
            temp &= " AND ID_ARTIKLA = " & _id_artikla
            temp &= " AND ID_TIP_ARTIKLA = " & _grupaBojaSifra.TipArtikla
            temp &= " AND ID_BOJE = " & _grupaBojaSifra.IDBoje

            VratiDeleteString = temp
        End Function

        Public Function VratiInsertString() As String
            Dim temp As String

            ' The INSERT has no column list, so it depends on the table's column order: group,
            ' article, colour, type, code. For group 5, article 12, colour 3, type 0 and code AB
            ' it produces VALUES ( 5, 12, 3, 0 , 'AB').
            temp = "INSERT INTO ARTIKLI_BOJE_SIFRE VALUES ( " & _grupaBojaSifra.IDGrpProf
            temp &= ", " & _id_artikla
            temp &= ", " & _grupaBojaSifra.IDBoje
            temp &= ", " & _grupaBojaSifra.TipArtikla
            temp &= " , '" & Replace(_sifra, "'", "''") & "')"

            VratiInsertString = temp
        End Function

    End Class
#End Region

    ''' <summary>
    ''' Keys of every combination already loaded during this session of the form.
    ''' </summary>
    Private _grupe_boje_sifre As ArrayList = New ArrayList
    ''' <summary>
    ''' Every article row loaded for any combination. It is the list the save loop walks.
    ''' </summary>
    Private _artikliBojeSifre As ArrayList = New ArrayList
    ''' <summary>
    ''' Rows of the current selection only, in grid order, so grid row r holds _tekuci_abs(r - 1).
    ''' </summary>
    Private _tekuci_abs As ArrayList = New ArrayList

    ''' <summary>
    ''' One command and one recordset are reused by every query. Each Open is paired with a Close
    ''' before the next query opens.
    ''' </summary>
    Private _strSQL As String = String.Empty
    Private _comm As Command = New Command
    Private _recordset As RecordSet = New RecordSet
    ''' <summary>
    ''' When False, the Load handler returns at once and leaves the combos and grid unset.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Maps an article-type id to a translated label. Ids found here override the NAZIV column of
    ''' TIP_ARTIKLA.
    ''' </summary>
    Private tipovi_opreme As New Dictionary(Of Integer, String)

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Lets the caller build the form without running the Load setup.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The order of steps matters. tipovi_opreme must be filled before the type combo, because
    ''' PopuniComboTipArtikla reads it. The type combo is filled first: its selection reaches the
    ''' colour handler, which exits while no group is selected. Filling the group combo then selects
    ''' a group, that fills the colours, and selecting the first colour loads the grid.
    ''' </summary>
    Private Sub ArtikliSifreBoje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.loadForm = False Then Exit Sub

        ApplyLocalization(0)

        tipovi_opreme.Add(0, deklaracije.Prevedi(40))
        tipovi_opreme.Add(1, deklaracije.Prevedi(18))
        tipovi_opreme.Add(2, deklaracije.Prevedi(45))
        tipovi_opreme.Add(3, deklaracije.Prevedi(44))
        tipovi_opreme.Add(4, deklaracije.Prevedi(41))
        tipovi_opreme.Add(5, deklaracije.Prevedi(15))
        tipovi_opreme.Add(6, deklaracije.Prevedi(19))

        ' The grid starts with only the header row and three columns: name, code with colour, and
        ' the editable code.
        Me.grid_sifre.RowsCount = 1
        Me.grid_sifre.ColumnsCount = 3
        Me.grid_sifre.FixedRows = 1
        Me.grid_sifre.FixedColumns = 0
        Me.grid_sifre.Selection.SelectionMode = SourceGrid2.GridSelectionMode.Row
        Me.grid_sifre.AutoStretchColumnsToFitWidth = True

        Me.grid_sifre(0, 0) = New SourceGrid2.Cells.Real.ColumnHeader(deklaracije.Prevedi(245))
        Me.grid_sifre(0, 1) = New SourceGrid2.Cells.Real.ColumnHeader(deklaracije.Prevedi(244))
        Me.grid_sifre(0, 2) = New SourceGrid2.Cells.Real.ColumnHeader(deklaracije.Prevedi(1133))

        AddHandler Me.grid_sifre.MouseUp, New MouseEventHandler(AddressOf grid_sifre_MouseClick)

        Call PopuniComboTipArtikla()
        Call PopuniComboGrpProf()
   
    End Sub

    Private Sub grid_sifre_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Errors are cleared first so that the checks below see only errors raised by this save.
        MainFrame.DefInstance.conn.Errors.Clear()

        ' All deletes and inserts run in one transaction. An error in any of them rolls back every
        ' change and leaves the dialog open.
        MainFrame.DefInstance.conn.BeginTrans()

        Dim abs As ArtikliBojeSifre
        For Each abs In _artikliBojeSifre
            If abs.Promenjen Then

                ' A changed row is first deleted, even if its new code is empty.
                _strSQL = abs.VratiDeleteString
                _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                _comm.CommandText = _strSQL
                _comm.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' A code that is blank after trimming gets no insert, so clearing a cell removes
                ' the stored code.
                If abs.Sifra.Trim <> String.Empty Then
                    _strSQL = abs.VratiInsertString
                    _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    _comm.CommandText = _strSQL
                    _comm.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If

            End If
        Next

        ' The transaction is committed only after every changed row succeeds. The dialog then
        ' closes with OK.
        MainFrame.DefInstance.conn.CommitTrans()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits live only in memory, so closing here writes nothing to the database.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the article-type combo in id order. Ids 0 to 6 take their label from tipovi_opreme;
    ''' for example, id 3 shows Prevedi(44), while id 7 shows its NAZIV value.
    ''' </summary>
    Private Sub PopuniComboTipArtikla()

        Me.ComboBox_tip_artikla.Items.Clear()

        _strSQL = "SELECT * FROM TIP_ARTIKLA ORDER BY ID_TIP_ARTIKLA"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)

        Dim id_tipa_artikla As Integer
        Dim nazivStavka As String

        With _recordset

            ' An empty table leaves the combo empty and nothing selected, so the colour handler
            ' never loads a grid.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_tipa_artikla = Integer.Parse(CStr(.Fields("ID_TIP_ARTIKLA").Value))
                    nazivStavka = String.Empty

                    If tipovi_opreme.ContainsKey(id_tipa_artikla) Then
                        nazivStavka = tipovi_opreme(id_tipa_artikla)
                    Else
                        nazivStavka = .Fields("NAZIV").Value.ToString
                    End If

                    Me.ComboBox_tip_artikla.Items.Add(New UredjeniPar(nazivStavka, id_tipa_artikla))
                    .MoveNext()
                Loop Until .EOF
            End If

        End With

        _recordset.Close()

        ' Setting the index raises SelectedIndexChanged, which calls the colour handler.
        If Me.ComboBox_tip_artikla.Items.Count > 0 Then
            Me.ComboBox_tip_artikla.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills the group combo sorted by name. Each item pairs the name with ID_GRP_PROF in Drugi.
    ''' </summary>
    Private Sub PopuniComboGrpProf()

        Me.ComboBox_grp_prof.Items.Clear()

        _strSQL = "SELECT * FROM GRP_PROF ORDER BY IME_GRP_PROF ASC"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)

        With _recordset

            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString, Integer.Parse(CStr(.Fields("ID_GRP_PROF").Value))))
                    .MoveNext()
                Loop Until .EOF
            End If

        End With

        _recordset.Close()

        ' Selecting the first group raises its SelectedIndexChanged handler, which fills the
        ' colour combo.
        If Me.ComboBox_grp_prof.Items.Count > 0 Then
            Me.ComboBox_grp_prof.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from _tekuci_abs. The grid is cut back to the header, then one row is
    ''' appended per element in list order, which keeps row r matched to _tekuci_abs(r - 1). The
    ''' name cell cannot be selected, and only the third column gets the text editor.
    ''' </summary>
    Private Sub PopuniGrid()

        Me.grid_sifre.RowsCount = 1


        ' Two visual models are created once and shared by every cell of their column.
        Dim cw As New SourceGrid2.VisualModels.Common(True)
        Dim cv As New SourceGrid2.VisualModels.Common(False)

        Dim edit As New SourceGrid2.DataModels.EditorTextBox(GetType(String))
        edit.EditableMode = CType(29, SourceGrid2.EditableMode)

        For Each abs As ArtikliSifreBoje.ArtikliBojeSifre In _tekuci_abs

            Me.grid_sifre.RowsCount += 1

            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 0) = New SourceGrid2.Cells.Real.Cell(abs.Naziv)
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 0).Behaviors.Add(SourceGrid2.BehaviorModels.Unselectable.Default)
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 0).VisualModel = cw

            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 1) = New SourceGrid2.Cells.Real.Cell(abs.SifraArtikla)
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 1).Behaviors.Add(SourceGrid2.BehaviorModels.ContextMenu.Default)
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 1).VisualModel = cw

            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 2) = New SourceGrid2.Cells.Real.Cell(abs.Sifra)
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 2).DataModel = edit
            Me.grid_sifre(Me.grid_sifre.RowsCount - 1, 2).VisualModel = cv

        Next

        Me.grid_sifre.AutoSizeAll()

    End Sub

    ''' <summary>
    ''' Lists only the colours linked to the selected group through GRP_PROF_BOJE. Each item carries
    ''' ID_BOJE in Drugi.
    ''' </summary>
    Private Sub PopuniComboBoje()

        If Me.ComboBox_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Clearing the items also drops the colour selection. The grid is refreshed only when
        ' index 0 is set below.
        Me.ComboBox_boja.Items.Clear()

        Dim grp_prof As Integer = CType(Me.ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi

        _strSQL = "SELECT BOJE.IME_BOJE, BOJE.ID_BOJE FROM BOJE INNER JOIN GRP_PROF_BOJE ON BOJE.ID_BOJE = "
        _strSQL &= "GRP_PROF_BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & grp_prof
        Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

        With _recordset

            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_boja.Items.Add(New UredjeniPar(.Fields("IME_BOJE").Value.ToString, Integer.Parse(CStr(.Fields("ID_BOJE").Value))))
                    .MoveNext()
                Loop Until .EOF
            End If

        End With

        Me._recordset.Close()

        ' Setting the index raises ComboBox_boja_SelectedIndexChanged. If the group has no
        ' colours, the grid keeps its previous rows.
        If Me.ComboBox_boja.Items.Count > 0 Then
            Me.ComboBox_boja.SelectedIndex = 0
        End If


    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged

        If Me.ComboBox_grp_prof.SelectedIndex < 0 Then Exit Sub

        PopuniComboBoje()

    End Sub

    ''' <summary>
    ''' A type change reuses the colour handler, which reads only the three combos and ignores its
    ''' arguments.
    ''' </summary>
    Private Sub ComboBox_tip_artikla_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_tip_artikla.SelectedIndexChanged
        Call ComboBox_boja_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Loads the rows for the current group, type and colour. If the combination is cached, its
    ''' existing row objects are reused, keeping earlier unsaved edits. Otherwise the articles are
    ''' read for the chosen type, their stored codes are looked up, and the new rows are added to
    ''' the master list.
    ''' </summary>
    Private Sub ComboBox_boja_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_boja.SelectedIndexChanged

        ' Nothing is loaded until all three combos have a selection.
        If Me.ComboBox_grp_prof.SelectedIndex < 0 Or Me.ComboBox_tip_artikla.SelectedIndex < 0 Or Me.ComboBox_boja.SelectedIndex < 0 Then Exit Sub

        Dim grp_prof As Integer = CType(Me.ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
        Dim boja As Integer = CType(Me.ComboBox_boja.SelectedItem, UredjeniPar).Drugi
        Dim tip_artikla As Integer = CType(Me.ComboBox_tip_artikla.SelectedItem, UredjeniPar).Drugi

        ' The current list is emptied here and refilled from the cache or the database. PopuniGrid
        ' then rebuilds the grid from it.
        Me._tekuci_abs.Clear()

        Dim gbs As New GrupaBojaSifra(grp_prof, CType(tip_artikla, deklaracije.TipArtikla), boja)

        Dim nadjena_gbs As Boolean = False

        For Each temp As GrupaBojaSifra In Me._grupe_boje_sifre

            If temp.Equals(gbs) Then
                nadjena_gbs = True
                Exit For
            End If

        Next

        If nadjena_gbs Then

            For Each temp As ArtikliBojeSifre In Me._artikliBojeSifre

                If temp.Grupa_Boja_Sifra.Equals(gbs) Then
                    Me._tekuci_abs.Add(temp)
                End If

            Next

        Else

            ' The key is recorded before any rows load. A type that matches no Case below
            ' therefore caches an empty combination.
            Me._grupe_boje_sifre.Add(gbs)

            Select Case CType(tip_artikla, deklaracije.TipArtikla)
                Case deklaracije.TipArtikla.ta_profil
                    Me._strSQL = "SELECT GL_PROF.ID_GL_PROF, "
                    ' Left(x, InStr(x & '@','@') - 1) keeps the text before the first @. Appending
                    ' @ means a value without one is returned whole. 'ABC@x' gives 'ABC', and
                    ' 'ABC' becomes 'ABC@', finds @ at 4 and keeps 3 characters.
                    Me._strSQL &= "Left(GL_PROF.IME_GL_PROF,InStr(GL_PROF.IME_GL_PROF & '@','@')-1) AS NAZIV, "
                    Me._strSQL &= "Left(GL_PROF.SIFRA_GL_PROF,InStr(GL_PROF.SIFRA_GL_PROF & '@','@')-1) AS SIFRA, "
                    ' Joins the trimmed article code and the colour's code with a dot: code 1020
                    ' and colour code 05 give 1020.05. The grid shows this value in its second
                    ' column.
                    Me._strSQL &= "SIFRA + '.' + GRP_PROF_BOJE.SIFRA_BOJE AS SIFRASABOJOM "
                    Me._strSQL &= "FROM GL_PROF INNER JOIN GRP_PROF_BOJE ON (GL_PROF.ID_GRP_PROF = GRP_PROF_BOJE.ID_GRP_PROF) WHERE "
                    Me._strSQL &= " GL_PROF.ID_GRP_PROF = " & gbs.IDGrpProf
                    ' Profiles of the types returned for V_KUTIJA, V_OKLAGIJA and V_PODELA are
                    ' excluded, as are those with an undefined type.
                    Me._strSQL &= " AND GL_PROF.ID_TIP_PROF <> " & VratiTipProfilaLong("V_KUTIJA")
                    Me._strSQL &= " AND GL_PROF.ID_TIP_PROF <> " & deklaracije.TipProfila.nedefinisan
                    Me._strSQL &= " AND GL_PROF.ID_TIP_PROF <> " & VratiTipProfilaLong("V_OKLAGIJA")
                    Me._strSQL &= " AND GL_PROF.ID_TIP_PROF <> " & VratiTipProfilaLong("V_PODELA")
                    Me._strSQL &= " AND GRP_PROF_BOJE.ID_BOJE = " & gbs.IDBoje
                    Me._strSQL &= " ORDER BY GL_PROF.SIFRA_GL_PROF"

                    Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

                    With Me._recordset

                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do

                                ' The stored code starts empty and is filled by the lookup loop
                                ' below.
                                Me._tekuci_abs.Add(New ArtikliBojeSifre(gbs, CInt(.Fields("ID_GL_PROF").Value), CStr(.Fields("NAZIV").Value), CStr(.Fields("SIFRASABOJOM").Value), String.Empty))
                                .MoveNext()
                            Loop Until .EOF
                        End If

                    End With

                    Me._recordset.Close()

                Case deklaracije.TipArtikla.ta_dod_profil
                    Me._strSQL = "SELECT DOD_PROF.ID_DOD_PROF, Left(DOD_PROF.NAZIV_DOD_PROF,InStr(DOD_PROF.NAZIV_DOD_PROF & '@','@')-1) as NAZIV, "
                    Me._strSQL &= "Left(DOD_PROF.SIFRA_DOD_PROF,InStr(DOD_PROF.SIFRA_DOD_PROF& '@','@')-1) AS SIFRA, "
                    Me._strSQL &= " SIFRA + '.' + GRP_PROF_BOJE.SIFRA_BOJE AS SIFRASABOJOM "
                    Me._strSQL &= " FROM DOD_PROF INNER JOIN GRP_PROF_BOJE ON (DOD_PROF.ID_GRP_PROF = GRP_PROF_BOJE.ID_GRP_PROF) "
                    Me._strSQL &= " WHERE DOD_PROF.ID_GRP_PROF = " & gbs.IDGrpProf
                    Me._strSQL &= " AND GRP_PROF_BOJE.ID_BOJE = " & gbs.IDBoje
                    Me._strSQL &= " ORDER BY DOD_PROF.SIFRA_DOD_PROF"

                    Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

                    With Me._recordset

                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do

                                Me._tekuci_abs.Add(New ArtikliBojeSifre(gbs, CInt(.Fields("ID_DOD_PROF").Value), CStr(.Fields("NAZIV").Value), CStr(.Fields("SIFRASABOJOM").Value), String.Empty))
                                .MoveNext()
                            Loop Until .EOF
                        End If

                    End With

                    Me._recordset.Close()

                Case deklaracije.TipArtikla.ta_guma
                    ' SIS_GUMA rows have no separate code column. The trimmed name is the base of
                    ' SIFRASABOJOM, and the row's Naziv is left empty.
                    Me._strSQL = "SELECT SIS_GUMA.ID_GUME, Left(SIS_GUMA.NAZIV_GUME,InStr(SIS_GUMA.NAZIV_GUME & '@','@')-1) AS NAZIV, "
                    Me._strSQL &= "NAZIV + '.' + GRP_PROF_BOJE.SIFRA_BOJE AS SIFRASABOJOM "
                    Me._strSQL &= " FROM SIS_GUMA INNER JOIN GRP_PROF_BOJE ON (SIS_GUMA.ID_GRP_PROF = GRP_PROF_BOJE.ID_GRP_PROF) "
                    Me._strSQL &= " WHERE SIS_GUMA.ID_GRP_PROF = " & gbs.IDGrpProf
                    Me._strSQL &= " AND GRP_PROF_BOJE.ID_BOJE = " & gbs.IDBoje
                    Me._strSQL &= " ORDER BY SIS_GUMA.NAZIV_GUME"

                    Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

                    With Me._recordset

                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do

                                Me._tekuci_abs.Add(New ArtikliBojeSifre(gbs, CInt(.Fields("ID_GUME").Value), String.Empty, CStr(.Fields("SIFRASABOJOM").Value), String.Empty))
                                .MoveNext()
                            Loop Until .EOF
                        End If

                    End With

                    Me._recordset.Close()

                Case deklaracije.TipArtikla.ta_kitlajsna
                    ' Built like the SIS_GUMA case: the trimmed name is the base of SIFRASABOJOM
                    ' and Naziv stays empty.
                    Me._strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, Left(KITLAJSNA.NAZIV_KITLAJSNE,InStr(KITLAJSNA.NAZIV_KITLAJSNE & '@','@')-1) AS NAZIV, "
                    Me._strSQL &= " NAZIV + '.' + GRP_PROF_BOJE.SIFRA_BOJE AS SIFRASABOJOM "
                    Me._strSQL &= "FROM KITLAJSNA INNER JOIN GRP_PROF_BOJE ON (KITLAJSNA.ID_GRP_PROF = GRP_PROF_BOJE.ID_GRP_PROF) "
                    Me._strSQL &= " WHERE KITLAJSNA.ID_GRP_PROF = " & gbs.IDGrpProf
                    Me._strSQL &= " AND GRP_PROF_BOJE.ID_BOJE = " & gbs.IDBoje
                    Me._strSQL &= " ORDER BY KITLAJSNA.NAZIV_KITLAJSNE"

                    Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

                    With Me._recordset

                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do

                                Me._tekuci_abs.Add(New ArtikliBojeSifre(gbs, CInt(.Fields("ID_KITLAJSNE").Value), String.Empty, CStr(.Fields("SIFRASABOJOM").Value), String.Empty))
                                .MoveNext()
                            Loop Until .EOF
                        End If

                    End With

                    Me._recordset.Close()

            End Select

            ' Looks up the stored code for each new row by all four key columns. No match leaves
            ' the code empty; if several rows match, the last one read wins.
            For Each abs As ArtikliBojeSifre In Me._tekuci_abs

                Me._strSQL = "SELECT ARTIKLI_BOJE_SIFRE.SIFRA FROM ARTIKLI_BOJE_SIFRE "
                Me._strSQL &= "WHERE ARTIKLI_BOJE_SIFRE.ID_GRP_PROF = " & abs.Grupa_Boja_Sifra.IDGrpProf
                Me._strSQL &= "AND ARTIKLI_BOJE_SIFRE.ID_ARTIKLA = " & abs.IDArtikla
                Me._strSQL &= "AND ARTIKLI_BOJE_SIFRE.ID_BOJE = " & abs.Grupa_Boja_Sifra.IDBoje
                Me._strSQL &= "AND ARTIKLI_BOJE_SIFRE.ID_TIP_ARTIKLA = " & CInt(abs.Grupa_Boja_Sifra.TipArtikla)

                Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)

                With Me._recordset

                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do

                            abs.Sifra = .Fields("SIFRA").Value.ToString
                            .MoveNext()

                        Loop Until .EOF
                    End If

                End With

                Me._recordset.Close()

            Next

            ' Adding the rows to the master list lets the save loop find them and lets a later
            ' selection of the same combination reuse them.
            Me._artikliBojeSifre.AddRange(Me._tekuci_abs)

        End If
        ' Shows how many article rows the current combination has.
        Me.TextBox_broj_rekorda.Text = Me._tekuci_abs.Count.ToString
        PopuniGrid()
    End Sub

    ''' <summary>
    ''' Copies a cell's displayed text into the matching row object when the cell loses focus, and
    ''' marks the row changed so the OK handler will write it.
    ''' </summary>
    Private Sub grid_sifre_CellLostFocus(ByVal sender As Object, ByVal e As SourceGrid2.PositionCancelEventArgs) Handles grid_sifre.CellLostFocus

        ' Row 0 is the header and has no article behind it.
        If e.Position.Row = 0 Then Exit Sub

        Dim abs As ArtikliSifreBoje.ArtikliBojeSifre
        ' The data row r maps to _tekuci_abs(r - 1), an order that PopuniGrid sets up.
        abs = CType(Me._tekuci_abs(e.Position.Row - 1), ArtikliSifreBoje.ArtikliBojeSifre)
        abs.Sifra = e.Cell.GetDisplayText(e.Position)
        abs.Promenjen = True

    End Sub

End Class
