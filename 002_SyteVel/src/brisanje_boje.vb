' A confirmation form that deletes one colour (id_boje) and every row that refers to it, and
' before that lists the profile groups, frame, sash, glass and shutter systems and fitting groups
' that use it. On Load, popuniListuSerija fills the profile groups and selects the first one. That
' selection fires lst_grp_prof_SelectedIndexChanged, which refills the four system lists for the
' chosen group. btn_obrisi_Click runs every DELETE in one transaction on
' MainFrame.DefInstance.conn and commits only if no step left errors. The fields strSQL,
' komandaCom and BojaSet are shared by all methods, and each method opens and closes BojaSet
' within itself.
Option Strict Off
Option Explicit On
Partial Friend Class brisanje_boje

    ''' <summary>
    ''' Scratch buffer for the SQL text. Every method overwrites it before use, so it carries no
    ''' state between calls.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Runs every DELETE in btn_obrisi_Click. Its connection is assigned there once, before the
    ''' first statement, so all later Execute calls share that connection and its open transaction.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Single recordset reused by every query in the form. Each use ends with Close, because ADO
    ''' will not Open a recordset that is still open.
    ''' </summary>
    Dim BojaSet As New ADODB.RecordSet

    ''' <summary>
    ''' Stays True unless the Boolean constructor sets it. When False, the Load handler does
    ''' nothing: the form is not registered, titled or filled.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Colour id spliced as a number into every SELECT and DELETE in this form. The second
    ''' constructor sets it, and it must be set before Load runs.
    ''' </summary>
    Public id_boje As Integer
    Public naziv_boje As String


    ''' <summary>
    ''' Deletes the colour in a fixed order. It first removes link rows and dependent executions,
    ''' then OKOVI_SIFRE rows and fitting executions, then group links, and finally the BOJE row
    ''' itself. Any step that leaves errors on the connection rolls everything back and leaves the
    ''' form open.
    ''' </summary>
    Private Sub btn_obrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_obrisi.Click
        ' Answering No returns before any transaction is started, so nothing has to be undone.
        If MsgBox(prevedi(300), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim i As Integer
        Dim id_izvklj As New Collection
        Dim id_izelem As New Collection


        ' Clearing old errors first means every Errors.Count check below reflects only statements
        ' from this delete.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        'brisanje boje iz tabele boja guma
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        ' A colour can appear in BOJE_GUMA either as ID_BOJE or as ID_SPEC_BOJE, so both columns
        ' are matched. BOJE_DOD_PROF and BOJE_PROF_OJ below follow the same rule.
        strSQL = "DELETE FROM BOJE_GUMA WHERE ID_BOJE = " & id_boje
        strSQL = strSQL & " OR ID_SPEC_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' Each step below repeats this check: any error rolls back all earlier deletes and exits,
        ' so the database never keeps a partial removal.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        'brisanje boje iz tabele boje kitlajsni
        strSQL = "DELETE FROM BOJE_KITLAJSNA WHERE ID_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        'brisanje boje iz tabele boje_dod_prof
        strSQL = "DELETE FROM BOJE_DOD_PROF WHERE ID_BOJE = " & id_boje
        strSQL = strSQL & " OR ID_SPEC_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If


        'brisanje boje iz tabele bojeproftoj
        strSQL = "DELETE FROM BOJE_PROF_OJ WHERE ID_BOJE = " & id_boje
        strSQL = strSQL & " OR ID_SPEC_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        'napravi kolekciju datih izvodjenja
        strSQL = "SELECT IZVODJENJA.ID_IZVODJENJA FROM IZVODJENJA "
        strSQL = strSQL & "WHERE (((IZVODJENJA.BOJA_RAMA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_PRAGA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_STUBA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_GUME_RAMA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_KRILA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_GUME_KRILA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_KITLAJSNI)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_GUME_STAKLA)=" & id_boje & ")) OR "
        strSQL = strSQL & "(((IZVODJENJA.BOJA_SPROSNI)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            ' An empty result has both BOF and EOF set, so the loop is skipped and id_izvklj stays
            ' empty.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    ' VB Collections are 1-based. That is why the IN lists below start with item
                    ' (1) and loop from 2.
                    id_izvklj.Add(Integer.Parse(.Fields("id_izvodjenja").Value))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        'napravi kolekciju datih roletni
        strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_ROLETNE WHERE "
        strSQL = strSQL & "ID_BOJE_LAMELICE = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_PRVE_LAMELICE= " & id_boje
        strSQL = strSQL & " OR ID_BOJE_GUME = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_KUTIJE_SPOLJA = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_KUTIJE_IZNUTRA = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_KUTIJE_GORE = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_KUTIJE_DOLE = " & id_boje
        strSQL = strSQL & " OR ID_BOJE_SPOJNICE =" & id_boje
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    id_izelem.Add(Integer.Parse(.Fields("id_izvodjenja").Value))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()

        'ako se nije javila greska prethodno
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' Skipped when no execution uses the colour, since the IN list would otherwise be empty
        ' and not valid SQL.
        If id_izvklj.Count > 0 Then
            'prvo brisati unose u tabeli sistema
            strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE "
            ' Example: ids 5, 9, 12 give "ID_IZVODJENJA IN ( 5, 9, 12 ) AND TIP_SISTEMA IN (
            ' 0,1,2)".
            strSQL = strSQL & "ID_IZVODJENJA IN ( " & id_izvklj(1)
            If id_izvklj.Count > 1 Then
                For i = 2 To id_izvklj.Count
                    strSQL = strSQL & ", " & id_izvklj(i)
                Next i
            End If
            'samo za sisteme koja su definisana u tabeli sistemi
            strSQL = strSQL & " ) AND TIP_SISTEMA IN ( 0,1,2)"
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'onda brisati unose
            strSQL = "DELETE FROM IZVODJENJA WHERE ID_IZVODJENJA IN ("
            strSQL = strSQL & id_izvklj(1)
            If id_izvklj.Count > 1 Then
                For i = 2 To id_izvklj.Count
                    strSQL = strSQL & ", " & id_izvklj(i)
                Next i
            End If
            strSQL = strSQL & " )"
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        End If
        '__________________________________________________________________________________________________
        If id_izelem.Count > 0 Then
            'prvo brisati unose u tabeli sistemi

            strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE "
            ' Same list building for shutter ids, limited to type 3 links, because shutter
            ' executions are joined to SIS_ROLETNE with that type.
            strSQL = strSQL & "ID_IZVODJENJA IN ( " & id_izelem(1)
            If id_izelem.Count > 1 Then
                For i = 2 To id_izelem.Count
                    strSQL = strSQL & ", " & id_izelem(i)
                Next i
            End If
            'samo za sisteme koja su definisana u tabeli sistemi
            strSQL = strSQL & " ) AND TIP_SISTEMA = 3"
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' The shutter executions themselves are removed after their type-3 links.
            strSQL = "DELETE FROM IZVODJENJA_ROLETNE WHERE ID_IZVODJENJA IN ("
            strSQL = strSQL & id_izelem(1)
            If id_izelem.Count > 1 Then
                For i = 2 To id_izelem.Count
                    strSQL = strSQL & ", " & id_izelem(i)
                Next i
            End If
            strSQL = strSQL & " )"
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        End If
        '----------------------------------------------------------------------------------------------------------
        id_izelem = Nothing
        id_izvklj = Nothing

        'Brisanje najcesce koriscenih delova
        strSQL = "DELETE FROM OKOVI_SIFRE WHERE ID_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If


        '--------------------------------------------------------------------------
        Dim id_izvklj_ok As New Collection 'pravljenje kolekcije datih izvodjenja

        ' DISTINCT gives each fitting execution id once, even when several of its detail rows use
        ' the colour, so the IN list below has no repeats.
        strSQL = "SELECT DISTINCT IZVODJENJA_OK_DETALJI.ID_IZVODJENJA "
        strSQL = strSQL & "FROM IZVODJENJA_OK_DETALJI WHERE "
        strSQL = strSQL & "(((IZVODJENJA_OK_DETALJI.ID_BOJE)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    id_izvklj_ok.Add(Integer.Parse(.Fields("id_izvodjenja").Value))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' As above, an empty collection skips the DELETE so that no empty IN () is sent.
        If id_izvklj_ok.Count > 0 Then
            'onda se brisu definisana izvodjenja
            strSQL = "DELETE FROM IZVODJENJA_OK WHERE ID_IZVODJENJA IN ("
            strSQL = strSQL & id_izvklj_ok(1)
            If id_izvklj_ok.Count > 1 Then
                For i = 2 To id_izvklj_ok.Count
                    strSQL = strSQL & ", " & id_izvklj_ok(i)
                Next i
            End If
            strSQL = strSQL & ")"
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        End If

        ' Runs inside the still-open transaction, after the fitting executions that used this
        ' colour have been removed and before the colour's group links are deleted.
        Call DefinisiPodrazumevanoIzvodjenjeOkova()


        'brisanje boje iz tabele grp_prof_boje
        strSQL = "DELETE FROM GRP_PROF_BOJE WHERE ID_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        'brisanje boje iz tabele grp_ok_boje
        strSQL = "DELETE FROM GRP_OK_BOJE WHERE ID_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        '6. brisanje iz tabele boje
        strSQL = "DELETE FROM BOJE WHERE ID_BOJE = " & id_boje
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' Reached only when every check above found no errors, so all deletes become permanent
        ' together.
        MainFrame.DefInstance.conn.CommitTrans()
        ' After commit, the form drops its fitting list and calls NapraviLockFajl with 2 and a
        ' translated text plus the colour name. It then unregisters itself from VB7Forms, which
        ' pairs with the Add in Load. Only after unregistering does it refresh OpenPro's list and
        ' close.
        lst_grp_ok.Items.Clear()
        Call NapraviLockFajl(2, prevedi(289) & " " & naziv_boje)
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves the database untouched. It only undoes the VB7Forms registration from Load and
    ''' closes the form.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills lst_ramovi with frame systems (type 0) of the selected profile group that have an
    ''' execution using the colour. The group id is read from lst_grp_prof.SelectedItem, so an item
    ''' must be selected when this runs.
    ''' </summary>
    Public Sub popuniListuRamova(ByRef grupa_profila As Integer)
        lst_ramovi.Items.Clear()

        strSQL = "SELECT SIS_RAM.ID_SIS_RAM, SIS_RAM.IME_SIS_RAM "
        strSQL = strSQL & "FROM (SIS_RAM INNER JOIN IZVODJENJA_SISTEMA "
        strSQL = strSQL & "ON SIS_RAM.ID_SIS_RAM = IZVODJENJA_SISTEMA.ID_SISTEMA) "
        strSQL = strSQL & "INNER JOIN IZVODJENJA ON IZVODJENJA_SISTEMA.ID_IZVODJENJA "
        strSQL = strSQL & "= IZVODJENJA.ID_IZVODJENJA "
        ' Nine OR-ed blocks each repeat the type and group test with one colour column. Together
        ' they mean TIP_SISTEMA = 0 AND ID_GRP_PROF = group AND any of BOJA_RAMA ... BOJA_SPROSNI
        ' equals id_boje.
        strSQL = strSQL & "WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_PRAGA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_STUBA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KITLAJSNI)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_STAKLA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
        strSQL = strSQL & "AND ((SIS_RAM.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_SPROSNI)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    ' Each item pairs the system name with its integer id.
                    lst_ramovi.Items.Add(New UredjeniPar(.Fields("IME_SIS_RAM").Value, Integer.Parse(.Fields("ID_SIS_RAM").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
    End Sub

    ''' <summary>
    ''' Same query shape as popuniListuRamova, but for sash systems: TIP_SISTEMA = 1 joined to
    ''' SIS_KRILO, filling lst_krila.
    ''' </summary>
    Public Sub popuniListuKrila(ByRef grupa_profila As Integer)

        lst_krila.Items.Clear()
        strSQL = "SELECT SIS_KRILO.ID_SIS_KRILO, SIS_KRILO.IME_SIS_KRILO "
        strSQL = strSQL & "FROM (SIS_KRILO INNER JOIN IZVODJENJA_SISTEMA "
        strSQL = strSQL & "ON SIS_KRILO.ID_SIS_KRILO = IZVODJENJA_SISTEMA.ID_SISTEMA) "
        strSQL = strSQL & "INNER JOIN IZVODJENJA ON IZVODJENJA_SISTEMA.ID_IZVODJENJA "
        strSQL = strSQL & "= IZVODJENJA.ID_IZVODJENJA "
        strSQL = strSQL & "WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_PRAGA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_STUBA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KITLAJSNI)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_STAKLA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
        strSQL = strSQL & "AND ((SIS_KRILO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_SPROSNI)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_krila.Items.Add(New UredjeniPar(.Fields("IME_SIS_KRILO").Value, Integer.Parse(.Fields("ID_SIS_KRILO").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
    End Sub
    ''' <summary>
    ''' Same query shape again for glass systems: TIP_SISTEMA = 2 joined to SIS_STAKLO, filling
    ''' lst_stakla.
    ''' </summary>
    Public Sub popuniListuStakala(ByRef grupa_profila As Integer)
        lst_stakla.Items.Clear()
        strSQL = "SELECT SIS_STAKLO.ID_SIS_STAKLA, SIS_STAKLO.NAZIV_SIS_STAKLA "
        strSQL = strSQL & "FROM (SIS_STAKLO INNER JOIN IZVODJENJA_SISTEMA "
        strSQL = strSQL & "ON SIS_STAKLO.ID_SIS_STAKLA = IZVODJENJA_SISTEMA.ID_SISTEMA) "
        strSQL = strSQL & "INNER JOIN IZVODJENJA ON IZVODJENJA_SISTEMA.ID_IZVODJENJA "
        strSQL = strSQL & "= IZVODJENJA.ID_IZVODJENJA "
        strSQL = strSQL & "WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_PRAGA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_STUBA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_RAMA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_KRILA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_KITLAJSNI)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_GUME_STAKLA)=" & id_boje & ")) "
        strSQL = strSQL & "OR (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) "
        strSQL = strSQL & "AND ((SIS_STAKLO.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND ((IZVODJENJA.BOJA_SPROSNI)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_stakla.Items.Add(New UredjeniPar(.Fields("NAZIV_SIS_STAKLA").Value, Integer.Parse(.Fields("id_sis_stakla").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
    End Sub
    ''' <summary>
    ''' Same filter for shutter systems (TIP_SISTEMA = 3) from SIS_ROLETNE. It matches on the
    ''' IZVODJENJA_ROLETNE colour columns, the same ones the delete uses.
    ''' </summary>
    Public Sub popuniListuRoletni(ByRef grupa_profila As Integer)
        lst_roletne.Items.Clear()
        strSQL = "SELECT SIS_ROLETNE.ID_SIS_ROLETNE, SIS_ROLETNE.IME_SIS_ROLETNE "
        strSQL = strSQL & "FROM (SIS_ROLETNE INNER JOIN IZVODJENJA_SISTEMA "
        strSQL = strSQL & "ON SIS_ROLETNE.ID_SIS_ROLETNE = IZVODJENJA_SISTEMA.ID_SISTEMA) "
        strSQL = strSQL & "INNER JOIN IZVODJENJA_ROLETNE ON IZVODJENJA_SISTEMA.ID_IZVODJENJA "
        strSQL = strSQL & "= IZVODJENJA_ROLETNE.ID_IZVODJENJA "
        strSQL = strSQL & "WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=3) "
        ' The colour tests are wrapped in one bracket, so the type-3 and group conditions apply to
        ' all eight of them rather than only to the first.
        strSQL = strSQL & "AND ((SIS_ROLETNE.ID_GRP_PROF)=" & CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
        strSQL = strSQL & "AND (IZVODJENJA_ROLETNE.ID_BOJE_LAMELICE = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_PRVE_LAMELICE = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_GUME = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_SPOLJA = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_IZNUTRA = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_GORE = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_DOLE = " & id_boje
        strSQL = strSQL & " OR IZVODJENJA_ROLETNE.ID_BOJE_SPOJNICE = " & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_roletne.Items.Add(New UredjeniPar(.Fields("IME_SIS_ROLETNE").Value, Integer.Parse(.Fields("id_sis_roletne").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
    End Sub


    ''' <summary>
    ''' Lists the fitting groups linked to the colour through GRP_OK_BOJE. It does not depend on the
    ''' selected profile group.
    ''' </summary>
    Public Sub popuniListuOkova()

        strSQL = "SELECT GRP_OK_BOJE.ID_GRP_OK, GRP_OK.NAZIV_GRP_OK, GRP_OK_BOJE.ID_BOJE "
        strSQL = strSQL & "FROM GRP_OK INNER JOIN GRP_OK_BOJE ON GRP_OK.ID_GRP_OK = "
        strSQL = strSQL & "GRP_OK_BOJE.ID_GRP_OK WHERE "
        strSQL = strSQL & "(((GRP_OK_BOJE.ID_BOJE)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            ' The list is cleared only after Open succeeds, so a failed query leaves the previous
            ' items in place.
            lst_grp_ok.Items.Clear()
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_grp_ok.Items.Add(New UredjeniPar(.Fields("NAZIV_GRP_OK").Value, Integer.Parse(.Fields("id_grp_ok").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
    End Sub
    ''' <summary>
    ''' Resets all system lists, then loads the profile groups linked to the colour. The system
    ''' lists are filled again only through the selection made at the end.
    ''' </summary>
    Public Sub popuniListuSerija()
        lst_grp_prof.Items.Clear()
        lst_ramovi.Items.Clear()
        lst_krila.Items.Clear()
        lst_roletne.Items.Clear()
        lst_stakla.Items.Clear()

        strSQL = "SELECT GRP_PROF.ID_GRP_PROF, GRP_PROF.IME_GRP_PROF, "
        strSQL = strSQL & "GRP_PROF_BOJE.ID_BOJE FROM GRP_PROF INNER JOIN "
        strSQL = strSQL & "GRP_PROF_BOJE ON GRP_PROF.ID_GRP_PROF = "
        strSQL = strSQL & "GRP_PROF_BOJE.ID_GRP_PROF WHERE "
        strSQL = strSQL & "(((GRP_PROF_BOJE.ID_BOJE)=" & id_boje & "))"
        BojaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With BojaSet
            lst_grp_prof.Items.Clear()
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        BojaSet.Close()
        ' Setting SelectedIndex from -1 to 0 raises SelectedIndexChanged, which fills the frame,
        ' sash, glass and shutter lists for the first group. With no groups, all of them stay
        ' empty.
        If lst_grp_prof.Items.Count > 0 Then
            lst_grp_prof.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Used when the form must not initialise itself. Passing False makes Load return at once, and
    ''' id_boje and naziv_boje keep their defaults.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'Ovaj poziv je potreban dizajneru.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' Normal entry point. It stores the colour to delete and its display name, and loadForm keeps
    ''' its True default, so Load registers and fills the form.
    ''' </summary>
    Public Sub New(ByVal id_boje As Integer, ByVal naziv As String)
        MyBase.New()
        'Ovaj poziv je potreban dizajneru.
        InitializeComponent()
        Me.id_boje = id_boje
        Me.naziv_boje = naziv

    End Sub

    ''' <summary>
    ''' A negative index (after Items.Clear, for example) empties the frame, sash and glass lists.
    ''' Any real selection refills all four system lists for that group.
    ''' </summary>
    Private Sub lst_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_grp_prof.SelectedIndexChanged
        If lst_grp_prof.SelectedIndex < 0 Then
            lst_ramovi.Items.Clear()
            lst_krila.Items.Clear()
            lst_stakla.Items.Clear()
        Else
            popuniListuRamova(CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi)
            popuniListuKrila(CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi)
            popuniListuStakala(CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi)
            popuniListuRoletni(CType(lst_grp_prof.SelectedItem, UredjeniPar).Drugi)
        End If

    End Sub

    ''' <summary>
    ''' Order matters: localisation, registration in VB7Forms, title with the quoted colour name,
    ''' then the profile groups (which cascade into the system lists) and the fitting groups.
    ''' </summary>
    Private Sub brisanje_boje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set through the Boolean constructor. It skips the VB7Forms Add that both buttons later
        ' undo.
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        MainFrame.VB7Forms.Forms.Add(Me)
        Me.Text = prevedi(276) & " '" & naziv_boje & "'"
        popuniListuSerija()
        popuniListuOkova()

    End Sub

End Class
