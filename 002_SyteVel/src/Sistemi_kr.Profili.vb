' Loads profile groups, glass systems and profiles from the database into this form's combos and
' lists, then shows the stored values of one SIS_KRILO record or blanks for a new one.
' PromeniStanje sets stanje first, and that value decides which branches run. popuniProfile must
' run before popunikontrole, because popunikontrole picks combo entries by matching ids against
' the items popuniProfile added. In sk_novo the profile combos stay empty until a group is picked
' in cmb_grp_prof, whose handler loads them. Every query reuses the shared SistemiSet, strSQL and
' unos, so each Open is closed before the next one runs.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
#If Not MIN_BUILD = 1 Then
Imports SourceLibrary.BaseControls.BaseClasses
#End If

Partial Friend Class Sistemi_kr
	Inherits LocalizedForm

    '*=================================================================================================================================
    Public Sub PromeniStanje(ByRef novoStanje As deklaracije.StanjeKontrole)

        ' stanje is only read here, although it is passed ByRef. popuniProfile, popunikontrole and
        ' the cmb_grp_prof handler all branch on the value stored here.
        stanje = novoStanje

        ' In sk_novo the button is disabled, so btn_dod_prof_Click can only run in the other
        ' states.
        If (novoStanje = deklaracije.StanjeKontrole.sk_novo) Then
            btn_dod_prof.Enabled = False
        Else
            btn_dod_prof.Enabled = True
        End If


    End Sub
    '*=================================================================================================================================
    Public Sub popuniProfile()

        ' All seven profile combos are emptied in every state. In sk_novo they stay empty here and
        ' are filled later by cmb_grp_prof_SelectedIndexChanged.
        cmb_gore.Items.Clear()
        cmb_dole.Items.Clear()
        cmb_levo.Items.Clear()
        cmb_desno.Items.Clear()
        cmb_ob1.Items.Clear()
        cmb_ob2.Items.Clear()
        cmb_lstub.Items.Clear()

        ' Only sk_promena reloads the glass list and the profile combos here. Every other state
        ' goes straight to rebuilding the group combo.
        If stanje = deklaracije.StanjeKontrole.sk_promena Then

            Dim i As Integer

            lst_stakla.Items.Clear()

            ' The glass list is built from the id_grp_prof value held on entry. The value is read
            ' again from SIS_KRILO only further down.
            strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO WHERE ID_GRP_PROF = " & id_grp_prof
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do While Not .EOF
                        unos = .Fields("NAZIV_SIS_STAKLA").Value.ToString
                        ' Each UredjeniPar holds the display text and the integer id. Later code
                        ' reads the id back through Drugi to find and select items.
                        lst_stakla.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_sis_stakla").Value))))
                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()

            strSQL = "SELECT * FROM KRILA_STAKLA WHERE ID_SIS_KRILO = " & id_sis_krila

            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        ' For each stored KRILA_STAKLA row, every glass item with the same id is
                        ' marked selected. Items with no stored row are left as they were after
                        ' the list was cleared.
                        For i = 0 To lst_stakla.Items.Count - 1
                            If Integer.Parse(CStr(.Fields("id_sis_stakla").Value)) = DirectCast(lst_stakla.Items(i), UredjeniPar).Drugi Then
                                lst_stakla.SetSelected(i, True)
                            End If
                        Next i

                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()

            strSQL = "SELECT ID_GRP_PROF FROM SIS_KRILO WHERE ID_SIS_KRILO = " & id_sis_krila
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    ' This id_grp_prof replaces the value used for the glass query above. It
                    ' drives the profile query below and the group selection in popunikontrole.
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

                        ' Profiles that pass the krilo check fill the four side combos and both ob
                        ' combos. Profiles that pass the lstub check fill the post combo. One profile
                        ' may pass both checks and appear in both sets.
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), TipProfila.krilo) Then
                            ' The display text is code, " - ", then name, for example "A12 -
                            ' Frame". All six combos get their own UredjeniPar carrying the same
                            ' id.
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString
                            cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_ob1.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_ob2.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), TipProfila.lstub) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString
                            cmb_lstub.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If
                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()

        End If

        ' The group combo is rebuilt from every GRP_PROF row in both states, so popunikontrole can
        ' select the current group in it.
        cmb_grp_prof.Items.Clear()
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


    End Sub
    ''' <summary>
    ''' Must follow popuniProfile, because every selection here is found by searching the items
    ''' popuniProfile loaded.
    ''' </summary>
    Public Sub popunikontrole()
        Dim i As Integer
        Dim id_gl_prof As Integer

        ' There is no Exit For, so if ids repeat the last match wins. If no item matches, the
        ' current selection stays. A change of index fires cmb_grp_prof_SelectedIndexChanged,
        ' which in sk_novo reloads all profile combos.
        For i = 0 To (cmb_grp_prof.Items.Count - 1)
            If DirectCast(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = i
            End If
        Next i

        If stanje = deklaracije.StanjeKontrole.sk_promena Then

            i = 0

            ' The join adds the group name to the SIS_KRILO record. If the group has no GRP_PROF
            ' row, no record comes back and no control is changed.
            strSQL = "SELECT SIS_KRILO.*, GRP_PROF.IME_GRP_PROF FROM SIS_KRILO INNER JOIN "
            strSQL = strSQL & "GRP_PROF ON (GRP_PROF.ID_GRP_PROF = SIS_KRILO.ID_GRP_PROF) "
            strSQL = strSQL & "WHERE ID_SIS_KRILO = " & id_sis_krila

            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            ' Finally closes SistemiSet even when a Parse or CStr below throws, for example on a
            ' NULL column.
            Try

            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    ' id_gl_prof is only a scratch variable here. It holds each stored connection
                    ' code before vratiIndexKomboa turns the code into a combo index.
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_LE_GO").Value))
                    le_go.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_LE_DO").Value))
                    le_do.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_DE_GO").Value))
                    de_go.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_DE_DO").Value))
                    de_do.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_GO_LE").Value))
                    go_le.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_GO_DE").Value))
                    go_de.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_DO_LE").Value))
                    do_le.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_DO_DE").Value))
                    do_de.SelectedIndex = vratiIndexKomboa(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_LS_GO").Value))
                    ' The two post combos use the shorter vratiIndexKomboaStPr mapping instead of
                    ' vratiIndexKomboa.
                    lst_go.SelectedIndex = vratiIndexKomboaStPr(id_gl_prof)
                    id_gl_prof = Integer.Parse(CStr(.Fields("POV_LS_DO").Value))
                    lst_do.SelectedIndex = vratiIndexKomboaStPr(id_gl_prof)
                    txt_naziv.Text = .Fields("IME_SIS_KRILO").Value.ToString
                    XTextBox_podizanje2OTV.Text = .Fields("PODIZANJE_DRUGOG_OTVARANJA").Value.ToString


                    ' Index 0 is the fallback when the stored PROF_GO id is not in the list. Each
                    ' assignment fires the combo's change handler, which may run
                    ' AutomatskaSelekcijaProfila and always rebuilds the execution list.
                    cmb_gore.SelectedIndex = 0
                    For i = 0 To cmb_gore.Items.Count - 1
                        If DirectCast(cmb_gore.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_GO").Value)) Then
                            cmb_gore.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_dole.SelectedIndex = 0
                    For i = 0 To cmb_dole.Items.Count - 1
                        If DirectCast(cmb_dole.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_DO").Value)) Then
                            cmb_dole.SelectedIndex = i
                            Exit For
                        End If
                    Next i


                    cmb_levo.SelectedIndex = 0
                    For i = 0 To cmb_levo.Items.Count - 1
                        If DirectCast(cmb_levo.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_LE").Value)) Then
                            cmb_levo.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_desno.SelectedIndex = 0
                    For i = 0 To cmb_desno.Items.Count - 1
                        If DirectCast(cmb_desno.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_DE").Value)) Then
                            cmb_desno.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_ob1.SelectedIndex = 0
                    For i = 0 To cmb_ob1.Items.Count - 1
                        If DirectCast(cmb_ob1.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_OB1").Value)) Then
                            cmb_ob1.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    cmb_ob2.SelectedIndex = 0
                    For i = 0 To cmb_ob2.Items.Count - 1
                        If DirectCast(cmb_ob2.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_OB2").Value)) Then
                            cmb_ob2.SelectedIndex = i
                            Exit For
                        End If
                    Next i

                    ' Only the post combo is guarded by a count check. The six combos above rely
                    ' on popuniProfile having added at least one krilo profile.
                    If cmb_lstub.Items.Count > 0 Then cmb_lstub.SelectedIndex = 0
                    For i = 0 To cmb_lstub.Items.Count - 1
                        If DirectCast(cmb_lstub.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("PROF_LS").Value)) Then
                            cmb_lstub.SelectedIndex = i
                            Exit For
                        End If
                    Next i
                End If
            End With
            Finally
                SistemiSet.Close()
            End Try

        Else
            ' For a new record the ten connection combos start at index 0, the name is blank and
            ' the podizanje box starts at "0".
            le_go.SelectedIndex = 0
            le_do.SelectedIndex = 0
            de_go.SelectedIndex = 0
            de_do.SelectedIndex = 0
            go_le.SelectedIndex = 0
            go_de.SelectedIndex = 0
            do_le.SelectedIndex = 0
            do_de.SelectedIndex = 0
            lst_go.SelectedIndex = 0
            lst_do.SelectedIndex = 0
            txt_naziv.Text = ""
            XTextBox_podizanje2OTV.Text = "0"
        End If

        ' Runs in both states, after all selections are set, so the execution list matches the
        ' final combo values.
        PopuniListuIzvodjenja()

    End Sub

    ''' <summary>
    ''' Maps a stored connection code to a combo index by adding one: 0→1, 1→2, 2→3, 3→4. Any other
    ''' code, such as 7, gives index 0. The ByRef argument is only read.
    ''' </summary>
    Public Function vratiIndexKomboa(ByRef povezivanje As Integer) As Integer

        Dim pov As Integer = 0

        Select Case povezivanje
            Case 0 'normal
                pov = 1
            Case 1 'polugerada
                pov = 2
            Case 2 'gerada
                pov = 3
            Case 3 'bez gerade
                pov = 4
        End Select

        vratiIndexKomboa = pov

    End Function

    ''' <summary>
    ''' Maps post connection codes to indices as 2→1 and 3→2. Every other code, for example 0 or 1,
    ''' gives index 0.
    ''' </summary>
    Public Function vratiIndexKomboaStPr(ByRef povezivanje As Integer) As Integer

        Dim pov As Integer = 0

        Select Case povezivanje
            Case 2
                pov = 1
            Case 3 'bez gerade
                pov = 2

        End Select

        vratiIndexKomboaStPr = pov

    End Function


    Private Sub btn_dod_prof_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_dod_prof.Click
        Dim frm As sis_opreme
        ' Opens the sis_opreme dialog modally for the current group and krilo ids, with type
        ' sis_krilo. The code after ShowDialog does nothing with the result.
        frm = New sis_opreme(id_grp_prof, id_sis_krila, prid_dod_prof_sis.eTipSistema.sis_krilo)
        frm.ShowDialog()

    End Sub

    Private Sub cmb_desno_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_desno.SelectedIndexChanged
        ' When XCheckBox_profili is checked, the changed combo is passed as eventSender so
        ' AutomatskaSelekcijaProfila knows which side triggered it. The execution list is rebuilt
        ' either way.
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    Private Sub cmb_dole_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_dole.SelectedIndexChanged
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    Private Sub cmb_gore_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_gore.SelectedIndexChanged
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged

        ' An index of -1 means nothing is selected, for example after the items are cleared, so
        ' there is no item to read and the handler returns.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Only a new record follows the chosen group. In sk_promena the group comes from the
        ' stored record and only the defined-systems list below is refreshed.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then

            ' Stores the chosen group so that later queries and btn_dod_prof_Click use it.
            id_grp_prof = DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

            cmb_gore.Items.Clear()
            cmb_dole.Items.Clear()
            cmb_levo.Items.Clear()
            cmb_desno.Items.Clear()
            cmb_ob1.Items.Clear()
            cmb_ob2.Items.Clear()
            cmb_lstub.Items.Clear()

            Dim i As Integer
            For i = 0 To lst_izvodjenja.SelectedIndices.Count - 1
                lst_izvodjenja.SetSelected(i, False)
            Next i

            lst_izvodjenja.SelectedIndex = -1
            ' Clearing the execution list here keeps entries built from the old group's profiles
            ' from staying on screen.
            lst_izvodjenja.Items.Clear()

            ' The glass list is enabled again and refilled for the chosen group. No glass is
            ' preselected, because a new record has no KRILA_STAKLA rows.
            lst_stakla.Enabled = True

            lst_stakla.Items.Clear()

            strSQL = "SELECT ID_SIS_STAKLA, NAZIV_SIS_STAKLA FROM SIS_STAKLO WHERE ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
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

            strSQL = "SELECT ID_GL_PROF, SIFRA_GL_PROF, IME_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do While Not .EOF
                        ' Uses the same krilo and lstub type checks as popuniProfile, so new and
                        ' edited records offer the same profile choices for a group.
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), TipProfila.krilo) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString
                            cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_ob1.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                            cmb_ob2.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If
                        If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)), TipProfila.lstub) Then
                            unos = .Fields("SIFRA_GL_PROF").Value.ToString & " - " & .Fields("IME_GL_PROF").Value.ToString
                            cmb_lstub.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
                        End If
                        .MoveNext()
                    Loop
                End If
            End With
            SistemiSet.Close()


            cmb_grp_prof.Enabled = True
            cmb_gore.Enabled = False
            cmb_dole.Enabled = False
            cmb_levo.Enabled = False
            cmb_desno.Enabled = False
            cmb_ob1.Enabled = False
            cmb_ob2.Enabled = False
            cmb_lstub.Enabled = False

            cmb_grp_prof.Enabled = True
            cmb_gore.Enabled = True
            cmb_dole.Enabled = True
            cmb_levo.Enabled = True
            cmb_desno.Enabled = True
            cmb_ob1.Enabled = True
            cmb_ob2.Enabled = True
            cmb_lstub.Enabled = True

        End If
        ' Runs for every valid selection, in both states, after any reloading above.
        PopuniListuDefinisanihSistema()
    End Sub

    Private Sub cmb_levo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_levo.SelectedIndexChanged
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    ''' <summary>
    ''' Unlike the other profile combos, a change here never triggers AutomatskaSelekcijaProfila. It
    ''' only rebuilds the execution list.
    ''' </summary>
    Private Sub cmb_lstub_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_lstub.SelectedIndexChanged
        PopuniListuIzvodjenja()
    End Sub

    Private Sub cmb_ob1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_ob1.SelectedIndexChanged
        ' Same pattern as the side combos: optional automatic selection driven by the sender, then
        ' a rebuild of the execution list.
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    Private Sub cmb_ob2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_ob2.SelectedIndexChanged
        If XCheckBox_profili.Checked = True Then
            AutomatskaSelekcijaProfila(eventSender)
        End If
        PopuniListuIzvodjenja()
    End Sub

    '*=================================================================================================================================

End Class
