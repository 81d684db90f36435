' Partial form class that keeps a frame system's joint and profile choices consistent, lists the
' frame systems already saved for the chosen profile group, and builds the list of IZVODJENJA
' entries that can be offered for the six chosen profiles. Changing a joint combo either calls
' AutomatskoPopunjavanje, when XCheckBox_spajanja is checked and kopiranje is False, or applies a
' fixed index mapping to the paired combo. Every database step goes through the shared SistemiSet2
' recordset and the shared strSQL on MainFrame.DefInstance.conn, so each Open must be followed by
' its Close before the next query reuses them. The finish list reads the shared fields
' id_grp_prof, stanje, kopiranje, id_sis_rama and id_kopiranog_sis_rama.
Partial Friend Class Sistemi_ram
    Inherits LocalizedForm
#Region "Deklaracije promenljivih"
    '----Trenutni SQL submit, koristi se uglavnom za
    '	popunjavanje strukture na osnovu aktuelne grupe profila
    '-----Recordset koji se koristi za uzimanje podataka iz baze
    '-----Stanje kontrole
    '------promenljive u koje se upisuju selektovane stavke
    'iz list/combo boxeva u prozoru
#End Region

    '----promena definisane podrucase
    Private Sub AutomatskaSelekcijaProfila(ByRef selector_combo As Object)
        ' Stays -1 if the sender is not found; since -1 is below 4, such a combo goes through the
        ' basic-profile branch and syncs all four basic combos.
        Dim izabrano_polje As Integer = -1
        Dim kontrola_polje As Integer
        Dim i As Integer

        Dim polje_k As Integer

        Dim UredjeniParSelekcije As UredjeniPar

        'pronalazimo indeks kombo liste koja se menja
        For i = 0 To combo_list.Length - 2
            ' Compares references with Is, so only the combo object itself matches. The loop stops
            ' at Length-2, so the last element of combo_list is never matched.
            If selector_combo Is combo_list(i) Then
                izabrano_polje = i
                Exit For
            End If
        Next

        ' Runs after the index search. A cleared combo has nothing to copy, so the others are left
        ' as they are.
        If (selector_combo.SelectedIndex < 0) Then Exit Sub

        ' The profile id is read from Drugi of the selected pair, and matching below compares only
        ' that id, never the displayed text.
        UredjeniParSelekcije = selector_combo.SelectedItem

        'ako je to neko od osnovnih profila
        If izabrano_polje < 4 Then
            '---- na sve druge liste (osnovne profile) stavljamo dugu stranu izabranog paicase
            For kontrola_polje = 0 To 3 'uvek je 4 osnovnih profila
                'ako nije selector polje
                If kontrola_polje <> izabrano_polje Then
                    ' Indices 0 to 3 are the basic profile combos. Each one other than the sender
                    ' moves to its first item with the same id.
                    For polje_k = 0 To combo_list(kontrola_polje).Items.Count - 1
                        'ako su jednaki onda menjamo
                        If DirectCast(combo_list(kontrola_polje).Items(polje_k), UredjeniPar).Drugi = UredjeniParSelekcije.Drugi Then
                            ' If no item has the same id, this combo keeps its previous selection.
                            combo_list(kontrola_polje).SelectedIndex = polje_k
                            Exit For
                        End If
                    Next
                End If
            Next
        Else 'ako je u pitanju ispuna ili precka
            ' Swaps between the two remaining combos. For example, a sender at index 4 targets 5,
            ' and a sender at 5 targets 4. Any index above 5 would also target 4.
            kontrola_polje = IIf(4 = izabrano_polje, 5, 4) 'vraca indeks kontrole koja se menja
            'trazimo u kojoj stavci kontrole se nalazi isti id profila i selektujemo ga
            For polje_k = 0 To combo_list(kontrola_polje).Items.Count - 1
                'ako su jednaki onda menjamo
                If DirectCast(combo_list(kontrola_polje).Items(polje_k), UredjeniPar).Drugi = UredjeniParSelekcije.Drugi Then
                    ' Only the first item with the same id is selected. Later items with the same
                    ' id are ignored.
                    combo_list(kontrola_polje).SelectedIndex = polje_k
                    Exit For
                End If
            Next

        End If

    End Sub

    '--- popunjava listu sistema ramova koji su vec uneti
    Private Sub PopuniListuDefinisanihSistema()
        'izbacio sam IZVODJENJA_SISTEMA i IZVODJENJA iz strSQL-a jer se ta tabela popunjava naknadno,a ne prilikom definisanja sistema, a kad se izbaci obican inner join vraca dva puta isti sistem, jel ima dva puta istu vezu
        Dim lvwDodatniRed As ListViewItem
        ' The array has nine slots but only 0 to 7 are filled. Slot 0 becomes the item text, slots
        ' 1 to 6 become the six profile codes, and the system id is the last filled column.
        Dim Element(8) As String

        'ako ova kontrola nije selectovana smatra se da je izvrsen izlaz iz procedure
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Cleared before the query so a reload replaces the rows rather than adding them again.
        lst_sis.Items.Clear()

        ' GL_PROF is joined six times, once per profile column of SIS_RAM, to turn each stored id
        ' into its SIFRA_GL_PROF code. Because every join is inner, a system whose profile id has
        ' no GL_PROF row is left out. The group id is the Drugi of the selected group pair,
        ' written straight into the text.
        strSQL = "SELECT SIS_RAM.ID_SIS_RAM, SIS_RAM.IME_SIS_RAM, GL_PROF.SIFRA_GL_PROF as GORE, " &
                "GL_PROF_1.SIFRA_GL_PROF as DOLE, GL_PROF_2.SIFRA_GL_PROF as LEVO, GL_PROF_3.SIFRA_GL_PROF as DESNO, " &
                "GL_PROF_4.SIFRA_GL_PROF as STUB, GL_PROF_5.SIFRA_GL_PROF as PRECKA " &
                "FROM GL_PROF AS GL_PROF_5 INNER JOIN (GL_PROF AS GL_PROF_4 INNER JOIN (GL_PROF AS GL_PROF_3 INNER JOIN " &
                "(GL_PROF AS GL_PROF_2 INNER JOIN (GL_PROF AS GL_PROF_1 INNER JOIN (GL_PROF INNER JOIN SIS_RAM ON GL_PROF.ID_GL_PROF = " &
                "SIS_RAM.PROF_GO) ON GL_PROF_1.ID_GL_PROF = SIS_RAM.PROF_DO) ON GL_PROF_2.ID_GL_PROF = SIS_RAM.PROF_LE) ON " &
                "GL_PROF_3.ID_GL_PROF = SIS_RAM.PROF_DE) ON GL_PROF_4.ID_GL_PROF = SIS_RAM.PROF_ST) ON GL_PROF_5.ID_GL_PROF = SIS_RAM.PROF_PR " &
                $"WHERE SIS_RAM.ID_GRP_PROF={DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi}"

        ' Opens the shared recordset. It is closed at the end so the next query can reopen it.
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            ' Do...Loop Until runs its body before testing, so this guard keeps an empty result
            ' from reading a missing row.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Element(0) = .Fields("IME_SIS_RAM").Value.ToString
                    Element(1) = .Fields("GORE").Value.ToString
                    Element(2) = .Fields("DOLE").Value.ToString
                    Element(3) = .Fields("LEVO").Value.ToString
                    Element(4) = .Fields("DESNO").Value.ToString
                    Element(5) = .Fields("STUB").Value.ToString
                    Element(6) = .Fields("PRECKA").Value.ToString
                    Element(7) = .Fields("ID_SIS_RAM").Value.ToString

                    ' Each row becomes one ListViewItem whose columns follow the order filled
                    ' above.
                    lvwDodatniRed = New ListViewItem(Element)
                    lst_sis.Items.Add(lvwDodatniRed)

                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        SistemiSet2.Close()

    End Sub

    '------- automatske promene parametara (spajanje)
    'nisu obuhvacene ram ispune i precke


    Private Sub le_go_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles le_go.SelectedIndexChanged
        ' In automatic mode the change is handed to AutomatskoPopunjavanje. Otherwise go_le
        ' follows this table: 1 gives 1, 3 or 4 give 2, and 2 gives 4 unless go_le is already 3 or
        ' 4. Index 0 leaves go_le alone. The go_le handler uses the mirror table, which maps back
        ' to the current value. For example, le_go at 2 sets go_le to 4, and go_le at 4 sets le_go
        ' to 2 again, so the pair settles.
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else
            Select Case le_go.SelectedIndex
                Case 1
                    go_le.SelectedIndex = 1
                Case 2
                    If (go_le.SelectedIndex <> 4) And (go_le.SelectedIndex <> 3) Then
                        go_le.SelectedIndex = 4
                    End If
                Case 3
                    go_le.SelectedIndex = 2
                Case 4
                    go_le.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same table as le_go, applied from de_go to go_de.
    ''' </summary>
    Private Sub de_go_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles de_go.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case de_go.SelectedIndex
                Case 1
                    go_de.SelectedIndex = 1
                Case 2
                    If (go_de.SelectedIndex <> 4) And (go_de.SelectedIndex <> 3) Then
                        go_de.SelectedIndex = 4
                    End If
                Case 3
                    go_de.SelectedIndex = 2
                Case 4
                    go_de.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the le_go handler: go_le drives le_go with the same table.
    ''' </summary>
    Private Sub go_le_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles go_le.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case go_le.SelectedIndex
                Case 1
                    le_go.SelectedIndex = 1
                Case 2
                    If (le_go.SelectedIndex <> 4) And (le_go.SelectedIndex <> 3) Then
                        le_go.SelectedIndex = 4
                    End If
                Case 3
                    le_go.SelectedIndex = 2
                Case 4
                    le_go.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' go_de drives de_go with the same table.
    ''' </summary>
    Private Sub go_de_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles go_de.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case go_de.SelectedIndex
                Case 1
                    de_go.SelectedIndex = 1
                Case 2
                    If (de_go.SelectedIndex <> 4) And (de_go.SelectedIndex <> 3) Then
                        de_go.SelectedIndex = 4
                    End If
                Case 3
                    de_go.SelectedIndex = 2
                Case 4
                    de_go.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The same rules on the lower side: le_do drives do_le.
    ''' </summary>
    Private Sub le_do_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles le_do.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case le_do.SelectedIndex
                Case 1
                    do_le.SelectedIndex = 1
                Case 2
                    If (do_le.SelectedIndex <> 4) And (do_le.SelectedIndex <> 3) Then
                        do_le.SelectedIndex = 4
                    End If
                Case 3
                    do_le.SelectedIndex = 2
                Case 4
                    do_le.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' de_do drives do_de with the same table.
    ''' </summary>
    Private Sub de_do_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles de_do.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case de_do.SelectedIndex
                Case 1
                    do_de.SelectedIndex = 1
                Case 2
                    If (do_de.SelectedIndex <> 4) And (do_de.SelectedIndex <> 3) Then
                        do_de.SelectedIndex = 4
                    End If
                Case 3
                    do_de.SelectedIndex = 2
                Case 4
                    do_de.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' do_le drives le_do, mirroring the le_do handler so the pair settles.
    ''' </summary>
    Private Sub do_le_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles do_le.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case do_le.SelectedIndex
                Case 1
                    le_do.SelectedIndex = 1
                Case 2
                    If (le_do.SelectedIndex <> 4) And (le_do.SelectedIndex <> 3) Then
                        le_do.SelectedIndex = 4
                    End If
                Case 3
                    le_do.SelectedIndex = 2
                Case 4
                    le_do.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' do_de drives de_do with the same table.
    ''' </summary>
    Private Sub do_de_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles do_de.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(eventSender)
        Else

            Select Case do_de.SelectedIndex
                Case 1
                    de_do.SelectedIndex = 1
                Case 2
                    If (de_do.SelectedIndex <> 4) And (de_do.SelectedIndex <> 3) Then
                        de_do.SelectedIndex = 4
                    End If
                Case 3
                    de_do.SelectedIndex = 2
                Case 4
                    de_do.SelectedIndex = 2
            End Select
        End If
    End Sub

    '--- popunjava izvodjenje na osnovu izabranih gumica u paicasi
    Private Sub PopuniListuIzvodjenja()

        'provera da li su sve kontrole selektovane
        If cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or cmb_stub.SelectedIndex < 0 Or cmb_precka.SelectedIndex < 0 Then Exit Sub

        'deklarisemo promenljive u kojima ce se naci izabrani profili
        Dim id_profila(6) As Integer
        'deklaracija promenljivih u kojima se smestaju
        'sve gumice od kojih je sistem konstruisan
        Dim id_gumica1(6) As Integer
        ' Indexed 1 to 6 in the slot order gore, dole, levo, desno, stub, precka. Index 0 is
        ' unused. A 0 means the slot has no seal to check, because the colour check skips zero
        ' ids.
        Dim id_gumica2(6) As Integer

        'clanovi sa indeksom 0 se ne koriste tako da se smanjuju
        Dim id_boje(0) As Integer
        ' These start at size 0 and are resized once the number of finishes is known.
        Dim id_izvodjenja(0) As Integer
        Dim Naziv_izvodjenja(0) As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        ' Each slot holds the profile id taken from Drugi of its combo's selected pair.
        id_profila(1) = DirectCast(cmb_gore.SelectedItem, UredjeniPar).Drugi
        id_profila(2) = DirectCast(cmb_dole.SelectedItem, UredjeniPar).Drugi
        id_profila(3) = DirectCast(cmb_levo.SelectedItem, UredjeniPar).Drugi
        id_profila(4) = DirectCast(cmb_desno.SelectedItem, UredjeniPar).Drugi
        id_profila(5) = DirectCast(cmb_stub.SelectedItem, UredjeniPar).Drugi
        id_profila(6) = DirectCast(cmb_precka.SelectedItem, UredjeniPar).Drugi

        '----ispitivanje oblika ukljucenih profila
        '	i popunjavanje matrica gumica koje se koriste
        '	prilikom koriscenja ovih profila u nekim
        '	konfiguracijama
        For i = 1 To 6
            ' One lookup per slot. If the profile row is missing, both seal ids stay 0, so that
            ' slot is skipped in the colour check.
            strSQL = "SELECT ID_GUME1, ID_GUME2 FROM GL_PROF WHERE ID_GL_PROF = " & id_profila(i)
            SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet2
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    id_gumica1(i) = Integer.Parse(.Fields("ID_gume1").Value)
                    id_gumica2(i) = Integer.Parse(.Fields("ID_gume2").Value)
                End If
            End With
            SistemiSet2.Close()
        Next

        ' Cleared only after all six profile lookups have finished.
        lst_izvodjenja.Items.Clear()
        '-----Postavljanje i dodela memorije matrici
        'boja i naziva izvodjenja
        j = 0
        ' Filling starts at index 1, matching the unused index 0 in the arrays.
        i = 1
        'utvrdjivanje ukupnog broja izvodjenja koja se vezuju
        'za izabranu grupu profila
        strSQL = "SELECT COUNT(ID_IZVODJENJA) AS UKUPNO FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_grp_prof
        ' Counts the finishes for id_grp_prof, the shared field, not the group combo. If there is
        ' no row, j stays 0 and no finish is listed.
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            If Not .BOF And Not .EOF Then
                j = Integer.Parse(.Fields("ukupno").Value)
                ' Sizes each array to count + 1. For example, a count of 3 gives indices 0 to 3,
                ' and rows fill 1, 2 and 3.
                ReDim id_boje(j)
                ReDim id_izvodjenja(j)
                ReDim Naziv_izvodjenja(j)
            End If
        End With
        SistemiSet2.Close()

        ' Same filter as the count query, so the rows fit the arrays sized above.
        strSQL = "SELECT NAZIV, ID_IZVODJENJA, BOJA_GUME_RAMA FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_grp_prof
        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet2
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    'popunjavanje datih informacija
                    'u matrice
                    id_boje(i) = Integer.Parse(.Fields("BOJA_GUME_RAMA").Value)
                    id_izvodjenja(i) = Integer.Parse(.Fields("ID_IZVODJENJA").Value)
                    Naziv_izvodjenja(i) = .Fields("NAZIV").Value.ToString

                    ' Advances so the next row lands in the next array slot.
                    i = i + 1
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        SistemiSet2.Close()

        ' Set to True before each finish is checked, and set back to True after a finish fails.
        Dim izvodjenje_postoji_u_profilu As Boolean
        izvodjenje_postoji_u_profilu = True
        '---- potvrda da izvodjenje postoji na svim
        'profilima koji ce se koristiti u strukturi
        'prozora i vrata, proverava se da li postoji profil u datoj boji
        'koji ima ID_GUMICE1 ili ID_GUMICE2

        If j > 0 Then
            ' For each finish, slots 1 to 6 are walked, checking seal 1 and then seal 2 for a
            ' BOJE_GUMA row with that seal and the finish's colour. The first miss stops the walk.
            ' For example, a finish with colour 7 fails if slot 3's seal 12 has no row with
            ' ID_GUME 12 and ID_BOJE 7.
            For i = 1 To j
                k = 1
                Do
                    ' A zero seal id means that slot has nothing to check.
                    If id_gumica1(k) <> 0 Then
                        strSQL = "SELECT * FROM BOJE_GUMA WHERE ID_GUME = " & id_gumica1(k)
                        strSQL = strSQL & " AND ID_BOJE = " & id_boje(i)
                        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
                        With SistemiSet2
                            If .BOF Or .EOF Then
                                izvodjenje_postoji_u_profilu = False
                                ' Closed here because Exit Do skips the Close that follows the
                                ' With block.
                                SistemiSet2.Close()
                                Exit Do
                            End If
                        End With
                        SistemiSet2.Close()
                    End If

                    ' The second seal of the same profile must also exist in this colour.
                    If id_gumica2(k) <> 0 Then
                        strSQL = "SELECT * FROM BOJE_GUMA WHERE ID_GUME = " & id_gumica2(k)
                        strSQL = strSQL & " AND ID_BOJE = " & id_boje(i)
                        SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)
                        With SistemiSet2
                            If .BOF Or .EOF Then
                                izvodjenje_postoji_u_profilu = False
                                SistemiSet2.Close()
                                Exit Do
                            End If
                        End With
                        SistemiSet2.Close()
                    End If
                    ' Moves to the next profile slot. The walk ends after slot 6.
                    k = k + 1
                Loop Until k > 6

                ' Stored as a pair with the finish id in Drugi, so the preselection below can
                ' match it.
                If izvodjenje_postoji_u_profilu = True Then
                    lst_izvodjenja.Items.Add(New UredjeniPar(Naziv_izvodjenja(i), id_izvodjenja(i)))
                Else
                    ' Resets the flag so the next finish starts as available.
                    izvodjenje_postoji_u_profilu = True
                End If
            Next i
        End If

        ' And binds tighter than Or. When editing, saved finishes are preselected only if some
        ' finish was listed. When copying, the query always runs and reads the copied system's
        ' saved finishes.
        If (stanje = deklaracije.StanjeKontrole.sk_promena And lst_izvodjenja.Items.Count > 0) Or kopiranje = True Then
            strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_SISTEMA WHERE "
            'ako je kopiranje true onda se pokrece kao promena sistema pa mora da se uzimaju izvodjenja za id_kopiranog_sis_rama
            strSQL = strSQL & "ID_SISTEMA = " & IIf(kopiranje = True, id_kopiranog_sis_rama, id_sis_rama)
            ' Only rows with TIP_SISTEMA 0 are read.
            strSQL = strSQL & " AND TIP_SISTEMA = 0" '0 ukazuje na isam sistem prozora
            SistemiSet2.Open(strSQL, MainFrame.DefInstance.conn)

            With SistemiSet2
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        ' Each saved finish is looked up in the list. Saved ids that were filtered
                        ' out above find no match and are skipped.
                        For i = 0 To lst_izvodjenja.Items.Count - 1
                            If DirectCast(lst_izvodjenja.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("id_izvodjenja").Value) Then
                                lst_izvodjenja.SetSelected(i, True)
                                Exit For
                            End If
                        Next

                        .MoveNext()
                    Loop Until .EOF = True
                End If
            End With
            ' Closes the shared recordset so later queries can reopen it.
            SistemiSet2.Close()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the side combos, these have no fallback table. Outside automatic mode, or while
    ''' copying, they change nothing else.
    ''' </summary>
    Private Sub combo_precki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles st_do.SelectedIndexChanged, pr_le.SelectedIndexChanged, pr_de.SelectedIndexChanged, st_go.SelectedIndexChanged
        If XCheckBox_spajanja.Checked = True And kopiranje = False Then
            AutomatskoPopunjavanje(sender)
        End If
    End Sub

    Private Sub lst_sis_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_sis.SelectedIndexChanged
        ' Clearing the selection returns early, so the copy button keeps whatever state it had.
        If lst_sis.SelectedItems.Count = 0 Then Exit Sub

        btnKopiraj.Enabled = True
    End Sub
End Class
