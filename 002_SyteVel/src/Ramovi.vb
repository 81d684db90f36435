' Backs a form that creates or edits one profile row in GL_PROF, built on ProfiliBazna, which
' supplies the shared state used here (stanje, id_gl_prof, id_grp_prof, the recordsets, the
' command and dodatni_profili). On load the form registers itself with VB7Forms and fills its
' controls, reading the stored row when stanje is sk_promena. Each change of the profile group
' rebuilds the two combos cmb_id_gume1 and cmb_id_gume2 from SIS_GUMA. The save button validates
' the inputs, then either inserts a new profile with its BOJE_PROF_OJ and PRID_DOD_EL rows inside
' one transaction, or updates the existing row and rewrites its PRID_DOD_EL rows. Both save paths
' call SelektujKombo on OpenPro, write a lock file entry and close the form.
Option Strict Off
Option Explicit On

Partial Friend Class ramovi
	Inherits ProfiliBazna
    ''' <summary>
    ''' Runs after the base class has filled its controls. In edit state it copies the GL_PROF row
    ''' for id_gl_prof into every field; in new state it only empties the image path.
    ''' </summary>
    Protected Overrides Sub popunikontrole()
        MyBase.popunikontrole()

        ' i, c and d index the group combo, the first gume combo and the second gume combo.
        Dim i, c, d As Integer

        If stanje = deklaracije.StanjeKontrole.sk_promena Then

            ' napomena and tekst_napomene are hidden only in edit state; in new state they keep
            ' their designer settings.
            Me.napomena.Visible = False
            Me.tekst_napomene.Visible = False

            Me.strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            ' lSet is closed after the With block whether or not a row came back.
            Me.lSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

            With Me.lSet
                ' If id_gl_prof matches no row, BOF and EOF are both true and every control keeps
                ' its current value.
                If Not .BOF And Not .EOF Then
                    Me.lSet.MoveFirst()

                    ' Items are matched on Drugi, the integer id held by each UredjeniPar. If
                    ' nothing matches, the previous selection stays. When the index changes,
                    ' cmb_grp_prof_SelectedIndexChanged refills both gume combos, so the gume
                    ' lookups must come after this loop.
                    For i = 0 To cmb_grp_prof.Items.Count - 1

                        If CType(Me.cmb_grp_prof.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("id_grp_prof").Value) Then

                            cmb_grp_prof.SelectedIndex = i
                            Exit For

                        End If

                    Next

                    ' Index 0 is the placeholder with id 0 that the group handler adds, so a
                    ' stored id missing from the list leaves the placeholder selected.
                    Me.cmb_id_gume1.SelectedIndex = 0

                    For c = 0 To cmb_id_gume1.Items.Count - 1

                        If CType(Me.cmb_id_gume1.Items(c), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_gume1").Value) Then

                            Me.cmb_id_gume1.SelectedIndex = c
                            Exit For

                        End If

                    Next

                    Me.cmb_id_gume2.SelectedIndex = 0

                    For d = 0 To cmb_id_gume2.Items.Count - 1

                        If CType(Me.cmb_id_gume2.Items(d), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_gume2").Value) Then

                            Me.cmb_id_gume2.SelectedIndex = d
                            Exit For
                        End If

                    Next

                    ' ToString turns each field value into text; a DBNull value becomes an empty
                    ' string.
                    Me.txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
                    Me.txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
                    Me.txt_KO.Text = .Fields("KO").Value.ToString
                    Me.txt_UP.Text = .Fields("UP").Value.ToString
                    Me.txt_PR.Text = .Fields("PR").Value.ToString
                    Me.txt_NA.Text = .Fields("NA").Value.ToString
                    Me.txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString
                    Me.txt_vsirina.Text = .Fields("UNSIR_GL_PROF").Value.ToString
                    Me.txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString
                    Me.txt_falc_rama.Text = .Fields("FALC").Value.ToString
                    Me.txt_prep_gume1.Text = .Fields("PREP_GUME1").Value.ToString
                    Me.txt_prep_gume2.Text = .Fields("PREP_GUME2").Value.ToString
                    Me.txt_prep_stakla.Text = .Fields("PREP_STAKLA").Value.ToString
                    Me.txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString

                    ' The stored id_tip_prof goes to ProveriTipProfila. On update,
                    ' VratiNamenuProfila supplies the value written back to ID_TIP_PROF.
                    Me.ProveriTipProfila(Integer.Parse(.Fields("id_tip_prof").Value))

                End If
            End With
            lSet.Close()

        End If

        ' A new profile starts with an empty image path, so the insert stores an empty string
        ' unless the user types one.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            Me.txt_putanjaSlike.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Saves the form in one of two ways. In new state it validates, asks for confirmation and
    ''' inserts everything in one transaction. Otherwise it validates, asks for confirmation and
    ''' updates the existing row.
    ''' </summary>
    Protected Overrides Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click

        If stanje = deklaracije.StanjeKontrole.sk_novo Then

            ' Every text field must be non-empty. Seven measures must also pass
            ' deklaracije.IsNumeric, and KO, NA, PR and UP must pass ProveraFormule. A disabled
            ' cmb_id_gume1 counts as invalid too, since the group handler is what enables it. Or
            ' does not short-circuit, so every check runs even after one has failed.
            If txt_naziv.Text = "" _
               Or txt_sifra.Text = "" _
               Or cmb_id_gume1.Enabled = False _
               Or txt_KO.Text = "" _
               Or txt_UP.Text = "" _
               Or txt_NA.Text = "" _
               Or txt_PR.Text = "" _
               Or txt_sirina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_sirina.Text) _
               Or txt_vsirina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_vsirina.Text) _
               Or txt_debljina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_debljina.Text) _
               Or txt_falc_rama.Text = "" _
               Or Not deklaracije.IsNumeric(txt_falc_rama.Text) _
               Or txt_prep_gume1.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_gume1.Text) _
               Or txt_prep_gume2.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_gume2.Text) _
               Or txt_prep_stakla.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_stakla.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_KO.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_NA.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_PR.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_UP.Text) Then

                ' One message covers every failed check, and nothing is written to the database.
                MsgBox(deklaracije.Prevedi(256))

            Else

                ' Choosing Cancel leaves the form open and writes nothing.
                If MsgBox(deklaracije.Prevedi(619), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' The ADO Errors collection is cleared first, so the Errors.Count checks below
                    ' see only errors raised during this save.
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()
                    Dim novi_idglprof As Integer

                    novi_idglprof = 0
                    ' Reads the highest ID_GL_PROF, and the new id is that value plus one. For
                    ' example, a top row of 41 gives 42, which is then used for GL_PROF,
                    ' BOJE_PROF_OJ and PRID_DOD_EL. An empty table leaves novi_idglprof at 0, so
                    ' the first profile gets id 1.
                    Me.strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                    Me.rSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

                    With Me.rSet
                        If Not .BOF And Not .EOF Then
                            Me.rSet.MoveFirst()
                            novi_idglprof = Integer.Parse(.Fields("id_gl_prof").Value)
                        End If
                    End With

                    ' Each step checks Errors.Count and rolls back the whole transaction on any
                    ' error, so none of this save's rows remain.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                        MainFrame.DefInstance.conn.RollbackTrans()

                    Else

                        rSet.Close()

                        ' VALUES has no column list, so these values must follow GL_PROF's column
                        ' order exactly. The literal zeros and the fixed string fill columns this
                        ' form does not edit. Single quotes in text are doubled so the text stays
                        ' inside its SQL literal.
                        Me.strSQL = "INSERT INTO GL_PROF VALUES (" & novi_idglprof + 1 & ", " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                        Me.strSQL = Me.strSQL & ", '" & Replace(Me.txt_naziv.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', '" & Replace(Me.txt_sifra.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', " & Me.txt_sirina.InvText
                        Me.strSQL = Me.strSQL & ", " & Me.txt_vsirina.InvText
                        Me.strSQL = Me.strSQL & ", " & Me.txt_debljina.InvText
                        Me.strSQL = Me.strSQL & ", " & Me.txt_falc_rama.InvText
                        Me.strSQL = Me.strSQL & ", " & "0, 0, '" & Replace(Me.txt_NA.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', '" & Replace(Me.txt_PR.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', '" & Replace(Me.txt_KO.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', '" & Replace(Me.txt_UP.Text, "'", "''")
                        Me.strSQL = Me.strSQL & "', " & CType(Me.cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
                        Me.strSQL = Me.strSQL & ", " & Me.txt_prep_gume1.InvText
                        Me.strSQL = Me.strSQL & ", " & CType(Me.cmb_id_gume2.SelectedItem, UredjeniPar).Drugi
                        Me.strSQL = Me.strSQL & ", " & Me.txt_prep_gume2.InvText
                        ' VratiNamenuProfila supplies the same value that the update path writes
                        ' to ID_TIP_PROF.
                        Me.strSQL = Me.strSQL & ", " & "0, " & Me.txt_prep_stakla.InvText & ", " & CStr(Me.VratiNamenuProfila())
                        Me.strSQL = Me.strSQL & ", " & "0, 0"
                        Me.strSQL = Me.strSQL & ", " & "'" & Replace(Me.txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0" & " )"

                        Me.comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                        Me.comm.CommandText = Me.strSQL

                        ' The command shares the open connection, so the insert belongs to the
                        ' transaction begun above.
                        Me.comm.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                            MainFrame.DefInstance.conn.RollbackTrans()

                        Else

                            Dim id_oj_profA As Integer = 0

                            ' Takes the lowest ID_OJ_PROF for the id_grp_prof field, or 0 when
                            ' that group has none. This one id fills every SIR_ID_OJ and VIS_ID_OJ
                            ' column below.
                            Me.strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & Me.id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                            Me.rSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

                            With Me.rSet
                                If Not .BOF And Not .EOF Then
                                    Me.rSet.MoveFirst()
                                    id_oj_profA = Integer.Parse(.Fields("id_oj_prof").Value)
                                End If
                            End With

                            Me.rSet.Close()

                            ' INSERT ... SELECT adds one BOJE_PROF_OJ row for each ID_BOJE in
                            ' GRP_PROF_BOJE under the group chosen in cmb_grp_prof. Each row gets
                            ' CENA 0, SIR_DO1 and VIS_DO1 of 6000, the other DO columns 0, and
                            ' ID_SPEC_BOJE and RABATNA_GRUPA 0. If the group has no rows, nothing
                            ' is inserted and no error is raised.
                            Me.strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                            Me.strSQL &= "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                            Me.strSQL &= "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                            Me.strSQL &= "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                            Me.strSQL = Me.strSQL & "SELECT " & novi_idglprof + 1 & ", ID_BOJE, 0,"
                            Me.strSQL = Me.strSQL & "6000," & id_oj_profA
                            Me.strSQL = Me.strSQL & ",0, " & id_oj_profA
                            Me.strSQL = Me.strSQL & ",0, " & id_oj_profA
                            Me.strSQL = Me.strSQL & ",6000," & id_oj_profA
                            Me.strSQL = Me.strSQL & ",0," & id_oj_profA
                            Me.strSQL = Me.strSQL & ",0," & id_oj_profA
                            Me.strSQL = Me.strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                            Me.comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                            Me.comm.CommandText = Me.strSQL

                            Me.comm.Execute()

                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                                MainFrame.DefInstance.conn.RollbackTrans()

                            Else

                                ' Clears any PRID_DOD_EL rows already keyed by the new id before
                                ' the dodatni_profili entries are written.
                                Me.strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & novi_idglprof + 1
                                Me.comm.CommandText = Me.strSQL
                                Me.comm.Execute()

                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                                    MainFrame.DefInstance.conn.RollbackTrans()

                                Else

                                    Dim akcesorija As dod_prof_prid

                                    ' Each dod_prof_prid becomes one PRID_DOD_EL row (new id, ID,
                                    ' Tip, Visestruki, Formula). Errors are checked once, after
                                    ' the loop, so later rows still execute before a rollback.
                                    If Me.dodatni_profili.Count > 0 Then

                                        For Each akcesorija In Me.dodatni_profili

                                            Me.strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & novi_idglprof + 1
                                            Me.strSQL &= "," & akcesorija.ID
                                            Me.strSQL &= "," & akcesorija.Tip
                                            Me.strSQL &= "," & akcesorija.Visestruki
                                            Me.strSQL &= ",'" & Replace(akcesorija.Formula, "'", "''") & "')"

                                            Me.comm.CommandText = Me.strSQL
                                            Me.comm.Execute()

                                        Next

                                        akcesorija = Nothing

                                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                                            MainFrame.DefInstance.conn.RollbackTrans()
                                            Exit Sub

                                        End If

                                    End If

                                    ' The commit is reached only when every earlier Errors.Count
                                    ' check found nothing.
                                    MainFrame.DefInstance.conn.CommitTrans()

                                    MainFrame.DefInstance.OpenPro.SelektujKombo()

                                    ' NapraviLockFajl gets 0 here and 1 on update. Both calls use
                                    ' the same text built from Prevedi(90), the name and the code.
                                    deklaracije.NapraviLockFajl(0, deklaracije.Prevedi(90) & " " & Me.txt_naziv.Text & " - " & Me.txt_sifra.Text)

                                    ' Removing the form from VB7Forms undoes the Add in
                                    ' profili_Load before the form closes.
                                    MainFrame.VB7Forms.Forms.Remove(Me)
                                    Close()

                                End If

                            End If

                        End If

                    End If

                End If

            End If
        Else

            ' Edit state applies the same validation as the insert branch.
            If txt_naziv.Text = "" _
               Or txt_sifra.Text = "" _
               Or cmb_id_gume1.Enabled = False _
               Or Me.txt_KO.Text = "" _
               Or Me.txt_UP.Text = "" _
               Or Me.txt_NA.Text = "" _
               Or Me.txt_PR.Text = "" _
               Or txt_sirina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_sirina.Text) _
               Or txt_vsirina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_vsirina.Text) _
               Or Me.txt_debljina.Text = "" _
               Or Not deklaracije.IsNumeric(txt_debljina.Text) _
               Or Me.txt_falc_rama.Text = "" _
               Or Not deklaracije.IsNumeric(txt_falc_rama.Text) _
               Or Me.txt_prep_gume1.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_gume1.Text) _
               Or Me.txt_prep_gume2.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_gume2.Text) _
               Or Me.txt_prep_stakla.Text = "" _
               Or Not deklaracije.IsNumeric(txt_prep_stakla.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_KO.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_NA.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_PR.Text) _
               Or Not deklaracije.ProveraFormule(Me.txt_UP.Text) Then

                MsgBox(deklaracije.Prevedi(256))

            Else

                ' Unlike the insert, these statements run outside a transaction and Errors is not
                ' inspected. Each statement takes effect as soon as it executes.
                If MsgBox(deklaracije.Prevedi(620), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' The UPDATE names every column it sets, so it does not depend on column
                    ' order. Columns not listed keep their stored values.
                    Me.strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    Me.strSQL = Me.strSQL & ", IME_GL_PROF = '" & Replace(Me.txt_naziv.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', SIFRA_GL_PROF = '" & Replace(Me.txt_sifra.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', SIR_GL_PROF = " & Me.txt_sirina.InvText
                    Me.strSQL = Me.strSQL & ", UNSIR_GL_PROF = " & Me.txt_vsirina.InvText
                    Me.strSQL = Me.strSQL & ", DEB_GL_PROF = " & Me.txt_debljina.InvText
                    Me.strSQL = Me.strSQL & ", FALC = " & Me.txt_falc_rama.InvText
                    Me.strSQL = Me.strSQL & ", NA = '" & Replace(Me.txt_NA.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', PR = '" & Replace(Me.txt_PR.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', KO = '" & Replace(Me.txt_KO.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', UP = '" & Replace(Me.txt_UP.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "', ID_GUME1 = " & CType(Me.cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
                    Me.strSQL = Me.strSQL & " , PREP_GUME1 = " & Me.txt_prep_gume1.InvText
                    Me.strSQL = Me.strSQL & " , ID_GUME2 = " & CType(Me.cmb_id_gume2.SelectedItem, UredjeniPar).Drugi
                    Me.strSQL = Me.strSQL & " , PREP_GUME2 = " & Me.txt_prep_gume2.InvText
                    Me.strSQL = Me.strSQL & " , PREP_STAKLA = " & Me.txt_prep_stakla.InvText
                    Me.strSQL = Me.strSQL & " , ID_TIP_PROF = " & CStr(Me.VratiNamenuProfila())
                    Me.strSQL = Me.strSQL & " , PUTANJA_SLIKE = '" & Replace(Me.txt_putanjaSlike.Text, "'", "''")
                    Me.strSQL = Me.strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof

                    Me.comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    Me.comm.CommandText = Me.strSQL
                    Me.comm.Execute()

                    ' PRID_DOD_EL rows are deleted and reinserted only when dodatni_profili has
                    ' entries; with an empty list the stored rows stay as they are.
                    If Me.dodatni_profili.Count > 0 Then

                        Me.strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
                        Me.comm.CommandText = Me.strSQL
                        Me.comm.Execute()

                        Dim akcesorija As dod_prof_prid

                        For Each akcesorija In Me.dodatni_profili

                            Me.strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
                            Me.strSQL &= "," & akcesorija.ID
                            Me.strSQL &= "," & akcesorija.Tip
                            Me.strSQL &= "," & akcesorija.Visestruki
                            Me.strSQL &= ",'" & Replace(akcesorija.Formula, "'", "''") & "')"

                            Me.comm.CommandText = Me.strSQL
                            Me.comm.Execute()

                        Next

                    End If

                    ' preckicaSeBrise is reset to False in profili_Load. When it is True at save
                    ' time, every SIS_SPR row for this profile is deleted.
                    If Me.preckicaSeBrise Then

                        Me.strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & id_gl_prof

                        Me.comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                        Me.comm.CommandText = Me.strSQL
                        Me.comm.Execute()

                    End If


                    ' Finishes like the insert path, but passes 1 to NapraviLockFajl.
                    MainFrame.DefInstance.OpenPro.SelektujKombo()

                    deklaracije.NapraviLockFajl(1, deklaracije.Prevedi(90) & " " & Me.txt_naziv.Text & " - " & Me.txt_sifra.Text)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Close()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the base handler first, then rebuilds both gume combos from the SIS_GUMA rows of the
    ''' selected group. Both receive the same list, headed by a placeholder with id 0, so index 0
    ''' always exists.
    ''' </summary>
    Protected Overrides Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        MyBase.cmb_grp_prof_SelectedIndexChanged(eventSender, eventArgs)

        Me.cmb_id_gume1.Enabled = True
        Me.cmb_id_gume2.Enabled = True
        Me.cmb_id_gume1.Items.Clear()
        Me.cmb_id_gume2.Items.Clear()
        Me.cmb_id_gume1.Items.Add(New UredjeniPar(deklaracije.Prevedi(507), 0))
        Me.cmb_id_gume2.Items.Add(New UredjeniPar(deklaracije.Prevedi(507), 0))
        Me.txt_prep_gume1.Enabled = True
        Me.txt_prep_gume2.Enabled = True

        ' The placeholder stays selected until popunikontrole or the user picks a stored entry.
        Me.cmb_id_gume1.SelectedIndex = 0
        Me.cmb_id_gume2.SelectedIndex = 0

        Me.strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GRP_PROF =" & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        Me.rSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.rSet

            ' The BOF/EOF guard keeps the post-test Do loop from reading a row when the group has
            ' no SIS_GUMA rows.
            If Not .BOF And Not .EOF Then

                Me.rSet.MoveFirst()

                Do

                    ' The name is held in the unos field and reused for the item added to each
                    ' combo.
                    unos = .Fields("NAZIV_GUME").Value.ToString

                    Me.cmb_id_gume1.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_gume").Value)))
                    Me.cmb_id_gume2.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_gume").Value)))

                    .MoveNext()

                Loop While Not .EOF

            End If

        End With

        Me.rSet.Close()

    End Sub


    ''' <summary>
    ''' Sets up the form on load: localizes texts for the current state, registers the form, fills
    ''' the controls and places focus on the name.
    ''' </summary>
    Private Sub profili_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' When loadForm is False, all setup, registration included, is skipped.
        If Not Me.loadForm Then Exit Sub

        ApplyLocalization(CInt(Me.stanje))

        MainFrame.VB7Forms.Forms.Add(Me)
        ' Runs after registration; in edit state this loads the stored row.
        Popunikontrole()

        Me.txt_naziv.Focus()
        ' In edit state the existing name is selected, so typing replaces it.
        If Me.stanje <> deklaracije.StanjeKontrole.sk_novo Then Me.txt_naziv.SelectAll()

        ' Each load starts with the SIS_SPR deletion turned off.
        preckicaSeBrise = False

    End Sub

    ''' <summary>
    ''' Each Enter handler shows a help text in st_objasnjenje for its field, and the matching Leave
    ''' handler restores Prevedi(90).
    ''' </summary>
    Private Sub cmb_id_gume1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(513)

    End Sub

    Private Sub cmb_id_gume2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume2.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(514)

    End Sub

    Private Sub txt_debljina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(262)

    End Sub

    Private Sub txt_prep_gume1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(515)

    End Sub

    Private Sub txt_prep_gume2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume2.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(516)

    End Sub

    Private Sub txt_falc_rama_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_rama.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(622)

    End Sub

    Private Sub txt_sirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(266)

    End Sub

    Private Sub txt_vsirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(265)

    End Sub

    Private Sub txt_prep_stakla_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(267)

    End Sub

    ''' <summary>
    ''' The Leave handlers share one text, so the help line shows field help only while a field has
    ''' focus.
    ''' </summary>
    Private Sub cmb_id_gume1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub cmb_id_gume2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume2.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_debljina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_prep_gume1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_prep_gume2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume2.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_falc_rama_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_rama.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_sirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_vsirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    Private Sub txt_prep_stakla_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Leave

        st_objasnjenje.Text = deklaracije.Prevedi(90)

    End Sub

    ''' <summary>
    ''' Passes loadForm to the base constructor; profili_Load reads it to decide whether to set the
    ''' form up.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New(loadForm)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Used when the ids are known. Both ids go to the base constructor, and tip is set to ram
    ''' after the designer has built the controls.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
        MyBase.New(id_grp_prof, id_gl_prof)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        Me.tip = deklaracije.TipProfila.ram

    End Sub

End Class
