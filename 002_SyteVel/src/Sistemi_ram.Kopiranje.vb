' Loads one saved SIS_RAM record into the form as a template, and spreads one combo's choice
' across its group. The copy matches the six profile combos by stored ID and sets the twelve POV
' combos from stored codes. It then rebuilds lst_stakla with the record's linked glass entries
' selected. Every query goes through the shared SistemiSet recordset, which is opened and closed
' around each query because an ADODB recordset cannot be opened again while it is open.
' AutomatskoPopunjavanje takes the chosen index from one combo and sets the rest of its group,
' using the polozaji table for combo_list_ramovi and a direct copy for combo_list_precke.
Imports ADODB
Partial Friend Class Sistemi_ram
    Inherits LocalizedForm

    ''' <summary>
    ''' Needs at least one selected row in lst_sis. Because the button is disabled at the end, only
    ''' one copy runs until something enables it again.
    ''' </summary>
    Private Sub btnKopiraj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKopiraj.Click
        Dim i As Integer
        Dim sth As Integer
        Dim stv As Integer
        Dim sad As Integer
        Dim sal As Integer
        Dim svh As Integer
        Dim b As Integer

        ' kopiranje stays True until the last line, covering every event raised by the selections
        ' below and by PopuniListuIzvodjenja and PopuniStakla.
        kopiranje = True

        ' SubItems(7) is the eighth column of the first selected row. SelectedItems(0) throws if
        ' nothing is selected.
        id_kopiranog_sis_rama = Integer.Parse(lst_sis.SelectedItems(0).SubItems(7).Text)

        strSQL = "SELECT * FROM SIS_RAM WHERE ID_SIS_RAM" & _
            " = " & id_kopiranog_sis_rama
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            ' If no row matches, the form's combos keep their values, but the recordset is still
            ' closed, the button disabled and both lists refilled.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                ' The six profile handlers are detached so that setting the stored profiles does
                ' not run their change logic. They are attached again once all six are set.
                RemoveHandler cmb_gore.SelectedIndexChanged, AddressOf cmb_gore_SelectedIndexChanged
                RemoveHandler cmb_dole.SelectedIndexChanged, AddressOf cmb_dole_SelectedIndexChanged
                RemoveHandler cmb_levo.SelectedIndexChanged, AddressOf cmb_levo_SelectedIndexChanged
                RemoveHandler cmb_desno.SelectedIndexChanged, AddressOf cmb_desno_SelectedIndexChanged
                RemoveHandler cmb_stub.SelectedIndexChanged, AddressOf cmb_stub_SelectedIndexChanged
                RemoveHandler cmb_precka.SelectedIndexChanged, AddressOf cmb_precka_SelectedIndexChanged
                ' This is a linear search on Drugi. A null field, or an ID not in the list, leaves
                ' the combo's current selection. For example, if PROF_GO is 12 and the third item
                ' has Drugi 12, SelectedIndex becomes 2.
                If Not IsDBNull(.Fields("PROF_GO").Value) Then
                    For i = 0 To cmb_gore.Items.Count - 1
                        If CType(cmb_gore.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_GO").Value) Then
                            cmb_gore.SelectedIndex = i
                            Exit For
                        End If
                    Next

                End If

                If Not IsDBNull(.Fields("PROF_DO").Value) Then
                    For sth = 0 To cmb_dole.Items.Count - 1
                        If CType(cmb_dole.Items.Item(sth), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_DO").Value) Then
                            cmb_dole.SelectedIndex = sth
                            Exit For
                        End If
                    Next
                End If

                If Not IsDBNull(.Fields("PROF_LE").Value) Then
                    For sal = 0 To cmb_levo.Items.Count - 1
                        If CType(cmb_levo.Items.Item(sal), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_LE").Value) Then
                            cmb_levo.SelectedIndex = sal
                            Exit For
                        End If
                    Next
                End If

                If Not IsDBNull(.Fields("PROF_DE").Value) Then
                    For sad = 0 To cmb_desno.Items.Count - 1
                        If CType(cmb_desno.Items.Item(sad), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_DE").Value) Then
                            cmb_desno.SelectedIndex = sad
                            Exit For
                        End If
                    Next
                End If

                If Not IsDBNull(.Fields("PROF_ST").Value) Then
                    For stv = 0 To cmb_stub.Items.Count - 1
                        If CType(cmb_stub.Items.Item(stv), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_ST").Value) Then
                            cmb_stub.SelectedIndex = stv
                            Exit For
                        End If
                    Next

                End If

                If Not IsDBNull(.Fields("PROF_PR").Value) Then
                    For svh = 0 To cmb_precka.Items.Count - 1
                        If CType(cmb_precka.Items.Item(svh), UredjeniPar).Drugi = Integer.Parse(.Fields("PROF_PR").Value) Then
                            cmb_precka.SelectedIndex = svh
                            Exit For
                        End If
                    Next

                End If

                AddHandler cmb_gore.SelectedIndexChanged, AddressOf cmb_gore_SelectedIndexChanged
                AddHandler cmb_dole.SelectedIndexChanged, AddressOf cmb_dole_SelectedIndexChanged
                AddHandler cmb_levo.SelectedIndexChanged, AddressOf cmb_levo_SelectedIndexChanged
                AddHandler cmb_desno.SelectedIndexChanged, AddressOf cmb_desno_SelectedIndexChanged
                AddHandler cmb_stub.SelectedIndexChanged, AddressOf cmb_stub_SelectedIndexChanged
                AddHandler cmb_precka.SelectedIndexChanged, AddressOf cmb_precka_SelectedIndexChanged

                ' The handlers of these POV combos are not detached, so each assignment here can
                ' raise its SelectedIndexChanged while kopiranje is True.
                b = Integer.Parse(.Fields("POV_LE_GO").Value)
                le_go.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_LE_DO").Value)
                le_do.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_DE_GO").Value)
                de_go.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_DE_DO").Value)
                de_do.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_GO_LE").Value)
                go_le.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_GO_DE").Value)
                go_de.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_DO_LE").Value)
                do_le.SelectedIndex = vratiIndexKomboa(b)

                b = Integer.Parse(.Fields("POV_DO_DE").Value)
                do_de.SelectedIndex = vratiIndexKomboa(b)

                ' The four st_/pr_ combos map their stored codes through vratiIndexKomboaStPr
                ' instead of vratiIndexKomboa.
                b = Integer.Parse(.Fields("POV_ST_GO").Value)
                st_go.SelectedIndex = vratiIndexKomboaStPr(b)

                b = Integer.Parse(.Fields("POV_ST_DO").Value)
                st_do.SelectedIndex = vratiIndexKomboaStPr(b)

                b = Integer.Parse(.Fields("POV_PR_LE").Value)
                pr_le.SelectedIndex = vratiIndexKomboaStPr(b)

                b = Integer.Parse(.Fields("POV_PR_DE").Value)
                pr_de.SelectedIndex = vratiIndexKomboaStPr(b)


            End If
        End With
        ' The recordset must be closed here because PopuniStakla opens the same SistemiSet again.
        SistemiSet.Close()
        Me.btnKopiraj.Enabled = False
        PopuniListuIzvodjenja()
        ' Passing the copied record's ID makes the glass selection match the source record.
        PopuniStakla(id_kopiranog_sis_rama)
        kopiranje = False

    End Sub

    ''' <summary>
    ''' Fills lst_stakla in two passes over SistemiSet: first all available entries, then a
    ''' selection of those linked to id_sis_rama. The list must be filled before the second pass can
    ''' select anything.
    ''' </summary>
    Private Sub PopuniStakla(ByVal id_sis_rama As Integer)
        Dim i As Integer
        lst_stakla.Items.Clear()
        ' The class field id_grp_prof, not the parameter, decides which glass entries are listed.
        ' The parameter only decides which of them get selected.
        strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO" & _
                    " WHERE ID_GRP_PROF = " & id_grp_prof
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                ' The BOF/EOF guard makes sure there is at least one row before this post-tested
                ' loop reads any field.
                Do
                    unos = .Fields("NAZIV_SIS_STAKLA").Value.ToString
                    lst_stakla.Items.Add(New UredjeniPar(unos, _
                        Integer.Parse(.Fields("id_sis_stakla").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        SistemiSet.Close()

        strSQL = "SELECT * FROM RAMOVI_STAKLA WHERE ID_SIS_RAM = " & _
            id_sis_rama
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    ' Every item whose Drugi equals the row's id_sis_stakla is selected. IDs
                    ' missing from the list are skipped, and a repeated ID only selects the same
                    ' item again.
                    For i = 0 To lst_stakla.Items.Count - 1
                        If Integer.Parse(.Fields("id_sis_stakla").Value) = CType(lst_stakla.Items.Item(i), UredjeniPar).Drugi Then
                            lst_stakla.SetSelected(i, True)
                        End If
                    Next i
                    .MoveNext()
                Loop Until .EOF


            End If
        End With
        SistemiSet.Close()

    End Sub

    ''' <summary>
    ''' Spreads the index chosen in combo to the other combos of its group. Handlers are detached
    ''' around the bulk assignment so that setting the other combos does not call their handlers
    ''' once per assignment.
    ''' </summary>
    Private Sub AutomatskoPopunjavanje(ByRef combo As Object)
        Dim i As Integer
        Dim sta_se_sad_popunjava As Boolean
        sta_se_sad_popunjava = True
        Dim idx As Integer

        Dim indeks_odabrane_sume As Integer = -1

        ' combo must be a ComboBox, or CType throws. An empty selection gives -1, which no Case
        ' handles.
        idx = CType(combo, System.Windows.Forms.ComboBox).SelectedIndex

        Dim j As Integer
        ' The search stops at Length - 2, so the last element of combo_list_ramovi is never
        ' matched. Any combo not found leaves the index at -1 and goes to the combo_list_precke
        ' branch.
        For j = 0 To combo_list_ramovi.Length - 2
            If combo_list_ramovi(j) Is combo Then
                indeks_odabrane_sume = j
                Exit For
            End If

        Next

        sta_se_sad_popunjava = indeks_odabrane_sume <> -1
        If sta_se_sad_popunjava Then
            'popunjavanje je odradjeno sa ramova
            RemoveHandler go_le.SelectedIndexChanged, AddressOf go_le_SelectedIndexChanged
            RemoveHandler le_go.SelectedIndexChanged, AddressOf le_go_SelectedIndexChanged
            RemoveHandler le_do.SelectedIndexChanged, AddressOf le_do_SelectedIndexChanged
            RemoveHandler do_le.SelectedIndexChanged, AddressOf do_le_SelectedIndexChanged
            RemoveHandler do_de.SelectedIndexChanged, AddressOf do_de_SelectedIndexChanged
            RemoveHandler de_do.SelectedIndexChanged, AddressOf de_do_SelectedIndexChanged
            RemoveHandler de_go.SelectedIndexChanged, AddressOf de_go_SelectedIndexChanged
            RemoveHandler go_de.SelectedIndexChanged, AddressOf go_de_SelectedIndexChanged

            ' Any idx other than 1 to 4, such as 0 or -1, matches no Case and leaves every combo
            ' unchanged.
            Select Case idx
                Case 1 'standardni polozaj
                    ' All eight combos, including the source, get index 1.
                    For i = 0 To 7
                        combo_list_ramovi(i).SelectedIndex = idx
                    Next i
                Case 2
                    ' Sources at positions 0, 3, 4 and 7 read column 1 of polozaji, and the others
                    ' read column 2. For example, choosing 2 in position 5 sets each combo i to
                    ' polozaji(i, 2).
                    If indeks_odabrane_sume = 0 Or indeks_odabrane_sume = 3 Or indeks_odabrane_sume = 4 Or indeks_odabrane_sume = 7 Then
                        For i = 0 To 7
                            combo_list_ramovi(i).SelectedIndex = polozaji(i, 1)
                        Next i
                    Else
                        For i = 0 To 7
                            combo_list_ramovi(i).SelectedIndex = polozaji(i, 2)
                        Next i
                    End If

                Case 3, 4 ' horizontalni polozaj; znaci da se je mjenjao gore, dole i parovi vertikalni, ostalo mora ostati pola
                    ' The columns are tested the other way round from Case 2: positions 0, 3, 4
                    ' and 7 test column 2. For example, choosing 4 in position 3 gives index 4 to
                    ' every combo i with polozaji(i, 2) = 3, and index 2 to the rest.
                    If indeks_odabrane_sume = 0 Or indeks_odabrane_sume = 3 Or indeks_odabrane_sume = 4 Or indeks_odabrane_sume = 7 Then
                        For i = 0 To 7
                            If polozaji(i, 2) = 3 Then
                                combo_list_ramovi(i).SelectedIndex = idx
                            Else
                                combo_list_ramovi(i).SelectedIndex = 2
                            End If
                        Next i
                    Else
                        For i = 0 To 7
                            If polozaji(i, 1) = 3 Then
                                combo_list_ramovi(i).SelectedIndex = idx
                            Else
                                combo_list_ramovi(i).SelectedIndex = 2
                            End If
                        Next i
                    End If

            End Select
            ' The same eight handlers are attached again, so each has exactly one attachment after
            ' this call.
            AddHandler go_le.SelectedIndexChanged, AddressOf go_le_SelectedIndexChanged
            AddHandler le_go.SelectedIndexChanged, AddressOf le_go_SelectedIndexChanged
            AddHandler le_do.SelectedIndexChanged, AddressOf le_do_SelectedIndexChanged
            AddHandler do_le.SelectedIndexChanged, AddressOf do_le_SelectedIndexChanged
            AddHandler do_de.SelectedIndexChanged, AddressOf do_de_SelectedIndexChanged
            AddHandler de_do.SelectedIndexChanged, AddressOf de_do_SelectedIndexChanged
            AddHandler de_go.SelectedIndexChanged, AddressOf de_go_SelectedIndexChanged
            AddHandler go_de.SelectedIndexChanged, AddressOf go_de_SelectedIndexChanged
            'end popunjavnja sa ramova

        Else
            'ovdje je popunjavanje sa preckica
            RemoveHandler pr_le.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            ' All four combos share combo_precki_SelectedIndexChanged, so removing it from each
            ' stops the loop below from running that handler again.
            RemoveHandler pr_de.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            RemoveHandler st_go.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            RemoveHandler st_do.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            Dim j1 As Integer
            ' Every entry of combo_list_precke except the last gets the same index as the source,
            ' including the source itself.
            For j1 = 0 To combo_list_precke.Length - 2
                combo_list_precke(j1).SelectedIndex = idx
            Next
            AddHandler pr_le.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            AddHandler pr_de.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            AddHandler st_go.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged
            AddHandler st_do.SelectedIndexChanged, AddressOf combo_precki_SelectedIndexChanged

        End If
    End Sub

End Class
