' Loads and keeps in step the profile pickers of a frame-system form: four side combos and two
' post/transom combos are filled from GL_PROF rows of one profile group, filtered through
' OpenPROmain2.ProveriTipProfila with kind 0 or 2. Form-level state is shared by every method: the
' mode in stanje, the ids id_sis_rama and id_grp_prof, and the reused SistemiSet, strSQL and unos.
' popuniProfile has to run before popunikontrole, because the latter finds stored profile ids in
' the lists the former built, and in change mode it uses the id_grp_prof that popuniProfile read.
' A side combo's selection change can trigger automatic selection and always rebuilds the list
' from PopuniListuIzvodjenja.
Imports VB = Microsoft.VisualBasic
Partial Friend Class Sistemi_ram
    Inherits LocalizedForm


    ''' <summary>
    ''' Stores the mode that popuniProfile, popunikontrole and the group handler branch on, and
    ''' disables the add-profile button in sk_novo mode while enabling it in every other mode.
    ''' </summary>
    Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)
        stanje = novoStanje
        If novoStanje = StanjeKontrole.sk_novo Then
            btn_dod_prof.Enabled = False
        Else
            btn_dod_prof.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' All six profile combos are cleared first, so in sk_novo mode they stay empty until a group
    ''' is picked in cmb_grp_prof.
    ''' </summary>
    Sub popuniProfile()

        cmb_gore.Items.Clear()
        cmb_dole.Items.Clear()
        cmb_levo.Items.Clear()
        cmb_desno.Items.Clear()
        cmb_stub.Items.Clear()
        cmb_precka.Items.Clear()

        ' Only change mode loads profiles here, because the group is already known from the saved
        ' SIS_RAM row.
        If stanje = StanjeKontrole.sk_promena Then
            'prvo sredimo bazu tako da prikaže sva stakla koja su već ranije dodata u tabelu STAKLO_SPEC.
            PopuniStakla(id_sis_rama)

            ' If no SIS_RAM row matches, id_grp_prof keeps whatever value it held before, and the
            ' GL_PROF query below uses that value.
            strSQL = "SELECT ID_GRP_PROF FROM SIS_RAM WHERE ID_SIS_RAM = " & id_sis_rama

            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    id_grp_prof = Integer.Parse(CStr(.Fields("id_grp_prof").Value))
                End If
            End With
            SistemiSet.Close()

            strSQL = "SELECT ID_GL_PROF, SIFRA_GL_PROF, IME_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        ' Kind 0 feeds the four side combos and kind 2 feeds post and transom; a
                        ' row passing both checks appears in all six. Each combo gets its own
                        ' UredjeniPar with the same text and id.
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), 0) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString

                            cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If

                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), 2) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString

                            cmb_stub.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_precka.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If

                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()
        End If

        ' The group list is rebuilt in both modes, so popunikontrole can select the stored group
        ' or the user can choose one.
        cmb_grp_prof.Items.Clear()

        'sledi deo u kome popunjavamo naziv grupe profila
        strSQL = "SELECT * FROM GRP_PROF"
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("IME_GRP_PROF").Value.ToString

                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        SistemiSet.Close()
        ' The group can be changed only while creating; in change mode it stays fixed to the
        ' stored one.
        cmb_grp_prof.Enabled = (stanje = StanjeKontrole.sk_novo)
    End Sub

    ''' <summary>
    ''' Expects popuniProfile to have filled the combos first. In change mode it restores the saved
    ''' system, and in new mode it resets the connection combos and the name.
    ''' </summary>
    Sub popunikontrole()
        Dim i As Integer
        Dim povezivanje As Integer

        'popunjava poziciju naziva grupe profila
        For i = 0 To cmb_grp_prof.Items.Count - 1
            If CType(cmb_grp_prof.Items.Item(i), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = i
            End If
        Next i

        If stanje = StanjeKontrole.sk_promena Then
            'popunjava pozicije profila
            i = 0

            ' Because of the inner join, a SIS_RAM row whose group is missing from GRP_PROF
            ' returns nothing, and then no control in this block is filled.
            strSQL = "SELECT SIS_RAM.*, GRP_PROF.IME_GRP_PROF FROM SIS_RAM INNER JOIN "
            strSQL &= "GRP_PROF ON (GRP_PROF.ID_GRP_PROF = SIS_RAM.ID_GRP_PROF) "
            strSQL &= "WHERE ID_SIS_RAM = " & id_sis_rama

            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Side connection codes go through vratiIndexKomboa. For example, a stored
                    ' POV_LE_GO of 2 selects index 3 in le_go.
                    povezivanje = Integer.Parse(CStr(.Fields("POV_LE_GO").Value))
                    le_go.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_LE_DO").Value))
                    le_do.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_DE_GO").Value))
                    de_go.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_DE_DO").Value))
                    de_do.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_GO_LE").Value))
                    go_le.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_GO_DE").Value))
                    go_de.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_DO_LE").Value))
                    do_le.SelectedIndex = vratiIndexKomboa(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_DO_DE").Value))
                    do_de.SelectedIndex = vratiIndexKomboa(povezivanje)

                    ' Post and transom connections use the other mapping. For example, a stored
                    ' POV_ST_GO of 3 selects index 2, and 0 or 1 selects index 0.
                    povezivanje = Integer.Parse(CStr(.Fields("POV_ST_GO").Value))
                    st_go.SelectedIndex = vratiIndexKomboaStPr(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_ST_DO").Value))
                    st_do.SelectedIndex = vratiIndexKomboaStPr(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_PR_LE").Value))
                    pr_le.SelectedIndex = vratiIndexKomboaStPr(povezivanje)

                    povezivanje = Integer.Parse(CStr(.Fields("POV_PR_DE").Value))
                    pr_de.SelectedIndex = vratiIndexKomboaStPr(povezivanje)

                    txt_naziv.Text = .Fields("IME_SIS_RAM").Value.ToString

                    ' Index 0 is the fallback when the stored profile id is not in the list. It
                    ' throws if a side list is empty. Each assignment raises the combo's handler, so
                    ' with XCheckBox_profili checked, automatic selection runs during loading.
                    cmb_gore.SelectedIndex = 0
                    For i = 0 To cmb_gore.Items.Count - 1
                        ' The stored field is parsed again on each pass. Exit For stops at the
                        ' first entry with that id, so a duplicate id selects its earliest
                        ' position.
                        If CType(cmb_gore.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_GO").Value)) Then
                            cmb_gore.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_dole.SelectedIndex = 0
                    For i = 0 To cmb_dole.Items.Count - 1
                        If CType(cmb_dole.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_DO").Value)) Then
                            cmb_dole.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_levo.SelectedIndex = 0
                    For i = 0 To cmb_levo.Items.Count - 1
                        If CType(cmb_levo.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_LE").Value)) Then
                            cmb_levo.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_desno.SelectedIndex = 0
                    For i = 0 To cmb_desno.Items.Count - 1
                        If CType(cmb_desno.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_DE").Value)) Then
                            cmb_desno.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    ' This check guards the post list, which is empty when no profile of the group
                    ' passes kind 2. Without it, setting index 0 would throw.
                    If cmb_stub.Items.Count > 0 Then cmb_stub.SelectedIndex = 0
                    For i = 0 To cmb_stub.Items.Count - 1
                        If CType(cmb_stub.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_ST").Value)) Then
                            cmb_stub.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    ' Same guard for the transom list, which is filled from the same kind-2 rows
                    ' as the post list.
                    If cmb_precka.Items.Count > 0 Then cmb_precka.SelectedIndex = 0
                    For i = 0 To cmb_precka.Items.Count - 1
                        If CType(cmb_precka.Items.Item(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_PR").Value)) Then
                            cmb_precka.SelectedIndex = i
                            Exit For
                        End If
                    Next i
                End If
            End With
            SistemiSet.Close()
        Else
            ' New mode starts every connection combo at index 0, the same index both mapping
            ' functions return for an unrecognised code.
            le_go.SelectedIndex = 0
            le_do.SelectedIndex = 0

            de_go.SelectedIndex = 0
            de_do.SelectedIndex = 0

            go_le.SelectedIndex = 0
            go_de.SelectedIndex = 0

            do_le.SelectedIndex = 0
            do_de.SelectedIndex = 0

            st_go.SelectedIndex = 0
            st_do.SelectedIndex = 0

            pr_le.SelectedIndex = 0
            pr_de.SelectedIndex = 0

            txt_naziv.Text = ""
        End If

        ' Runs in both modes, so the list reflects the selections that were just restored or
        ' reset.
        PopuniListuIzvodjenja()
    End Sub

    ''' <summary>
    ''' Shifts a stored side connection code up by one to get its combo index and keeps index 0 for
    ''' any code outside 0 to 3. For example, 0 gives 1, 3 gives 4, and 7 or -1 gives 0.
    ''' </summary>
    Function vratiIndexKomboa(ByRef povezivanje As Integer) As Integer
        Dim vratiIndex As Integer = 0

        Select Case povezivanje
            Case 0
                vratiIndex = 1
            Case 1
                vratiIndex = 2
            Case 2
                vratiIndex = 3
            Case 3
                vratiIndex = 4
        End Select

        Return vratiIndex
    End Function

    ''' <summary>
    ''' Only codes 2 and 3 are valid here, giving indexes 1 and 2. Codes 0 and 1, and anything else,
    ''' fall to index 0.
    ''' </summary>
    Function vratiIndexKomboaStPr(ByRef povezivanje As Integer) As Integer
        Dim vratiIndex As Integer = 0

        Select Case povezivanje
            Case 2
                vratiIndex = 1
            Case 3
                vratiIndex = 2
        End Select

        Return vratiIndex
    End Function

    ''' <summary>
    ''' Opens sis_opreme modally for the current group and frame system with the sis_ram system
    ''' type. The button is disabled in sk_novo mode, so this runs only when a saved id_sis_rama
    ''' exists.
    ''' </summary>
    Private Sub btn_dod_prof_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_dod_prof.Click
        'deklarise i dodaje id_grp_prof i id_Res_profil
        Dim frmDodPrSIS As New sis_opreme(id_grp_prof, id_sis_rama, prid_dod_prof_sis.eTipSistema.sis_ram)
        frmDodPrSIS.ShowDialog()
    End Sub

    ''' <summary>
    ''' The sender is passed so AutomatskaSelekcijaProfila receives the combo that changed. The
    ''' production list is rebuilt on every change, whether or not the checkbox is checked.
    ''' </summary>
    Private Sub cmb_desno_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_desno.SelectedIndexChanged

        If XCheckBox_profili.Checked = True Then AutomatskaSelekcijaProfila(eventSender)
        PopuniListuIzvodjenja()
    End Sub

    ''' <summary>
    ''' Same pattern as the right side: the automatic selection is optional, but the list refresh
    ''' always happens.
    ''' </summary>
    Private Sub cmb_dole_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_dole.SelectedIndexChanged

        If XCheckBox_profili.Checked = True Then AutomatskaSelekcijaProfila(eventSender)
        PopuniListuIzvodjenja()

    End Sub

    ''' <summary>
    ''' Same pattern for the top side. Setting cmb_gore in popunikontrole also lands here.
    ''' </summary>
    Private Sub cmb_gore_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_gore.SelectedIndexChanged

        If XCheckBox_profili.Checked = True Then AutomatskaSelekcijaProfila(eventSender)
        PopuniListuIzvodjenja()

    End Sub

    ''' <summary>
    ''' Exits on index -1, which means no group is selected, so the cast of SelectedItem below never
    ''' sees Nothing.
    ''' </summary>
    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged

        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Only new mode rebuilds the dependent lists. In change mode the group is fixed, and only
        ' PopuniListuDefinisanihSistema runs.
        If stanje = StanjeKontrole.sk_novo Then
            'izjednacava promenljivu izabrane grupe profila sa trenutno izabranom
            id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

            ' Clearing the lists drops any profiles from the previously chosen group before the
            ' new group's rows are added.
            cmb_gore.Items.Clear()
            cmb_dole.Items.Clear()
            cmb_levo.Items.Clear()
            cmb_desno.Items.Clear()
            cmb_stub.Items.Clear()
            cmb_precka.Items.Clear()


            ' The selection of the production list is cleared before its items are removed, so
            ' nothing stays selected from the old group.
            For i As Integer = 0 To lst_izvodjenja.SelectedIndices.Count - 1
                lst_izvodjenja.SetSelected(i, False)
            Next
            lst_izvodjenja.SelectedIndex = -1
            lst_izvodjenja.Items.Clear()

            ' The glass list is enabled and refilled from SIS_STAKLO for the chosen group before
            ' the profiles are loaded.
            lst_stakla.Enabled = True
            lst_stakla.Items.Clear()
            'najpre popuniti staklo!!!
            strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        unos = .Fields("NAZIV_SIS_STAKLA").Value.ToString

                        lst_stakla.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_sis_stakla").Value))))
                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()

            ' Uses the same kind filter as popuniProfile, so both modes offer the same profiles
            ' for a given group.
            strSQL = "SELECT ID_GL_PROF, SIFRA_GL_PROF, IME_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), 0) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString

                            cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If

                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), 2) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString

                            cmb_stub.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_precka.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If

                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()

            ' The net effect of the disable-then-enable sequence is that the group combo and all
            ' six profile combos end up enabled.
            cmb_grp_prof.Enabled = True
            cmb_gore.Enabled = False
            cmb_dole.Enabled = False
            cmb_levo.Enabled = False
            cmb_desno.Enabled = False
            cmb_stub.Enabled = False
            cmb_precka.Enabled = False
            cmb_gore.Enabled = True
            cmb_dole.Enabled = True
            cmb_levo.Enabled = True
            cmb_desno.Enabled = True
            cmb_stub.Enabled = True
            cmb_precka.Enabled = True

        End If

        ' Runs in both modes, including when this handler is raised by popunikontrole restoring
        ' the group.
        PopuniListuDefinisanihSistema()

    End Sub


    ''' <summary>
    ''' Same pattern for the left side.
    ''' </summary>
    Private Sub cmb_levo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_levo.SelectedIndexChanged

        If XCheckBox_profili.Checked = True Then AutomatskaSelekcijaProfila(eventSender)
        PopuniListuIzvodjenja()

    End Sub


    ''' <summary>
    ''' Same pattern for the transom combo, whose list holds the kind-2 profiles.
    ''' </summary>
    Private Sub cmb_precka_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_precka.SelectedIndexChanged

        If XCheckBox_profili.Checked = True Then AutomatskaSelekcijaProfila(eventSender)
        PopuniListuIzvodjenja()

    End Sub

End Class
