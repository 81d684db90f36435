' Form event handlers for editing a roller-shutter system record. They fill combo boxes and list
' boxes from the open ADO connection, and the filling is chained. Choosing a profile group stores
' its id in id_grp_prof and calls PopuniISelektuj. Changing any of the four cmb_kut_* combos
' rebuilds the finish list. Key presses open dialogs for attached profiles or the formula legend.
' The shared recordsets RoletneSet, Roletne2Set and SistemiSet2 are opened and closed inside each
' block, so each query starts on a closed recordset. The form-level stanje value switches
' behaviour between the new-record state and the edit state.
Imports ADODB.CursorLocationEnum
Imports ADODB.CursorTypeEnum
Imports ADODB.LockTypeEnum
Partial Friend Class sis_roletne
	Inherits LocalizedForm

	
	Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
		' A negative index means nothing is selected, for example while the item list is cleared
		' and refilled, so there is no pair to read.
		If cmb_grp_prof.SelectedIndex < 0 Then
			Exit Sub
		End If
		
		' Drugi is the id half of the UredjeniPar and is kept in id_grp_prof, which later queries
		' use to filter by group.
		id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        PopuniISelektuj()
	End Sub

    ''' <summary>
    ''' Loads every row of GRP_PROF into cmb_grp_prof as name/id pairs, then selects the entry whose
    ''' id equals id_grp_prof; that selection raises SelectedIndexChanged and so calls
    ''' PopuniISelektuj again.
    ''' </summary>
    Private Sub KomboGrupeProfila()
        Dim i As Integer
        cmb_grp_prof.Items.Clear()
        With RoletneSet
            strSQL = "SELECT * FROM GRP_PROF"
            ' ADO raises an error when Open is called on a recordset that is already open, so
            ' every block here ends with Close before the shared recordset is reused.
            .Open(strSQL, MainFrame.DefInstance.conn)
            ' An empty result has both EOF and BOF set, so this test skips the loop when the table
            ' has no rows.
            If Not (.EOF Or .BOF) Then
                .MoveFirst()
                Do Until .EOF
                    cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop
            End If
            .Close()
        End With

        If cmb_grp_prof.Items.Count > 0 Then
            For i = 0 To cmb_grp_prof.Items.Count - 1
                ' If id_grp_prof is 5 and the third item has id 5, index 2 is selected and the
                ' method returns at once.
                If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                    cmb_grp_prof.SelectedIndex = i
                    Exit Sub
                End If
            Next i
        End If
        ' Reached only when no item matched id_grp_prof (or the list is empty); the combo is then
        ' enabled only in the new-record state.
        cmb_grp_prof.Enabled = (stanje = deklaracije.StanjeKontrole.sk_novo)
    End Sub

	Private Sub cmb_kut_de_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_kut_de.SelectedIndexChanged
		' All four cmb_kut_* handlers rebuild the finish list, which itself returns early until
		' all four combos have a selection.
		PopuniListuIzvodjenja()
	End Sub
	
	
	Private Sub cmb_kut_do_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_kut_do.SelectedIndexChanged
        PopuniListuIzvodjenja()
	End Sub
	
	
	Private Sub cmb_kut_go_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_kut_go.SelectedIndexChanged
		PopuniListuIzvodjenja()
	End Sub
	
	
	Private Sub cmb_kut_le_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_kut_le.SelectedIndexChanged
		PopuniListuIzvodjenja()
	End Sub
	
	Private Sub cmb_stiropor_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_stiropor.SelectedIndexChanged
        ' A negative index hides the field without touching its text, while index 0 hides it and
        ' also resets the value to 0.
        If cmb_stiropor.SelectedIndex < 0 Then
            txt_formula_sti_mm.Visible = False
            Label24.Visible = False
        ElseIf cmb_stiropor.SelectedIndex = 0 Then
            txt_formula_sti_mm.Visible = False
            Label24.Visible = False
            ' The number 0 is converted implicitly to the text "0".
            txt_formula_sti_mm.Text = 0
        Else
            txt_formula_sti_mm.Visible = True
            Label24.Visible = True
        End If
	End Sub
	
    Private Sub sis_roletne_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim id_virt_kutije As Integer, id_virt_podele As Integer, id_virt_oklagije As Integer
        Dim frm_prid_dod_krug As prid_dod_prof_rol
        Dim frm_prid_dod_kvadrat As prid_dod_prof_rol
        Dim frm_prid_dod_pvc_panel As prid_dod_prof_rol

        ' No dialog is opened in the new-record state, so the dialogs below are only reached for
        ' an existing record.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            Exit Sub
        End If

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Character codes 15, 16 and 11 each read one id column of the current SIS_ROLETNE row and
        ' open prid_dod_prof_rol with the group, that id, the system name and a mode of 0, 1 or 2
        ' respectively.
        Select Case KeyAscii
            Case 15
                strSQL = "SELECT ID_VIRT_OKLAGIJE FROM SIS_ROLETNE" & " WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL = strSQL & " AND ID_SIS_ROLETNE = " & id_sis_roletne
                With RoletneSet
                    .Open(strSQL, MainFrame.DefInstance.conn)
                    If Not (.EOF Or .BOF) Then
                        .MoveFirst()
                        ' If no row matches, the local id keeps its default of 0 and the dialog is
                        ' still opened with 0.
                        id_virt_oklagije = Integer.Parse(.Fields("id_virt_oklagije").Value)
                    End If
                    .Close()
                End With

                frm_prid_dod_kvadrat = New prid_dod_prof_rol(id_grp_prof, id_virt_oklagije, txt_naziv.Text, 0)
                frm_prid_dod_kvadrat.ShowDialog()
            Case 16
                strSQL = "SELECT ID_VIRT_PODELE FROM SIS_ROLETNE" & " WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL = strSQL & " AND ID_SIS_ROLETNE = " & id_sis_roletne
                With RoletneSet
                    .Open(strSQL, MainFrame.DefInstance.conn)
                    If Not (.EOF Or .BOF) Then
                        .MoveFirst()
                        id_virt_podele = Integer.Parse(.Fields("id_virt_podele").Value)
                    End If
                    .Close()
                End With

                frm_prid_dod_krug = New prid_dod_prof_rol(id_grp_prof, id_virt_podele, txt_naziv.Text, 1)
                frm_prid_dod_krug.ShowDialog()
            Case 11
                strSQL = "SELECT ID_VIRT_KUTIJE FROM SIS_ROLETNE" & " WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL = strSQL & " AND ID_SIS_ROLETNE = " & id_sis_roletne
                With RoletneSet
                    .Open(strSQL, MainFrame.DefInstance.conn)
                    If Not (.EOF Or .BOF) Then
                        .MoveFirst()
                        id_virt_kutije = Integer.Parse(.Fields("id_virt_kutije").Value)
                    End If
                    .Close()
                End With

                frm_prid_dod_pvc_panel = New prid_dod_prof_rol(id_grp_prof, id_virt_kutije, txt_naziv.Text, 2)
                frm_prid_dod_pvc_panel.ShowDialog()
        End Select

        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	
	Private Sub lst_konstrukcije_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_konstrukcije.SelectedIndexChanged
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            btn_kopiraj.Enabled = lst_konstrukcije.SelectedIndex >= 0
        End If
	End Sub
	
	
	Private Sub opt_lager_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_lager_1.CheckedChanged
        ' CheckedChanged fires for both the button being cleared and the one being set, so only
        ' the newly checked button acts; options 1 and 2 show the lager controls and option 3
        ' hides them.
        If eventSender.Checked Then
            lbl_lager_podela.Visible = True
            lbl_sirina_lager_podela.Visible = True
            cmb_lager_podela.Visible = True
            txt_sirina_lager_podela.Visible = True
        End If
	End Sub
	
	Private Sub opt_lager_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_lager_2.CheckedChanged
        If eventSender.Checked Then
            lbl_lager_podela.Visible = True
            lbl_sirina_lager_podela.Visible = True
            cmb_lager_podela.Visible = True
            txt_sirina_lager_podela.Visible = True
        End If
	End Sub
	
	Private Sub opt_lager_3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_lager_3.CheckedChanged
        If eventSender.Checked Then
            lbl_lager_podela.Visible = False
            lbl_sirina_lager_podela.Visible = False
            cmb_lager_podela.Visible = False
            txt_sirina_lager_podela.Visible = False
        End If
	End Sub
	
	
	Private Sub opt_vodjica_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_vodjica_1.CheckedChanged
        If eventSender.Checked Then
            ' Lists guide profiles of this group whose type is the one returned for "2_VODJICA",
            ' plus profiles of the group whose type id is 2147483647 (Integer.MaxValue).
            cmb_vodjica_podela.Items.Clear()
            strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("2_VODJICA") & ") OR ("
            strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )" 'Lamelica tip fil. slovi
            With Roletne2Set
                .Open(strSQL, MainFrame.DefInstance.conn)
                If Not (.EOF Or .BOF) Then
                    .MoveFirst()
                    Do Until .EOF
                        cmb_vodjica_podela.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(.Fields("id_gl_prof").Value)))
                        .MoveNext()
                    Loop
                End If
                .Close()
            End With
            If cmb_vodjica_podela.Items.Count > 0 Then
                ' The first profile is preselected so the combo is never left without a selection
                ' while it has items.
                cmb_vodjica_podela.SelectedIndex = 0
            End If
        End If
	End Sub
	
	Private Sub opt_vodjica_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_vodjica_2.CheckedChanged
        If eventSender.Checked Then
            ' Same query as the handler above, except that the type is looked up for "1_VODJICA".
            cmb_vodjica_podela.Items.Clear()
            strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("1_VODJICA") & ") OR ("
            strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )" 'Lamelica tip fil. slovi
            With Roletne2Set
                .Open(strSQL, MainFrame.DefInstance.conn)
                If Not (.EOF Or .BOF) Then
                    .MoveFirst()
                    Do Until .EOF
                        cmb_vodjica_podela.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(.Fields("id_gl_prof").Value)))
                        .MoveNext()
                    Loop
                End If
                .Close()
            End With
            If cmb_vodjica_podela.Items.Count > 0 Then
                cmb_vodjica_podela.SelectedIndex = 0
            End If
        End If
	End Sub
	
	''' <summary>
	''' Lists the existing systems of the group chosen in cmb_grp_prof for copying; it reads the
	''' group id from the combo rather than from id_grp_prof.
	''' </summary>
	Private Sub popuniListuZaKopiranje()
		If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub
		
        lst_konstrukcije.Items.Clear()
        strSQL = "SELECT ID_SIS_ROLETNE, IME_SIS_ROLETNE FROM SIS_ROLETNE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        With RoletneSet
            .Open(strSQL, MainFrame.DefInstance.conn)
            If Not (.EOF Or .BOF) Then
                .MoveFirst()
                Do Until .EOF
                    lst_konstrukcije.Items.Add(New UredjeniPar(.Fields("IME_SIS_ROLETNE").Value, Integer.Parse(.Fields("id_sis_roletne").Value)))
                    .MoveNext()
                Loop
            End If
            .Close()
        End With
	End Sub
	
	''' <summary>
	''' Rebuilds lst_izvodjenja with the finishes of the current group whose rubber colour exists
	''' for the rubber of every profile chosen in the four cmb_kut_* combos; in the edit state it
	''' then reselects the finishes already saved for this system.
	''' </summary>
	Private Sub PopuniListuIzvodjenja()
        ' The arrays are used from index 1; slots 1 to 4 hold the profile ids from the four
        ' combos, and slot 0 stays 0.
        Dim lar_kut_svi(0 To 4) As Integer
        Dim niz_boja_gume(0 To 0) As Integer
        Dim br As Integer
        Dim niz_id_izvodjenja(0 To 0) As Integer
        Dim naziv_izvodjenja(0 To 0) As String
        Dim i As Integer

        Dim ima_gume As Integer, br_izv As Integer
        Dim j As Integer
        Dim svi_ima As Boolean
        Dim lar_id_gume(0 To 4) As Integer

        If cmb_kut_go.SelectedIndex < 0 Or cmb_kut_do.SelectedIndex < 0 Or cmb_kut_le.SelectedIndex < 0 Or cmb_kut_de.SelectedIndex < 0 Then Exit Sub

        lar_kut_svi(1) = CType(cmb_kut_go.SelectedItem, UredjeniPar).Drugi
        lar_kut_svi(2) = CType(cmb_kut_do.SelectedItem, UredjeniPar).Drugi
        lar_kut_svi(3) = CType(cmb_kut_le.SelectedItem, UredjeniPar).Drugi
        lar_kut_svi(4) = CType(cmb_kut_de.SelectedItem, UredjeniPar).Drugi

        For i = 1 To 4
            strSQL = "SELECT ID_GUME1 FROM GL_PROF WHERE ID_GL_PROF = " & lar_kut_svi(i)
            With SistemiSet2
                .Open(strSQL, MainFrame.DefInstance.conn)
                If Not (.BOF Or .EOF) Then
                    .MoveFirst()
                    ' A profile with no GL_PROF row leaves its slot at 0, which the colour check
                    ' later skips.
                    lar_id_gume(i) = Integer.Parse(.Fields("ID_gume1").Value)
                End If
                .Close()
            End With
        Next i

        lst_izvodjenja.Items.Clear()

        ima_gume = 0
        br = 1

        ' The count sizes the three finish arrays; with 3 finishes they become 0 To 3 and the rows
        ' fill slots 1 to 3, because br starts at 1.
        strSQL = "SELECT COUNT(ID_IZVODJENJA) AS UKUPNO FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
        With SistemiSet2
            .Open(strSQL, MainFrame.DefInstance.conn)
            If Not (.BOF Or .EOF) Then
                ima_gume = Integer.Parse(.Fields("ukupno").Value)
                ReDim niz_boja_gume(0 To ima_gume)
                ReDim niz_id_izvodjenja(0 To ima_gume)
                ReDim naziv_izvodjenja(0 To ima_gume)
            End If
            .Close()
        End With

        strSQL = "SELECT NAZIV, ID_IZVODJENJA, ID_BOJE_GUME FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
        With SistemiSet2
            .Open(strSQL, MainFrame.DefInstance.conn)
            If Not (.BOF Or .EOF) Then
                .MoveFirst()
                Do Until .EOF
                    niz_boja_gume(br) = Integer.Parse(.Fields("ID_BOJE_GUME").Value)
                    niz_id_izvodjenja(br) = Integer.Parse(.Fields("id_izvodjenja").Value)
                    naziv_izvodjenja(br) = .Fields("naziv").Value.ToString()
                    br = br + 1
                    .MoveNext()
                Loop
            End If
            .Close()
        End With

        svi_ima = True

        If ima_gume > 0 Then
            For br_izv = 1 To ima_gume
                For j = 1 To 4
                    ' A nonzero rubber id counts as True here, so a slot holding 0 needs no
                    ' BOJE_GUMA match.
                    If lar_id_gume(j) Then
                        ' A finish is dropped as soon as one rubber lacks a BOJE_GUMA row for its
                        ' colour; with rubber ids 5, 0, 7, 5 and colour 2, the rows (5,2) and
                        ' (7,2) must exist.
                        strSQL = "SELECT * FROM BOJE_GUMA WHERE ID_GUME = " & lar_id_gume(j)
                        strSQL = strSQL & " AND ID_BOJE = " & niz_boja_gume(br_izv)
                        With SistemiSet2
                            .Open(strSQL, MainFrame.DefInstance.conn)
                            If .BOF Or .EOF Then
                                svi_ima = False ' da bas nema
                                .Close()
                                ' The recordset is already closed above, so leaving the loop early
                                ' does not leave it open.
                                Exit For
                            End If
                            .Close()
                        End With
                    End If
                Next j

                If svi_ima = True Then
                    lst_izvodjenja.Items.Add(New UredjeniPar(naziv_izvodjenja(br_izv), niz_id_izvodjenja(br_izv)))
                Else
                    ' The flag is reset so that the next finish starts its check as passing.
                    svi_ima = True
                End If
            Next br_izv
        End If

        If stanje = deklaracije.StanjeKontrole.sk_promena Then
            If lst_izvodjenja.Items.Count > 0 Then
                strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_SISTEMA WHERE "
                strSQL = strSQL & "ID_SISTEMA = " & id_sis_roletne
                ' Finishes stored for this system with TIP_SISTEMA 3 are selected in the list;
                ' stored ids that are not in the filtered list are ignored.
                strSQL = strSQL & " AND TIP_SISTEMA = 3"

                With SistemiSet2
                    .Open(strSQL, MainFrame.DefInstance.conn)

                    If Not (.BOF Or .EOF) Then
                        .MoveFirst()
                        Do Until .EOF
                            For i = 0 To lst_izvodjenja.Items.Count - 1
                                If CType(lst_izvodjenja.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("id_izvodjenja").Value) Then
                                    lst_izvodjenja.SetSelected(i, True)
                                    Exit For
                                End If
                            Next i

                            .MoveNext()
                        Loop
                    End If
                    .Close()
                End With
            End If
        End If
	End Sub
	
    Private Sub sis_roletne_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' When loadForm is false the whole load sequence is skipped.
        If Not loadForm Then Exit Sub

        ApplyLocalization(stanje)

        ' The form registers itself in MainFrame's form collection after localization and before
        ' the lists are filled.
        MainFrame.VB7Forms.Forms.Add(Me)

        PopuniISelektuj()

        ' Runs after PopuniISelektuj; selecting the stored group here raises SelectedIndexChanged,
        ' which calls PopuniISelektuj once more.
        KomboGrupeProfila()
    End Sub
	
	Private Sub txt_formula_kom_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula_kom.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Character code 12 opens the formula legend for this text box; the same check appears in
		' the two formula handlers below.
		If KeyAscii = 12 Then
			MainFrame.DefInstance.PozoviLegendu(txt_formula_kom)
		End If
		If KeyAscii = 0 Then eventArgs.Handled = True

	End Sub
	
	Private Sub txt_formula_okl_mm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula_okl_mm.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 12 Then
			MainFrame.DefInstance.PozoviLegendu(txt_formula_okl_mm)
		End If
		If KeyAscii = 0 Then eventArgs.Handled = True
		

    End Sub

    Private Sub txt_formula_sti_mm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula_sti_mm.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_formula_sti_mm)
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True


    End Sub
	
    Private Sub btn_opreme_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_opreme.Click
        ' Opens the equipment dialog for this system as a modal window, passing the group, the
        ' system id and the sis_roletne system type.
        Dim frm As New sis_opreme(id_grp_prof, id_sis_roletne, prid_dod_prof_sis.eTipSistema.sis_roletne)
        frm.ShowDialog()
    End Sub

    Private Sub CheckBox_dr_lamelica_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBox_dr_lamelica.CheckedChanged
        ' The three limit text boxes can be edited only while the second-slat box is checked.
        TextBox_gr_visina.Enabled = CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Checked
        TextBox_kom_do_visine.Enabled = CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Checked
        TextBox_kom_preko_visine.Enabled = CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Checked

        If CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Checked Then
            ComboBox_dr_lamelica.Enabled = True
        Else
            ComboBox_dr_lamelica.Enabled = False
            ' When unchecked, the second-slat combo mirrors the main slat selection and the three
            ' limits are reset to "0".
            ComboBox_dr_lamelica.SelectedIndex = cmb_lamelica.SelectedIndex
            TextBox_gr_visina.Text = "0"
            TextBox_kom_do_visine.Text = "0"
            TextBox_kom_preko_visine.Text = "0"
        End If

    End Sub

    Private Sub cmb_lamelica_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_lamelica.SelectedIndexChanged
        ' Keeps the second-slat combo equal to the main slat combo while the checkbox is
        ' unchecked; when it is checked, the two combos are chosen independently.
        If CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ComboBox_dr_lamelica.SelectedIndex = cmb_lamelica.SelectedIndex
        End If
    End Sub
End Class
