' Provides the form for creating or editing one adapter-type profile in GL_PROF. The Load handler
' registers the form in MainFrame.VB7Forms and calls popunikontrole, which fills the fields from
' the database when editing. btn_promeni validates the inputs, asks for confirmation and then
' either inserts a new profile or updates the existing one. A new profile is inserted inside a
' transaction, together with its colour price rows and extra element rows. After either save the
' form writes a lock file, removes itself from VB7Forms and closes. The Enter and Leave handlers
' swap a hint text for the numeric fields.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class adapteri
	Inherits SyteVel.ProfiliBazna
	
	''' <summary>
	''' The Load handler tests loadForm and skips all setup when it is False, so a form built this
	''' way with False shows empty, unfilled controls.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean) 
        MyBase.New(loadForm)
        InitializeComponent()
	End Sub
	
	''' <summary>
	''' Opens the form for a given group and profile id. tip is set to adapter after
	''' InitializeComponent, so that code reading tip later sees the adapter type.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer) 
        MyBase.New(id_grp_prof, id_gl_prof)
        InitializeComponent()
        tip = SyteVel.deklaracije.TipProfila.adapter
	End Sub

    ''' <summary>
    ''' Doubles every single quote so that text can sit inside a quoted SQL literal; for example a'b
    ''' becomes a''b. A Nothing value is returned unchanged.
    ''' </summary>
    Private Shared Function SqlTekst(ByVal vrednost As String) As String
        If vrednost Is Nothing Then Return vrednost
        Return vrednost.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Lets the base fill its controls first, then adds the fields specific to this form depending
    ''' on stanje.
    ''' </summary>
    Protected Overrides Sub popunikontrole()
        MyBase.popunikontrole()

        ' In edit mode the note controls are hidden and the stored row for id_gl_prof is read into
        ' the text boxes.
        If stanje = deklaracije.StanjeKontrole.sk_promena Then
            Me.napomena.Visible = False
            Me.tekst_napomene.Visible = False
            strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            rSet.Open(strSQL, MainFrame.DefInstance.conn)

            With rSet
                ' When no row matches id_gl_prof, the text boxes keep whatever the base filled in.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
                    txt_KO.Text = .Fields("KO").Value.ToString
                    txt_UP.Text = .Fields("UP").Value.ToString
                    txt_PR.Text = .Fields("PR").Value.ToString
                    txt_NA.Text = .Fields("NA").Value.ToString
                    txt_vid_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString
                    txt_usirina.Text = .Fields("UNSIR_GL_PROF").Value.ToString
                    txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString
                    txt_falc_krila.Text = .Fields("FALC").Value.ToString
                    txt_prep_stakla.Text = .Fields("PREP_STAKLA").Value.ToString
                    txt_prep_spojke.Text = .Fields("PREP_SPOJ").Value.ToString
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString
                    ' Passes the stored profile type id to ProveriTipProfila, which sets the type
                    ' choice shown on the form.
                    ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)))
                End If
            End With
            ' The shared rSet must be closed here, because btn_promeni opens it again with other
            ' queries.
            rSet.Close()


        End If


        ' A new profile starts with an empty image path.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            txt_putanjaSlike.Text = String.Empty
        End If


    End Sub

    ''' <summary>
    ''' Saves the form. sk_novo inserts a new profile, and any other state updates the profile
    ''' id_gl_prof.
    ''' </summary>
    Protected Overrides Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        If stanje = deklaracije.StanjeKontrole.sk_novo Then

            ' VB Or does not short-circuit, so every check runs. Any empty field, any non-numeric
            ' measure, or any formula rejected by ProveraFormule shows message 256 and saves
            ' nothing.
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or _
           txt_KO.Text = "" Or txt_UP.Text = "" Or _
           txt_NA.Text = "" Or txt_PR.Text = "" Or _
           txt_vid_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_vid_sirina.Text) Or _
           txt_usirina.Text = "" Or Not deklaracije.IsNumeric(txt_usirina.Text) Or _
           txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) Or _
           txt_falc_krila.Text = "" Or Not deklaracije.IsNumeric(txt_falc_krila.Text) Or _
           txt_prep_stakla.Text = "" Or Not deklaracije.IsNumeric(txt_prep_stakla.Text) Or _
           txt_prep_spojke.Text = "" Or Not deklaracije.IsNumeric(txt_prep_spojke.Text) Or _
            Not deklaracije.ProveraFormule(txt_KO.Text) Or _
                Not deklaracije.ProveraFormule(txt_NA.Text) Or _
                Not deklaracije.ProveraFormule(txt_PR.Text) Or _
                Not deklaracije.ProveraFormule(txt_UP.Text) _
                Then
                MsgBox(deklaracije.Prevedi(256))
            Else
                ' Nothing is written unless the user answers Ok.
                If MsgBox(deklaracije.Prevedi(257), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' Clearing Errors first makes the later Errors.Count checks reflect only the
                    ' statements in this transaction.
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()
                    ' The new id is the highest existing ID_GL_PROF plus one. If the highest is 41
                    ' the new profile gets 42, and an empty table gives 1.
                    Dim maxIdGlProfila As Integer = 0
                    'utvrdimo maksimalni id: posle maksimalni+1 je naredni id u bazi)
                    strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                    rSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With rSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            maxIdGlProfila = Integer.Parse(CStr(.Fields("id_gl_prof").Value))
                        End If
                    End With

                    ' Rolls back and leaves the form open if reading the highest id raised a
                    ' provider error.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    rSet.Close()

                    ' The INSERT has no column list, so the values must follow the column order of
                    ' GL_PROF exactly. Drugi of the selected group item supplies the group id.
                    strSQL = "INSERT INTO GL_PROF VALUES (" & maxIdGlProfila + 1 & ", " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", '" & SqlTekst(txt_naziv.Text) 'ime_gl_prof
                    strSQL = strSQL & "', '" & SqlTekst(txt_sifra.Text) 'sifra_gl_prof
                    ' Numeric measures are written through InvText, while the validation above
                    ' checks Text.
                    strSQL = strSQL & "', " & txt_vid_sirina.InvText 'sir_gl_prof
                    strSQL = strSQL & ", " & txt_usirina.InvText ' unsir_gl_prof
                    strSQL = strSQL & ", " & txt_debljina.InvText 'deb_gl_prof
                    strSQL = strSQL & ", " & txt_falc_krila.InvText 'falc
                    ' A fixed 0 fills the column between falc and prep_spoj.
                    strSQL = strSQL & ", 0, " & txt_prep_spojke.InvText 'prep_spoj
                    strSQL = strSQL & ", '" & SqlTekst(txt_NA.Text) 'NA
                    strSQL = strSQL & "', '" & SqlTekst(txt_PR.Text) 'PR
                    strSQL = strSQL & "', '" & SqlTekst(txt_KO.Text) 'KO
                    strSQL = strSQL & "', '" & SqlTekst(txt_UP.Text) 'UP
                    ' Five fixed zeros come before prep_stakla, and VratiNamenuProfila supplies
                    ' id_tip_prof.
                    strSQL = strSQL & "' ,0,0,0,0,0, " & txt_prep_stakla.InvText & ", " & VratiNamenuProfila() 'prep_stakla, id_tip_prof
                    strSQL = strSQL & ", 0, 0 " 'eko, ecn
                    strSQL = strSQL & ", '" & SqlTekst(txt_putanjaSlike.Text)
                    ' A fixed literal and six zeros complete the row.
                    strSQL = strSQL & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0 )"

                    ' comm must be bound to the connection before its first Execute. Later
                    ' statements in this branch reuse that binding.
                    comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    comm.CommandText = strSQL
                    comm.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' The query is sorted ascending, so the first row gives the smallest
                    ' ID_OJ_PROF for id_grp_prof. That group is the one passed at construction,
                    ' not the combo choice. maxIdOj stays 0 when that group has no rows.
                    Dim maxIdOj As Integer = 0
                    'to id-a ojacanja dodeljujemo sve sto sam veci od nule. to je za svaki slucaj ako nema veceg od nule

                    strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                    rSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With rSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            maxIdOj = Integer.Parse(CStr(.Fields("id_oj_prof").Value))

                        End If
                    End With

                    rSet.Close()

                    ' Copies one row per colour listed in GRP_PROF_BOJE for the selected group, so
                    ' a group with three colours gets three rows. Each row has price 0 and width
                    ' and height limits of 6000, 0 and 0, each limit paired with maxIdOj.
                    strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, " & _
                             "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, " & _
                             "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, " & _
                             "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                    strSQL = strSQL & "SELECT " & maxIdGlProfila + 1 & ", ID_BOJE, 0,"
                    strSQL = strSQL & "6000," & maxIdOj & ",0, " & maxIdOj & ",0, " & maxIdOj
                    strSQL = strSQL & ",6000," & maxIdOj & ",0," & maxIdOj & ",0," & maxIdOj
                    strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    comm.CommandText = strSQL
                    comm.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' Removes any rows already stored under the new id, so the profile ends up
                    ' with only the entries in dodatni_profili.
                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & maxIdGlProfila + 1
                    comm.CommandText = strSQL 'ako postoji skloni postojece
                    comm.Execute()
                    ' Each extra element becomes one row holding the profile id, ID, Tip,
                    ' Visestruki and the quoted Formula.
                    If dodatni_profili.Count > 0 Then
                        Dim dod_prof_pom As dod_prof_prid
                        For Each dod_prof_pom In dodatni_profili
                            strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & maxIdGlProfila + 1
                            strSQL = strSQL & "," & dod_prof_pom.ID
                            strSQL = strSQL & "," & dod_prof_pom.Tip
                            strSQL = strSQL & "," & dod_prof_pom.Visestruki
                            strSQL = strSQL & ",'" & SqlTekst(dod_prof_pom.Formula) & "')"
                            comm.CommandText = strSQL
                            comm.Execute()
                        Next

                        ' Errors is checked once after the loop, so a failure in any of the
                        ' inserts rolls back the whole new profile.
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If

                    End If

                    ' The commit happens only after every statement above has run without a
                    ' provider error.
                    MainFrame.DefInstance.conn.CommitTrans()
                    Dim axid As Short = 0
                    ' axid is 0 on this path and 1 on the edit path; the message text is the same
                    ' on both.
                    NapraviLockFajl(axid, deklaracije.Prevedi(258) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                    ' Unregisters the form from VB7Forms, where the Load handler added it, before
                    ' refreshing the main combo and closing.
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    Me.Close()

                End If

            End If
            '*************kraj-za novo
        Else

            ' The same validation as for a new profile, with the same message 256 on failure.
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or _
           txt_KO.Text = "" Or txt_UP.Text = "" Or _
           txt_NA.Text = "" Or txt_PR.Text = "" Or _
           txt_vid_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_vid_sirina.Text) Or _
           txt_usirina.Text = "" Or Not deklaracije.IsNumeric(txt_usirina.Text) Or _
           txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) Or _
           txt_falc_krila.Text = "" Or Not deklaracije.IsNumeric(txt_falc_krila.Text) Or _
           txt_prep_stakla.Text = "" Or Not deklaracije.IsNumeric(txt_prep_stakla.Text) Or _
           txt_prep_spojke.Text = "" Or Not deklaracije.IsNumeric(txt_prep_spojke.Text) Or _
                Not deklaracije.ProveraFormule(txt_KO.Text) Or _
                Not deklaracije.ProveraFormule(txt_NA.Text) Or _
                Not deklaracije.ProveraFormule(txt_PR.Text) Or _
                Not deklaracije.ProveraFormule(txt_UP.Text) _
                Then
                MsgBox(deklaracije.Prevedi(256))
            Else
                ' The edit path uses confirmation message 259 and runs its statements without a
                ' transaction.
                If MsgBox(deklaracije.Prevedi(259), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                    ' Rewrites every editable column of the profile. The group can change here
                    ' through the combo selection.
                    strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(Me.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", IME_GL_PROF = '" & SqlTekst(txt_naziv.Text)
                    strSQL = strSQL & "', SIFRA_GL_PROF = '" & SqlTekst(txt_sifra.Text)
                    strSQL = strSQL & "', SIR_GL_PROF = " & txt_vid_sirina.InvText
                    strSQL = strSQL & ", UNSIR_GL_PROF = " & txt_usirina.InvText
                    strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
                    strSQL = strSQL & ", FALC = " & txt_falc_krila.InvText
                    strSQL = strSQL & ", PREP_SPOJ = " & txt_prep_spojke.InvText
                    strSQL = strSQL & ", NA = '" & SqlTekst(txt_NA.Text)
                    strSQL = strSQL & "', PR = '" & SqlTekst(txt_PR.Text)
                    strSQL = strSQL & "', KO = '" & SqlTekst(txt_KO.Text)
                    strSQL = strSQL & "', UP = '" & SqlTekst(txt_UP.Text)
                    strSQL = strSQL & "' , ID_TIP_PROF = " & VratiNamenuProfila()
                    strSQL = strSQL & " , PREP_STAKLA = " & txt_prep_stakla.InvText
                    strSQL = strSQL & " , PUTANJA_SLIKE = '" & SqlTekst(txt_putanjaSlike.Text)
                    strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof

                    comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    comm.CommandText = strSQL
                    comm.Execute()

                    ' ovde ide dodavanje u tabelu dodatnih profila
                    If dodatni_profili.Count > 0 Then
                        strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
                        comm.CommandText = strSQL 'ako postoji skloni postojece
                        comm.Execute()
                        Dim dod_prof_pom As dod_prof_prid
                        For Each dod_prof_pom In dodatni_profili
                            strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
                            strSQL = strSQL & "," & dod_prof_pom.ID
                            strSQL = strSQL & "," & dod_prof_pom.Tip
                            strSQL = strSQL & "," & dod_prof_pom.Visestruki
                            strSQL = strSQL & ",'" & SqlTekst(dod_prof_pom.Formula) & "')"
                            comm.CommandText = strSQL
                            comm.Execute()
                        Next
                    End If


                    ' preckicaSeBrise is reset to False on Load, so the SIS_SPR rows of this
                    ' profile are deleted only when other code has set the flag since the form
                    ' opened.
                    If preckicaSeBrise Then
                        strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & id_gl_prof
                        comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                        comm.CommandText = strSQL
                        comm.Execute()
                    End If
                    ' On this path the main combo is refreshed before the lock file is written,
                    ' the reverse of the new-profile order.
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    Dim axid As Short = 1
                    NapraviLockFajl(axid, deklaracije.Prevedi(258) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only for forms created with loadForm True. Localization is applied before the controls
    ''' are filled.
    ''' </summary>
    Private Sub profili_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        popunikontrole()
        txt_naziv.Focus()

        ' When editing, the existing name is selected so that typing replaces it.
        If stanje <> deklaracije.StanjeKontrole.sk_novo Then
            txt_naziv.SelectAll()
        End If
        ' Starts each form with no pending SIS_SPR deletion.
        preckicaSeBrise = False
    End Sub

    ''' <summary>
    ''' Each numeric field shows its own hint text in st_objasnjenje while it has focus.
    ''' </summary>
    Private Sub txt_debljina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(262)
    End Sub

    ''' <summary>
    ''' Shows the hint text for the falc field while it has focus.
    ''' </summary>
    Private Sub txt_falc_krila_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_krila.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(263)
    End Sub

    ''' <summary>
    ''' Shows the hint text for the joint overlap field while it has focus.
    ''' </summary>
    Private Sub txt_prep_spojke_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_spojke.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(264)
    End Sub

    ''' <summary>
    ''' Shows the hint text for the inner width field while it has focus.
    ''' </summary>
    Private Sub txt_usirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_usirina.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(265)
    End Sub

    ''' <summary>
    ''' Shows the hint text for the visible width field while it has focus.
    ''' </summary>
    Private Sub txt_vid_sirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vid_sirina.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(266)
    End Sub

    ''' <summary>
    ''' Shows the hint text for the glass overlap field while it has focus.
    ''' </summary>
    Private Sub txt_prep_stakla_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(267)
    End Sub

    ''' <summary>
    ''' On leaving any of these fields, st_objasnjenje returns to the common text 251.
    ''' </summary>
    Private Sub txt_debljina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub

    ''' <summary>
    ''' Restores the common text 251 when the falc field loses focus.
    ''' </summary>
    Private Sub txt_falc_krila_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_krila.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub

    ''' <summary>
    ''' Restores the common text 251 when the joint overlap field loses focus.
    ''' </summary>
    Private Sub txt_prep_spojke_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_spojke.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub

    ''' <summary>
    ''' Restores the common text 251 when the inner width field loses focus.
    ''' </summary>
    Private Sub txt_usirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_usirina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub

    ''' <summary>
    ''' Restores the common text 251 when the visible width field loses focus.
    ''' </summary>
    Private Sub txt_vid_sirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vid_sirina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub
    ''' <summary>
    ''' Restores the common text 251 when the glass overlap field loses focus.
    ''' </summary>
    Private Sub txt_prep_stakla_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(251)
    End Sub

End Class
