' Saves the roller-system form, either inserting a new SIS_ROLETNE system (when stanje is sk_novo)
' or rewriting an existing one picked by id_sis_roletne and id_grp_prof. Both paths validate the
' controls, ask for confirmation, and run their statements through the class-level strSQL,
' RoletneSet and komandaCom on MainFrame.DefInstance.conn inside one transaction. A new system
' first gets three generated GL_PROF rows ('V_KUTIJA', 'V_PODELA', 'V_OKLAGIJA') with colour rows
' copied from the group. The system row, its IZVODJENJA_SISTEMA rows and its PRID_DOD_EL link rows
' then point at those three profile ids. An edit reads the three ids back, updates the row, and
' deletes and re-inserts the IZVODJENJA_SISTEMA and PRID_DOD_EL rows. After each step a non-empty
' conn.Errors rolls back and exits with the form still open; only a full run commits, refreshes
' OpenPro, writes a lock file and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Friend Class sis_roletne
    Inherits LocalizedForm

    ''' <summary>
    ''' Branches once on stanje, and each branch runs validation, confirmation and the transaction
    ''' on its own. Every early Exit Sub leaves the form open with its inputs unchanged, except that
    ''' txt_sirina_lager_podela may already have been set to "0".
    ''' </summary>
    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        ' In the insert path this holds the highest existing ID_SIS_ROLETNE, and the new system's
        ' id is data_index + 1 wherever it is written.
        Dim data_index As Integer
        Dim rbr As Integer
        Dim id_vpodele As Integer
        Dim id_vkutije As Integer
        Dim id_voklagije As Integer
        Dim grupa(3) As Integer
        Dim podela(2) As Integer
        ' Lowest OJ_PROF id of the form's group, or 0 when the group has none; it fills all six OJ
        ' columns of every colour row copied for the three generated profiles.
        Dim i_id_oj_prof As Integer
        Dim RS As Recordset
        Dim RS_oj As Recordset
        Dim rspom As Recordset
        ' sk_novo selects the insert path; every other state value takes the update path in the
        ' Else branch.
        If stanje = StanjeKontrole.sk_novo Then
            ' All combos must have a selection, the numeric boxes must pass IsNumeric, and the
            ' three formulas must pass ProveraFormule. The division width is only required when
            ' opt_lager_3 is unchecked. cmb_stiropor must be selected, so the stiropor formula is
            ' always required here. With CheckBox_dr_lamelica checked, TextBox_gr_visina must be
            ' numeric and at least one count must be numeric, and the counts may not both be "0":
            ' do "0" with preko "0" is rejected, while do "2" with preko "" passes.
            If txt_naziv.Text = "" Or cmb_grp_prof.SelectedIndex < 0 Or cmb_kut_go.SelectedIndex < 0 Or cmb_kut_do.SelectedIndex < 0 Or cmb_kut_de.SelectedIndex < 0 Or cmb_kut_le.SelectedIndex < 0 Or txt_kut_visina.Text = "" Or Not IsNumeric(txt_kut_visina.Text) Or cmb_kut_poklopac.SelectedIndex < 0 Or txt_sirina_poklopca.Text = "" Or Not IsNumeric(txt_sirina_poklopca.Text) Or cmb_kut_spojnica.SelectedIndex < 0 Or cmb_p_lamelica.SelectedIndex < 0 Or cmb_lamelica.SelectedIndex < 0 Or cmb_oklagija.SelectedIndex < 0 Or cmb_vodjica_kraj.SelectedIndex < 0 Or cmb_vodjica_podela.SelectedIndex < 0 Or cmb_mehanizam.SelectedIndex < 0 Or cmb_stiropor.SelectedIndex < 0 Or cmb_lager_kraj.SelectedIndex < 0 Or txt_sirina_lager_kraj.Text = "" Or Not IsNumeric(txt_sirina_lager_kraj.Text) Or cmb_lager_podela.SelectedIndex < 0 Or txt_max_visina.Text = "" Or Not IsNumeric(txt_max_visina.Text) Or txt_debljina_kutije.Text = "" Or Not IsNumeric(txt_debljina_kutije.Text) Or (Not opt_lager_3.Checked And txt_sirina_lager_podela.Text = "") Or (Not opt_lager_3.Checked And Not IsNumeric(txt_sirina_lager_podela.Text)) Or txt_formula_kom.Text = "" Or (cmb_stiropor.SelectedIndex >= 0 And txt_formula_sti_mm.Text = "") Or txt_formula_okl_mm.Text = "" Or Not ProveraFormule(txt_formula_kom.Text) Or Not ProveraFormule(txt_formula_okl_mm.Text) Or Not ProveraFormule(txt_formula_sti_mm.Text) Or (CheckBox_dr_lamelica.Checked And (Not IsNumeric(TextBox_gr_visina.Text) Or (Not IsNumeric(TextBox_kom_do_visine.Text) And Not IsNumeric(TextBox_kom_preko_visine.Text)) Or (TextBox_kom_do_visine.Text = "0" And TextBox_kom_preko_visine.Text = "0"))) Then
                ' A rejected form gets a translated message and no database work; the transaction
                ' has not started yet, so nothing needs rolling back.
                MsgBox((Prevedi(725)))
                Exit Sub
            End If
            ' Answering No abandons the save before any change is made, including the
            ' division-width reset below.
            If MsgBox((Prevedi(726)), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' With opt_lager_3 the division width box is overwritten with "0", so the INSERT gets
            ' a numeric value even when the user left the box empty or non-numeric.
            If opt_lager_3.Checked Then txt_sirina_lager_podela.Text = "0"
            'podesavanje veze oj
            grupa(1) = 1
            If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi Then
                If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi Then
                    grupa(2) = 2
                    grupa(3) = 3
                Else
                    grupa(2) = 2
                    grupa(3) = 1
                End If
            ElseIf CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi Then
                grupa(2) = 1
                grupa(3) = 2
            Else
                grupa(2) = 1
                grupa(3) = 1
            End If

            podela(1) = 1
            If CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi = CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi Then
                podela(2) = 2
            Else
                podela(2) = 1
            End If

            ' Starting at 0 means an empty SIS_ROLETNE table gives the new system id 1.
            data_index = 0

            ' These defaults (1, 2, 3) are used only when GL_PROF has no rows; otherwise the three
            ' ids are rebuilt from the current maximum below.
            id_vkutije = 1
            id_vpodele = 2
            id_voklagije = 3

            ' Clearing Errors before BeginTrans makes every later Errors.Count test reflect only
            ' statements issued by this save.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            'kreiranje virtuelne kutije
            strSQL = " SELECT ID_GL_PROF FROM GL_PROF ORDER BY ID_GL_PROF DESC"
            ' Descending order puts the highest GL_PROF id first, and the three new ids follow it
            ' consecutively: with a highest id of 120, the box gets 121, the division 122 and the
            ' roller 123.
            RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
            RS = RoletneSet
            If Not RS.EOF And Not RS.BOF Then
                RS.MoveFirst()
                ' The value goes through CStr before Integer.Parse, so the field must hold integer
                ' text.
                id_vkutije = Integer.Parse(CStr(RS.Fields("id_gl_prof").Value)) + 1
                id_vpodele = id_vkutije + 1
                id_voklagije = id_vpodele + 1
            End If
            ' RS only aliases the shared RoletneSet, which is closed here so the same recordset
            ' object can be reopened for the next query.
            RS = Nothing
            RoletneSet.Close()

            ' A failure in the id lookup rolls back the transaction that was just opened, before
            ' anything has been written.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'zbog boja prof
            i_id_oj_prof = 0
            ' This uses the form's id_grp_prof field, whereas the GL_PROF and colour inserts below
            ' take the group from the cmb_grp_prof selection.
            strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
            RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
            RS_oj = RoletneSet
            If Not RS_oj.BOF And Not RS_oj.EOF Then
                RS_oj.MoveFirst()
                i_id_oj_prof = Integer.Parse(CStr(RS_oj.Fields("id_oj_prof").Value))
            End If
            RS_oj = Nothing
            RoletneSet.Close()

            ' Positional INSERT, so the value order must match the GL_PROF column order exactly.
            ' Only the id, the group from cmb_grp_prof, the name and code pair, and the type
            ' returned by VratiTipProfilaLong vary; the zeros, empty strings and the fixed F
            ' string are written unchanged for all three generated rows.
            strSQL = "INSERT INTO GL_PROF VALUES (" & id_vkutije & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", 'Virt. kutija', 'V_KUTIJA', 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0, 0, '0','','',''"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            ' The profile type is looked up from the same code string that is stored in the row,
            ' so the code text and the type stay in step.
            strSQL = strSQL & ", 0, 0, " & VratiTipProfilaLong("V_KUTIJA")
            strSQL = strSQL & ", 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"
            ' The shared command is rebound to the connection before each statement, so earlier
            ' use of komandaCom elsewhere does not matter.
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' INSERT ... SELECT copies one row per ID_BOJE that GRP_PROF_BOJE lists for the
            ' selected group onto the new profile. CENA is 0, SIR_DO1 and VIS_DO1 are 6000, the
            ' other DO columns are 0, every OJ column is i_id_oj_prof, and the last two are 0. A
            ' group with four colours yields four rows, and a group with none yields none without
            ' an error.
            strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
            strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
            strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
            strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
            strSQL = strSQL & "SELECT " & id_vkutije & ", ID_BOJE, 0,"
            strSQL = strSQL & "6000," & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",6000," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            komandaCom.CommandText = strSQL
            ' Execute here reuses the connection bound just above, so no rebinding precedes it.
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'kreiranje virtuelne podele
            strSQL = "INSERT INTO GL_PROF VALUES (" & id_vpodele & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            ' Second generated profile, built exactly like the first but with id_vpodele and the
            ' 'V_PODELA' name and code, so it gets its own type from VratiTipProfilaLong.
            strSQL = strSQL & ", 'Virt. podela', 'V_PODELA', 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0, 0, '0','','',''"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0, 0, " & VratiTipProfilaLong("V_PODELA")
            strSQL = strSQL & ", 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' Gives the division profile the same colour rows and OJ values as the box profile.
            strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
            strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
            strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
            strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
            strSQL = strSQL & "SELECT " & id_vpodele & ", ID_BOJE, 0,"
            strSQL = strSQL & "6000," & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",6000," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            'kreiranje virtuelne oklagije
            strSQL = "INSERT INTO GL_PROF VALUES (" & id_voklagije & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            ' Third generated profile, using id_voklagije and 'V_OKLAGIJA'; the roller, mechanism
            ' and stiropor links are attached to this id later.
            strSQL = strSQL & ", 'Virt. oklagija', 'V_OKLAGIJA', 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0, 0, '0','','',''"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0"
            strSQL = strSQL & ", 0, 0, " & VratiTipProfilaLong("V_OKLAGIJA")
            strSQL = strSQL & ", 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' Gives the roller profile the same colour rows and OJ values as the other two
            ' generated profiles.
            strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
            strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
            strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
            strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
            strSQL = strSQL & "SELECT " & id_voklagije & ", ID_BOJE, 0,"
            strSQL = strSQL & "6000," & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",0, " & i_id_oj_prof
            strSQL = strSQL & ",6000," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ",0," & i_id_oj_prof
            strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' Same highest-plus-one scheme as for GL_PROF: if the largest ID_SIS_ROLETNE is 17,
            ' the new system is inserted as 18 and its IZVODJENJA_SISTEMA rows reference 18.
            strSQL = "SELECT ID_SIS_ROLETNE FROM SIS_ROLETNE "
            strSQL = strSQL & " ORDER BY ID_SIS_ROLETNE DESC"

            RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
            rspom = RoletneSet
            If Not rspom.EOF And Not rspom.BOF Then
                rspom.MoveFirst()
                data_index = Integer.Parse(CStr(rspom.Fields("id_sis_roletne").Value))
            End If
            rspom = Nothing
            RoletneSet.Close()
            ' The lookup runs inside the open transaction, so a failure here also discards the
            ' three profiles and their colour rows.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' Positional INSERT whose order must match the SIS_ROLETNE columns: id, the form's
            ' id_grp_prof, name, box profile id, division profile id, then the four box combos in
            ' go, do, le, de order, then the roller profile id and the remaining combos and
            ' measures.
            strSQL = "INSERT INTO SIS_ROLETNE VALUES ( "
            strSQL = strSQL & (data_index + 1) & ", " & id_grp_prof
            ' Single quotes in the name are doubled so the name stays one SQL literal; for example
            ' A'B is written as 'A''B'.
            strSQL = strSQL & ",'" & Replace(txt_naziv.Text, "'", "''") & "', " & id_vkutije
            strSQL = strSQL & ", " & id_vpodele
            strSQL = strSQL & ", " & CType(cmb_kut_go.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_kut_do.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_kut_le.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_kut_de.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & id_voklagije
            strSQL = strSQL & ", " & CType(cmb_kut_spojnica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_p_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_vodjica_kraj.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & CType(cmb_vodjica_podela.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & txt_kut_visina.InvText
            strSQL = strSQL & ", " & txt_sirina_poklopca.InvText
            strSQL = strSQL & ", " & txt_sirina_lager_kraj.InvText
            strSQL = strSQL & ", " & txt_sirina_lager_podela.InvText
            ' The guide option becomes a 1 or 0 flag, and the edit path writes the same mapping to
            ' DVE_JEDNOSTRANE_VODJICE.
            If opt_vodjica_2.Checked Then
                strSQL = strSQL & ", 1"
            Else
                strSQL = strSQL & ", 0"
            End If
            ' Three-way mapping: opt_lager_1 gives 1, opt_lager_2 gives 0, and anything else
            ' (opt_lager_3) gives 2. Each literal also opens the quote that the formula text below
            ' fills in.
            If opt_lager_1.Checked Then
                strSQL = strSQL & ", 1, '"
            ElseIf opt_lager_2.Checked Then
                strSQL = strSQL & ", 0, '"
            Else
                strSQL = strSQL & ", 2, '"
            End If
            ' The piece formula is quoted and has its apostrophes doubled, like the name.
            strSQL = strSQL & Replace(txt_formula_kom.Text, "'", "''")
            strSQL = strSQL & "', " & txt_max_visina.InvText
            strSQL = strSQL & ", " & txt_debljina_kutije.InvText
            ' The second-lamella combo and its three measures are written whether or not
            ' CheckBox_dr_lamelica is checked; the checkbox only governs validation.
            strSQL = strSQL & ", " & CType(ComboBox_dr_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", " & TextBox_kom_do_visine.InvText
            strSQL = strSQL & ", " & TextBox_kom_preko_visine.InvText
            strSQL = strSQL & ", " & TextBox_gr_visina.InvText & ")"

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            ' A failure here rolls back the system row together with the three generated profiles
            ' and their colour rows.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'izvodjenje sistema
            For rbr = 0 To lst_izvodjenja.Items.Count - 1
                ' Each selected list entry becomes one row holding the entry's Drugi value, the
                ' new system id and the literal 3. The edit path deletes by that same 3
                ' (TIP_SISTEMA), so both paths work on the same rows.
                If lst_izvodjenja.GetSelected(rbr) Then
                    strSQL = "INSERT INTO IZVODJENJA_SISTEMA VALUES (" & CType(lst_izvodjenja.Items.Item(rbr), UredjeniPar).Drugi
                    strSQL = strSQL & ", " & data_index + 1 & ",3 )"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            Next

            'kutija
            If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' A Drugi value of -1 marks "no element", and only real choices produce a link
                ' row. The lid link and the end-bearing link below both attach to the box profile,
                ' and only their fourth value (1 for the lid, 2 for the bearing) tells them apart.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vkutije
                strSQL = strSQL & ", " & CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 1, '2')"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If

            'podela
            If CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The end bearing attaches to the box profile rather than the division profile,
                ' with 2 as its fourth value.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vkutije
                strSQL = strSQL & ", " & CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 2, '2' )"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            ' With opt_lager_3 no division-bearing link is written at all. Otherwise the last
            ' value is '2' for opt_lager_1 and '1' for opt_lager_2.
            If Not opt_lager_3.Checked Then
                If CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi <> -1 Then
                    strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vpodele
                    strSQL = strSQL & ", " & CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi
                    If opt_lager_1.Checked Then
                        strSQL = strSQL & ",6 , 1, '2')"
                    Else
                        strSQL = strSQL & ",6 , 1, '1')"
                    End If
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If

            'oklagija
            If CType(cmb_oklagija.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The roller link stores the roller formula text, apostrophes doubled, as its last
                ' value, where the box links store the fixed '2'.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_oklagija.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 1, '" & Replace(txt_formula_okl_mm.Text, "'", "''") & "' )"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            'mehanizam
            If CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The mechanism also attaches to the roller profile, and its fourth value 2
                ' separates it from the roller link (1) and the stiropor link (3).
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 2, '1' )"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            'stiropor
            If cmb_stiropor.SelectedIndex > 0 Then
                ' This test is on SelectedIndex > 0 rather than Drugi <> -1, so the first stiropor
                ' entry never produces a link whatever its Drugi value. The stored formula is the
                ' stiropor formula text.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 3, '" & Replace(txt_formula_sti_mm.Text, "'", "''") & "' )"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If


            ' The commit is reached only when every preceding Errors check stayed at zero; the
            ' main frame's OpenPro combo refresh runs after it, so the refresh sees the committed
            ' rows.
            MainFrame.DefInstance.conn.CommitTrans()
            MainFrame.DefInstance.OpenPro.SelektujKombo()

            ' The lock-file call receives 0 on this path and 1 on the edit path, plus the
            ' translated text and the system name.
            Call NapraviLockFajl(0, Prevedi(214) & " " & txt_naziv.Text)

            ' The form is removed from the VB7Forms collection before Close.
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.Close()
        Else
            ' This check differs from the new-system check. The division width must be numeric
            ' even with opt_lager_3 checked. The polystyrene formula is required only when an
            ' item past index 0 is chosen.
            If txt_naziv.Text = "" Or cmb_grp_prof.SelectedIndex < 0 Or cmb_kut_go.SelectedIndex < 0 Or cmb_kut_do.SelectedIndex < 0 Or cmb_kut_de.SelectedIndex < 0 Or cmb_kut_le.SelectedIndex < 0 Or txt_kut_visina.Text = "" Or Not IsNumeric(txt_kut_visina.Text) Or cmb_kut_poklopac.SelectedIndex < 0 Or txt_sirina_poklopca.Text = "" Or Not IsNumeric(txt_sirina_poklopca.Text) Or cmb_kut_spojnica.SelectedIndex < 0 Or cmb_p_lamelica.SelectedIndex < 0 Or cmb_lamelica.SelectedIndex < 0 Or cmb_oklagija.SelectedIndex < 0 Or cmb_vodjica_kraj.SelectedIndex < 0 Or cmb_vodjica_podela.SelectedIndex < 0 Or cmb_mehanizam.SelectedIndex < 0 Or cmb_stiropor.SelectedIndex < 0 Or cmb_lager_kraj.SelectedIndex < 0 Or txt_sirina_lager_kraj.Text = "" Or Not IsNumeric(txt_sirina_lager_kraj.Text) Or cmb_lager_podela.SelectedIndex < 0 Or txt_max_visina.Text = "" Or Not IsNumeric(txt_max_visina.Text) Or txt_debljina_kutije.Text = "" Or Not IsNumeric(txt_debljina_kutije.Text) Or (Not opt_lager_3.Checked And txt_sirina_lager_podela.Text = "") Or (Not opt_lager_3.Checked And Not IsNumeric(txt_sirina_lager_podela.Text)) Or Not IsNumeric(txt_sirina_lager_podela.Text) Or txt_formula_kom.Text = "" Or (cmb_stiropor.SelectedIndex > 0 And txt_formula_sti_mm.Text = "") Or txt_formula_okl_mm.Text = "" Or Not ProveraFormule(txt_formula_kom.Text) Or Not ProveraFormule(txt_formula_okl_mm.Text) Or Not ProveraFormule(txt_formula_sti_mm.Text) Or (CheckBox_dr_lamelica.Checked And (Not IsNumeric(TextBox_gr_visina.Text) Or (Not IsNumeric(TextBox_kom_do_visine.Text) And Not IsNumeric(TextBox_kom_preko_visine.Text)) Or (TextBox_kom_do_visine.Text = "0" And TextBox_kom_preko_visine.Text = "0"))) Then
                ' Same rejection message as the insert path; no query has run yet.
                MsgBox((Prevedi(725)))
                Exit Sub
            End If
            ' The update path asks its own confirmation question (727 instead of 726); No leaves
            ' before any change.
            If MsgBox((Prevedi(727)), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' As in the insert path, opt_lager_3 forces the division width to "0" before
            ' SIRINA_DVO_POD is written.
            If opt_lager_3.Checked Then txt_sirina_lager_podela.Text = "0"
            'podesavanje veze oj
            grupa(1) = 1
            ' This mirrors the insert path's comparison of the lid with the mechanism and stiropor
            ' selections, and of the two bearing selections below.
            If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi Then
                If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi Then
                    grupa(2) = 2
                    grupa(3) = 3
                Else
                    grupa(2) = 2
                    grupa(3) = 1
                End If
            ElseIf CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi = CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi Then
                grupa(2) = 1
                grupa(3) = 2
            Else
                grupa(2) = 1
                grupa(3) = 1
            End If

            podela(1) = 1
            If CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi = CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi Then
                podela(2) = 2
            Else
                podela(2) = 1
            End If
            data_index = 0
            ' The three generated-profile ids are read from the existing row before the
            ' transaction starts. The row must match both id_sis_roletne and id_grp_prof; if none
            ' matches, the three ids keep their initial value 0.
            strSQL = "SELECT ID_VIRT_PODELE, ID_VIRT_KUTIJE, ID_VIRT_OKLAGIJE FROM SIS_ROLETNE WHERE "
            strSQL = strSQL & "ID_SIS_ROLETNE = " & id_sis_roletne
            strSQL = strSQL & " AND ID_GRP_PROF = " & id_grp_prof
            RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
            rspom = RoletneSet
            If Not rspom.EOF And Not rspom.BOF Then
                rspom.MoveFirst()
                id_vpodele = Integer.Parse(CStr(rspom.Fields("id_virt_podele").Value))
                id_vkutije = Integer.Parse(CStr(rspom.Fields("id_virt_kutije").Value))
                id_voklagije = Integer.Parse(CStr(rspom.Fields("id_virt_oklagije").Value))
            End If
            rspom = Nothing
            RoletneSet.Close()

            ' Errors are cleared before BeginTrans so the checks below count only this update's
            ' statements.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()
            ' Updates by column name, so column order does not matter here. The id, the group and
            ' the three generated-profile ids are left as they are, and the name and formula have
            ' their apostrophes doubled as on insert.
            strSQL = "UPDATE SIS_ROLETNE SET IME_SIS_ROLETNE = '"
            strSQL = strSQL & Replace(txt_naziv.Text, "'", "''") & "'"
            strSQL = strSQL & ", ID_KUT_GO = " & CType(cmb_kut_go.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_KUT_DO = " & CType(cmb_kut_do.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_KUT_LE = " & CType(cmb_kut_le.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_KUT_DE = " & CType(cmb_kut_de.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_SPOJNICE = " & CType(cmb_kut_spojnica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_LAMELICE = " & CType(cmb_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_PRVE_LAMELICE = " & CType(cmb_p_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_VODJICE_KRAJEVA = " & CType(cmb_vodjica_kraj.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", ID_VODJICE_STUBA = " & CType(cmb_vodjica_podela.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", VISINA_KUT = " & txt_kut_visina.InvText
            strSQL = strSQL & ", SIRINA_POKLOPCA = " & txt_sirina_poklopca.InvText
            strSQL = strSQL & ", SIRINA_JED_POD = " & txt_sirina_lager_kraj.InvText
            strSQL = strSQL & ", SIRINA_DVO_POD = " & txt_sirina_lager_podela.InvText
            If opt_vodjica_2.Checked Then
                strSQL = strSQL & ", DVE_JEDNOSTRANE_VODJICE = 1"
            Else
                strSQL = strSQL & ", DVE_JEDNOSTRANE_VODJICE = 0"
            End If
            ' Same three-way mapping as on insert: opt_lager_1 writes 1, opt_lager_2 writes 0 and
            ' otherwise 2.
            If opt_lager_1.Checked Then
                strSQL = strSQL & ", DVE_JEDNOSTRANE_PODELE = 1 "
            ElseIf opt_lager_2.Checked Then
                strSQL = strSQL & ", DVE_JEDNOSTRANE_PODELE = 0 "
            Else
                strSQL = strSQL & ", DVE_JEDNOSTRANE_PODELE = 2 "
            End If
            strSQL = strSQL & ", FOR_LAMELICA_KOM = '" & Replace(txt_formula_kom.Text, "'", "''") & "' "
            strSQL = strSQL & ", MAKSIMALNA_VISINA = " & txt_max_visina.InvText
            strSQL = strSQL & ", SIRINA_KUTIJE = " & txt_debljina_kutije.InvText

            ' The second-lamella combo and its measures are updated whether or not the checkbox is
            ' checked, matching the insert path.
            strSQL = strSQL & ", ID_DRUGE_LAMELICE = " & CType(ComboBox_dr_lamelica.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", DO_GR_VISINE = " & TextBox_kom_do_visine.InvText
            strSQL = strSQL & ", PREKO_GR_VISINE = " & TextBox_kom_preko_visine.InvText
            strSQL = strSQL & ", GR_VISINA = " & TextBox_gr_visina.InvText
            strSQL = strSQL & " WHERE ID_SIS_ROLETNE = " & id_sis_roletne
            strSQL = strSQL & " AND ID_GRP_PROF = " & id_grp_prof
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'izvodjenje sistema

            strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & id_sis_roletne
            ' Replace-all: every IZVODJENJA_SISTEMA row of type 3 for this system is deleted, and
            ' then only the currently selected entries are re-inserted, so a deselected entry
            ' disappears. The Errors check after this DELETE also covers the UPDATE above, because
            ' Errors is not cleared in between.
            strSQL = strSQL & " AND TIP_SISTEMA = 3"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' Re-inserted rows use the existing id_sis_roletne, not a newly allocated id.
            For rbr = 0 To lst_izvodjenja.Items.Count - 1
                If lst_izvodjenja.GetSelected(rbr) Then
                    strSQL = "INSERT INTO IZVODJENJA_SISTEMA VALUES (" & CType(lst_izvodjenja.Items.Item(rbr), UredjeniPar).Drugi
                    strSQL = strSQL & ", " & id_sis_roletne & ",3 )"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            Next
            ' Repeats the error test after the loop; each insert in the loop has already been
            ' checked.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' Removes every link row of the three profiles that carries 6 and one of 1, 2 or 3,
            ' which is the set of values the inserts below write. The five conditional inserts
            ' then rebuild the links from the current selections, so changing the roller combo to
            ' a -1 entry leaves no roller link.
            strSQL = "DELETE FROM PRID_DOD_EL WHERE (ID_GL_PROF = " & id_vkutije
            strSQL = strSQL & " OR ID_GL_PROF = " & id_vpodele
            strSQL = strSQL & " OR " & "ID_GL_PROF = " & id_voklagije
            strSQL = strSQL & ") AND VISESTRUKI IN (1,2,3)" & " AND TIP_DOD_EL = 6"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'kutija
            If CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' Same lid link as on insert: box profile, fourth value 1, last value '2'.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vkutije
                strSQL = strSQL & ", " & CType(cmb_kut_poklopac.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 1, '2')"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If

            'podela
            If CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The end bearing again attaches to the box profile with fourth value 2, as on
                ' insert.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vkutije
                strSQL = strSQL & ", " & CType(cmb_lager_kraj.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 2, '2')"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            ' The division-bearing link is skipped with opt_lager_3; otherwise its last value is
            ' '2' for opt_lager_1 and '1' for opt_lager_2.
            If Not opt_lager_3.Checked Then
                If CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi <> -1 Then
                    strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_vpodele
                    strSQL = strSQL & ", " & CType(cmb_lager_podela.SelectedItem, UredjeniPar).Drugi
                    If opt_lager_1.Checked Then
                        strSQL = strSQL & ", 6, 1, '2')"
                    Else
                        strSQL = strSQL & ", 6, 1, '1')"
                    End If
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            End If

            'oklagija
            If CType(cmb_oklagija.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The roller link is rewritten with the current roller formula text as its last
                ' value.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_oklagija.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 1, '" & Replace(txt_formula_okl_mm.Text, "'", "''") & "' )"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            'mehanizam
            If CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi <> -1 Then
                ' The mechanism link goes back onto the roller profile with fourth value 2.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_mehanizam.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 6, 2, '1')"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            'stiropor
            If cmb_stiropor.SelectedIndex > 0 Then
                ' As on insert, the first stiropor entry (index 0) never produces a link, which
                ' matches the validation here requiring the stiropor formula only for later
                ' entries.
                strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_voklagije
                strSQL = strSQL & ", " & CType(cmb_stiropor.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ",6,3, " & " '" & Replace(txt_formula_sti_mm.Text, "'", "''") & "')"

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If

            ' The commit runs only after the rebuilt links all succeeded, and the OpenPro combo
            ' refresh follows it.
            MainFrame.DefInstance.conn.CommitTrans()
            MainFrame.DefInstance.OpenPro.SelektujKombo()

            ' The lock-file call passes 1 on this path, where the insert path passes 0, together
            ' with the translated text and the system name.
            Call NapraviLockFajl(1, Prevedi(214) & " " & txt_naziv.Text)
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.Close()
        End If
    End Sub
End Class
