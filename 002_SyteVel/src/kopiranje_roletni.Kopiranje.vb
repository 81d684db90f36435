' Copies one existing SIS_ROLETNE system (id_sis_roletne, in group id_orig_grp_prof) into the
' profile group picked in cmb_nova_grp_prof, under the name typed in txt_naziv_nove. A single
' click handler first checks the input, checks that the target group has every colour of the
' source group and that the name is free, and asks for confirmation. It then gathers the thirteen
' parts the system references, their rubbers, additional elements, reinforcements, variants and
' equipment, and tries to match each to a record of the target group by name or code. Inside one
' ADO transaction it inserts copies of whatever did not match, giving each copy the table's
' current highest ID plus a position offset, and then writes the new system row and its links. The
' form-level objects KopiranjeSet, komandaCom and strSQL are reused for every statement, so each
' recordset is closed before the next Open. The order of steps matters: every IDnovi must be
' filled before any row that refers to it is inserted.
Option Strict Off
Option Explicit On
Partial Friend Class kopiranje_roletni
    Inherits LocalizedForm

    ''' <summary>
    ''' Depends on the form fields id_sis_roletne and id_orig_grp_prof being set before the click,
    ''' and on cmb_nova_grp_prof holding UredjeniPar items whose Drugi is the target group ID. On
    ''' success it commits, reports translated message 458 and closes the form. Every exit path
    ''' after BeginTrans that finds an error in conn.Errors rolls back first.
    ''' </summary>
    Private Sub btn_kopiranje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiranje.Click

        Dim tmp_novi_FALV As Int32
        Dim tmp_stari_FALV As Int32
        Dim tmp_ID_stari_ROL As Int32
        Dim temp_string As String
        Dim tmp_stari_dod As Collection
        Dim tmp_nov_el As Collection
        Dim tmp_stari_el As Collection
        Dim tmp_nove_lamelice As Collection
        Dim tmp_postoji As Boolean
        ' Holds thirteen Delovi_ROL entries in the order the SIS_ROLETNE columns are read below.
        ' Items 1 to 10 are GL_PROF references, and items 11 to 13 come from the id_virt_*
        ' columns. Loops use Count - 3 to mean "the first ten", and the final insert reads entries
        ' back by fixed index.
        Dim tmp_stari_zav As Collection
        ' One UredjeniPar per profile read in the GL_PROF loop: Prvi is the source ID_GUME1
        ' (ID_GUME2 for SW_lamelice) and Drugi becomes the rubber ID to use in the target group.
        ' The GL_PROF copy reads these lists by i - 1, so list entry n pairs with tmp_stari_zav
        ' item n + 1.
        Dim SW_kutije As List(Of UredjeniPar)
        Dim SW_lamelice As List(Of UredjeniPar)
        Dim i As Int16
        Dim tmp_novi_nov_OJ As Int32
        Dim tmp_stara_nov_OJ As Int32
        Dim tmp_ID_nova_oprema As Int32
        Dim PROF_postoji As Boolean
        Dim OprRolKolekcija_novo As Collection
        Dim k As Int16
        Dim tmp_ID_zadnje_gume As Int32
        Dim tmp_staro_gl_prof As Collection
        ' Six slots, 0 to 5, for the remapped SIR_ID_OJ1..3 and VIS_ID_OJ1..3 of one BOJE_PROF_OJ
        ' row before it is re-inserted.
        Dim tmp_novi() As Int32
        Dim tmp_ID_stari_dod As Int32
        Dim tmp_ID_stara_gume As Int32
        Dim ID_nova_rol As Int32
        Dim tmp_ID_stare_oj As Int32
        Dim tmp_ID_stari_prof As Int32
        Dim tmp_stara_oj As Collection
        Dim tmp_nove_boje As String
        Dim DOD_postoji As Boolean
        Dim OpremeKolekcija_novo As ArrayList
        Dim IzvodenjeKod As Delovi_ROL
        Dim kursor As CWaitCursor
        Dim PROF_gumai1 As Integer
        Dim PROF_gumai2 As Integer
        Dim idx_gume As Integer
        Dim oprema_AL As Oprema_roletni
        Dim oprema_NV As Oprema_roletni
        Dim element_O As Deo_opreme
        Dim oprema_SD As Oprema_roletni
        Dim element_N As Deo_opreme
        kursor = New CWaitCursor
        ' An empty new name or no target group shows translated message 496 and leaves the method
        ' before any query is run.
        If txt_naziv_nove.Text = "" Or cmb_nova_grp_prof.SelectedIndex < 0 Then
            MsgBox(prevedi(496))
            Exit Sub
        End If
        tmp_stari_dod = New Collection
        tmp_staro_gl_prof = New Collection
        OprRolKolekcija_novo = New Collection
        IzvodenjeKod = New Delovi_ROL

        ' Loads the variants tied to the source system through IZVODJENJA_SISTEMA rows with
        ' TIP_SISTEMA 3. Each becomes a Delovi_ROL with ID and NAZIV in OprRolKolekcija_novo, and
        ' near the end each is either matched to a target-group variant or copied.
        strSQL = "SELECT IZVODJENJA_ROLETNE.ID_IZVODJENJA, "
        strSQL = strSQL & "IZVODJENJA_ROLETNE.NAZIV "
        strSQL = strSQL & "FROM IZVODJENJA_SISTEMA INNER JOIN IZVODJENJA_ROLETNE "
        strSQL = strSQL & "ON IZVODJENJA_SISTEMA.ID_IZVODJENJA = "
        strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_IZVODJENJA "
        strSQL = strSQL & "WHERE (((IZVODJENJA_SISTEMA.ID_SISTEMA)=" & id_sis_roletne & ") "
        strSQL = strSQL & "AND ((IZVODJENJA_SISTEMA.TIP_SISTEMA)=3))"

        Call KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    IzvodenjeKod = New Delovi_ROL
                    IzvodenjeKod.ID = Integer.Parse(.Fields("id_izvodjenja").Value)
                    IzvodenjeKod.Sifra = .Fields("naziv").Value.ToString()
                    OprRolKolekcija_novo.Add(IzvodenjeKod)
                    IzvodenjeKod = Nothing
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        ' PROF_postoji becomes True when the target group already has a system with exactly this
        ' name. Apostrophes are doubled, so a name like O'Neil stays one SQL string literal.
        strSQL = "SELECT IME_SIS_ROLETNE FROM SIS_ROLETNE WHERE ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND IME_SIS_ROLETNE = '" & Replace(txt_naziv_nove.Text, "'", "''") & "'"
        Call KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        PROF_postoji = False

        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                PROF_postoji = True
            End If
        End With
        KopiranjeSet.Close()

        ' Removing index 1 Count times empties the collection at any size, because each removal
        ' shifts the remaining items down to index 1.
        For i = 1 To tmp_staro_gl_prof.Count
            tmp_staro_gl_prof.Remove(1)
        Next i
        ' Lists the names of colours that belong to the source group but whose ID_BOJE is not
        ' among the target group's colours (NOT IN subquery). Example: source colours {1, 2, 3}
        ' and target colours {1, 3} return only the name of colour 2.
        strSQL = "SELECT BOJE.IME_BOJE "
        strSQL = strSQL & "FROM GRP_PROF_BOJE INNER JOIN BOJE ON BOJE.ID_BOJE = "
        strSQL = strSQL & "GRP_PROF_BOJE.ID_BOJE WHERE ((GRP_PROF_BOJE.id_grp_prof) = " & id_orig_grp_prof & ")"
        strSQL = strSQL & " AND ((GRP_PROF_BOJE.ID_BOJE) Not In (SELECT ID_BOJE FROM "
        strSQL = strSQL & "GRP_PROF_BOJE WHERE ID_GRP_PROF =" & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi & "))"

        Call KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    tmp_staro_gl_prof.Add(.Fields("IME_BOJE").Value.ToString())
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        'Provera da li su sve boje prisutne do sad napravljenoj grupi i ako nisu upozoravanje korisnika

        tmp_nove_boje = ""
        ' A missing colour blocks the copy even when the name is free. The duplicate-name check
        ' under Else runs only when no colour is missing. The message uses 497 and 499 around the
        ' names when more than one colour is missing, and 498 and 500 when one is. Each name is
        ' padded with a space on both sides, so names A and B give 497 + " A  B " + 499.
        If tmp_staro_gl_prof.Count > 0 Then
            If tmp_staro_gl_prof.Count > 1 Then
                tmp_nove_boje = prevedi(497)
            Else
                tmp_nove_boje = prevedi(498)
            End If
            For Each temp_string In tmp_staro_gl_prof
                tmp_nove_boje = tmp_nove_boje & " " & temp_string & " "
            Next temp_string
            If tmp_staro_gl_prof.Count > 1 Then
                tmp_nove_boje = tmp_nove_boje & prevedi(499)
            Else
                tmp_nove_boje = tmp_nove_boje & prevedi(500)
            End If
            MsgBox(tmp_nove_boje)
            Exit Sub
        Else
            If PROF_postoji Then
                MsgBox(prevedi(501))
                Exit Sub
            End If
        End If
        ' Nothing is written before the user answers Yes. The wait cursor is shown only after
        ' this point, even though kursor is created at the start.
        If MsgBox(prevedi(502), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The confirmation has been given, so the long copy runs from here with the wait cursor
        ' shown.
        kursor.SetCursor()

        ' Both stay 0 when the respective group has no OJ_PROF row, because the queries that set
        ' them only assign on a non-empty recordset.
        tmp_stara_nov_OJ = 0
        tmp_novi_nov_OJ = 0

        tmp_stara_oj = New Collection
        tmp_stari_zav = New Collection
        tmp_nov_el = New Collection
        tmp_nove_lamelice = New Collection
        tmp_stari_el = New Collection

        SW_kutije = New List(Of UredjeniPar)
        SW_lamelice = New List(Of UredjeniPar)

        tmp_ID_zadnje_gume = 0
        ' Reads the source system and stores its part references in this fixed order: KUT_GO,
        ' KUT_DO, KUT_LE, KUT_DE, SPOJNICE, PRVE_LAMELICE, LAMELICE, VODJICE_KRAJEVA,
        ' VODJICE_STUBA, DRUGE_LAMELICE, then virt_kutije, virt_podele, virt_oklagije. The
        ' SIS_ROLETNE insert at the end maps them back by these positions, so reordering here
        ' breaks that insert.
        strSQL = "SELECT * FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE = " & id_sis_roletne
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_KUT_GO").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_KUT_DO").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_KUT_LE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_KUT_DE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_SPOJNICE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_PRVE_LAMELICE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_LAMELICE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_VODJICE_KRAJEVA").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_VODJICE_STUBA").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("ID_DRUGE_LAMELICE").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("id_virt_kutije").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("id_virt_podele").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
                IzvodenjeKod = New Delovi_ROL
                IzvodenjeKod.ID = Integer.Parse(.Fields("id_virt_oklagije").Value)
                tmp_stari_zav.Add(IzvodenjeKod)
                IzvodenjeKod = Nothing
            End If
        End With
        KopiranjeSet.Close()

        ' For the first ten references, reads the code (Sifra) used later to match by
        ' SIFRA_GL_PROF, plus the two rubber IDs. Drugi is 0 when the profile has no rubber and -1
        ' otherwise. The rubber loop after BeginTrans replaces the -1 with the real target ID and
        ' skips the 0 entries.
        For i = 1 To tmp_stari_zav.Count - 3
            strSQL = "SELECT SIFRA_GL_PROF, ID_GUME1, ID_GUME2 FROM GL_PROF WHERE ID_GL_PROF = " & tmp_stari_zav.Item(i).ID
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_stari_zav.Item(i).Sifra = .Fields("SIFRA_GL_PROF").Value.ToString()

                    PROF_gumai1 = .Fields("ID_GUME1").Value
                    PROF_gumai2 = .Fields("ID_GUME2").Value
                    SW_kutije.Add(New UredjeniPar(PROF_gumai1, IIf(PROF_gumai1 = 0, 0, -1)))
                    SW_lamelice.Add(New UredjeniPar(PROF_gumai2, IIf(PROF_gumai2 = 0, 0, -1)))
                End If
            End With
            KopiranjeSet.Close()
        Next i
        ' Highest ID_GUME before any rubber is copied. A copied rubber gets its source ID plus
        ' this maximum, so any positive source ID lands above every existing ID. Example: maximum
        ' 120 and source rubber 7 give new rubber 127.
        strSQL = "SELECT ID_GUME FROM SIS_GUMA ORDER BY ID_GUME DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_zadnje_gume = CInt(.Fields("ID_GUME").Value.ToString())
            End If
        End With
        KopiranjeSet.Close()

        ' Everything written from here on is in one transaction, including the lookups that
        ' follow. Errors is cleared so that only errors raised by later statements trigger a
        ' rollback.
        MainFrame.DefInstance.conn.BeginTrans()
        MainFrame.DefInstance.conn.Errors.Clear()

        ' For each profile's first rubber, looks for a rubber in the target group with the same
        ' NAZIV_GUME and reuses its ID. Otherwise it copies the SIS_GUMA row and its BOJE_GUMA
        ' colour rows under the offset ID. A source rubber used by several profiles is found by
        ' the lookup on later passes, since the earlier copy was inserted on the same connection.
        For idx_gume = 0 To SW_kutije.Count - 1
            If CInt(SW_kutije.Item(idx_gume).Prvi) <> 0 Then
                strSQL = String.Format("SELECT ID_GUME FROM SIS_GUMA WHERE ID_GRP_PROF = {0}", DirectCast(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi)
                strSQL += String.Format(" AND NAZIV_GUME = ( SELECT NAZIV_GUME FROM SIS_GUMA WHERE ID_GUME = {0})", SW_kutije.Item(idx_gume).Prvi)
                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With KopiranjeSet
                    If .EOF = False And .BOF = False Then
                        .MoveFirst()
                        SW_kutije.Item(idx_gume).Drugi = CInt(.Fields("ID_GUME").Value)
                    Else
                        ' This value equals the ID the INSERT ... SELECT below writes, because
                        ' both add tmp_ID_zadnje_gume to the same source ID. Keep the two in step.
                        SW_kutije.Item(idx_gume).Drugi = CInt(SW_kutije.Item(idx_gume).Prvi) + tmp_ID_zadnje_gume

                        strSQL = "INSERT INTO SIS_GUMA ( ID_GUME, NAZIV_GUME, ID_GRP_PROF, RABATNA_GRUPA, PUTANJA_SLIKE, RADNA_MESTA ) "
                        strSQL = strSQL & "SELECT SIS_GUMA.ID_GUME + " & tmp_ID_zadnje_gume & ", SIS_GUMA.NAZIV_GUME, " & DirectCast(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                        strSQL += ", SIS_GUMA.RABATNA_GRUPA, SIS_GUMA.PUTANJA_SLIKE, SIS_GUMA.RADNA_MESTA FROM SIS_GUMA WHERE ID_GUME = " & SW_kutije.Item(idx_gume).Prvi
                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        ' The ADO connection's Errors collection is checked after each
                        ' statement. A recorded error rolls back and leaves the method.
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            KopiranjeSet.Close()
                            Exit Sub
                        End If

                        ' The colour rows of the copied rubber move to the new ID with the same
                        ' offset, keeping ID_BOJE, CENA and ID_SPEC_BOJE.
                        strSQL = "INSERT INTO BOJE_GUMA ( ID_GUME, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                        strSQL = strSQL & "SELECT BOJE_GUMA.ID_GUME + " & tmp_ID_zadnje_gume & ", BOJE_GUMA.ID_BOJE, BOJE_GUMA.CENA, BOJE_GUMA.ID_SPEC_BOJE "
                        strSQL += " FROM BOJE_GUMA WHERE ID_GUME = " & SW_kutije.Item(idx_gume).Prvi
                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            KopiranjeSet.Close()
                            Exit Sub
                        End If
                    End If
                End With
                KopiranjeSet.Close()
            End If
            ' Same matching or copying as above, for the profile's second rubber, with the result
            ' stored in SW_lamelice.
            If CInt(SW_lamelice.Item(idx_gume).Prvi) <> 0 Then
                strSQL = String.Format("SELECT ID_GUME FROM SIS_GUMA WHERE ID_GRP_PROF = {0}", DirectCast(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi)
                strSQL += String.Format(" AND NAZIV_GUME = ( SELECT NAZIV_GUME FROM SIS_GUMA WHERE ID_GUME = {0})", SW_lamelice.Item(idx_gume).Prvi)
                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With KopiranjeSet
                    If .EOF = False And .BOF = False Then
                        .MoveFirst()
                        SW_lamelice.Item(idx_gume).Drugi = CInt(.Fields("ID_GUME").Value)
                    Else
                        SW_lamelice.Item(idx_gume).Drugi = CInt(SW_lamelice.Item(idx_gume).Prvi) + tmp_ID_zadnje_gume

                        strSQL = "INSERT INTO SIS_GUMA ( ID_GUME, NAZIV_GUME, ID_GRP_PROF, RABATNA_GRUPA, PUTANJA_SLIKE, RADNA_MESTA ) "
                        strSQL = strSQL & "SELECT SIS_GUMA.ID_GUME + " & tmp_ID_zadnje_gume & ", SIS_GUMA.NAZIV_GUME, " & DirectCast(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                        strSQL += ", SIS_GUMA.RABATNA_GRUPA, SIS_GUMA.PUTANJA_SLIKE, SIS_GUMA.RADNA_MESTA FROM SIS_GUMA WHERE ID_GUME = " & SW_lamelice.Item(idx_gume).Prvi
                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            KopiranjeSet.Close()
                            Exit Sub
                        End If

                        strSQL = "INSERT INTO BOJE_GUMA ( ID_GUME, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                        strSQL = strSQL & "SELECT BOJE_GUMA.ID_GUME + " & tmp_ID_zadnje_gume & ", BOJE_GUMA.ID_BOJE, BOJE_GUMA.CENA, BOJE_GUMA.ID_SPEC_BOJE "
                        strSQL += " FROM BOJE_GUMA WHERE ID_GUME = " & SW_lamelice.Item(idx_gume).Prvi
                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            KopiranjeSet.Close()
                            Exit Sub
                        End If
                    End If
                End With
                KopiranjeSet.Close()
            End If
        Next

        ' Loads the type-6 additional elements of the 11th reference (Count - 2) into tmp_nov_el,
        ' ordered by VISESTRUKI. The next two queries do the same for the 12th reference into
        ' tmp_nove_lamelice and the 13th into tmp_stari_el. Each entry keeps the element ID and
        ' its VISESTRUKI value.
        strSQL = "SELECT ID_DOD_EL, VISESTRUKI FROM PRID_DOD_EL WHERE ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count - 2).ID
        strSQL = strSQL & " AND TIP_DOD_EL = 6 ORDER BY VISESTRUKI"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    IzvodenjeKod = New Delovi_ROL
                    IzvodenjeKod.ID = Integer.Parse(.Fields("id_dod_el").Value)
                    IzvodenjeKod.Visestruki = Short.Parse(.Fields("Visestruki").Value)
                    tmp_nov_el.Add(IzvodenjeKod)
                    IzvodenjeKod = Nothing
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        strSQL = "SELECT ID_DOD_EL, VISESTRUKI FROM PRID_DOD_EL WHERE ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count - 1).ID
        strSQL = strSQL & " AND TIP_DOD_EL = 6 ORDER BY VISESTRUKI"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    IzvodenjeKod = New Delovi_ROL
                    IzvodenjeKod.ID = Integer.Parse(.Fields("id_dod_el").Value)
                    IzvodenjeKod.Visestruki = Short.Parse(.Fields("Visestruki").Value)
                    tmp_nove_lamelice.Add(IzvodenjeKod)
                    IzvodenjeKod = Nothing
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        strSQL = "SELECT ID_DOD_EL, VISESTRUKI FROM PRID_DOD_EL WHERE ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count).ID
        strSQL = strSQL & " AND TIP_DOD_EL = 6 ORDER BY VISESTRUKI"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    IzvodenjeKod = New Delovi_ROL
                    IzvodenjeKod.ID = Integer.Parse(.Fields("id_dod_el").Value)
                    IzvodenjeKod.Visestruki = Short.Parse(.Fields("Visestruki").Value)
                    tmp_stari_el.Add(IzvodenjeKod)
                    IzvodenjeKod = Nothing
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        ' Fills Sifra with NAZIV_DOD_PROF so each element can later be matched by name in the
        ' target group. An element with no DOD_PROF row keeps its default Sifra.
        For i = 1 To tmp_nov_el.Count
            strSQL = "SELECT NAZIV_DOD_PROF FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_nov_el.Item(i).ID
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_nov_el.Item(i).Sifra = .Fields("NAZIV_DOD_PROF").Value.ToString()
                End If
            End With
            KopiranjeSet.Close()
        Next i
        For i = 1 To tmp_nove_lamelice.Count
            strSQL = "SELECT NAZIV_DOD_PROF FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_nove_lamelice.Item(i).ID
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_nove_lamelice.Item(i).Sifra = .Fields("NAZIV_DOD_PROF").Value.ToString()
                End If
            End With
            KopiranjeSet.Close()
        Next i
        For i = 1 To tmp_stari_el.Count
            strSQL = "SELECT NAZIV_DOD_PROF FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_stari_el.Item(i).ID
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_stari_el.Item(i).Sifra = .Fields("NAZIV_DOD_PROF").Value.ToString()
                End If
            End With
            KopiranjeSet.Close()
        Next i

        ' Finds the source group's GL_PROF row with ID_TIP_PROF 2147483647, and the next query
        ' finds the target group's row. A reference to the former is mapped straight to the latter
        ' instead of by code. Either variable stays 0 when its group has no such row.
        strSQL = "SELECT ID_GL_PROF FROM GL_PROF WHERE GL_PROF.ID_TIP_PROF = 2147483647  "
        strSQL = strSQL & " AND ID_GRP_PROF = " & id_orig_grp_prof
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_stari_FALV = Integer.Parse(.Fields("id_gl_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        strSQL = "SELECT ID_GL_PROF FROM GL_PROF WHERE GL_PROF.ID_TIP_PROF = 2147483647  "
        strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_novi_FALV = Integer.Parse(.Fields("id_gl_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        ' Maps each of the thirteen references to a target-group profile. The special row found
        ' above maps to tmp_novi_FALV, and any other reference maps to the target GL_PROF with the
        ' same SIFRA_GL_PROF. Postoji stays False when nothing matches, and that reference is
        ' copied later.
        For i = 1 To tmp_stari_zav.Count
            If tmp_stari_zav.Item(i).ID <> tmp_stari_FALV Then
                DOD_postoji = False
                strSQL = "SELECT ID_GL_PROF FROM GL_PROF WHERE SIFRA_GL_PROF = '" & Replace(tmp_stari_zav.Item(i).Sifra, "'", "''") & "'"
                strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

                With KopiranjeSet
                    If .EOF = False And .BOF = False Then
                        .MoveFirst()
                        tmp_stari_zav.Item(i).IDnovi = Integer.Parse(.Fields("id_gl_prof").Value)
                        tmp_stari_zav.Item(i).Postoji = True
                    End If
                End With
                KopiranjeSet.Close()
            Else
                tmp_stari_zav.Item(i).IDnovi = tmp_novi_FALV
                tmp_stari_zav.Item(i).Postoji = True
            End If
        Next
        ' The three element lists are matched the same way, by NAZIV_DOD_PROF within the target
        ' group, setting IDnovi and Postoji on a hit.
        For i = 1 To tmp_nov_el.Count
            strSQL = "SELECT ID_DOD_PROF FROM DOD_PROF WHERE NAZIV_DOD_PROF = '" & Replace(tmp_nov_el.Item(i).Sifra, "'", "''") & "'"
            strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_nov_el.Item(i).IDnovi = Integer.Parse(.Fields("id_dod_prof").Value)
                    tmp_nov_el.Item(i).Postoji = True
                End If
            End With
            KopiranjeSet.Close()
        Next i
        For i = 1 To tmp_nove_lamelice.Count
            strSQL = "SELECT ID_DOD_PROF FROM DOD_PROF WHERE NAZIV_DOD_PROF = '" & Replace(tmp_nove_lamelice.Item(i).Sifra, "'", "''") & "'"
            strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_nove_lamelice.Item(i).IDnovi = Integer.Parse(.Fields("id_dod_prof").Value)
                    tmp_nove_lamelice.Item(i).Postoji = True
                End If
            End With
            KopiranjeSet.Close()
        Next i
        For i = 1 To tmp_stari_el.Count
            strSQL = "SELECT ID_DOD_PROF FROM DOD_PROF WHERE NAZIV_DOD_PROF = '" & Replace(tmp_stari_el.Item(i).Sifra, "'", "''") & "'"
            strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_stari_el.Item(i).IDnovi = Integer.Parse(.Fields("id_dod_prof").Value)
                    tmp_stari_el.Item(i).Postoji = True
                End If
            End With
            KopiranjeSet.Close()
        Next i

        ' The lowest OJ_PROF ID of the source group and of the target group are treated as
        ' counterparts. Source references to the first are not collected for copying, and are
        ' rewritten to the second when colour rows are copied. Example: source lowest 40 and
        ' target lowest 90 turn SIR_ID_OJ1 = 40 into 90.
        strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_orig_grp_prof)
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_stara_nov_OJ = Integer.Parse(.Fields("id_oj_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi & " ORDER BY ID_OJ_PROF ASC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_novi_nov_OJ = Integer.Parse(.Fields("id_oj_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        ' Collects every reinforcement referenced in the six OJ columns of the colour rows of the
        ' first ten profiles, skipping the special profile and the source group's lowest OJ.
        ' Duplicates are kept: two colour rows both pointing at OJ 55 add two entries, and the
        ' copy loop later folds them into one insert.
        For i = 1 To tmp_stari_zav.Count - 3
            If tmp_stari_zav.Item(i).ID <> tmp_stari_FALV Then
                strSQL = "SELECT * FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & tmp_stari_zav.Item(i).ID
                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With KopiranjeSet
                    If .EOF = False And .BOF = False Then
                        .MoveFirst()
                        Do While .EOF = False
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("SIR_ID_OJ1").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("SIR_ID_OJ1").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("SIR_ID_OJ2").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("SIR_ID_OJ2").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("SIR_ID_OJ3").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("SIR_ID_OJ3").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("VIS_ID_OJ1").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("VIS_ID_OJ1").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("VIS_ID_OJ2").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("VIS_ID_OJ2").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            'samo ako nije tmp_stara_nov_OJ dodaje ih u tmp_stara_oj
                            If Integer.Parse(.Fields("VIS_ID_OJ3").Value) <> tmp_stara_nov_OJ Then
                                IzvodenjeKod = New Delovi_ROL
                                IzvodenjeKod.ID = Integer.Parse(.Fields("VIS_ID_OJ3").Value)
                                tmp_stara_oj.Add(IzvodenjeKod)
                                IzvodenjeKod = Nothing
                            End If
                            .MoveNext()
                        Loop
                    End If
                End With
                KopiranjeSet.Close()
            End If
        Next i
        ' Reads NAZIV_OJ for each collected reinforcement. The next loop uses it to find a
        ' reinforcement with the same name in the target group and set IDnovi and Postoji.
        For i = 1 To tmp_stara_oj.Count
            strSQL = "SELECT NAZIV_OJ FROM OJ_PROF WHERE ID_OJ_PROF = " & tmp_stara_oj.Item(i).ID
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_stara_oj.Item(i).Sifra = .Fields("NAZIV_OJ").Value.ToString()
                End If
            End With
            KopiranjeSet.Close()
        Next i
        For i = 1 To tmp_stara_oj.Count
            strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE NAZIV_OJ = '" & Replace(tmp_stara_oj.Item(i).Sifra, "'", "''")
            strSQL = strSQL & "' AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()
                    tmp_stara_oj.Item(i).IDnovi = Integer.Parse(.Fields("id_oj_prof").Value)
                    tmp_stara_oj.Item(i).Postoji = True
                End If
            End With
            KopiranjeSet.Close()
        Next i

        ' The copy proper continues here, inside the transaction begun before the rubber
        ' copies. Errors is cleared so that entries left on the shared connection by earlier
        ' lookups do not count as failures of this transaction.
        MainFrame.DefInstance.conn.Errors.Clear()

        ' These four maxima are read inside the transaction and serve as bases for new IDs.
        ' tmp_ID_stara_gume is read after the rubber copies above, so it already counts them, and
        ' it can differ from tmp_ID_zadnje_gume.
        tmp_ID_stare_oj = 0
        tmp_ID_stari_prof = 0
        tmp_ID_stari_dod = 0
        tmp_ID_stara_gume = 0

        strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF ORDER BY ID_OJ_PROF DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_stare_oj = Integer.Parse(.Fields("id_oj_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        strSQL = "SELECT ID_GL_PROF FROM GL_PROF ORDER BY ID_GL_PROF DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_stari_prof = Integer.Parse(.Fields("id_gl_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        strSQL = "SELECT ID_DOD_PROF FROM DOD_PROF ORDER BY ID_DOD_PROF DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_stari_dod = Integer.Parse(.Fields("id_dod_prof").Value)
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        strSQL = "SELECT ID_GUME FROM SIS_GUMA ORDER BY ID_GUME DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_stara_gume = Integer.Parse(.Fields("id_gume").Value)
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' For each unmatched reinforcement, an earlier entry with the same source ID means the
        ' first such entry k already got tmp_ID_stare_oj + k, so that ID is reused without an
        ' insert. Otherwise the entry gets tmp_ID_stare_oj + i and is copied. Example: maximum 200
        ' and unmatched IDs [55, 61, 55] give 201 (inserted), 202 (inserted) and 201 (reused).
        For i = 1 To tmp_stara_oj.Count
            If Not tmp_stara_oj.Item(i).Postoji Then
                tmp_postoji = False
                If i > 1 Then
                    For k = 1 To i - 1
                        If tmp_stara_oj.Item(i).ID = tmp_stara_oj.Item(k).ID Then
                            tmp_postoji = True
                            tmp_stara_oj.Item(i).IDnovi = tmp_ID_stare_oj + k
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    tmp_stara_oj.Item(i).IDnovi = tmp_ID_stare_oj + i
                    ' Copies every column of the source OJ_PROF row except the key and the group,
                    ' which are replaced by the computed ID and the target group.
                    strSQL = "INSERT INTO OJ_PROF ( ID_OJ_PROF, NAZIV_OJ, FOR_OJ, "
                    strSQL &= "CENA, RABATNA_GRUPA, ID_GRP_PROF, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, DEBLJINA_NOZA ) "
                    strSQL = strSQL & "SELECT " & tmp_stara_oj.Item(i).IDnovi & ", NAZIV_OJ, "
                    strSQL &= "FOR_OJ, CENA, RABATNA_GRUPA, " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, DEBLJINA_NOZA FROM OJ_PROF WHERE ID_OJ_PROF = " & tmp_stara_oj.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If
        Next i

        ' Unmatched profiles among the first ten get the same duplicate folding, using
        ' tmp_ID_stari_prof + k or + i. The copy takes every source column except the key, the
        ' group and ID_GUME1/ID_GUME2, which are replaced by the target rubber IDs found in the
        ' rubber loop.
        For i = 1 To tmp_stari_zav.Count - 3
            If Not tmp_stari_zav.Item(i).Postoji Then

                tmp_postoji = False
                If i > 1 Then
                    For k = 1 To i - 1
                        If tmp_stari_zav.Item(i).ID = tmp_stari_zav.Item(k).ID Then
                            tmp_postoji = True
                            tmp_stari_zav.Item(i).IDnovi = tmp_ID_stari_prof + k
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    tmp_stari_zav.Item(i).IDnovi = tmp_ID_stari_prof + i
                    strSQL = "INSERT INTO GL_PROF ( ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, "
                    strSQL += "SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, DEB_GL_PROF, "
                    strSQL += "FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, "
                    strSQL += "ID_GUME1, PREP_GUME1, ID_GUME2, PREP_GUME2, PREP_OKOVA, "
                    strSQL += "PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE) "
                    strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(i).IDnovi & ", "
                    strSQL &= CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL &= ", IME_GL_PROF, SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, "
                    strSQL &= "DEB_GL_PROF, FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, "
                    ' Entry i - 1 of SW_kutije and SW_lamelice holds the rubbers of reference i,
                    ' because the lists are zero-based and were filled in reference order.
                    strSQL = strSQL & CStr(SW_kutije.Item(i - 1).Drugi) & ", PREP_GUME1, " & CStr(SW_lamelice.Item(i - 1).Drugi) & " , PREP_GUME2, PREP_OKOVA, "
                    strSQL &= "PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE "
                    strSQL &= " FROM GL_PROF WHERE ID_GL_PROF = "
                    strSQL = strSQL & tmp_stari_zav.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If
        Next i

        ' The last three references are copied whether or not a match was found, which overwrites
        ' their IDnovi. Their IDs tmp_ID_stari_prof + 11, 12 and 13 lie past the range used for
        ' positions 1 to 10. Unlike the first ten, their rubber IDs are copied unchanged.
        For i = tmp_stari_zav.Count - 2 To tmp_stari_zav.Count
            tmp_stari_zav.Item(i).IDnovi = tmp_ID_stari_prof + i
            strSQL = "INSERT INTO GL_PROF ( ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, "
            strSQL += "SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, DEB_GL_PROF, "
            strSQL += "FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, "
            strSQL += "ID_GUME1, PREP_GUME1, ID_GUME2, PREP_GUME2, PREP_OKOVA, "
            strSQL += "PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE) "
            strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(i).IDnovi & ", "
            strSQL &= CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", IME_GL_PROF, SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, "
            strSQL &= "DEB_GL_PROF, FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, "
            strSQL &= "ID_GUME1, PREP_GUME1, ID_GUME2, PREP_GUME2, PREP_OKOVA, "
            strSQL &= "PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE FROM GL_PROF WHERE ID_GL_PROF = "
            strSQL = strSQL & tmp_stari_zav.Item(i).ID
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next i

        ' Unmatched elements of tmp_nov_el reuse the IDnovi of an earlier entry with the same
        ' source ID. Otherwise they get tmp_ID_stari_dod + i and a copy of the DOD_PROF row plus
        ' its BOJE_DOD_PROF colour rows.
        For i = 1 To tmp_nov_el.Count
            If Not tmp_nov_el.Item(i).Postoji Then

                'Doda novi dodatni element

                tmp_postoji = False
                If i > 1 Then
                    For k = 1 To i - 1
                        If tmp_nov_el.Item(i).ID = tmp_nov_el.Item(k).ID Then
                            tmp_postoji = True
                            tmp_nov_el.Item(i).IDnovi = tmp_nov_el.Item(k).IDnovi
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    tmp_nov_el.Item(i).IDnovi = tmp_ID_stari_dod + i
                    strSQL = "INSERT INTO DOD_PROF ( ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, "
                    strSQL += "SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA ) "
                    strSQL = strSQL & "SELECT " & tmp_nov_el.Item(i).IDnovi & ", "
                    strSQL = strSQL & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, "
                    strSQL = strSQL & "NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_nov_el.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    strSQL = "INSERT INTO BOJE_DOD_PROF (ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                    strSQL = strSQL & "SELECT " & tmp_nov_el.Item(i).IDnovi & ", "
                    strSQL = strSQL & "ID_BOJE, CENA, ID_SPEC_BOJE FROM BOJE_DOD_PROF WHERE "
                    strSQL = strSQL & "ID_DOD_PROF = " & tmp_nov_el.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If
        Next i
        ' The second list checks tmp_nov_el first, then its own earlier entries, so a shared
        ' element is copied only once. New IDs start after the first list's block: base 500 with
        ' three entries in tmp_nov_el gives item 2 the ID 505.
        For i = 1 To tmp_nove_lamelice.Count
            If Not tmp_nove_lamelice.Item(i).Postoji Then

                'Doda novi dodatni element

                tmp_postoji = False
                For k = 1 To tmp_nov_el.Count
                    If tmp_nove_lamelice.Item(i).ID = tmp_nov_el.Item(k).ID Then
                        tmp_postoji = True
                        tmp_nove_lamelice.Item(i).IDnovi = tmp_nov_el.Item(k).IDnovi
                        Exit For
                    End If
                Next k
                If Not tmp_postoji And i > 1 Then
                    For k = 1 To i - 1
                        If tmp_nove_lamelice.Item(i).ID = tmp_nove_lamelice.Item(k).ID Then
                            tmp_postoji = True
                            tmp_nove_lamelice.Item(i).IDnovi = tmp_nove_lamelice.Item(k).IDnovi
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    tmp_nove_lamelice.Item(i).IDnovi = tmp_ID_stari_dod + tmp_nov_el.Count + i
                    strSQL = "INSERT INTO DOD_PROF ( ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, "
                    strSQL += "SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA ) "
                    strSQL = strSQL & "SELECT " & tmp_nove_lamelice.Item(i).IDnovi & ", "
                    strSQL = strSQL & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, "
                    strSQL = strSQL & "NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_nove_lamelice.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    strSQL = "INSERT INTO BOJE_DOD_PROF (ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                    strSQL = strSQL & "SELECT " & tmp_nove_lamelice.Item(i).IDnovi & ", "
                    strSQL = strSQL & "ID_BOJE, CENA, ID_SPEC_BOJE FROM BOJE_DOD_PROF WHERE "
                    strSQL = strSQL & "ID_DOD_PROF = " & tmp_nove_lamelice.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If
        Next i
        ' The third list checks both earlier lists and then its own earlier entries. New IDs start
        ' after both blocks, at tmp_ID_stari_dod + tmp_nov_el.Count + tmp_nove_lamelice.Count + i,
        ' so the three ranges cannot overlap.
        For i = 1 To tmp_stari_el.Count
            If Not tmp_stari_el.Item(i).Postoji Then

                'Doda novi dodatni element

                tmp_postoji = False
                For k = 1 To tmp_nov_el.Count
                    If tmp_stari_el.Item(i).ID = tmp_nov_el.Item(k).ID Then
                        tmp_postoji = True
                        tmp_stari_el.Item(i).IDnovi = tmp_nov_el.Item(k).IDnovi
                        Exit For
                    End If
                Next k
                If Not tmp_postoji Then
                    For k = 1 To tmp_nove_lamelice.Count
                        If tmp_stari_el.Item(i).ID = tmp_nove_lamelice.Item(k).ID Then
                            tmp_postoji = True
                            tmp_stari_el.Item(i).IDnovi = tmp_nove_lamelice.Item(k).IDnovi
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji And i > 1 Then
                    For k = 1 To i - 1
                        If tmp_stari_el.Item(i).ID = tmp_stari_el.Item(k).ID Then
                            tmp_postoji = True
                            tmp_stari_el.Item(i).IDnovi = tmp_stari_el.Item(k).IDnovi
                            Exit For
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    tmp_stari_el.Item(i).IDnovi = tmp_ID_stari_dod + tmp_nov_el.Count + tmp_nove_lamelice.Count + i
                    strSQL = "INSERT INTO DOD_PROF ( ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, "
                    strSQL += "SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA ) "
                    strSQL = strSQL & "SELECT " & tmp_stari_el.Item(i).IDnovi & ", "
                    strSQL = strSQL & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, "
                    strSQL = strSQL & "NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA FROM DOD_PROF WHERE ID_DOD_PROF = " & tmp_stari_el.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    strSQL = "INSERT INTO BOJE_DOD_PROF (ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                    strSQL = strSQL & "SELECT " & tmp_stari_el.Item(i).IDnovi & ", "
                    strSQL = strSQL & "ID_BOJE, CENA, ID_SPEC_BOJE FROM BOJE_DOD_PROF WHERE "
                    strSQL = strSQL & "ID_DOD_PROF = " & tmp_stari_el.Item(i).ID
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If
        Next i

        ' Attaches the elements to the new copy of the 11th reference. The source PRID_DOD_EL row
        ' is picked by profile, element, VISESTRUKI and type 6, and FORMULA and TIP_DOD_EL come
        ' from it. The two loops below do the same for the 12th and 13th references and their
        ' lists.
        For i = 1 To tmp_nov_el.Count
            strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, "
            strSQL = strSQL & "TIP_DOD_EL, FORMULA, VISESTRUKI ) "
            strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(tmp_stari_zav.Count - 2).IDnovi
            strSQL = strSQL & ", " & tmp_nov_el.Item(i).IDnovi
            strSQL = strSQL & ", TIP_DOD_EL, FORMULA, " & tmp_nov_el.Item(i).Visestruki & " FROM PRID_DOD_EL WHERE "
            strSQL = strSQL & "ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count - 2).ID
            strSQL = strSQL & " AND ID_DOD_EL = " & tmp_nov_el.Item(i).ID
            strSQL = strSQL & " AND VISESTRUKI = " & tmp_nov_el.Item(i).Visestruki
            strSQL = strSQL & " AND TIP_DOD_EL = 6"
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next i
        For i = 1 To tmp_nove_lamelice.Count
            strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, "
            strSQL = strSQL & "TIP_DOD_EL, FORMULA, VISESTRUKI ) "
            strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(tmp_stari_zav.Count - 1).IDnovi
            strSQL = strSQL & ", " & tmp_nove_lamelice.Item(i).IDnovi
            strSQL = strSQL & ", TIP_DOD_EL, FORMULA, " & tmp_nove_lamelice.Item(i).Visestruki & " FROM PRID_DOD_EL WHERE "
            strSQL = strSQL & "ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count - 1).ID
            strSQL = strSQL & " AND ID_DOD_EL = " & tmp_nove_lamelice.Item(i).ID
            strSQL = strSQL & " AND VISESTRUKI = " & tmp_nove_lamelice.Item(i).Visestruki
            strSQL = strSQL & " AND TIP_DOD_EL = 6 "
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next i

        For i = 1 To tmp_stari_el.Count
            strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, "
            strSQL = strSQL & "TIP_DOD_EL, FORMULA, VISESTRUKI ) "
            strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(tmp_stari_zav.Count).IDnovi
            strSQL = strSQL & ", " & tmp_stari_el.Item(i).IDnovi
            strSQL = strSQL & ", TIP_DOD_EL, FORMULA, " & tmp_stari_el.Item(i).Visestruki & " FROM PRID_DOD_EL WHERE "
            strSQL = strSQL & "ID_GL_PROF = " & tmp_stari_zav.Item(tmp_stari_zav.Count).ID
            strSQL = strSQL & " AND ID_DOD_EL = " & tmp_stari_el.Item(i).ID
            strSQL = strSQL & " AND VISESTRUKI = " & tmp_stari_el.Item(i).Visestruki
            strSQL = strSQL & " AND TIP_DOD_EL = 6 "
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next i

        ' Colour and OJ rows are copied for each profile inserted above: the unmatched ones among
        ' the first ten, and all of the last three. A profile whose source ID already appeared
        ' earlier in the list is skipped, because its rows were copied on that earlier pass.
        ReDim tmp_novi(6)
        For i = 1 To tmp_stari_zav.Count
            If tmp_stari_zav.Item(i).Postoji = False Or i > tmp_stari_zav.Count - 3 Then
                tmp_postoji = False
                If i > 1 Then
                    For k = 1 To i - 1
                        If tmp_stari_zav.Item(i).ID = tmp_stari_zav.Item(k).ID Then
                            tmp_postoji = True
                        End If
                    Next k
                End If
                If Not tmp_postoji Then
                    strSQL = "SELECT * FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & tmp_stari_zav.Item(i).ID
                    KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With KopiranjeSet
                        If .EOF = False And .BOF = False Then
                            .MoveFirst()
                            Do While .EOF = False

                                ' Each of the six OJ columns is rewritten the same way. The source
                                ' group's lowest OJ becomes the target group's lowest, and an ID
                                ' found in tmp_stara_oj becomes that entry's IDnovi, whether
                                ' matched or newly inserted. The tmp_stara_oj check runs second,
                                ' so it wins if both apply.
                                If Integer.Parse(.Fields("SIR_ID_OJ1").Value) = tmp_stara_nov_OJ Then tmp_novi(0) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("SIR_ID_OJ1").Value) Then
                                        tmp_novi(0) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                If Integer.Parse(.Fields("SIR_ID_OJ2").Value) = tmp_stara_nov_OJ Then tmp_novi(1) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("SIR_ID_OJ2").Value) Then
                                        tmp_novi(1) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                If Integer.Parse(.Fields("SIR_ID_OJ3").Value) = tmp_stara_nov_OJ Then tmp_novi(2) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("SIR_ID_OJ3").Value) Then
                                        tmp_novi(2) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                If Integer.Parse(.Fields("VIS_ID_OJ1").Value) = tmp_stara_nov_OJ Then tmp_novi(3) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("VIS_ID_OJ1").Value) Then
                                        tmp_novi(3) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                If Integer.Parse(.Fields("VIS_ID_OJ2").Value) = tmp_stara_nov_OJ Then tmp_novi(4) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("VIS_ID_OJ2").Value) Then
                                        tmp_novi(4) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                If Integer.Parse(.Fields("VIS_ID_OJ3").Value) = tmp_stara_nov_OJ Then tmp_novi(5) = tmp_novi_nov_OJ
                                For k = 1 To tmp_stara_oj.Count
                                    If tmp_stara_oj.Item(k).ID = Integer.Parse(.Fields("VIS_ID_OJ3").Value) Then
                                        tmp_novi(5) = tmp_stara_oj.Item(k).IDnovi
                                    End If
                                Next k
                                ' Re-inserts the current source colour row, found by ID_GL_PROF
                                ' and ID_BOJE, under the new profile ID with the six remapped OJ
                                ' IDs. SIR_DO*, VIS_DO*, CENA, ID_SPEC_BOJE and RABATNA_GRUPA are
                                ' kept.
                                strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, SIR_DO1, "
                                strSQL = strSQL & "SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                                strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, "
                                strSQL = strSQL & "VIS_ID_OJ3, ID_SPEC_BOJE, RABATNA_GRUPA ) "
                                strSQL = strSQL & "SELECT " & tmp_stari_zav.Item(i).IDnovi
                                strSQL = strSQL & ", ID_BOJE, CENA "
                                strSQL = strSQL & ",SIR_DO1, " & tmp_novi(0)
                                strSQL = strSQL & ",SIR_DO2, " & tmp_novi(1)
                                strSQL = strSQL & ",SIR_DO3, " & tmp_novi(2)
                                strSQL = strSQL & ",VIS_DO1, " & tmp_novi(3)
                                strSQL = strSQL & ",VIS_DO2, " & tmp_novi(4)
                                strSQL = strSQL & ",VIS_DO3, " & tmp_novi(5)
                                strSQL = strSQL & ", ID_SPEC_BOJE, RABATNA_GRUPA FROM BOJE_PROF_OJ WHERE ID_GL_PROF = "
                                strSQL = strSQL & tmp_stari_zav.Item(i).ID & " AND ID_BOJE = " & Integer.Parse(.Fields("id_boje").Value)
                                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                komandaCom.CommandText = strSQL
                                komandaCom.Execute()
                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                    MainFrame.DefInstance.conn.RollbackTrans()
                                    KopiranjeSet.Close()
                                    Exit Sub
                                End If
                                .MoveNext()
                            Loop
                        End If
                    End With
                    KopiranjeSet.Close()
                End If
            End If
        Next i

        ' The new system's ID is this maximum plus 1. The same expression, tmp_ID_stari_ROL + 1,
        ' is used again for the IZVODJENJA_SISTEMA and SIS_DOD links, so all three must agree.
        strSQL = "SELECT ID_SIS_ROLETNE FROM SIS_ROLETNE ORDER BY ID_SIS_ROLETNE DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_stari_ROL = Integer.Parse(.Fields("id_sis_roletne").Value)
            End If
        End With
        KopiranjeSet.Close()

        ' Each ID column takes the IDnovi of the reference read from it at the start. Examples:
        ' ID_VIRT_KUTIJE takes item 11, ID_LAMELICE item 7 and ID_PRVE_LAMELICE item 6. Sizes and
        ' flags such as VISINA_KUT and GR_VISINA are copied from the source row.
        strSQL = "INSERT INTO SIS_ROLETNE ( ID_SIS_ROLETNE, ID_GRP_PROF, "
        strSQL = strSQL & "IME_SIS_ROLETNE, ID_VIRT_KUTIJE, ID_VIRT_PODELE, "
        strSQL = strSQL & "ID_KUT_GO, ID_KUT_DO, ID_KUT_LE, ID_KUT_DE, "
        strSQL = strSQL & "ID_VIRT_OKLAGIJE, ID_SPOJNICE, ID_LAMELICE, ID_PRVE_LAMELICE, "
        strSQL = strSQL & "ID_VODJICE_KRAJEVA, ID_VODJICE_STUBA, VISINA_KUT, "
        strSQL = strSQL & "SIRINA_POKLOPCA, SIRINA_JED_POD, SIRINA_DVO_POD, "
        strSQL = strSQL & "DVE_JEDNOSTRANE_VODJICE, DVE_JEDNOSTRANE_PODELE, FOR_LAMELICA_KOM, MAKSIMALNA_VISINA, SIRINA_KUTIJE, "
        strSQL = strSQL & "ID_DRUGE_LAMELICE, DO_GR_VISINE, PREKO_GR_VISINE, GR_VISINA) "
        strSQL = strSQL & "SELECT " & tmp_ID_stari_ROL + 1 & ", " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & ", '" & Replace(txt_naziv_nove.Text, "'", "''") & "', " & tmp_stari_zav.Item(11).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(12).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(1).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(2).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(3).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(4).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(13).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(5).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(7).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(6).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(8).IDnovi
        strSQL = strSQL & ", " & tmp_stari_zav.Item(9).IDnovi
        strSQL = strSQL & ", VISINA_KUT, SIRINA_POKLOPCA, SIRINA_JED_POD, "
        strSQL = strSQL & " SIRINA_DVO_POD, DVE_JEDNOSTRANE_VODJICE, "
        strSQL = strSQL & " DVE_JEDNOSTRANE_PODELE, FOR_LAMELICA_KOM, "
        strSQL = strSQL & " MAKSIMALNA_VISINA, SIRINA_KUTIJE "
        strSQL = strSQL & ", " & tmp_stari_zav.Item(10).IDnovi
        strSQL = strSQL & ", DO_GR_VISINE, PREKO_GR_VISINE, GR_VISINA "
        strSQL = strSQL & "FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE = " & id_sis_roletne
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If
        ' Highest variant ID before any variant is copied; unmatched variants are numbered from
        ' it.
        ID_nova_rol = 0
        strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_ROLETNE ORDER BY ID_IZVODJENJA DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                ID_nova_rol = Integer.Parse(.Fields("id_izvodjenja").Value)
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' A source variant matches a target-group variant when the ten colour columns in the join
        ' are all equal. A match reuses that variant's ID. Otherwise the variant gets ID_nova_rol
        ' + i, so matched positions leave gaps: maximum 300 with the second of three variants
        ' matched gives 301, the matched ID, and 303.
        For i = 1 To OprRolKolekcija_novo.Count
            strSQL = "SELECT IZVODJENJA_ROLETNE.ID_IZVODJENJA AS ID_NOVA, "
            strSQL = strSQL & "IZVODJENJA_ROLETNE_1.ID_IZVODJENJA AS ID_STARA, "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.NAZIV AS NAZIV_NOVA, IZVODJENJA_ROLETNE_1.NAZIV As NAZIV_STARA "
            strSQL = strSQL & "FROM IZVODJENJA_ROLETNE AS IZVODJENJA_ROLETNE_1 "
            strSQL = strSQL & "INNER JOIN IZVODJENJA_ROLETNE ON "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_GUME = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_GUME) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_SPOJNICE = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_SPOJNICE) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_VODJICE_KRAJEVA = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_VODJICE_KRAJEVA) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_VODJICE_PODELA = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_VODJICE_PODELA) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_PRVE_LAMELICE = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_PRVE_LAMELICE) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_LAMELICE = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_LAMELICE) AND "
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_KUTIJE_IZNUTRA = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_IZNUTRA) AND"
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_KUTIJE_SPOLJA = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_SPOLJA) AND"
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_KUTIJE_GORE = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_GORE) AND"
            strSQL = strSQL & "(IZVODJENJA_ROLETNE_1.ID_BOJE_KUTIJE_DOLE = "
            strSQL = strSQL & "IZVODJENJA_ROLETNE.ID_BOJE_KUTIJE_DOLE) "
            strSQL = strSQL & "WHERE (((IZVODJENJA_ROLETNE.ID_GRP_PROF)=" & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi & ") "
            strSQL = strSQL & "AND ((IZVODJENJA_ROLETNE_1.ID_IZVODJENJA)= " & OprRolKolekcija_novo.Item(i).ID & " ))"
            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With KopiranjeSet
                If .EOF = False And .BOF = False Then
                    .MoveFirst()

                    OprRolKolekcija_novo.Item(i).Postoji = True
                    OprRolKolekcija_novo.Item(i).IDnovi = Integer.Parse(.Fields("ID_nova").Value)
                Else

                    OprRolKolekcija_novo.Item(i).IDnovi = ID_nova_rol + i
                End If
            End With
            KopiranjeSet.Close()
        Next i

        ' Copies only unmatched variants under the IDs just assigned, into the target group.
        ' ID_BOJE_DRUGE_LAMELICE is copied here but was not part of the match.
        For i = 1 To OprRolKolekcija_novo.Count
            If Not OprRolKolekcija_novo.Item(i).Postoji Then
                strSQL = "INSERT INTO IZVODJENJA_ROLETNE (ID_IZVODJENJA, NAZIV, ID_GRP_PROF, "
                strSQL = strSQL & "ID_BOJE_KUTIJE_GORE, ID_BOJE_KUTIJE_DOLE, ID_BOJE_KUTIJE_SPOLJA, ID_BOJE_KUTIJE_IZNUTRA, ID_BOJE_LAMELICE, ID_BOJE_PRVE_LAMELICE, "
                strSQL = strSQL & "ID_BOJE_VODJICE_KRAJEVA, ID_BOJE_VODJICE_PODELA, ID_BOJE_SPOJNICE, ID_BOJE_GUME, ID_BOJE_DRUGE_LAMELICE ) "
                strSQL = strSQL & "SELECT " & OprRolKolekcija_novo.Item(i).IDnovi
                strSQL = strSQL & ", NAZIV, " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & " ,ID_BOJE_KUTIJE_GORE, ID_BOJE_KUTIJE_DOLE, ID_BOJE_KUTIJE_SPOLJA, ID_BOJE_KUTIJE_IZNUTRA, ID_BOJE_LAMELICE, ID_BOJE_PRVE_LAMELICE, "
                strSQL = strSQL & "ID_BOJE_VODJICE_KRAJEVA, ID_BOJE_VODJICE_PODELA, ID_BOJE_SPOJNICE, ID_BOJE_GUME, ID_BOJE_DRUGE_LAMELICE "
                strSQL = strSQL & "FROM IZVODJENJA_ROLETNE WHERE ID_IZVODJENJA = " & OprRolKolekcija_novo.Item(i).ID
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
        Next i

        ' Every variant, whether matched or copied, is linked to the new system with TIP_SISTEMA
        ' 3. The VALUES list is positional, so it relies on the table's column order.
        For i = 1 To OprRolKolekcija_novo.Count
            strSQL = "INSERT INTO IZVODJENJA_SISTEMA "
            strSQL = strSQL & " VALUES ( " & OprRolKolekcija_novo.Item(i).IDnovi
            strSQL = strSQL & ", " & tmp_ID_stari_ROL + 1
            strSQL = strSQL & ", 3 )"
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next i

        ' Collects the equipment linked to the source system through SIS_DOD rows with TIP_SISTEMA
        ' 4, each as an Oprema_roletni built from ID_OPREME and NAZIV_OPREME.
        OpremeKolekcija_novo = New ArrayList

        strSQL = "SELECT SIS_DOD.ID_OPREME, OPREME.NAZIV_OPREME FROM OPREME INNER JOIN SIS_DOD ON "
        strSQL = strSQL & "(OPREME.ID_OPREME = SIS_DOD.ID_OPREME) AND (OPREME.ID_OPREME = SIS_DOD.ID_OPREME) "
        strSQL = strSQL & "WHERE SIS_DOD.TIP_SISTEMA = 4 AND SIS_DOD.ID_SISTEMA = " & id_sis_roletne

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                Do While .EOF = False
                    OpremeKolekcija_novo.Add(New Oprema_roletni(CInt(.Fields("ID_OPREME").Value), .Fields("NAZIV_OPREME").Value.ToString()))
                    .MoveNext()
                Loop
            End If
        End With
        KopiranjeSet.Close()

        ' Equipment counts as present when the target group has an OPREME row with the same name.
        ' ID_novi then points at it, and its elements are not looked at.
        If OpremeKolekcija_novo.Count > 0 Then
            For Each oprema_AL In OpremeKolekcija_novo
                strSQL = "SELECT ID_OPREME FROM OPREME WHERE NAZIV_OPREME = '" & Replace(oprema_AL.Naziv, "'", "''")
                strSQL = strSQL & "' AND ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With KopiranjeSet
                    If .EOF = False And .BOF = False Then
                        .MoveFirst()
                        oprema_AL.Postoji = True
                        oprema_AL.ID_novi = Integer.Parse(.Fields("ID_OPREME").Value.ToString())
                    End If
                End With
                KopiranjeSet.Close()
            Next oprema_AL
            ' For each equipment without a match, loads its OPREMA_DOD_EL rows into Elementi as
            ' Deo_opreme entries holding element ID, type, VISESTRUKI and FORMULA. These are then
            ' mapped one by one to the target group.
            For Each oprema_NV In OpremeKolekcija_novo
                If Not oprema_NV.Postoji Then

                    strSQL = "SELECT * "
                    strSQL = strSQL & "FROM OPREMA_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & oprema_NV.ID_stari

                    KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With KopiranjeSet
                        If .EOF = False And .BOF = False Then
                            .MoveFirst()
                            Do While .EOF = False
                                oprema_NV.Elementi.Add(New Deo_opreme(Integer.Parse(.Fields("ID_DOD_EL").Value), CType(.Fields("TIP_DOD_EL").Value, Deo_opreme.TIP_DELA), Integer.Parse(.Fields("VISESTRUKI").Value), .Fields("FORMULA").Value.ToString()))
                                .MoveNext()
                            Loop
                        End If
                    End With
                    KopiranjeSet.Close()
                    If oprema_NV.Elementi.Count > 0 Then
                        For Each element_O In oprema_NV.Elementi
                            ' Finds each element's counterpart in the target group by type.
                            ' Profiles match on IME_GL_PROF and SIFRA_GL_PROF, reinforcements on
                            ' NAZIV_OJ, rubbers on NAZIV_GUME, and additional profiles on
                            ' SIFRA_DOD_PROF and NAZIV_DOD_PROF. Rows copied earlier in this
                            ' transaction are found here too.
                            Select Case element_O.Tip
                                Case Deo_opreme.TIP_DELA.TD_PROFIL 'Prof
                                    strSQL = "SELECT GL_PROF_1.ID_GL_PROF AS ID_NOVI FROM GL_PROF INNER JOIN GL_PROF AS GL_PROF_1 ON "
                                    strSQL = strSQL & "(GL_PROF.IME_GL_PROF = GL_PROF_1.IME_GL_PROF) AND (GL_PROF.SIFRA_GL_PROF = GL_PROF_1.SIFRA_GL_PROF) "
                                    strSQL = strSQL & "WHERE GL_PROF.ID_GL_PROF = " & element_O.ID_stari & " AND GL_PROF.ID_GRP_PROF = " & id_orig_grp_prof
                                    strSQL = strSQL & " AND GL_PROF_1.ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                Case Deo_opreme.TIP_DELA.TD_OJACANJE 'Oj
                                    strSQL = "SELECT OJ_PROF_1.ID_OJ_PROF AS ID_NOVI FROM OJ_PROF AS OJ_PROF_1 INNER JOIN OJ_PROF ON OJ_PROF_1.NAZIV_OJ = OJ_PROF.NAZIV_OJ "
                                    strSQL = strSQL & "WHERE OJ_PROF.ID_OJ_PROF = " & element_O.ID_stari & " AND OJ_PROF.ID_GRP_PROF = " & id_orig_grp_prof
                                    strSQL = strSQL & " AND OJ_PROF_1.ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                    strSQL = strSQL & " AND OJ_PROF.ID_OJ_PROF = " & element_O.ID_stari
                                Case Deo_opreme.TIP_DELA.TD_GUMA 'Guma
                                    strSQL = "SELECT SIS_GUMA_1.ID_GUME AS ID_NOVI FROM SIS_GUMA AS SIS_GUMA_1 INNER JOIN SIS_GUMA ON "
                                    strSQL = strSQL & "SIS_GUMA_1.NAZIV_GUME = SIS_GUMA.NAZIV_GUME WHERE SIS_GUMA.ID_GRP_PROF = " & id_orig_grp_prof
                                    strSQL = strSQL & " AND SIS_GUMA_1.ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                    strSQL = strSQL & "AND SIS_GUMA.ID_GUME = " & element_O.ID_stari
                                Case Deo_opreme.TIP_DELA.TD_DOD_PROF 'Dod profil
                                    strSQL = "SELECT DOD_PROF_1.ID_DOD_PROF AS ID_NOVI FROM DOD_PROF AS DOD_PROF_1 INNER JOIN DOD_PROF ON "
                                    strSQL = strSQL & "(DOD_PROF_1.SIFRA_DOD_PROF = DOD_PROF.SIFRA_DOD_PROF) AND (DOD_PROF_1.NAZIV_DOD_PROF = DOD_PROF.NAZIV_DOD_PROF) "
                                    strSQL = strSQL & "WHERE DOD_PROF.ID_GRP_PROF = " & id_orig_grp_prof
                                    strSQL = strSQL & " AND DOD_PROF.ID_DOD_PROF = " & element_O.ID_stari
                                    strSQL = strSQL & " AND DOD_PROF_1.ID_GRP_PROF = " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                            End Select
                            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                            With KopiranjeSet
                                If .EOF = False And .BOF = False Then
                                    .MoveFirst()
                                    element_O.ID_novi = CInt(.Fields("ID_NOVI").Value)
                                    element_O.Postoji = True
                                End If
                            End With
                            KopiranjeSet.Close()

                            ' An element still without a counterpart is copied under its source ID
                            ' plus the matching table offset read before the copies. For example,
                            ' profile 42 with tmp_ID_stari_prof 900 becomes 942, and ID_novi is
                            ' set to the same sum so the OPREMA_DOD_EL insert points at the copy.
                            If Not element_O.Postoji Then
                                Select Case element_O.Tip
                                    Case Deo_opreme.TIP_DELA.TD_PROFIL 'Prof
                                        ' The equipment profile copy sets ID_GUME1, PREP_GUME1,
                                        ' ID_GUME2 and PREP_GUME2 to 0. Its colour rows below set
                                        ' every SIR_DO/VIS_DO to 0 and every OJ column to the
                                        ' target group's lowest OJ.
                                        strSQL = "INSERT INTO GL_PROF ( ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, "
                                        strSQL = strSQL & "DEB_GL_PROF, FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, ID_GUME1, PREP_GUME1, ID_GUME2, PREP_GUME2, "
                                        strSQL = strSQL & "PREP_OKOVA, PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE) "
                                        strSQL = strSQL & "SELECT GL_PROF.ID_GL_PROF + " & tmp_ID_stari_prof & ", " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                        strSQL = strSQL & ", GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, GL_PROF.SIR_GL_PROF, GL_PROF.UNSIR_GL_PROF, GL_PROF.DEB_GL_PROF, "
                                        strSQL = strSQL & "GL_PROF.FALC, GL_PROF.PREP_KRILO, GL_PROF.PREP_SPOJ, GL_PROF.NA, GL_PROF.PR, GL_PROF.KO, GL_PROF.UP, 0, "
                                        strSQL = strSQL & "0, 0, 0, GL_PROF.PREP_OKOVA, GL_PROF.PREP_STAKLA, GL_PROF.ID_TIP_PROF, "
                                        strSQL = strSQL & "GL_PROF.SPEC_TEZ, GL_PROF.NOMINALNA_DUZINA, GL_PROF.PUTANJA_SLIKE, GL_PROF.RADNA_MESTA, GL_PROF.ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE "
                                        strSQL = strSQL & "FROM GL_PROF WHERE ID_GL_PROF = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, "
                                        strSQL = strSQL & "SIR_DO3, SIR_ID_OJ3, VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, ID_SPEC_BOJE, RABATNA_GRUPA ) "
                                        strSQL = strSQL & "SELECT BOJE_PROF_OJ.ID_GL_PROF + " & tmp_ID_stari_prof & ", BOJE_PROF_OJ.ID_BOJE, BOJE_PROF_OJ.CENA, "
                                        strSQL = strSQL & "0, " & tmp_novi_nov_OJ & ", 0, " & tmp_novi_nov_OJ & ", "
                                        strSQL = strSQL & "0, " & tmp_novi_nov_OJ & ", 0, " & tmp_novi_nov_OJ & ", "
                                        strSQL = strSQL & "0, " & tmp_novi_nov_OJ & ", 0, " & tmp_novi_nov_OJ & ", "
                                        strSQL = strSQL & "BOJE_PROF_OJ.ID_SPEC_BOJE, BOJE_PROF_OJ.RABATNA_GRUPA FROM BOJE_PROF_OJ "
                                        strSQL = strSQL & "WHERE ID_GL_PROF = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        element_O.ID_novi = element_O.ID_stari + tmp_ID_stari_prof
                                        element_O.Postoji = True
                                    Case Deo_opreme.TIP_DELA.TD_OJACANJE 'Oj
                                        ' A reinforcement copy takes its old ID plus the
                                        ' OJ_PROF offset read at the start of the transaction
                                        ' plus the number of references copied by position.
                                        strSQL = "INSERT INTO OJ_PROF ( ID_OJ_PROF, NAZIV_OJ, FOR_OJ, CENA, ID_GRP_PROF, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, DEBLJINA_NOZA) "
                                        strSQL = strSQL & "SELECT OJ_PROF.ID_OJ_PROF + " & (tmp_ID_stare_oj + tmp_stara_oj.Count) & ", OJ_PROF.NAZIV_OJ, OJ_PROF.FOR_OJ, OJ_PROF.CENA, "
                                        strSQL = strSQL & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi & ", OJ_PROF.NOMINALNA_DUZINA, OJ_PROF.PUTANJA_SLIKE, OJ_PROF.RADNA_MESTA, OJ_PROF.DEBLJINA_NOZA FROM OJ_PROF "
                                        strSQL = strSQL & "WHERE ID_OJ_PROF = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        ' Must equal the key written by the insert above,
                                        ' including the tmp_stara_oj.Count shift.
                                        element_O.ID_novi = element_O.ID_stari + tmp_ID_stare_oj + tmp_stara_oj.Count
                                        element_O.Postoji = True
                                    Case Deo_opreme.TIP_DELA.TD_GUMA 'Guma
                                        ' The rubber copy adds tmp_ID_stara_gume, which was read
                                        ' after the profile rubbers were copied, so it does not
                                        ' reuse their IDs. Its BOJE_GUMA colour rows follow under
                                        ' the same offset.
                                        strSQL = "INSERT INTO SIS_GUMA ( ID_GUME, NAZIV_GUME, ID_GRP_PROF, RABATNA_GRUPA, PUTANJA_SLIKE, RADNA_MESTA ) "
                                        strSQL = strSQL & "SELECT SIS_GUMA.ID_GUME + " & tmp_ID_stara_gume & ", SIS_GUMA.NAZIV_GUME, " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                        strSQL = strSQL & ", SIS_GUMA.RABATNA_GRUPA, SIS_GUMA.PUTANJA_SLIKE, SIS_GUMA.RADNA_MESTA FROM SIS_GUMA WHERE ID_GUME = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        strSQL = "INSERT INTO BOJE_GUMA ( ID_GUME, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                                        strSQL = strSQL & "SELECT BOJE_GUMA.ID_GUME + " & tmp_ID_stara_gume & ", BOJE_GUMA.ID_BOJE, BOJE_GUMA.CENA, BOJE_GUMA.ID_SPEC_BOJE "
                                        strSQL = strSQL & " FROM BOJE_GUMA WHERE ID_GUME = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        element_O.ID_novi = element_O.ID_stari + tmp_ID_stara_gume
                                        element_O.Postoji = True
                                    Case Deo_opreme.TIP_DELA.TD_DOD_PROF
                                        ' Additional profiles use the DOD_PROF maximum read before
                                        ' the list copies as offset, and their BOJE_DOD_PROF
                                        ' colour rows move with them.
                                        strSQL = "INSERT INTO DOD_PROF ( ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA ) "
                                        strSQL = strSQL & "SELECT DOD_PROF.ID_DOD_PROF + " & tmp_ID_stari_dod & ", " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                                        strSQL = strSQL & ", DOD_PROF.NAZIV_DOD_PROF, DOD_PROF.SIFRA_DOD_PROF, DOD_PROF.JED_MERE, DOD_PROF.RABATNA_GRUPA, DOD_PROF.NAMENA, DOD_PROF.RADNA_MESTA, DOD_PROF.PLASTIFIKACIJA, DOD_PROF.FOLIJA, DOD_PROF.ID_ULOGA, DOD_PROF.ID_VRSTA_MATERIJALA "
                                        strSQL = strSQL & " FROM DOD_PROF WHERE ID_DOD_PROF = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        strSQL = "INSERT INTO BOJE_DOD_PROF ( ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                                        strSQL = strSQL & "SELECT BOJE_DOD_PROF.ID_DOD_PROF + " & tmp_ID_stari_dod & ", BOJE_DOD_PROF.ID_BOJE, BOJE_DOD_PROF.CENA, "
                                        strSQL = strSQL & "BOJE_DOD_PROF.ID_SPEC_BOJE FROM BOJE_DOD_PROF "
                                        strSQL = strSQL & " WHERE ID_DOD_PROF = " & element_O.ID_stari
                                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                                        komandaCom.CommandText = strSQL
                                        komandaCom.Execute()
                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub
                                        End If
                                        element_O.ID_novi = element_O.ID_stari + tmp_ID_stari_dod
                                        element_O.Postoji = True
                                End Select
                            End If
                        Next element_O
                    End If
                End If
            Next oprema_NV
        End If

        ' New equipment IDs start at the current highest ID_OPREME plus 1, or at 1 when OPREME is
        ' empty. The counter grows by one per copied equipment.
        tmp_ID_nova_oprema = 1

        strSQL = "SELECT ID_OPREME FROM OPREME ORDER BY ID_OPREME DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If .EOF = False And .BOF = False Then
                .MoveFirst()
                tmp_ID_nova_oprema = Integer.Parse(.Fields("ID_OPREME").Value) + 1
            End If
        End With
        KopiranjeSet.Close()
        ' Each collected equipment is handled in turn. An unmatched one is inserted under the next
        ' ID with all its elements, using each element's ID_novi from the mapping above. Every
        ' equipment, copied or matched, is then linked to the new system through SIS_DOD, copying
        ' TIP_SISTEMA and DEFAULT from the source link.
        For Each oprema_SD In OpremeKolekcija_novo
            If Not oprema_SD.Postoji Then
                strSQL = "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF, ID_VRSTE, TIP_ELEMENTA_ZA_BOJU, ULOGA ) "
                strSQL = strSQL & " SELECT " & tmp_ID_nova_oprema & ", NAZIV_OPREME, " & CType(cmb_nova_grp_prof.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", ID_VRSTE, TIP_ELEMENTA_ZA_BOJU, ULOGA " & "FROM OPREME WHERE " & "ID_OPREME = " & oprema_SD.ID_stari
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                For Each element_N In oprema_SD.Elementi
                    ' Positional VALUES: new equipment ID, mapped element ID, element type as its
                    ' integer value, VISESTRUKI, and the formula with apostrophes doubled.
                    strSQL = "INSERT INTO OPREMA_DOD_EL VALUES ( " & tmp_ID_nova_oprema
                    strSQL = strSQL & ", " & element_N.ID_novi & ", " & CType(element_N.Tip, Integer)
                    strSQL = strSQL & ", " & element_N.Visestruki & ",'" & Replace(element_N.Formula, "'", "''") & "')"
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                Next element_N
                oprema_SD.ID_novi = tmp_ID_nova_oprema
                tmp_ID_nova_oprema = tmp_ID_nova_oprema + 1
            End If

            strSQL = "INSERT INTO SIS_DOD (ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT) "
            strSQL = strSQL & " SELECT " & tmp_ID_stari_ROL + 1 & ", TIP_SISTEMA, " & oprema_SD.ID_novi & ", DEFAULT FROM "
            strSQL = strSQL & " SIS_DOD WHERE ID_SISTEMA = " & id_sis_roletne & " AND TIP_SISTEMA = 4 "
            strSQL = strSQL & " AND ID_OPREME = " & oprema_SD.ID_stari
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        Next oprema_SD
        ' Commits only when the connection recorded no error. Every error found earlier has
        ' already rolled back and left the method.
        If MainFrame.DefInstance.conn.Errors.Count = 0 Then
            MainFrame.DefInstance.conn.CommitTrans()
        End If

        MainFrame.DefInstance.OpenPro.SelektujKombo()

        ' The lock-file text is translated message 490 followed by txt_naziv, not the new name in
        ' txt_naziv_nove.
        Call NapraviLockFajl(0, prevedi(490) & " " & txt_naziv.Text)
        MsgBox(prevedi(458))
        ' The form is taken out of the VB7Forms.Forms list before it is closed.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

End Class
