' Edits the part code and internal part code stored in OKOVI_SIFRE for each color of one part
' (id_zav_dela) in group id_grp_ok. popuniGrid reads the rows into the _sifre_dela list. The grid
' has no data of its own: CellValueNeeded reads each cell from that list, and CellValueChanged
' writes edits back into it, mapping column indexes to list fields. btn_zatvori writes every list
' entry back with one UPDATE each, inside a single transaction on the MainFrame connection. The
' form adds itself to MainFrame.VB7Forms.Forms on load and removes itself when either button
' closes it.
Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Imports ADODB
Imports System.Windows.Forms

Friend Class delovi_profili_sifre
    Inherits LocalizedForm
    Dim strSQL As String
    ''' <summary>
    ''' GridSet is reused for every query in popuniGrid, so each Open is paired with a Close before
    ''' the next Open.
    ''' </summary>
    Dim GridSet As New ADODB.RecordSet
    ''' <summary>
    ''' komandaCom is reused for every UPDATE in btn_zatvori_Click, and its connection and text are
    ''' set again on each pass.
    ''' </summary>
    Dim komandaCom As New ADODB.Command

    ''' <summary>
    ''' Chooses the layout. When True, the grid has four columns and the rows are
    ''' SifreDelaUBojiGrpProf. When False, it has three columns and plain SifreDelaUBoji rows. The
    ''' column indexes in both grid handlers depend on this flag.
    ''' </summary>
    Dim vezan_za_grp_prof As Boolean
    Dim grupa_profila As Integer
    Dim naziv As String
    Dim id_zav_dela As Integer
    Dim id_grp_ok As Integer
    ''' <summary>
    ''' When False, the Load handler returns at once, so a form built with New(Boolean) runs no
    ''' query and does not register itself.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Backing store for the grid, where grid row i is element i. popuniGrid rebuilds it, and
    ''' btn_zatvori_Click saves it.
    ''' </summary>
    Private _sifre_dela As List(Of SifreDelaUBoji)

    ''' <summary>
    ''' One row of codes for a single color, holding the values loaded from the database plus any
    ''' edits made in the grid.
    ''' </summary>
    Private Class SifreDelaUBoji
        Protected _id_boje As Integer
        Protected _naziv_boje As String
        Protected _sifra As String
        Protected _interna_sifra As String
        ''' <summary>
        ''' Set by either setter and never reset in this form.
        ''' </summary>
        Protected _promenjen As Boolean = False

        Public Sub New(ByVal id_boje As Integer, ByVal naziv As String, ByVal sifra As String, ByVal interna_sifra As String)
            _id_boje = id_boje
            _naziv_boje = naziv
            _sifra = sifra
            _interna_sifra = interna_sifra
        End Sub

        Public ReadOnly Property Id_boje() As Integer
            Get
                Return _id_boje
            End Get
        End Property

        Public ReadOnly Property NazivBoje() As String
            Get
                Return _naziv_boje
            End Get
        End Property

        Public Property Sifra() As String
            Get
                Return _sifra
            End Get
            Set(ByVal value As String)
                _sifra = value
                _promenjen = True
            End Set
        End Property

        Public Property InternaSifra() As String
            Get
                Return _interna_sifra
            End Get
            Set(ByVal value As String)
                _interna_sifra = value
                _promenjen = True
            End Set
        End Property

        Public ReadOnly Property Promenjen() As Boolean
            Get
                Return _promenjen
            End Get
        End Property

        ''' <summary>
        ''' Builds an UPDATE keyed on group, part and color. Single quotes are doubled so the text
        ''' stays one SQL literal; for example, O'B is written as 'O''B'. The integer ids are
        ''' inserted as they are.
        ''' </summary>
        Public Overridable Function UpdateString(ByVal id_pojed_del As Integer, ByVal id_grp_ok As Integer) As String
            Return String.Format("UPDATE OKOVI_SIFRE SET SIFRA_DELA='{0}', INT_SIFRA_DELA='{1}' WHERE ID_GRP_OK={2} AND ID_POJED_DEL={3} AND ID_BOJE={4}", Replace(_sifra, "'", "''"), Replace(_interna_sifra, "'", "''"), id_grp_ok, id_pojed_del, Id_boje)
        End Function

    End Class

    ''' <summary>
    ''' Row type for the bound layout. It adds the profile group id and name, and its UPDATE also
    ''' filters on ID_GRP_PROF, so only that group's row changes.
    ''' </summary>
    Private Class SifreDelaUBojiGrpProf
        Inherits SifreDelaUBoji

        Private _id_grp_prof As Integer
        Private _naziv_grp_prof As String

        Public Sub New(ByVal id_boje As Integer, ByVal naziv As String, ByVal sifra As String, ByVal interna_sifra As String, ByVal id_grp_prof As Integer, ByVal naziv_grp_prof As String)
            MyBase.New(id_boje, naziv, sifra, interna_sifra)
            _id_grp_prof = id_grp_prof
            _naziv_grp_prof = naziv_grp_prof
        End Sub

        Public ReadOnly Property Id_grp_prof() As Integer
            Get
                Return _id_grp_prof
            End Get
        End Property

        Public ReadOnly Property Naziv_grp_prof() As String
            Get
                Return _naziv_grp_prof
            End Get
        End Property

        Public Overrides Function UpdateString(ByVal id_pojed_del As Integer, ByVal id_grp_ok As Integer) As String
            Return String.Format("UPDATE OKOVI_SIFRE SET SIFRA_DELA='{0}', INT_SIFRA_DELA='{1}' WHERE ID_GRP_OK={2} AND ID_POJED_DEL={3} AND ID_BOJE={4} AND ID_GRP_PROF = {5}", Replace(_sifra, "'", "''"), Replace(_interna_sifra, "'", "''"), id_grp_ok, id_pojed_del, Id_boje, _id_grp_prof)
        End Function

    End Class

    ''' <summary>
    ''' Leaves naziv, id_grp_ok and id_zav_dela at their defaults, because only loadForm is set.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' Stores the name shown in txt_naziv and the keys used by every query and UPDATE. Nothing is
    ''' loaded until the Load event.
    ''' </summary>
    Public Sub New(ByVal naziv As String, ByVal grp_okova As Integer, ByVal id_dela As Integer, ByVal vezan As Boolean)
        MyBase.New()
        Me.naziv = naziv
        id_grp_ok = grp_okova
        id_zav_dela = id_dela
        vezan_za_grp_prof = vezan

        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Saves all rows, edited or not. If none fail, it commits, deregisters and closes the form.
    ''' </summary>
    Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
        Dim SifraDela As SifreDelaUBoji

        ' Clearing Errors first means the Count check below sees only errors raised by these
        ' updates.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        For Each SifraDela In _sifre_dela
            strSQL = SifraDela.UpdateString(id_zav_dela, id_grp_ok)

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            ' On the first reported error, every UPDATE already run in this loop is rolled back
            ' and the form stays open.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next

        MainFrame.DefInstance.conn.CommitTrans()

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub


    ''' <summary>
    ''' Clears both the list and the grid columns first, so calling this again does not duplicate
    ''' rows or columns. The vezan argument is only read.
    ''' </summary>
    Public Sub popuniGrid(ByRef vezan As Boolean)

        vezan_za_grp_prof = vezan
        _sifre_dela = New List(Of SifreDelaUBoji)
        DataGridView_sifre.Columns.Clear()

        If vezan_za_grp_prof = True Then

            Dim Column_grp_prof As New DataGridViewTextBoxColumn
            Column_grp_prof.Name = Prevedi(56)
            Column_grp_prof.ReadOnly = True
            DataGridView_sifre.Columns.Add(Column_grp_prof)

            Dim Column_boje As New DataGridViewTextBoxColumn
            Column_boje.Name = Prevedi(352)
            Column_boje.ReadOnly = True
            DataGridView_sifre.Columns.Add(Column_boje)

            Dim Column_sifre_dela As New DataGridViewTextBoxColumn
            Column_sifre_dela.Name = Prevedi(245)
            DataGridView_sifre.Columns.Add(Column_sifre_dela)

            Dim Column_i_sifre_dela As New DataGridViewTextBoxColumn
            Column_i_sifre_dela.Name = Prevedi(353)
            DataGridView_sifre.Columns.Add(Column_i_sifre_dela)

            ' The inner joins drop any OKOVI_SIFRE row whose color or profile group has no match.
            ' Rows are ordered by profile group and then color name, which becomes the grid's row
            ' order.
            strSQL = "SELECT GRP_PROF.IME_GRP_PROF, OKOVI_SIFRE.ID_GRP_PROF, BOJE.IME_BOJE, OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, OKOVI_SIFRE.INT_SIFRA_DELA "
            strSQL = strSQL & "FROM GRP_PROF INNER JOIN (BOJE INNER JOIN OKOVI_SIFRE ON BOJE.ID_BOJE " & _
            "= OKOVI_SIFRE.ID_BOJE) ON GRP_PROF.ID_GRP_PROF = OKOVI_SIFRE.ID_GRP_PROF "
            strSQL = strSQL & "WHERE (((OKOVI_SIFRE.ID_GRP_OK)= " & id_grp_ok & ") AND "
            strSQL = strSQL & "((OKOVI_SIFRE.ID_POJED_DEL)= " & id_zav_dela & ")) "
            strSQL = strSQL & "ORDER BY GRP_PROF.ID_GRP_PROF, BOJE.IME_BOJE "

            GridSet.Open(strSQL, MainFrame.DefInstance.conn)

            With GridSet
                ' An empty result leaves the list empty, so the grid gets zero rows.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do
                        Dim id_boje As Integer = 0
                        Dim id_grp_prof As Integer = 0
                        ' Under Option Strict Off, the field value is converted implicitly.
                        ' TryParse leaves the id at 0 when the value cannot be parsed.
                        Integer.TryParse( _
                                            .Fields("ID_BOJE").Value, id_boje)
                        Integer.TryParse( _
                                            .Fields("ID_GRP_PROF").Value, id_grp_prof)
                        _sifre_dela.Add( _
                                            New SifreDelaUBojiGrpProf(id_boje, _
                                     .Fields("IME_BOJE").Value.ToString, _
                                     .Fields("SIFRA_DELA").Value.ToString, _
                                     .Fields("INT_SIFRA_DELA").Value.ToString, _
                                     id_grp_prof, _
                                     .Fields("IME_GRP_PROF").Value.ToString))
                        .MoveNext()
                    Loop While Not .EOF

                End If
            End With
            GridSet.Close()


        Else
            ' Nece prikazati Grupu profila
            Dim Column_boje As New DataGridViewTextBoxColumn
            Column_boje.Name = Prevedi(352)
            Column_boje.ReadOnly = True
            DataGridView_sifre.Columns.Add(Column_boje)

            Dim Column_sifre_dela As New DataGridViewTextBoxColumn
            Column_sifre_dela.Name = Prevedi(245)
            DataGridView_sifre.Columns.Add(Column_sifre_dela)

            Dim Column_i_sifre_dela As New DataGridViewTextBoxColumn
            Column_i_sifre_dela.Name = Prevedi(353)
            DataGridView_sifre.Columns.Add(Column_i_sifre_dela)


            ' -1 marks that no profile group was found.
            Dim id_grp_prof As Integer = -1

            ' There is no ORDER BY and only the first row is read, so the group used is whichever
            ' row the database returns first.
            strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF"
            GridSet.Open(strSQL, MainFrame.DefInstance.conn)

            With GridSet
                If Not .BOF And Not .EOF Then
                    id_grp_prof = Integer.Parse( _
                                .Fields("id_grp_prof").Value)
                End If
            End With
            GridSet.Close()


            ' If GRP_PROF has no rows, no codes are loaded and the grid stays empty.
            If Not id_grp_prof = -1 Then

                strSQL = "SELECT BOJE.IME_BOJE, OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, OKOVI_SIFRE.INT_SIFRA_DELA "
                strSQL = strSQL & "FROM BOJE INNER JOIN OKOVI_SIFRE ON BOJE.ID_BOJE = OKOVI_SIFRE.ID_BOJE "
                strSQL = strSQL & "WHERE (((OKOVI_SIFRE.ID_GRP_OK)= " & id_grp_ok & ") AND "
                strSQL = strSQL & "((OKOVI_SIFRE.ID_POJED_DEL)= " & id_zav_dela & "))"


                ' Limits the rows shown to that one group. These rows are plain SifreDelaUBoji, so
                ' their UpdateString has no ID_GRP_PROF filter and updates the color's rows in
                ' every profile group.
                strSQL = strSQL & " AND OKOVI_SIFRE.ID_GRP_PROF = " & id_grp_prof

                strSQL = strSQL & " ORDER BY BOJE.IME_BOJE "

                GridSet.Open(strSQL, MainFrame.DefInstance.conn)

                With GridSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()

                        Do
                            Dim id_boje As Integer = 0

                            Integer.TryParse( _
                                            .Fields("ID_BOJE").Value, id_boje)

                            _sifre_dela.Add( _
                                            New SifreDelaUBoji( _
                                            id_boje, _
                                     .Fields("IME_BOJE").Value.ToString, _
                                     .Fields("SIFRA_DELA").Value.ToString, _
                                     .Fields("INT_SIFRA_DELA").Value.ToString))
                            .MoveNext()
                        Loop While Not .EOF

                    End If
                End With

                GridSet.Close()


            End If
        End If

        ' Setting RowCount makes the grid request each cell through CellValueNeeded. The columns
        ' are then stretched to fill the width.
        DataGridView_sifre.RowCount = _sifre_dela.Count
        DataGridView_sifre.Update()
        DataGridView_sifre.Refresh()
        DataGridView_sifre.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_sifre.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Applies localization, registers the form, loads the rows with the flag given to the
    ''' constructor, and then shows the name.
    ''' </summary>
    Private Sub delovi_profili_sifre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        popuniGrid(vezan_za_grp_prof)
        txt_naziv.Text = naziv

    End Sub

    ''' <summary>
    ''' Closes without writing anything, so edits made only in _sifre_dela are discarded.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies an edited code cell into the matching list entry. In the bound layout, columns 2 and
    ''' 3 are editable; otherwise columns 1 and 2 are. The other columns are read-only, so no case
    ''' handles them.
    ''' </summary>
    Private Sub DataGridView_sifre_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView_sifre.CellValueChanged
        If e.RowIndex < 0 And e.RowIndex >= _sifre_dela.Count Then

        ElseIf vezan_za_grp_prof Then

            ' Option Strict Off allows this implicit narrowing cast. In the bound layout,
            ' popuniGrid adds only SifreDelaUBojiGrpProf entries.
            Dim Sifra_boje As SifreDelaUBojiGrpProf = _sifre_dela(e.RowIndex)

            If Sifra_boje Is Nothing Then
                Exit Sub
            End If

            Select Case e.ColumnIndex
                Case 2
                    ' EditedFormattedValue gives the text as it appears in the cell, and the Sifra
                    ' setter marks the entry as changed.
                    Sifra_boje.Sifra = DataGridView_sifre.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                Case 3
                    Sifra_boje.InternaSifra = DataGridView_sifre.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
            End Select


        Else
            Dim Sifra_boje As SifreDelaUBoji = _sifre_dela(e.RowIndex)

            If Sifra_boje Is Nothing Then
                Exit Sub
            End If

            Select Case e.ColumnIndex
                Case 1
                    Sifra_boje.Sifra = DataGridView_sifre.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                Case 2
                    Sifra_boje.InternaSifra = DataGridView_sifre.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Supplies each cell's value from the list. The column order matches the columns added in
    ''' popuniGrid for the current layout.
    ''' </summary>
    Private Sub DataGridView_sifre_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles DataGridView_sifre.CellValueNeeded
        If e.RowIndex < 0 And e.RowIndex >= _sifre_dela.Count Then

        ElseIf vezan_za_grp_prof Then
            Dim Sifra_boje As SifreDelaUBojiGrpProf = _sifre_dela(e.RowIndex)

            If Sifra_boje Is Nothing Then
                Exit Sub
            End If

            Select Case e.ColumnIndex
                Case 0
                    e.Value = Sifra_boje.Naziv_grp_prof
                Case 1
                    e.Value = Sifra_boje.NazivBoje
                Case 2
                    e.Value = Sifra_boje.Sifra
                Case 3
                    e.Value = Sifra_boje.InternaSifra
            End Select


        Else
            ' In the unbound layout, column 0 shows the color name, because no profile group
            ' column exists.
            Dim Sifra_boje As SifreDelaUBoji = _sifre_dela(e.RowIndex)

            If Sifra_boje Is Nothing Then
                Exit Sub
            End If

            Select Case e.ColumnIndex
                Case 0
                    e.Value = Sifra_boje.NazivBoje
                Case 1
                    e.Value = Sifra_boje.Sifra
                Case 2
                    e.Value = Sifra_boje.InternaSifra
            End Select

        End If
    End Sub

End Class
