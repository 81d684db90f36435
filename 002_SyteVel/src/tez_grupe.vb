' A Windows form that creates or edits one TEZ_GRUPE record (a name tied to a GRP_PROF group)
' together with a per-colour price per kg, and pushes those prices into BOJE_PROF_OJ. The
' constructor sets the mode: an id of -1 means a new record. Load fills the private list
' _cene_boja from the database and then calls PopuniKontrole; the grid reads and writes that list
' through its cell events. The save button writes everything in one ADO transaction on MainFrame's
' connection and checks conn.Errors after each step. opmSet, komandaCom and strSQL are shared by
' every method, so each recordset must be closed before opmSet is opened again.
Imports ADODB
Public Class tez_grupe
    Inherits LocalizedForm
    Dim _id_grp_prof As Integer
    Dim _id_tez_grupe As Integer

    ''' <summary>
    ''' True only when the second constructor got -1; the designer constructor leaves it False.
    ''' </summary>
    Dim je_novi As Boolean
    Dim komandaCom As New Command
    Dim opmSet, dynSet As New RecordSet


    Dim strSQL As String

    Private _cene_boja As New List(Of boje_tg)

    ''' <summary>
    ''' In the designer constructor this is set from the argument, so false skips all database work
    ''' in Load.
    ''' </summary>
    Dim loadForm As Boolean = True
    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_tez_grupe As Integer)
        _id_grp_prof = id_grp_prof
        _id_tez_grupe = id_tez_grupe
        ' -1 is the marker for a record not yet saved; its real ID is assigned in btn_unesi_Click.
        If id_tez_grupe = -1 Then
            je_novi = True
        Else
            je_novi = False
        End If
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub PopuniKontrole()
        Dim uPar As UredjeniPar
        ' For a new record the ID is -1, so no row comes back and the name box stays as it is.
        strSQL = "SELECT * FROM TEZ_GRUPE WHERE ID_TG = " & _id_tez_grupe
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
            If Not .BOF And Not .EOF Then
                txt_naziv.Text = .Fields("NAZIV").Value
            End If
        End With
        opmSet.Close()

        cmb_grp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF "
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' The group name goes in first and the ID second; the loop below reads that ID
                    ' back through Drugi.
                    cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(CStr(.Fields("ID").Value))))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        opmSet.Close()
        ' Selects the combo entry whose ID equals the group passed to the constructor; if none
        ' matches, nothing is selected.
        For Each uPar In cmb_grp_prof.Items
            If uPar.Drugi = _id_grp_prof Then
                cmb_grp_prof.SelectedItem = uPar
                Exit For
            End If
        Next
        ' The group can only be chosen while creating; an existing record keeps its group.
        If Not je_novi Then
            cmb_grp_prof.Enabled = False
        End If
    End Sub

    ' loadform koristimo samo da bi nam dizajner forme radio a da se ne aktivira code koji je tu u load eventu. u runtime mode-u loadform uvek im vrednost true
    Private Sub tez_grupe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)
        ' The form registers itself here and removes itself on Cancel, on save and in FormClosed.
        MainFrame.VB7Forms.Forms.Add(Me)

        ' Column 0 (read-only colour name) and column 1 (Double price) must stay in this order,
        ' because CellValueNeeded and CellValueChanged select by column index.
        Me.DataGridView_tg.Columns.Clear()
        Dim col As DataGridViewColumn
        ' Create the column headers.
        col = New DataGridViewTextBoxColumn
        col.Name = Prevedi(245)
        col.ReadOnly = True
        DataGridView_tg.Columns.Add(col)
        col = New DataGridViewTextBoxColumn
        col.Name = Prevedi(317) '"Cena KG"
        col.ValueType = GetType(Double)
        DataGridView_tg.Columns.Add(col)

        Dim id_boje As Integer
        Dim naziv_boje As String
        Dim cena_kg As Double

        ' A new record takes its colours from the group's GRP_PROF_BOJE list with price 0; an
        ' existing one loads colours and saved prices from TEZ_GRUPE_BOJE.
        If je_novi Then
            ' POPUNJAVANJE GRIDA SA CENAMA U BOJAMA ZA POSTOJECU GRUPU PROFILA ALI I NE ID_TG CENE U GRUPAMA PROFILA ZA ID_GRP_PROF

            strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, BOJE.IME_BOJE FROM "
            strSQL = strSQL & "GRP_PROF_BOJE INNER JOIN BOJE ON (GRP_PROF_BOJE.ID_BOJE = BOJE.ID_BOJE) "
            strSQL = strSQL & "WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & _id_grp_prof
            opmSet.Open(strSQL, MainFrame.DefInstance.conn)
            With opmSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        id_boje = -1
                        naziv_boje = .Fields("IME_BOJE").Value.ToString
                        ' If ID_BOJE is not a number, TryParse sets id_boje to 0.
                        Integer.TryParse(.Fields("ID_BOJE").Value, id_boje)
                        ' The constructor does not set the changed flag, so every loaded row
                        ' starts as unchanged.
                        _cene_boja.Add(New boje_tg(id_boje, naziv_boje, 0))

                        .MoveNext()
                    Loop Until .EOF
                End If
            End With
            opmSet.Close()
        Else

            strSQL = "SELECT TEZ_GRUPE_BOJE.ID_BOJE, BOJE.IME_BOJE, TEZ_GRUPE_BOJE.CENA_KG FROM "
            strSQL = strSQL & "TEZ_GRUPE_BOJE INNER JOIN BOJE ON (TEZ_GRUPE_BOJE.ID_BOJE = BOJE.ID_BOJE)"
            strSQL = strSQL & " WHERE TEZ_GRUPE_BOJE.ID_TG = " & _id_tez_grupe
            opmSet.Open(strSQL, MainFrame.DefInstance.conn)
            With opmSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        id_boje = -1
                        cena_kg = 0
                        naziv_boje = .Fields("IME_BOJE").Value.ToString
                        Integer.TryParse(.Fields("ID_BOJE").Value, id_boje)
                        ' A price that is not a number is loaded as 0.
                        Double.TryParse(.Fields("CENA_KG").Value, cena_kg)
                        _cene_boja.Add(New boje_tg(id_boje, naziv_boje, cena_kg))
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With
            opmSet.Close()

        End If

        ' Runs after the colour list is loaded; opmSet was closed above, so it can be reopened
        ' here.
        PopuniKontrole()

        ' The grid holds no data itself: RowCount equals the list size and each cell is fetched
        ' through CellValueNeeded.
        DataGridView_tg.RowCount = _cene_boja.Count
        DataGridView_tg.Update()
        DataGridView_tg.Refresh()
        DataGridView_tg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_tg.AutoResizeColumns()

    End Sub


    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also covers closing by the window frame, where neither button runs.
    ''' </summary>
    Private Sub tez_grupe_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MainFrame.VB7Forms.Forms.Remove(Me)
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click

        ' An empty name is rejected with a message before any transaction starts.
        If txt_naziv.Text = "" Then
            MsgBox(Prevedi(367))
            Exit Sub
        End If

        Try
        If je_novi Then
            ' Errors are cleared first, so the later Errors.Count checks see only errors raised by
            ' this save.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' The new ID is the highest existing ID plus one: with IDs up to 7 the new one is 8;
            ' an empty table gives 1.
            strSQL = "SELECT ID_TG FROM TEZ_GRUPE ORDER BY ID_TG DESC"
            opmSet.Open(strSQL, MainFrame.DefInstance.conn)
            With opmSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    _id_tez_grupe = Integer.Parse(CStr(.Fields("ID_TG").Value)) + 1
                Else
                    _id_tez_grupe = 1
                End If

            End With
            opmSet.Close()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' The insert gives no column list, so values follow the table's column order: ID,
            ' group, name. Quotes in the name are doubled, so a'b is stored as a'b rather than
            ' ending the literal.
            strSQL = "INSERT INTO TEZ_GRUPE VALUES ( " & _id_tez_grupe
            strSQL = strSQL & ", " & _id_grp_prof & ",'" & txt_naziv.Text.Replace("'", "''") & "')"


            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' Every colour is inserted, whether changed or not, because the new record has no
            ' TEZ_GRUPE_BOJE rows yet.
            For Each bojatg As boje_tg In _cene_boja ' prolazimo kroz spisak boja iz grida

                strSQL = bojatg.InsertString(_id_tez_grupe)

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If


                Dim colCeneZaPromeniti As New List(Of UredjeniPar)

                ' For each GL_PROF of this group linked to this record through TEZ_GRUPE_PROF, the
                ' new price is SPEC_TEZ times this colour's kg price, e.g. 1.5 × 4 = 6. The
                ' invariant culture keeps the decimal point, so 4.5 stays 4.5 and not 4,5.
                strSQL = "SELECT GL_PROF.ID_GL_PROF, [GL_PROF].[SPEC_TEZ]*" & bojatg.Cena_kg.ToString(Globalization.CultureInfo.InvariantCulture) & " AS NOVA_CENA "
                strSQL = strSQL & "FROM TEZ_GRUPE_BOJE INNER JOIN (GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = "
                strSQL = strSQL & "TEZ_GRUPE_PROF.ID_GL_PROF) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_PROF.ID_TG "
                strSQL = strSQL & "WHERE GL_PROF.ID_GRP_PROF = " & _id_grp_prof
                strSQL = strSQL & " AND TEZ_GRUPE_BOJE.ID_BOJE =  " & bojatg.Id_boje
                strSQL = strSQL & " AND TEZ_GRUPE_BOJE.ID_TG = " & _id_tez_grupe
                './' podesavanje novih spec cena u grupama profila za grupu profila _id_grp_prof
                opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                With opmSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do
                            ' Pairs are collected first and the updates run only after the
                            ' recordset is closed, so opmSet is not held open while commands
                            ' execute.
                            colCeneZaPromeniti.Add(New UredjeniPar(.Fields("NOVA_CENA").Value, CInt(.Fields("ID_GL_PROF").Value)))
                            .MoveNext()
                        Loop Until .EOF
                    End If
                End With
                opmSet.Close()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If

                For Each uPar As UredjeniPar In colCeneZaPromeniti
                    ' Prvi is turned back into a Double and written with a decimal point, e.g.
                    ' 6.75, so that this value limits the UPDATE to that GL_PROF and colour.
                    strSQL = "UPDATE BOJE_PROF_OJ SET CENA = " & Double.Parse(CStr(uPar.Prvi)).ToString(Globalization.CultureInfo.InvariantCulture)
                    strSQL = strSQL & " WHERE ID_GL_PROF = " & uPar.Drugi
                    strSQL = strSQL & " AND ID_BOJE = " & bojatg.Id_boje

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

            Next
            ' Commits only after the record, every colour row and every derived price are written;
            ' any earlier error has already rolled everything back.
            MainFrame.DefInstance.conn.CommitTrans()
        Else ' update postojeci

            ' The update path changes the name and then handles only the colours whose price was
            ' edited.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' String.Format needs no culture here because only the escaped name and an integer ID
            ' are inserted.
            strSQL = String.Format("UPDATE TEZ_GRUPE SET NAZIV = '{0}' WHERE ID_TG = {1}", txt_naziv.Text.Replace("'", "''"), _id_tez_grupe)

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            For Each bojatg As boje_tg In _cene_boja ' prolazimo kroz spisak boja iz grida
                ' Promenjen is set by the Cena_kg setter, so untouched rows cause no
                ' TEZ_GRUPE_BOJE or BOJE_PROF_OJ writes.
                If bojatg.Promenjen Then
                    strSQL = bojatg.UpdateString(_id_tez_grupe)

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    Dim colCeneZaPromeniti As New List(Of UredjeniPar)
                    strSQL = "SELECT GL_PROF.ID_GL_PROF, [GL_PROF].[SPEC_TEZ]*" & bojatg.Cena_kg.ToString(Globalization.CultureInfo.InvariantCulture) & " AS NOVA_CENA "
                    strSQL = strSQL & "FROM TEZ_GRUPE_BOJE INNER JOIN (GL_PROF INNER JOIN TEZ_GRUPE_PROF ON GL_PROF.ID_GL_PROF = "
                    strSQL = strSQL & "TEZ_GRUPE_PROF.ID_GL_PROF) ON TEZ_GRUPE_BOJE.ID_TG = TEZ_GRUPE_PROF.ID_TG "
                    strSQL = strSQL & "WHERE GL_PROF.ID_GRP_PROF = " & _id_grp_prof
                    strSQL = strSQL & " AND TEZ_GRUPE_BOJE.ID_BOJE =  " & bojatg.Id_boje
                    strSQL = strSQL & " AND TEZ_GRUPE_BOJE.ID_TG = " & _id_tez_grupe
                    './' podesavanje novih spec cena u grupama profila za grupu profila _id_grp_prof
                    opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With opmSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            Do
                                colCeneZaPromeniti.Add(New UredjeniPar(.Fields("NOVA_CENA").Value, CInt(.Fields("ID_GL_PROF").Value)))
                                .MoveNext()
                            Loop Until .EOF
                        End If
                    End With
                    opmSet.Close()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    For Each uPar As UredjeniPar In colCeneZaPromeniti
                        strSQL = "UPDATE BOJE_PROF_OJ SET CENA = " & Double.Parse(CStr(uPar.Prvi)).ToString(Globalization.CultureInfo.InvariantCulture)
                        strSQL = strSQL & " WHERE ID_GL_PROF = " & uPar.Drugi
                        strSQL = strSQL & " AND ID_BOJE = " & bojatg.Id_boje

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return

                        End If
                    Next

                End If
            Next

            MainFrame.DefInstance.conn.CommitTrans()

        End If
        Catch ex As Exception
            ' On any exception the recordset is closed and the whole transaction rolled back; the
            ' form stays open with its data.
            opmSet.Close()
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End Try

        ' Reached only after a commit, because every error branch above leaves through Exit Sub or
        ' Return.
        NapraviLockFajl(1, Prevedi(1005) & " " & txt_naziv.Text)


        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        Me.Close()

    End Sub





    ' ****************************************************************************************************
    '' ******************************* grid **************************************************************
    '' ***************************************************************************************************

    Private Sub DataGridView_tg_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_tg.CellValueNeeded
        ' Guards against row indexes outside the list, such as a grid row that has no list entry.
        If e.RowIndex < 0 Or e.RowIndex >= _cene_boja.Count Then Exit Sub

        Dim tg As tez_grupe.boje_tg = _cene_boja.Item(e.RowIndex)

        If tg Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case 0
                e.Value = tg.Naziv_boje
            Case 1
                e.Value = tg.Cena_kg
        End Select


    End Sub

    Private Sub DataGridView_tg_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_tg.CellValueChanged
        If e.RowIndex < 0 Or e.RowIndex >= _cene_boja.Count Then Exit Sub
        Dim tg As tez_grupe.boje_tg = _cene_boja.Item(e.RowIndex)
        If tg Is Nothing Then Exit Sub

        Dim tmp As String

        Select Case e.ColumnIndex
            Case 1
                ' The text typed into the price cell is used; if it is empty the stored price and
                ' changed flag stay as they were.
                tmp = Me.DataGridView_tg.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                If String.IsNullOrEmpty(tmp) Then
                    tmp = Me.DataGridView_tg.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue
                Else
                    ' Parsed with the current culture; going through the setter marks the row for
                    ' saving.
                    tg.Cena_kg = Double.Parse(tmp)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handling this event stops the grid from showing its default error dialog when a cell value
    ''' cannot be converted.
    ''' </summary>
    Private Sub DataGridView_tg_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_tg.DataError

        If e.ColumnIndex = 1 Then
            e.Cancel = False
        End If

    End Sub

    ''' <summary>
    ''' One colour row of the grid: colour ID and name are fixed at creation; the price can be
    ''' edited and records whether it was.
    ''' </summary>
    Private Class boje_tg
        Dim _id_boje As Integer
        Dim _naziv_boje As String
        Dim _cena_kg As Double
        Dim _promenjen As Boolean = False
        Public Sub New(ByVal id_boje As Integer, ByVal naziv As String, ByVal cena_kg As Double)
            _id_boje = id_boje
            _naziv_boje = naziv
            _cena_kg = cena_kg

        End Sub
        Public ReadOnly Property Id_boje() As Integer
            Get
                Return _id_boje
            End Get
        End Property
        Public ReadOnly Property Naziv_boje() As String
            Get
                Return _naziv_boje

            End Get
        End Property
        Public Property Cena_kg() As Double
            Get
                Return _cena_kg
            End Get
            Set(ByVal value As Double)
                ' The flag is set on any assignment, even when the value is unchanged.
                _cena_kg = value
                _promenjen = True
            End Set
        End Property
        Public ReadOnly Property Promenjen() As Boolean
            Get
                Return _promenjen

            End Get
        End Property
        Public Function InsertString(ByVal id_tg As Integer) As String
            ' The insert has no column list, so the order is record ID, colour ID, price; the
            ' invariant culture writes 4.5 as 4.5.
            Return String.Format(Globalization.CultureInfo.InvariantCulture, "INSERT INTO TEZ_GRUPE_BOJE VALUES ({0}, {1}, {2})", id_tg, _id_boje, _cena_kg)
        End Function

        Public Function UpdateString(ByVal id_tg As Integer) As String
            ' Targets one row by record ID and colour ID; the price is written with a decimal
            ' point.
            Return String.Format(Globalization.CultureInfo.InvariantCulture, "UPDATE TEZ_GRUPE_BOJE SET CENA_KG = {0} WHERE ID_TG = {1} AND ID_BOJE= {2}", _cena_kg, id_tg, _id_boje)
        End Function
    End Class


End Class
