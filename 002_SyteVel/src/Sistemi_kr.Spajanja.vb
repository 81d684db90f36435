' Keeps the form's eight corner-connection combo boxes in step, fills the list of executions that
' suit the seven chosen profiles, lists the sash systems of a profile group, and copies a chosen
' system's settings into the form. Each connection combo has a mirror partner: le_go with go_le,
' de_go with go_de, le_do with do_le, and de_do with do_de. When XCheckBox_spajanja is checked and
' no copy is running, changes go to AutomatskoPopunjavanje instead of the mirroring. The kopiranje
' flag is shared state: btnKopiraj_Click holds it True for the whole copy, which switches the
' connection handlers to plain mirroring and makes PopuniListuIzvodjenja preselect the copied
' system's executions. All data comes through the SistemiSet and SistemiSet2 recordsets on
' MainFrame's connection, each opened and closed around a single query.
Option Strict Off
Option Explicit On
#Region "Imports"
Imports System.Math
Imports System.Data.SqlClient
Imports DataTransfer
#End Region
Partial Friend Class Sistemi_kr
    Inherits LocalizedForm

    ''' <summary>
    ''' Mirrors le_go onto go_le. go_le's handler then fires in turn, but the pair settles after one
    ''' round trip. For example, setting le_go to 3 sets go_le to 2, and go_le's handler leaves
    ''' le_go alone because it already holds 3. When the checkbox is checked outside copying, the
    ''' changed combo is passed to AutomatskoPopunjavanje and no mirroring happens here.
    ''' </summary>
    Private Sub le_go_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles le_go.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...

        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            ' The table is: 1 gives 1; 2 gives 4 unless the partner already holds 3 or 4; 3 and 4
            ' both give 2. Index 0 or -1 leaves the partner unchanged. All eight handlers use this
            ' same table with only the partner swapped.
            Select Case le_go.SelectedIndex
                Case 1 '-
                    go_le.SelectedIndex = 1

                Case 2 '|
                    ' A partner already at 3 or 4 is kept. For example, le_go = 2 with go_le = 1
                    ' sets go_le to 4. go_le's case 4 then writes 2 back into le_go, which already
                    ' holds 2, so no further event follows.
                    If go_le.SelectedIndex <> 4 And go_le.SelectedIndex <> 3 Then
                        go_le.SelectedIndex = 4
                    End If

                Case 3
                    go_le.SelectedIndex = 2
                Case 4 'xxxxxx
                    go_le.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring as le_go, with go_de as the partner; go_de's handler mirrors back onto de_go
    ''' by the same table, so the pair settles after one round.
    ''' </summary>
    Private Sub de_go_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles de_go.SelectedIndexChanged

        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case de_go.SelectedIndex
                Case 1 '-
                    go_de.SelectedIndex = 1

                Case 2 '|
                    If go_de.SelectedIndex <> 4 And go_de.SelectedIndex <> 3 Then
                        go_de.SelectedIndex = 4
                    End If

                Case 3
                    go_de.SelectedIndex = 2
                Case 4 'xxxxxx
                    go_de.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the le_go pair: go_le drives le_go. For example, go_le = 4 sets le_go
    ''' to 2, and le_go's handler keeps go_le because it already holds 4.
    ''' </summary>
    Private Sub go_le_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles go_le.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case go_le.SelectedIndex
                Case 1 '-
                    le_go.SelectedIndex = 1

                Case 2 '|
                    If le_go.SelectedIndex <> 4 And le_go.SelectedIndex <> 3 Then
                        le_go.SelectedIndex = 4
                    End If

                Case 3
                    le_go.SelectedIndex = 2
                Case 4 'xxxxxx
                    le_go.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the de_go pair: go_de drives de_go by the same table.
    ''' </summary>
    Private Sub go_de_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles go_de.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case go_de.SelectedIndex
                Case 1 '-
                    de_go.SelectedIndex = 1

                Case 2 '|
                    If de_go.SelectedIndex <> 4 And de_go.SelectedIndex <> 3 Then
                        de_go.SelectedIndex = 4
                    End If

                Case 3
                    de_go.SelectedIndex = 2
                Case 4 'xxxxxx
                    de_go.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for the lower-left corner, with do_le as the partner.
    ''' </summary>
    Private Sub le_do_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles le_do.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case le_do.SelectedIndex
                Case 1 '-
                    do_le.SelectedIndex = 1

                Case 2 '|
                    If do_le.SelectedIndex <> 4 And do_le.SelectedIndex <> 3 Then
                        do_le.SelectedIndex = 4
                    End If

                Case 3
                    do_le.SelectedIndex = 2
                Case 4 'xxxxxx
                    do_le.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring for the lower-right corner, with do_de as the partner.
    ''' </summary>
    Private Sub de_do_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles de_do.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case de_do.SelectedIndex
                Case 1 '-
                    do_de.SelectedIndex = 1

                Case 2 '|
                    If do_de.SelectedIndex <> 4 And do_de.SelectedIndex <> 3 Then
                        do_de.SelectedIndex = 4
                    End If

                Case 3
                    do_de.SelectedIndex = 2
                Case 4 'xxxxxx
                    do_de.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the le_do pair: do_le drives le_do.
    ''' </summary>
    Private Sub do_le_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles do_le.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case do_le.SelectedIndex
                Case 1 '-
                    le_do.SelectedIndex = 1

                Case 2 '|
                    If le_do.SelectedIndex <> 4 And le_do.SelectedIndex <> 3 Then
                        le_do.SelectedIndex = 4
                    End If

                Case 3
                    le_do.SelectedIndex = 2
                Case 4 'xxxxxx
                    le_do.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Reverse direction of the de_do pair: do_de drives de_do.
    ''' </summary>
    Private Sub do_de_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles do_de.SelectedIndexChanged
        'akoje cekirana checkbox sa spajanjima i ako se ne kopira sistem...
        If XCheckBox_spajanja.Checked And Not kopiranje Then
            'ne menjaj vrednosti u polja go_le...on je vec izvrsio samo se povratnom vezom menja
            'labela, komentar, zatvaranje...
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case do_de.SelectedIndex
                Case 1 '-
                    de_do.SelectedIndex = 1

                Case 2 '|
                    If de_do.SelectedIndex <> 4 And de_do.SelectedIndex <> 3 Then
                        de_do.SelectedIndex = 4
                    End If

                Case 3
                    de_do.SelectedIndex = 2
                Case 4 'xxxxxx
                    de_do.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lst_izvodjenja with those executions of group id_grp_prof whose BOJA_GUME_KRILA
    ''' colour has a BOJE_GUMA row for every non-zero rubber (ID_GUME1 and ID_GUME2) of all seven
    ''' selected profiles. When editing or copying, it then selects the executions already linked to
    ''' the source system.
    ''' </summary>
    Private Sub PopuniListuIzvodjenja()
        ' Slots 1 to 7 hold the ids taken from the seven profile combos; slot 0 is never used.
        Dim idJedinstveneBoje(7) As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ima As Boolean
        Dim brojIzvodjenja As Integer
        Dim idBoje() As Integer
        ' idGume1 and idGume2 are indexed 1 to 7 in step with idJedinstveneBoje. A profile with no
        ' GL_PROF row keeps 0, and the colour check below skips any 0.
        Dim idGume1() As Integer
        Dim idGume2() As Integer
        Dim idGumeKrila() As Integer
        Dim naziv() As String

        'sva polja moraju biti popunjena...
        If cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 _
            Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or _
            cmb_ob1.SelectedIndex < 0 Or cmb_ob2.SelectedIndex < 0 _
            Or cmb_lstub.SelectedIndex < 0 Then 'ako nisu popunjena
            ' Returning before the Clear keeps the previous list on screen while any of the seven
            ' combos is still unselected.
            Exit Sub
        End If

        'citanje jedinstvenih boja gume...
        ReDim idGume1(7), idGume2(7), idBoje(0), idGumeKrila(0), naziv(0)
        ' Drugi of each combo item is used as a GL_PROF id, because the query below matches it
        ' against ID_GL_PROF.
        idJedinstveneBoje(1) = CType(cmb_gore.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(2) = CType(cmb_dole.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(3) = CType(cmb_levo.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(4) = CType(cmb_desno.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(5) = CType(cmb_ob1.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(6) = CType(cmb_ob2.SelectedItem, UredjeniPar).Drugi
        idJedinstveneBoje(7) = CType(cmb_lstub.SelectedItem, UredjeniPar).Drugi

        For i = 1 To 7
            strSQL = "SELECT ID_GUME1, ID_GUME2 FROM GL_PROF WHERE ID_GL_PROF = " & idJedinstveneBoje(i)
            SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet2
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Integer.Parse here and in the reads below requires each field to hold a
                    ' non-null whole number.
                    idGume1(i) = Integer.Parse(.Fields("ID_gume1").Value)
                    idGume2(i) = Integer.Parse(.Fields("ID_gume2").Value)
                End If
            End With
            SistemiSet2.Close()
        Next
        lst_izvodjenja.Items.Clear()
        brojIzvodjenja = 0
        i = 1
        ' The count sizes the arrays, which are used from index 1. With 3 executions, ReDim gives
        ' indexes 0 to 3 and the next loop fills 1 to 3.
        strSQL = "SELECT COUNT(ID_IZVODJENJA) AS UKUPNO FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_grp_prof
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            If Not .BOF And Not .EOF Then
                brojIzvodjenja = Integer.Parse(.Fields("ukupno").Value)
                ReDim idBoje(brojIzvodjenja), idGumeKrila(brojIzvodjenja), naziv(brojIzvodjenja)
            End If
        End With
        SistemiSet2.Close()
        ' Rows go into three parallel arrays at the same index i, which starts at 1 (set above).
        strSQL = "SELECT NAZIV, ID_IZVODJENJA, BOJA_GUME_KRILA FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_grp_prof
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    idBoje(i) = Integer.Parse(.Fields("BOJA_GUME_KRILA").Value)
                    ' idGumeKrila(i) receives the execution's ID_IZVODJENJA, the id carried by
                    ' each list item and matched against IZVODJENJA_SISTEMA below.
                    idGumeKrila(i) = Integer.Parse(.Fields("id_izvodjenja").Value)
                    naziv(i) = .Fields("naziv").Value.ToString
                    i = i + 1
                    .MoveNext()
                Loop
            End If
        End With
        SistemiSet2.Close()

        'radio sam za sve izvodjenja ciju boju gume krila imamo
        'i za svaku idGume1 i idGume2 tako da mora postojati u tabeli boje_guma
        'tu boju...
        ima = True
        ' With zero executions the list simply stays empty.
        If brojIzvodjenja > 0 Then
            For i = 1 To brojIzvodjenja
                For j = 1 To 7
                    ' Exit For leaves only the j loop, so the first missing colour ends the checks
                    ' for this execution and moves on to the next one. For example, colour 5 with
                    ' a rubber 9 that has no (9, 5) row in BOJE_GUMA rejects the execution.
                    If Not idGume1(j) = 0 Then
                        strSQL = "SELECT * FROM BOJE_GUMA WHERE ID_GUME = " & idGume1(j)
                        strSQL = strSQL & " AND ID_BOJE = " & idBoje(i)
                        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
                        With SistemiSet2
                            If .BOF Or .EOF Then ' tu boju gume nismo nasli - nema tog izvodjenja
                                ima = False
                                ' The recordset is closed here because Exit For skips the Close
                                ' after End With; without it, the next Open would hit an open
                                ' recordset.
                                SistemiSet2.Close()
                                Exit For
                            End If
                        End With
                        SistemiSet2.Close()
                    End If
                    ' The second rubber of the same profile must carry the colour too.
                    If Not idGume2(j) = 0 Then
                        strSQL = "SELECT * FROM BOJE_GUMA WHERE ID_GUME = " & idGume2(j)
                        strSQL = strSQL & " AND ID_BOJE = " & idBoje(i)
                        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
                        With SistemiSet2
                            If .BOF Or .EOF Then ' tu boju gume nismo nasli - nema tog izvodjenja
                                ima = False
                                SistemiSet2.Close()
                                Exit For
                            End If
                        End With
                        SistemiSet2.Close()
                    End If
                Next j
                'nasli smo ga
                If ima Then
                    lst_izvodjenja.Items.Add(New UredjeniPar(naziv(i), idGumeKrila(i)))
                Else
                    ima = True
                End If
            Next i
        End If

        'sad odabiramo vec odabrana izvodjenja...
        'ako je takvih...
        If ((stanje = StanjeKontrole.sk_promena) And (lst_izvodjenja.Items.Count > 0)) Or kopiranje Then
            'popunjavanje izvodjenja dole samo u slucaju kopiranja ili promene. inace nema potrebe
            strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_SISTEMA WHERE "
            ' IIf picks the source system: the copied one while copying, otherwise the system
            ' being edited. Only links with TIP_SISTEMA = 1 are read.
            strSQL = strSQL & "ID_SISTEMA = " & IIf(kopiranje, id_kopiranog_sis_krila, id_sis_krila)
            strSQL = strSQL & " AND TIP_SISTEMA = 1"

            SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet2
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do Until .EOF
                        ' Each linked id is searched for linearly in the list. Ids filtered out
                        ' above have no item and are skipped, and SetSelected adds to the existing
                        ' selection.
                        For j = 0 To lst_izvodjenja.Items.Count - 1
                            If CType(lst_izvodjenja.Items(j), UredjeniPar).Drugi = Integer.Parse(.Fields("id_izvodjenja").Value) Then
                                lst_izvodjenja.SetSelected(j, True)
                                Exit For
                            End If
                        Next j
                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet2.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills lst_sis with the sash systems whose top profile belongs to the chosen group. Columns 0
    ''' to 7 are the name and the seven profile codes; item 8, in the zero-width column, is the id.
    ''' </summary>
    Private Sub PopuniListuDefinisanihSistema()
        Dim item1 As System.Windows.Forms.ListViewItem
        ' Ten slots, but only 0 to 8 are written for each row; s(9) is never set.
        Dim s(9) As String

        'mora biti izabrana grupacija profila
        If cmb_grp_prof.SelectedIndex < 0 Then
            Exit Sub
        End If
        lst_sis.Items.Clear()

        ' Seven inner-joined copies of GL_PROF turn the SIS_KRILO profile ids (PROF_GO, PROF_DO,
        ' PROF_LE, PROF_DE, PROF_OB1, PROF_OB2 and PROF_LS) into SIFRA_GL_PROF codes. A system
        ' with any of these ids missing from GL_PROF is dropped by the joins.
        strSQL = "SELECT SIS_KRILO.ID_SIS_KRILO, SIS_KRILO.IME_SIS_KRILO, GL_PROF.SIFRA_GL_PROF as GORE, GL_PROF_1.SIFRA_GL_PROF as DOLE, GL_PROF_2.SIFRA_GL_PROF as LEVO, "
        strSQL = strSQL & "GL_PROF_3.SIFRA_GL_PROF as DESNO, GL_PROF_4.SIFRA_GL_PROF as OB1, GL_PROF_5.SIFRA_GL_PROF as OB2, GL_PROF_6.SIFRA_GL_PROF as LSTUB "
        strSQL = strSQL & "FROM GL_PROF AS GL_PROF_6 INNER JOIN (GL_PROF AS GL_PROF_5 INNER JOIN (GL_PROF AS GL_PROF_4 INNER JOIN "
        strSQL = strSQL & "(GL_PROF AS GL_PROF_3 INNER JOIN (GL_PROF AS GL_PROF_2 INNER JOIN (GL_PROF AS GL_PROF_1 INNER JOIN "
        strSQL = strSQL & "(GL_PROF INNER JOIN SIS_KRILO ON GL_PROF.ID_GL_PROF = SIS_KRILO.PROF_GO) ON GL_PROF_1.ID_GL_PROF = SIS_KRILO.PROF_DO) "
        strSQL = strSQL & "ON GL_PROF_2.ID_GL_PROF = SIS_KRILO.PROF_LE) ON GL_PROF_3.ID_GL_PROF = SIS_KRILO.PROF_DE) ON GL_PROF_4.ID_GL_PROF = "
        strSQL = strSQL & "SIS_KRILO.PROF_OB1) ON GL_PROF_5.ID_GL_PROF = SIS_KRILO.PROF_OB2) ON GL_PROF_6.ID_GL_PROF = SIS_KRILO.PROF_LS "
        ' Only the group of the top profile (the PROF_GO join) is filtered; the other six profiles
        ' may belong to any group.
        strSQL = strSQL & String.Format("WHERE GL_PROF.ID_GRP_PROF = {0}", CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    s(0) = .Fields("IME_SIS_KRILO").Value.ToString
                    s(1) = .Fields("GORE").Value.ToString
                    s(2) = .Fields("DOLE").Value.ToString()
                    s(3) = .Fields("LEVO").Value.ToString()
                    s(4) = .Fields("DESNO").Value.ToString()
                    s(5) = .Fields("OB1").Value.ToString()
                    s(6) = .Fields("OB2").Value.ToString()
                    s(7) = .Fields("LSTUB").Value.ToString()
                    ' btnKopiraj_Click parses item 8 as ID_SIS_KRILO, so the two must move together.
                    s(8) = .Fields("ID_SIS_KRILO").Value.ToString()
                    ' Each row becomes one ListViewItem: s(0) is its text and the later slots are
                    ' its subitems, so the order of s must match the ListView's columns.
                    item1 = New System.Windows.Forms.ListViewItem(s)
                    lst_sis.Items.Add(item1)
                    .MoveNext()
                Loop
            End If
        End With
        SistemiSet2.Close()
    End Sub

    ''' <summary>
    ''' Copies the sash system selected in lst_sis into the form: its profiles, the connection
    ''' combos, the lock-post joins, then the executions and glasses.
    ''' </summary>
    Private Sub btnKopiraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKopiraj.Click
        Dim i As Integer

        ' kopiranje is set first so that the connection handlers fired below mirror their partners
        ' instead of calling AutomatskoPopunjavanje.
        kopiranje = True

        ' SubItems(8) holds ID_SIS_KRILO, written by PopuniListuDefinisanihSistema. At least one
        ' row of lst_sis must be selected, or SelectedItems.Item(0) throws.
        id_kopiranog_sis_krila = Integer.Parse(lst_sis.SelectedItems.Item(0).SubItems(8).Text)

        'da potrebe za pozivanjem funkcije koja popunjava stakla
        RemoveHandler cmb_gore.SelectedIndexChanged, AddressOf cmb_gore_SelectedIndexChanged
        ' The seven profile combos lose their handlers until the Finally block below, so selecting
        ' profiles here starts none of their follow-up work.
        RemoveHandler cmb_dole.SelectedIndexChanged, AddressOf cmb_dole_SelectedIndexChanged
        RemoveHandler cmb_levo.SelectedIndexChanged, AddressOf cmb_levo_SelectedIndexChanged
        RemoveHandler cmb_desno.SelectedIndexChanged, AddressOf cmb_desno_SelectedIndexChanged
        RemoveHandler cmb_ob1.SelectedIndexChanged, AddressOf cmb_ob1_SelectedIndexChanged
        RemoveHandler cmb_ob2.SelectedIndexChanged, AddressOf cmb_ob2_SelectedIndexChanged
        RemoveHandler cmb_lstub.SelectedIndexChanged, AddressOf cmb_lstub_SelectedIndexChanged

        ' The Open sits outside the Try, so the Finally's Close only ever pairs with a recordset
        ' that was opened successfully.
        strSQL = "SELECT * FROM SIS_KRILO WHERE ID_SIS_KRILO = " & id_kopiranog_sis_krila
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)

        Try
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                'popunjavanje podatka u polje XTextBox_podizanje2OTV
                If Not IsDBNull(.Fields("PODIZANJE_DRUGOG_OTVARANJA").Value) Then
                    ' Assigned through late binding (Option Strict Off) from the field value; a
                    ' null column leaves the textbox as it was.
                    XTextBox_podizanje2OTV.Text = .Fields("PODIZANJE_DRUGOG_OTVARANJA").Value
                End If


                'prodje kroz combo box i nadje odgovarajucu vrednost
                If Not IsDBNull(.Fields("PROF_GO").Value) Then
                    ' The combo item whose Drugi equals the stored profile id is selected. With a
                    ' null column, or with no matching item, the combo keeps its current
                    ' selection. The same search repeats for all seven profile columns.
                    For i = 0 To cmb_gore.Items.Count - 1
                        If CType(cmb_gore.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_GO").Value) Then
                            cmb_gore.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_DO").Value) Then
                    For i = 0 To cmb_dole.Items.Count - 1
                        If CType(cmb_dole.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_DO").Value) Then
                            cmb_dole.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_LE").Value) Then
                    For i = 0 To cmb_levo.Items.Count - 1
                        If CType(cmb_levo.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_LE").Value) Then
                            cmb_levo.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_DE").Value) Then
                    For i = 0 To cmb_desno.Items.Count - 1
                        If CType(cmb_desno.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_DE").Value) Then
                            cmb_desno.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_OB1").Value) Then
                    For i = 0 To cmb_ob1.Items.Count - 1
                        If CType(cmb_ob1.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_OB1").Value) Then
                            cmb_ob1.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_OB2").Value) Then
                    For i = 0 To cmb_ob2.Items.Count - 1
                        If CType(cmb_ob2.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_OB2").Value) Then
                            cmb_ob2.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
                If Not IsDBNull(.Fields("PROF_LS").Value) Then
                    For i = 0 To cmb_lstub.Items.Count - 1
                        If CType(cmb_lstub.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_LS").Value) Then
                            cmb_lstub.SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If


                'sad povezujemo
                Dim ind As Integer

                ' The POV_ columns are parsed with no DBNull check, so each must hold a number.
                ' vratiIndexKomboa turns the stored value into a combo index. These combos keep
                ' their handlers, so every assignment also mirrors onto the partner.
                ind = Integer.Parse(.Fields("POV_LE_GO").Value)
                le_go.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_LE_DO").Value)
                le_do.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_DE_GO").Value)
                de_go.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_DE_DO").Value)
                de_do.SelectedIndex = vratiIndexKomboa(ind)


                ' The go_ and do_ combos are set after the le_ and de_ ones, so their stored
                ' values overwrite whatever mirroring wrote into them. Their own handlers may then
                ' change the le_ and de_ combos again by the same table.
                ind = Integer.Parse(.Fields("POV_GO_LE").Value)
                go_le.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_GO_DE").Value)
                go_de.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_DO_LE").Value)
                do_le.SelectedIndex = vratiIndexKomboa(ind)

                ind = Integer.Parse(.Fields("POV_DO_DE").Value)
                do_de.SelectedIndex = vratiIndexKomboa(ind)


                'popunjavanje podatka o spajanju lubstuba
                ind = Integer.Parse(.Fields("POV_LS_GO").Value)
                ' The lock-post combos use vratiIndexKomboaStPr, a separate mapping from
                ' vratiIndexKomboa.
                lst_go.SelectedIndex = vratiIndexKomboaStPr(ind)

                ind = Integer.Parse(.Fields("POV_LS_DO").Value)
                lst_do.SelectedIndex = vratiIndexKomboaStPr(ind)

            End If
        End With

        Catch
            ' A failed copy clears the flag so later connection changes follow the checkbox again.
            ' The bare Throw passes the same exception on to the caller.
            kopiranje = False
            Throw
        Finally
            'vracanje eventova na prethodno stanje
            AddHandler cmb_gore.SelectedIndexChanged, AddressOf cmb_gore_SelectedIndexChanged
            ' Runs on success and on failure alike, so the profile combos always get their
            ' handlers back and SistemiSet is always closed.
            AddHandler cmb_dole.SelectedIndexChanged, AddressOf cmb_dole_SelectedIndexChanged
            AddHandler cmb_levo.SelectedIndexChanged, AddressOf cmb_levo_SelectedIndexChanged
            AddHandler cmb_desno.SelectedIndexChanged, AddressOf cmb_desno_SelectedIndexChanged
            AddHandler cmb_ob1.SelectedIndexChanged, AddressOf cmb_ob1_SelectedIndexChanged
            AddHandler cmb_ob2.SelectedIndexChanged, AddressOf cmb_ob2_SelectedIndexChanged
            AddHandler cmb_lstub.SelectedIndexChanged, AddressOf cmb_lstub_SelectedIndexChanged

            SistemiSet.Close()
        End Try

        ' The profile combos were set while their handlers were detached, so the execution list
        ' and the glasses are filled explicitly next. kopiranje is cleared only after both calls,
        ' because PopuniListuIzvodjenja reads it to preselect from id_kopiranog_sis_krila.
        btnKopiraj.Enabled = False

        'popunjavanje liste izvodjenja
        Call PopuniListuIzvodjenja()

        'popunjavanje stakala
        Call PopuniStakla(id_kopiranog_sis_krila)

        kopiranje = False
    End Sub

End Class
