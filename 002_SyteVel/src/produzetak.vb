' Creates or edits a "produzetak" profile row in GL_PROF, on top of ProfiliBazna, which holds the
' shared state used here: stanje, rSet, comm, strSQL, dodatni_profili and the check helpers. On
' load the form registers itself with MainFrame and fills its controls. In edit state it also
' copies the existing GL_PROF row into the text boxes. The save button checks the fields, then
' branches. For a new profile it inserts a GL_PROF row with a computed next id, plus BOJE_PROF_OJ
' and PRID_DOD_EL rows, all in one transaction. For an edit it updates the row and may rewrite
' PRID_DOD_EL. After either save it refreshes the combo on OpenPro, writes a lock file and closes.
Option Strict On
Option Explicit On
Imports ADODB
Friend Class produzetak
	Inherits ProfiliBazna
    '-----------------------------------------------------------------------------------
    'Akcije nad formom
    '-----------------------------------------------------------------------------------
    Public Sub New(ByVal loadForm As Boolean)
        ' loadForm goes to the base class; produzetak_Load reads it and skips localization,
        ' registration and filling when it is False.
        MyBase.New(loadForm)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
        ' Opens the form for a given group and profile id, which later feed the GL_PROF read, the
        ' OJ_PROF lookup and the edit UPDATE.
        MyBase.New(id_grp_prof, id_gl_prof)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The profile kind is set after base construction, so this instance is marked as
        ' produzetak.
        tip = deklaracije.TipProfila.produzetak
    End Sub
    '--------------------------------------------------------------------------------
    'popunjava kontrole
    '--------------------------------------------------------------------------------
    Protected Overrides Sub popunikontrole()
        Dim i As Integer
        ' Base filling runs first; the loop below scans cmb_grp_prof.Items and casts each item to
        ' UredjeniPar, so the combo must already hold those pairs.
        MyBase.popunikontrole()
        If stanje = deklaracije.StanjeKontrole.sk_promena Then
            ' The note label and its text are hidden only in edit state.
            napomena.Visible = False
            tekst_napomene.Visible = False
            ' Only the first returned row is read, keyed by the id_gl_prof given to the
            ' constructor.
            strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            With rSet
                .Open(strSQL, MainFrame.DefInstance.conn)
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Every item is compared and the loop never breaks, so with duplicate Drugi
                    ' values the last match is selected; with no match the selection stays as it
                    ' was.
                    For i = 0 To cmb_grp_prof.Items.Count - 1
                        If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("id_grp_prof").Value)) Then
                            cmb_grp_prof.SelectedIndex = i
                        End If
                    Next i

                    ' Each column is copied through ToString, so the KO, UP, PR and NA formula
                    ' strings reach the boxes unchanged.
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString()
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString()
                    txt_KO.Text = .Fields("KO").Value.ToString()
                    txt_UP.Text = .Fields("UP").Value.ToString()
                    txt_PR.Text = .Fields("PR").Value.ToString()
                    txt_NA.Text = .Fields("NA").Value.ToString()
                    txt_vid_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString()
                    txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString()
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString()
                    ' The stored id_tip_prof is passed to ProveriTipProfila; on save,
                    ' VratiNamenuProfila supplies the value written back to that column.
                    ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)))
                End If
                ' The recordset is closed so rSet can be opened again by the save handler.
                .Close()
            End With
        End If
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            ' A new profile starts with an empty image path.
            txt_putanjaSlike.Text = String.Empty
        End If
    End Sub

    '--------------------------------------------------------------------------------
    'dodaje podatke u bazu
    '--------------------------------------------------------------------------------
    Protected Overrides Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        Dim max_gl_prof, max_oj_prof As Integer
        If stanje = deklaracije.StanjeKontrole.sk_novo Then

            ' The checks use Or, not OrElse, so every check runs; any empty field, non-numeric
            ' width or thickness, or formula rejected by ProveraFormule shows message 256 and
            ' saves nothing.
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_KO.Text = "" Or txt_UP.Text = "" Or txt_NA.Text = "" _
            Or txt_PR.Text = "" Or txt_vid_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_vid_sirina.Text) Or txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) _
            Or Not ProveraFormule(txt_KO.Text) Or Not ProveraFormule(txt_NA.Text) Or Not ProveraFormule(txt_PR.Text) _
            Or Not ProveraFormule(txt_UP.Text) Then

                MsgBox(prevedi(256))
                Exit Sub
            Else
                ' Cancel on the confirmation leaves the database untouched and the form open.
                If MsgBox(prevedi(603), MsgBoxStyle.OkCancel, vbNullString) = MsgBoxResult.Ok Then
                    ' Clearing Errors first means each later Errors.Count check sees only problems
                    ' raised during this save.
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()
                    max_gl_prof = 0
                    ' Sorted descending, the first row holds the largest id; the new id is that
                    ' plus one. For example, max 57 gives 58, and an empty table leaves 0 and
                    ' gives 1.
                    strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                    With rSet
                        .Open(strSQL, MainFrame.DefInstance.conn)
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            max_gl_prof = Integer.Parse(CStr(.Fields("id_gl_prof").Value))
                        End If
                    End With
                    ' Any provider error at this point rolls back the transaction and ends the
                    ' save.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'objekti nisu validni za upis u bazu
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    rSet.Close()
                    ' The INSERT has no column list, so the values must follow GL_PROF's column
                    ' order exactly. Text values have single quotes doubled so they stay inside
                    ' their literals, and the group id comes from the current combo selection.
                    strSQL = "INSERT INTO GL_PROF VALUES (" & max_gl_prof + 1 & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                    strSQL = strSQL & "', " & txt_vid_sirina.InvText
                    strSQL = strSQL & ", " & "0" & ", " & txt_debljina.InvText
                    strSQL = strSQL & ", " & "0" & ", " & "0" & ", " & "0"
                    strSQL = strSQL & ", '" & Replace(txt_NA.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_PR.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_KO.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_UP.Text, "'", "''")
                    strSQL = strSQL & "' ," & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & "," & 0 & ", " & VratiNamenuProfila()
                    strSQL = strSQL & ", " & 0 & ", " & 0
                    strSQL = strSQL & ", '" & Replace(txt_putanjaSlike.Text, "'", "''")
                    strSQL = strSQL & "', " & "'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF'"
                    strSQL = strSQL & ", " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & " )"
                    '
                    ' U slucaju da ovakav unos nije dobar, sta vec da radimo
                    '
                    With comm
                        ' The command is bound to the same connection that opened the transaction,
                        ' so its writes commit or roll back with the rest.
                        .let_ActiveConnection(MainFrame.DefInstance.conn)
                        .CommandText = strSQL
                        .Execute()
                    End With
                    ' Napomena : dodao sam default gornju boju, za standard. mora se indeksirati polje u tabeli
                    ' Posle, u kodu se proverava jel to popunjeno !!!!
                    ' tj kad se unosi svaki novi OJ proizvod, onda se u BOJE_PROF_OJ unese slog za 'standard'


                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'objekti nisu validni za upis u bazu
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    ' Traze se podaci iz EL_OJ_PROF, da bi se imao ID_OJ_PROF element
                    max_oj_prof = 0
                    ' Ordered ascending, the first row is the smallest ID_OJ_PROF, or 0 if there
                    ' are none. The filter uses the id_grp_prof field from the constructor, not
                    ' the combo selection used for GL_PROF.
                    strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & CStr(id_grp_prof) & " ORDER BY ID_OJ_PROF ASC"
                    With rSet
                        .Open(strSQL, MainFrame.DefInstance.conn)
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            max_oj_prof = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
                        End If
                        .Close()
                    End With
                    ' probna odluka : cena 0 !!!!!!!!!!!!!
                    ' ubacuje se u tabelu SIS_SPR OJ_PROF za svaki INCH ili MM koji se ne koristi u grupi prozorskih profila
                    strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                    strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                    strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                    strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                    strSQL = strSQL & "SELECT " & max_gl_prof + 1 & ", ID_BOJE, 0,"
                    ' * default vrednosti
                    strSQL = strSQL & "6000," & max_oj_prof
                    strSQL = strSQL & ",0, " & max_oj_prof
                    strSQL = strSQL & ",0, " & max_oj_prof
                    strSQL = strSQL & ",6000," & max_oj_prof
                    strSQL = strSQL & ",0," & max_oj_prof
                    strSQL = strSQL & ",0," & max_oj_prof
                    ' * prepoznaje se boja OJ koji je koriscena zadnji put
                    ' ako radimo insert liste boja Boje_prof_OJ za Gl_prof koji nema OJ zapisi, polja se azuriraju
                    ' default vrednostima danog OJ (cena 0,0, id_spec_boje 0,
                    strSQL = strSQL & ", 0,0 FROM " & "GRP_PROF_BOJE " _
                    & "WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    'se dodaju svi OJ za dove jabuke sa 'zadnjom' bojom, za 0 dinara 
                    'u tabelu Boje_prof_OJ

                    '
                    ' U slucaju da ovakav unos nije dobar, sta vec da se radi
                    '
                    With comm
                        .let_ActiveConnection(MainFrame.DefInstance.conn)
                        .CommandText = strSQL
                        .Execute()
                    End With

                    ' A failure in the colour rows rolls back the GL_PROF insert as well.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'objekti nisu validni za upis u bazu
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    'brisu se dodatni profili veze
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & max_gl_prof + 1
                    comm.CommandText = strSQL
                    comm.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        'objekti nisu validni za upis u bazu
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    ' Each entry becomes one row of the new id, ID, Tip, Visestruki and quoted
                    ' Formula; Errors is checked once after the whole loop.
                    If dodatni_profili.Count > 0 Then
                        For Each dod_prof As dod_prof_prid In dodatni_profili
                            strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & max_gl_prof + 1
                            strSQL = strSQL + "," & dod_prof.ID
                            strSQL = strSQL + "," & dod_prof.Tip
                            strSQL = strSQL + "," & dod_prof.Visestruki
                            strSQL = strSQL + ",'" & Replace(dod_prof.Formula, "'", "''") + "')"
                            comm.CommandText = strSQL
                            comm.Execute()
                        Next
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            'objekti nisu validni za upis u bazu
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If
                    ' The commit is reached only after every step above passed its error check.
                    MainFrame.DefInstance.conn.CommitTrans()
                    ' The combo on the open OpenPro form is reloaded so it shows the new profile.
                    ' Then a lock file is written with flag 0 here (1 in the edit branch) and text
                    ' made from message 94, the name and the code.
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    'sad se unese i lock fajl za sve :)
                    NapraviLockFajl(0, prevedi(94) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                    ' Removing the form from MainFrame's list undoes the Add done in
                    ' produzetak_Load.
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If

            End If
        Else
            ' The edit path repeats the same field checks and message as the insert path.
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_KO.Text = "" Or txt_UP.Text = "" Or txt_NA.Text = "" _
            Or txt_PR.Text = "" Or txt_vid_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_vid_sirina.Text) Or txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) _
            Or Not ProveraFormule(txt_KO.Text) Or Not ProveraFormule(txt_NA.Text) Or Not ProveraFormule(txt_PR.Text) _
            Or Not ProveraFormule(txt_UP.Text) Then

                MsgBox(prevedi(256))
                Exit Sub
            Else
                If MsgBox(prevedi(604), MsgBoxStyle.OkCancel, vbNullString) = MsgBoxResult.Ok Then
                    ' Unlike the insert path, these statements run without BeginTrans or Errors
                    ' checks, so each one takes effect as it executes.
                    strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
                    strSQL = strSQL & "', SIR_GL_PROF = " & txt_vid_sirina.InvText
                    strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
                    strSQL = strSQL & ", NA = '" & Replace(txt_NA.Text, "'", "''")
                    strSQL = strSQL & "', PR = '" & Replace(txt_PR.Text, "'", "''")
                    strSQL = strSQL & "', KO = '" & Replace(txt_KO.Text, "'", "''")
                    strSQL = strSQL & "', UP = '" & Replace(txt_UP.Text, "'", "''")
                    ' ID_TIP_PROF comes from VratiNamenuProfila, the counterpart of the
                    ' ProveriTipProfila call made when the form is filled.
                    strSQL = strSQL & "' , ID_TIP_PROF = " & VratiNamenuProfila()
                    strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                    strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof
                    With comm
                        .let_ActiveConnection(MainFrame.DefInstance.conn)
                        .CommandText = strSQL
                        .Execute()
                    End With
                    'brisu se dodatni profili veze
                    If dodatni_profili.Count > 0 Then
                        strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
                        comm.CommandText = strSQL
                        comm.Execute()
                        For Each dod_prof As dod_prof_prid In dodatni_profili
                            strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
                            strSQL = strSQL + "," & dod_prof.ID
                            strSQL = strSQL + "," & dod_prof.Tip
                            strSQL = strSQL + "," & dod_prof.Visestruki
                            strSQL = strSQL + ",'" & Replace(dod_prof.Formula, "'", "''") + "')"
                            comm.CommandText = strSQL
                            comm.Execute()
                        Next
                    End If
                    ' preckicaSeBrise starts False in produzetak_Load; only if it has been set
                    ' since are all SIS_SPR rows for this profile deleted.
                    If preckicaSeBrise Then
                        'brisu se prazno preckice iz SIS_SPR
                        strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & id_gl_prof
                        With comm
                            .let_ActiveConnection(MainFrame.DefInstance.conn)
                            .CommandText = strSQL
                            .Execute()
                        End With
                    End If
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    'sad se unese i lock fajl za sve :)
                    NapraviLockFajl(1, prevedi(94) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If
            End If
        End If
    End Sub
    '---------------------------------------------------------------------------------
    'Akcije nad kontrolama
    '---------------------------------------------------------------------------------
    Private Sub produzetak_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Forms built with loadForm False do no setup here.
        If Not loadForm Then Exit Sub

        ' ovo mora
        ApplyLocalization(CInt(stanje))

        ' ovo je standardno
        MainFrame.VB7Forms.Forms.Add(Me)

        ' Controls are filled after localization and registration, so the state-specific setup in
        ' popunikontrole runs on a localized form.
        popunikontrole()
        txt_naziv.Focus()

        ' In edit state the existing name is selected, so typing replaces it.
        If stanje <> deklaracije.StanjeKontrole.sk_novo Then txt_naziv.SelectAll()
        ' The flag is reset on every load, so SIS_SPR rows are deleted only after something sets
        ' it during this session.
        preckicaSeBrise = False
    End Sub

    Private Sub txt_debljina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter
        ' Entering the thickness box shows its help text (message 262) in st_objasnjenje.
        st_objasnjenje.Text = prevedi(262)
    End Sub

    Private Sub txt_vid_sirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vid_sirina.Enter
        ' Entering the width box shows message 266 as help text.
        st_objasnjenje.Text = prevedi(266)
    End Sub

    Private Sub txt_debljina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave
        ' Leaving either numeric box puts back the shared message 606.
        st_objasnjenje.Text = prevedi(606)
    End Sub

    Private Sub txt_vid_sirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vid_sirina.Leave
        st_objasnjenje.Text = prevedi(606)
    End Sub
End Class
