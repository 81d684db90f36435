' Shows a per-element SPEC_TEZ value for every GL_PROF or KITLAJSNA row in a chosen group, lets
' the user edit it in a grid, and on confirmation writes the changed values and recomputes the
' CENA columns in BOJE_PROF_OJ or BOJE_KITLAJSNA. Load builds three grid columns and fills the
' group combo, and selecting a group runs PopuniGrid, which adds that group's rows to one shared
' collection and filters it to the group. The grid reads cells through CellValueNeeded and writes
' edits back through CellValueChanged, which marks the element as changed. The confirm button
' saves every changed element, across all visited groups, inside one connection transaction. A
' single recordset, command and SQL string are shared by all methods.
Option Strict On
Option Explicit On

Public Class spec_tezine
    Inherits LocalizedForm

    ''' <summary>
    ''' Current group id; PopuniKombo treats -1 as "select the first group", and the loadForm
    ''' constructor leaves it at 0.
    ''' </summary>
    Private id_grp_prof As Integer
    ''' <summary>
    ''' Reused by every query, so each Open must be matched by a Close before the next method opens
    ''' it again.
    ''' </summary>
    Private opmSet As New ADODB.RecordSet
    Private komanda As New ADODB.Command
    Private strSQL As String
    ''' <summary>
    ''' Elements from every visited group accumulate here and are never removed; the Filter property
    ''' narrows it to the current group for the grid.
    ''' </summary>
    Private _spec_tezine As New LorroDor.Common.BindingListViewCollection.BindingListViewCollection(Of element_tezina)
    ''' <summary>
    ''' Chooses between the GL_PROF and KITLAJSNA table sets in every query and in UpdateString.
    ''' </summary>
    Private _zaProfile As Boolean = True
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Leaves id_grp_prof at 0 and _zaProfile True; passing False makes Load exit before any setup.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal zaProfile As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.id_grp_prof = id_grp_prof
        _zaProfile = zaProfile
    End Sub

    Private Sub spec_tezine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub
        ApplyLocalization(0)

        ' Registered in MainFrame's form list; both closing buttons remove it again.
        MainFrame.VB7Forms.Forms.Add(Me)
        ' Column order must match the indexes 0, 1 and 2 used by the cell handlers: code, name,
        ' then the editable value.
        With DataGridView_tezine
            .Columns.Clear()
            Dim dgtColumn As DataGridViewColumn = New DataGridViewTextBoxColumn()
            dgtColumn.Name = deklaracije.Prevedi(245)
            dgtColumn.ReadOnly = True
            .Columns.Add(dgtColumn)

            dgtColumn = New DataGridViewTextBoxColumn()
            dgtColumn.Name = deklaracije.Prevedi(244)
            dgtColumn.ReadOnly = True
            .Columns.Add(dgtColumn)

            dgtColumn = New DataGridViewTextBoxColumn()
            dgtColumn.Name = deklaracije.Prevedi(1009)
            ' Typing the column as Double makes the grid convert edited text, which is where
            ' DataError can arise.
            dgtColumn.ValueType = GetType(Double)
            .Columns.Add(dgtColumn)
        End With

        ' Selecting an item here raises SelectedIndexChanged, which loads the grid.
        PopuniKombo()
    End Sub

    Private Sub PopuniGrid()
        ' The filter is cleared so the duplicate check below sees elements of every group, not
        ' just the visible one.
        _spec_tezine.Filter = String.Empty
        If _zaProfile Then
            strSQL = String.Format("SELECT ID_GL_PROF as ID, SIFRA_GL_PROF as SIFRA, IME_GL_PROF as NAZIV, SPEC_TEZ FROM GL_PROF WHERE ID_GRP_PROF = {0} AND ID_TIP_PROF NOT IN (256, 512, 32768, 2147483647) ORDER BY SIFRA_GL_PROF", id_grp_prof)
        Else
            ' KITLAJSNA has no SIFRA column in this query, so those elements get an empty code.
            strSQL = String.Format("SELECT ID_KITLAJSNE as ID, NAZIV_KITLAJSNE as NAZIV, SPEC_TEZ FROM KITLAJSNA WHERE ID_GRP_PROF = {0} ORDER BY NAZIV_KITLAJSNE", id_grp_prof)
        End If
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)

        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim id As Integer
                Dim spec_tez As Double

                Dim tezina As element_tezina
                Dim sifra As String

                Dim bPostoji As Boolean

                Do

                    ' A failed parse sets the value to 0; a null SPEC_TEZ gives an empty string
                    ' and so 0.
                    Integer.TryParse(CStr(.Fields("ID").Value), id)
                    Double.TryParse(.Fields("SPEC_TEZ").Value.ToString(), spec_tez)

                    ' Rows already in the collection are skipped so unsaved edits survive
                    ' switching groups; e.g. edit group 3, switch to 5, switch back to 3 and the
                    ' edited value is still shown.
                    bPostoji = False
                    For Each tezina In _spec_tezine
                        If tezina.Id_elementa = id Then
                            bPostoji = True
                            Exit For
                        End If
                    Next
                    If bPostoji = False Then
                        sifra = String.Empty
                        If _zaProfile Then sifra = .Fields("SIFRA").Value.ToString()
                        _spec_tezine.Add(New element_tezina(id_grp_prof, _
                                                             id, _
                                                             .Fields("NAZIV").Value.ToString(), _
                                                             sifra, _
                                                             spec_tez))

                    End If
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        opmSet.Close()

        ' The filter must be applied before RowCount is set, because the cell handlers index the
        ' collection by grid row.
        _spec_tezine.Filter = String.Format("Id_grp_prof = {0}", id_grp_prof)
        DataGridView_tezine.RowCount = _spec_tezine.Count
        DataGridView_tezine.Update()
        DataGridView_tezine.Refresh()
        DataGridView_tezine.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_tezine.AutoResizeColumns()
    End Sub

    Private Sub PopuniKombo()
        strSQL = "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF "

        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Each item pairs the display name with the group id, read back later through
                    ' Drugi; a non-numeric ID throws here.
                    cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(CStr(.Fields("ID").Value))))
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        opmSet.Close()

        ' Setting SelectedIndex raises SelectedIndexChanged and so loads the first group's grid.
        If id_grp_prof = -1 And cmb_grp_prof.Items.Count > 0 Then
            cmb_grp_prof.SelectedIndex = 0
        End If
        Dim obj As UredjeniPar
        ' A matching id is selected, which loads its grid; if no item matches and the id is not
        ' -1, nothing is selected and the grid stays empty.
        For Each obj In cmb_grp_prof.Items
            If obj.Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedItem = obj
                Exit For
            End If
        Next
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' Guards against the event fired when the selection is cleared.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        PopuniGrid()
    End Sub

    Private Sub btn_zatvori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zatvori.Click
        ' Promenjene tezine se pamte u tabelama GL_PROF ili KITLAJSNA 
        ' Takodjer se menjaju cene bojenja od elementa prema njegovoj spec. tezini
        ' U tabelama BOJE_PROF_OJ i BOJE_KITLAJSNA
        ' Prvo se pravi spisak elemenata promenjene tezine
        ' Za te elemente se naalazi spisak boja koji im odgovara u 
        'tabelama TEZ_GRUPE_PROF ili TEZ_GRUPE_KITLAJSNE i opet u 
        'tabeli TEZ_GRUPE_BOJE, tj polja
        'BOJE_PROF_OJ.CENA i BOJE_KITLAJSNA.CENA se racunaju prema postojecoj 
        'tezini boje i poznatoj spec. tezini

        Dim wc As New CWaitCursor
        wc.SetCursor(Nothing)

        ' Prvo se proverava da li ima promena
        Dim bPromena As Boolean = False
        Dim el_tz As element_tezina
        ' Cleared so changes made in every visited group are detected and saved, not only the
        ' visible ones.
        _spec_tezine.Filter = String.Empty
        For Each el_tz In _spec_tezine
            If el_tz.Promenjen Then bPromena = True : Exit For
        Next
        If bPromena Then
            ' Answering No restores the filter and keeps the form open; with no changes there is
            ' no prompt and the save path runs with nothing to write.
            If MsgBox(deklaracije.Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                _spec_tezine.Filter = String.Format("Id_grp_prof = {0}", id_grp_prof)
                Exit Sub
            End If
        End If

        ' Cleared first so the Errors.Count checks below reflect only statements run by this save.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        Dim alCenovnik As ArrayList
        Dim el_tet As element_tezina


        Try
        ' For each changed element: update its SPEC_TEZ, read the new price per color, then write
        ' each price.
        For Each el_tet In _spec_tezine
            If el_tet.Promenjen Then
                ' UPDATE GL_PROF OR KITLAJSNA
                strSQL = el_tet.UpdateString(_zaProfile)
                komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
                komanda.CommandText = strSQL
                komanda.Execute()
                If (MainFrame.DefInstance.conn.Errors.Count > 0) Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                alCenovnik = New ArrayList

                ' SELECT ADDITIONAL DATA
                If _zaProfile Then
                    ' InvariantCulture keeps a dot as the decimal separator in the SQL. Example:
                    ' SPEC_TEZ 2.5 and CENA_KG 4 give NOVA_CENA 10 for that color.
                    strSQL = String.Format(Globalization.CultureInfo.InvariantCulture, _
                        "SELECT TEZ_GRUPE_BOJE.ID_BOJE, {0} * TEZ_GRUPE_BOJE.CENA_KG AS NOVA_CENA ", _
                        el_tet.Spec_tez)
                    strSQL &= "FROM TEZ_GRUPE_BOJE INNER JOIN (GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = "
                    strSQL &= "TEZ_GRUPE_PROF.ID_GL_PROF) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_PROF.ID_TG "
                    strSQL &= "WHERE GL_PROF.ID_GL_PROF = " & el_tet.Id_elementa

                Else

                    strSQL = String.Format(Globalization.CultureInfo.InvariantCulture, _
                       "SELECT TEZ_GRUPE_BOJE.ID_BOJE, {0} * TEZ_GRUPE_BOJE.CENA_KG AS NOVA_CENA ", _
                       el_tet.Spec_tez)
                    strSQL &= "FROM TEZ_GRUPE_BOJE INNER JOIN (KITLAJSNA INNER JOIN TEZ_GRUPE_KITLAJSNE ON KITLAJSNA.ID_KITLAJSNE = "
                    strSQL &= "TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_KITLAJSNE.ID_TG "
                    strSQL &= "WHERE KITLAJSNA.ID_KITLAJSNE = " & el_tet.Id_elementa

                End If

                opmSet.Open(strSQL, MainFrame.DefInstance.conn)

                With opmSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do
                            ' Cenovnik sadrzi par (Cena, ID_boje)
                            alCenovnik.Add(New UredjeniPar(.Fields("NOVA_CENA").Value, CInt(.Fields("ID_BOJE").Value)))
                            .MoveNext()
                        Loop Until .EOF = True
                    End If
                End With
                opmSet.Close()

                ' Checked after the recordset is closed so the shared recordset is free whichever
                ' way this exits.
                If (MainFrame.DefInstance.conn.Errors.Count > 0) Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' UPDATE BOJE_PROF_OJ OR BOJE_KITLAJSNA
                For Each par As UredjeniPar In alCenovnik
                    If _zaProfile Then
                        ' One UPDATE per color row, keyed on the element id and the color id.
                        strSQL = String.Format(Globalization.CultureInfo.InvariantCulture, "UPDATE BOJE_PROF_OJ SET CENA = {0}", par.Prvi)
                        strSQL &= " WHERE ID_GL_PROF = " & el_tet.Id_elementa
                        strSQL &= " AND ID_BOJE = " & par.Drugi
                    Else
                        strSQL = String.Format(Globalization.CultureInfo.InvariantCulture, "UPDATE BOJE_KITLAJSNA SET CENA = {0}", par.Prvi)
                        strSQL &= " WHERE ID_KITLAJSNE = " & el_tet.Id_elementa
                        strSQL &= " AND ID_BOJE = " & par.Drugi
                    End If

                    komanda.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komanda.CommandText = strSQL
                    komanda.Execute()
                    If (MainFrame.DefInstance.conn.Errors.Count > 0) Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                Next par
            End If
        Next
        Finally
            ' Runs on every exit from the loop, including the rollback exits, so the grid is left
            ' filtered to the current group.
            _spec_tezine.Filter = String.Format("Id_grp_prof = {0}", id_grp_prof)
        End Try
        ' Commit happens only after every changed element and its prices were written; then the
        ' form unregisters itself, asks OpenPro to refresh its combo, and closes.
        MainFrame.DefInstance.conn.CommitTrans()
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        Me.Close()
    End Sub

    Private Sub DataGridView_tezine_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_tezine.DataError
        ' Handling this event stops the grid from showing its default error dialog when typed text
        ' cannot be converted to Double.
        If e.ColumnIndex = 2 Then e.Cancel = False
    End Sub

    Private Sub DataGridView_tezine_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_tezine.CellValueChanged

        ' Rejects header rows and rows beyond the filtered collection.
        If e.RowIndex < 0 Or e.RowIndex >= _spec_tezine.Count Then Exit Sub

        Dim tezina As element_tezina = _spec_tezine(e.RowIndex)
        If tezina Is Nothing Then Exit Sub

        With tezina
            Dim strValue As String

            Select Case e.ColumnIndex
                Case 2
                    ' The edited text is parsed with the current culture; unparsable text leaves
                    ' the element untouched and not marked as changed.
                    strValue = DataGridView_tezine.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString
                    Dim novaTez As Double
                    If Double.TryParse(strValue, novaTez) Then .Spec_tez = novaTez
            End Select

        End With

    End Sub

    Private Sub DataGridView_tezine_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_tezine.CellValueNeeded

        ' Same bounds check as CellValueChanged, since the grid asks for cells by row index.
        If e.RowIndex < 0 Or e.RowIndex >= _spec_tezine.Count Then Exit Sub

        Dim tezina As element_tezina = _spec_tezine(e.RowIndex)
        If tezina Is Nothing Then Exit Sub

        With tezina
            Select Case e.ColumnIndex
                Case 0
                    e.Value = .Sifra
                Case 1
                    e.Value = .Naziv
                Case 2
                    e.Value = .Spec_tez
            End Select

        End With

    End Sub

    ''' <summary>
    ''' Closes without writing anything; edits kept in the collection are discarded with the form.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds one editable row: group id, element id, name, code, value and whether the value was
    ''' edited.
    ''' </summary>
    Private Class element_tezina

        Private _id_grp_prof As Integer
        Private _id_elementa As Integer
        Private _naziv As String
        Private _sifra As String
        Private _spec_tez As Double
        ''' <summary>
        ''' Becomes True only through the Spec_tez setter; the confirm button saves only elements
        ''' where it is set.
        ''' </summary>
        Private _promenjen As Boolean = False

        Public Sub New(ByVal id_grp_prof As Integer, _
                       ByVal id_elementa As Integer, _
                       ByVal naziv As String, _
                       ByVal sifra As String, _
                       ByVal spec_tez As Double)

            _id_grp_prof = id_grp_prof
            _id_elementa = id_elementa
            _naziv = naziv
            _sifra = sifra
            _spec_tez = spec_tez
        End Sub
#Region "properties"
        Public ReadOnly Property Id_grp_prof() As Integer
            Get
                Return _id_grp_prof
            End Get
        End Property
        Public ReadOnly Property Id_elementa() As Integer
            Get
                Return _id_elementa
            End Get
        End Property
        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public ReadOnly Property Sifra() As String
            Get
                Return _sifra
            End Get
        End Property

        ''' <summary>
        ''' Any assignment marks the element as changed, even if the new value equals the old one.
        ''' </summary>
        Public Property Spec_tez() As Double
            Get
                Return _spec_tez
            End Get
            Set(ByVal value As Double)
                _spec_tez = value
                _promenjen = True
            End Set
        End Property
        Public ReadOnly Property Promenjen() As Boolean
            Get
                Return _promenjen
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Builds the UPDATE for this element's table with InvariantCulture, so 2.5 becomes "SET
        ''' SPEC_TEZ = 2.5" in every locale.
        ''' </summary>
        Public Function UpdateString(ByVal zaProfile As Boolean) As String
            If zaProfile Then
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "UPDATE GL_PROF SET SPEC_TEZ = {0} WHERE ID_GL_PROF = {1} ", _spec_tez, _id_elementa)
            Else
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "UPDATE KITLAJSNA SET SPEC_TEZ = {0} WHERE ID_KITLAJSNE = {1} ", _spec_tez, _id_elementa)
            End If

        End Function
    End Class


End Class
