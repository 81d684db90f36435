' Edits one GL_PROF row of type deklaracije.TipProfila.lstub, building on a base form and on state
' not declared here: strSQL, rSet, lSet, comm, stanje, id_gl_prof and dodatni_profili. On load,
' popunikontrole fills the controls, reading the stored row when stanje is sk_promena. Choosing a
' group in cmb_grp_prof refills cmb_id_gume1 from SIS_GUMA. btn_promeni_Click checks every field,
' then in one connection transaction either inserts a new GL_PROF row with its BOJE_PROF_OJ and
' PRID_DOD_EL rows, or updates the row and rewrites its PRID_DOD_EL rows. After a commit it writes
' a lock file, calls OpenPro.SelektujKombo and closes the form.
Option Strict Off
Option Explicit On
Imports OPP3CustomControls
Friend Class lstubovi
''' <summary>
''' Passes loadForm to the base form. profili_Load returns at once when that flag is False, so a
''' form built this way skips localization, registration and filling.
''' </summary>
Public Sub New(ByVal loadForm As Boolean)
       MyBase.New(loadForm)
	'This call is required by the Windows Form Designer.
	InitializeComponent()
End Sub
''' <summary>
''' Used to open a form for a known group and profile. The base constructor receives both ids, and
''' tip is then set so that code working from tip treats this form as an lstub profile.
''' </summary>
Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
       MyBase.New(id_grp_prof, id_gl_prof)

	'This call is required by the Windows Form Designer.
	InitializeComponent()
	tip = deklaracije.TipProfila.lstub
End Sub

   ''' <summary>
   ''' Runs the base fill first so the combos, cmb_grp_prof in particular, already hold their items
   ''' before this code picks entries by value. It is called from profili_Load.
   ''' </summary>
   Protected Overrides Sub popunikontrole()
       Dim i, i1 As Integer
       MyBase.popunikontrole()
       ' Change mode only. It reads the stored row for id_gl_prof and copies it into the controls;
       ' a missing row leaves them as the base fill set them.
       If stanje = deklaracije.StanjeKontrole.sk_promena Then
           napomena.Visible = False
           tekst_napomene.Visible = False
           strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
           rSet.Open(strSQL, MainFrame.DefInstance.conn)
           With rSet
               If Not .BOF And Not .EOF Then
                   .MoveFirst()
                   ' Selects the group whose UredjeniPar.Drugi equals the stored id_grp_prof.
                   ' There is no early exit, so with duplicates the last match wins; with no match
                   ' the selection is left as it was.
                   For i = 0 To cmb_grp_prof.Items.Count - 1
                       If DirectCast(cmb_grp_prof.Items.Item(i), UredjeniPar).Drugi = Int32.Parse(CType(.Fields("id_grp_prof").Value, String)) Then
                           cmb_grp_prof.SelectedIndex = i
                       End If
                   Next i
                   ' Runs after the group is chosen because a change of cmb_grp_prof index fires
                   ' cmb_grp_prof_SelectedIndexChanged, which clears and refills cmb_id_gume1.
                   ' Picking the entry first would lose it. If no id matches, index 0 (value 0)
                   ' stays selected.
                   cmb_id_gume1.SelectedIndex = 0
                   For i1 = 0 To cmb_id_gume1.Items.Count - 1
                       If DirectCast(cmb_id_gume1.Items.Item(i1), UredjeniPar).Drugi = Int32.Parse(CType(.Fields("ID_gume1").Value, String)) Then
                           cmb_id_gume1.SelectedIndex = i1
                       End If
                   Next i1
                   txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString()
                   txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString()
                   txt_KO.Text = .Fields("KO").Value.ToString()
                   txt_UP.Text = .Fields("UP").Value.ToString()
                   txt_PR.Text = .Fields("PR").Value.ToString()
                   txt_NA.Text = .Fields("NA").Value.ToString()
                   txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString()
                   txt_vsirina.Text = .Fields("UNSIR_GL_PROF").Value.ToString()
                   txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString()
                   txt_prep_gume1.Text = .Fields("PREP_GUME1").Value.ToString()
                   txt_prep_spoja.Text = .Fields("PREP_SPOJ").Value.ToString()
                   txt_prep_krila.Text = .Fields("PREP_KRILO").Value.ToString()
                   txt_prep_okova.Text = .Fields("PREP_OKOVA").Value.ToString()
                   txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString()
                   ' Passes the stored id_tip_prof to ProveriTipProfila. On save,
                   ' VratiNamenuProfila supplies the value written back to ID_TIP_PROF.
                   ProveriTipProfila(Int32.Parse(CStr(.Fields("id_tip_prof").Value)))
               End If
           End With
           rSet.Close()
       End If
       ' A new record starts with an empty image path. Otherwise txt_putanjaSlike would keep any
       ' text it already held.
       If stanje = deklaracije.StanjeKontrole.sk_novo Then
           txt_putanjaSlike.Text = String.Empty
       End If
   End Sub
   ''' <summary>
   ''' Saves the form. In sk_novo state it inserts, and in any other state it updates the row
   ''' id_gl_prof. Every database step shares one transaction on MainFrame.DefInstance.conn, and
   ''' conn.Errors is checked to decide between rollback and commit.
   ''' </summary>
   Protected Overrides Sub btn_promeni_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
       Dim id_oj_prof, id_lam As Integer
       Dim telo_profila As dod_prof_prid
       ' The condition joins its tests with Or, not OrElse, so every IsNumeric and ProveraFormule
       ' call runs even after an earlier test has failed. A disabled cmb_id_gume1 also fails the
       ' check; it is enabled only once a group has been selected.
       If stanje = deklaracije.StanjeKontrole.sk_novo Then
           'DODAVANJE NOVOG PROFILA
           If txt_naziv.Text = "" Or _
               txt_sifra.Text = "" Or _
               cmb_id_gume1.Enabled = False Or _
               txt_KO.Text = "" Or _
               txt_UP.Text = "" Or _
               txt_NA.Text = "" Or _
               txt_PR.Text = "" Or _
               txt_sirina.Text = "" Or _
               deklaracije.IsNumeric(txt_sirina.Text) = False Or _
               txt_vsirina.Text = "" Or _
               deklaracije.IsNumeric(txt_vsirina.Text) = False Or _
               txt_debljina.Text = "" Or _
               deklaracije.IsNumeric(txt_debljina.Text) = False Or _
               txt_prep_krila.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_krila.Text) = False Or _
               txt_prep_gume1.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_gume1.Text) = False Or _
               txt_prep_spoja.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_spoja.Text) = False Or _
               txt_prep_okova.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_okova.Text) = False Or _
               deklaracije.ProveraFormule(txt_KO.Text) = False Or _
               deklaracije.ProveraFormule(txt_NA.Text) = False Or _
               deklaracije.ProveraFormule(txt_PR.Text) = False Or _
               deklaracije.ProveraFormule(txt_UP.Text) = False Then
               ' Any failed check shows the same message and saves nothing. The user is not told
               ' which field failed.
               MsgBox(deklaracije.Prevedi(256))
           Else
               'PITAJ CEMO DA LI STE SIGURNI DA ZELITE OVO DA PRIHVATITE
               If MsgBox(deklaracije.Prevedi(530), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                   ' Errors is cleared first so that the later Errors.Count tests count only the
                   ' errors raised by this save.
                   MainFrame.DefInstance.conn.Errors.Clear()
                   MainFrame.DefInstance.conn.BeginTrans()
                   id_lam = 0
                   ' The new key is the highest ID_GL_PROF plus one. For example, if the highest
                   ' stored id is 41, the row gets 42; on an empty table id_lam stays 0 and the
                   ' row gets 1.
                   strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                   rSet.Open(strSQL, MainFrame.DefInstance.conn)
                   With rSet
                       If Not .BOF And Not .EOF Then
                           .MoveFirst()
                           id_lam = Int32.Parse(CType(.Fields("id_gl_prof").Value, String))
                       End If
                   End With
                   If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                       MainFrame.DefInstance.conn.RollbackTrans()
                   Else
                       'DODAVANJE GLAVNOG PROFILA U BAZU 
                       rSet.Close()
                       ' VALUES has no column list, so the order of the values must follow the
                       ' GL_PROF column order exactly. Numeric fields come from InvText instead of
                       ' Text, and text fields have each ' doubled so a quote cannot end the SQL
                       ' literal.
                       strSQL = "INSERT INTO GL_PROF VALUES (" & id_lam + 1 & ", " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                       strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                       strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                       strSQL = strSQL & "', " & txt_sirina.InvText
                       strSQL = strSQL & ", " & txt_vsirina.InvText
                       strSQL = strSQL & ", " & txt_debljina.InvText
                       strSQL = strSQL & ", " & 0
                       strSQL = strSQL & ", " & txt_prep_krila.InvText
                       strSQL = strSQL & ", " & txt_prep_spoja.InvText
                       strSQL = strSQL & ", '" & Replace(txt_NA.Text, "'", "''")
                       strSQL = strSQL & "', '" & Replace(txt_PR.Text, "'", "''")
                       strSQL = strSQL & "', '" & Replace(txt_KO.Text, "'", "''")
                       strSQL = strSQL & "', '" & Replace(txt_UP.Text, "'", "''")
                       strSQL = strSQL & "', " & DirectCast(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
                       strSQL = strSQL & ", " & txt_prep_gume1.InvText
                       strSQL = strSQL & ", " & 0
                       strSQL = strSQL & ", " & 0
                       strSQL = strSQL & ", " & txt_prep_okova.InvText
                       strSQL = strSQL & ", " & 0
                       strSQL = strSQL & ", " & VratiNamenuProfila()
                       'DODATA 4 POSLEDNJA , 0 U VALUES NJEGOVE DEFINICIJE JER SAM TO AUTOMATSKI DODAO U MYSQL
                       'STAVLJENI SU 0 JER SE NE KORISTE ZA LAMELE I NISU NULLABLE
                       'URADJENI SU BITNO POMERANJA U DELU KODA ODAKLE SE UZIMAJU PODACI ZA POLJA VALUES
                       'zbog nekog cuda script za mysqlJJ nije se disao za ta dodatna bitna 4 polja gore iznad, bitna jer se ubacuju u bazu
                       strSQL = strSQL & ", 0, 0"
                       ' Closes the value list with the image path, a fixed string literal and six
                       ' more zeros.
                       strSQL = strSQL & ", '" & Replace(txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0 )"
                       comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                       comm.CommandText = strSQL
                       comm.Execute()
                       If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                           MainFrame.DefInstance.conn.RollbackTrans()
                       Else
                           id_oj_prof = 0
                           ' Takes the lowest ID_OJ_PROF of the group id_grp_prof, which
                           ' cmb_grp_prof_SelectedIndexChanged keeps in step with the combo. If
                           ' the group has none, id_oj_prof stays 0 and 0 is written below.
                           strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                           rSet.Open(strSQL, MainFrame.DefInstance.conn)
                           With rSet
                               If Not .BOF And Not .EOF Then
                                   .MoveFirst()
                                   id_oj_prof = Int32.Parse(CType(.Fields("id_oj_prof").Value, String))
                               End If
                           End With
                           rSet.Close()
                           'DODAVANJE BOJA ZA GLAVNE PROFILE U BAZU
                           strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                           strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                           strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                           strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                           strSQL = strSQL & "SELECT " & id_lam + 1 & ", ID_BOJE, 0,"
                           strSQL = strSQL & "6000," & id_oj_prof
                           strSQL = strSQL & ",0, " & id_oj_prof
                           strSQL = strSQL & ",0, " & id_oj_prof
                           strSQL = strSQL & ",6000," & id_oj_prof
                           strSQL = strSQL & ",0," & id_oj_prof
                           strSQL = strSQL & ",0," & id_oj_prof
                           strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                           comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                           comm.CommandText = strSQL
                           comm.Execute()
                           If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                               MainFrame.DefInstance.conn.RollbackTrans()
                           Else
                               'DODAVANJE DODATNIH PROFILA
                               strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_lam + 1
                               comm.CommandText = strSQL
                               comm.Execute()
                               If dodatni_profili.Count > 0 Then
                                   ' One row per entry, holding ID, Tip, Visestruki and Formula
                                   ' with quotes doubled. Errors are checked once after the loop,
                                   ' so one failed insert rolls back the whole profile.
                                   For Each telo_profila In dodatni_profili
                                       strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_lam + 1
                                       strSQL = strSQL & "," & telo_profila.ID
                                       strSQL = strSQL & "," & telo_profila.Tip
                                       strSQL = strSQL & "," & telo_profila.Visestruki
                                       strSQL = strSQL & ",'" & Replace(telo_profila.Formula, "'", "''") & "')"
                                       comm.CommandText = strSQL
                                       comm.Execute()
                                   Next
                                   If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                       MainFrame.DefInstance.conn.RollbackTrans()
                                       Return
                                   End If
                               End If
                               ' Reached with an empty dodatni_profili as well. In that case the
                               ' profile is committed with its colour rows and no PRID_DOD_EL
                               ' rows.
                               MainFrame.DefInstance.conn.CommitTrans()
                               'DODAVANJE U LOCK FAJL
                               Dim tmp1 As Short = 0
                               Dim tmp2 As String = deklaracije.Prevedi(93) & " " & txt_naziv.Text & " - " & txt_sifra.Text
                               deklaracije.NapraviLockFajl(tmp1, tmp2)
                               ' Calls SelektujKombo on OpenPro, then removes this form from
                               ' VB7Forms.Forms, where profili_Load added it, before closing.
                               MainFrame.DefInstance.OpenPro.SelektujKombo()
                               MainFrame.VB7Forms.Forms.Remove(Me)
                               Me.Close()
                           End If
                       End If
                   End If
               End If
           End If
       Else
           'UPDATEOVANJE PROFILA
           If txt_naziv.Text = "" Or _
               txt_sifra.Text = "" Or _
               cmb_id_gume1.Enabled = False Or _
               txt_KO.Text = "" Or _
               txt_UP.Text = "" Or _
               txt_NA.Text = "" Or _
               txt_PR.Text = "" Or _
               txt_sirina.Text = "" Or _
               deklaracije.IsNumeric(txt_sirina.Text) = False Or _
               txt_vsirina.Text = "" Or _
               deklaracije.IsNumeric(txt_vsirina.Text) = False Or _
               txt_debljina.Text = "" Or _
               deklaracije.IsNumeric(txt_debljina.Text) = False Or _
               txt_prep_krila.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_krila.Text) = False Or _
               txt_prep_gume1.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_gume1.Text) = False Or _
               txt_prep_spoja.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_spoja.Text) = False Or _
               txt_prep_okova.Text = "" Or _
               deklaracije.IsNumeric(txt_prep_okova.Text) = False Or _
               deklaracije.ProveraFormule(txt_KO.Text) = False Or _
               deklaracije.ProveraFormule(txt_NA.Text) = False Or _
               deklaracije.ProveraFormule(txt_PR.Text) = False Or _
               deklaracije.ProveraFormule(txt_UP.Text) = False Then
               MsgBox(deklaracije.Prevedi(256))
           Else
               'PITAJ CEMO DA LI STE SIGURNI DA ZELITE OVO DA PRIHVATITE
               If MsgBox(deklaracije.Prevedi(531), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                   MainFrame.DefInstance.conn.Errors.Clear()
                   MainFrame.DefInstance.conn.BeginTrans()
                   ' Updates the existing row in place, so its key and any columns not listed here
                   ' keep their stored values. ID_TIP_PROF is recomputed through
                   ' VratiNamenuProfila.
                   strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                   strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                   strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
                   strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
                   strSQL = strSQL & ", UNSIR_GL_PROF = " & txt_vsirina.InvText
                   strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
                   strSQL = strSQL & ", PREP_KRILO = " & txt_prep_krila.InvText
                   strSQL = strSQL & ", PREP_SPOJ = " & txt_prep_spoja.InvText
                   strSQL = strSQL & ", NA = '" & Replace(txt_NA.Text, "'", "''")
                   strSQL = strSQL & "', PR = '" & Replace(txt_PR.Text, "'", "''")
                   strSQL = strSQL & "', KO = '" & Replace(txt_KO.Text, "'", "''")
                   strSQL = strSQL & "', UP = '" & Replace(txt_UP.Text, "'", "''")
                   strSQL = strSQL & "', ID_GUME1 = " & DirectCast(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
                   strSQL = strSQL & " , PREP_GUME1 = " & txt_prep_gume1.InvText
                   strSQL = strSQL & " , ID_TIP_PROF = " & VratiNamenuProfila()
                   strSQL = strSQL & " , PREP_OKOVA = " & txt_prep_okova.InvText
                   strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                   strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof
                   comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                   comm.CommandText = strSQL
                   comm.Execute()
                   'DODAVANJE DODATNIH PROFILA
                   If dodatni_profili.Count > 0 Then
                       strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
                       comm.CommandText = strSQL
                       comm.Execute()
                       For Each telo_profila In dodatni_profili
                           strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
                           strSQL = strSQL & "," & telo_profila.ID
                           strSQL = strSQL & "," & telo_profila.Tip
                           strSQL = strSQL & "," & telo_profila.Visestruki
                           strSQL = strSQL & ",'" & Replace(telo_profila.Formula, "'", "''") & "')"
                           comm.CommandText = strSQL
                           comm.Execute()
                       Next
                   End If
                   ' When preckicaSeBrise is True the rows are deleted and rewritten from
                   ' dodatni_profili. An empty list then leaves none. If both blocks run, the
                   ' second delete removes the first block's rows before reinserting the same set.
                   If preckicaSeBrise Then
                       strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
                       comm.CommandText = strSQL
                       comm.Execute()
                       For Each telo_profila In dodatni_profili
                           strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
                           strSQL = strSQL & "," & telo_profila.ID
                           strSQL = strSQL & "," & telo_profila.Tip
                           strSQL = strSQL & "," & telo_profila.Visestruki
                           strSQL = strSQL & ",'" & Replace(telo_profila.Formula, "'", "''") & "')"
                           comm.CommandText = strSQL
                           comm.Execute()
                       Next
                   End If
                   ' Errors is tested only here, so a failure in the UPDATE or in any PRID_DOD_EL
                   ' statement rolls back everything in this save.
                   If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                       MainFrame.DefInstance.conn.RollbackTrans()
                       Return
                   End If
                   MainFrame.DefInstance.conn.CommitTrans()
                   'UPDATE LOCK FAJLA
                   Dim tmp1 As Short = 1
                   Dim tmp2 As String = deklaracije.Prevedi(93) & " " & txt_naziv.Text & " - " & txt_sifra.Text
                   deklaracije.NapraviLockFajl(tmp1, tmp2)
                   MainFrame.DefInstance.OpenPro.SelektujKombo()
                   MainFrame.VB7Forms.Forms.Remove(Me)
                   Me.Close()
               End If
           End If
       End If
   End Sub
   ''' <summary>
   ''' The base handler runs first. A negative index, such as after the combo is cleared, stops here
   ''' and leaves cmb_id_gume1 and id_grp_prof unchanged.
   ''' </summary>
   Protected Overrides Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
       MyBase.cmb_grp_prof_SelectedIndexChanged(eventSender, eventArgs)
       If cmb_grp_prof.SelectedIndex < 0 Then
           Exit Sub
       End If
       ' Enabling cmb_id_gume1 here is what lets the save checks pass. The list always starts with
       ' a Prevedi(507) entry of value 0 before the rows for the group are added.
       cmb_id_gume1.Enabled = True
       cmb_id_gume1.Items.Clear()
       cmb_id_gume1.Items.Add(New UredjeniPar(deklaracije.Prevedi(507), 0))
       cmb_id_gume1.SelectedIndex = 0
       txt_prep_gume1.Enabled = True
       ' Keeps id_grp_prof equal to the chosen group. The insert path reads it when it looks up
       ' ID_OJ_PROF.
       id_grp_prof = DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
       strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GRP_PROF =" & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
       ' Uses lSet rather than rSet. This handler can fire while popunikontrole still has rSet
       ' open, when selecting the group while reading GL_PROF.
       lSet.Open(strSQL, MainFrame.DefInstance.conn)
       With lSet
           If Not .BOF And Not .EOF Then
               .MoveFirst()
               ' A Do ... Loop Until runs the body before it tests EOF. The BOF/EOF guard above is
               ' what keeps an empty result from entering the loop.
               Do
                   unos = .Fields("NAZIV_GUME").Value.ToString()
                   cmb_id_gume1.Items.Add(New UredjeniPar(unos, Int32.Parse(CStr(.Fields("id_gume").Value))))
                   .MoveNext()
               Loop Until .EOF
           End If
       End With
       lSet.Close()
   End Sub

   ''' <summary>
   ''' Setup runs in a fixed order: localize for the current stanje, register in VB7Forms.Forms,
   ''' fill the controls, then focus the name.
   ''' </summary>
   Private Sub profili_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
       If loadForm = False Then Return
       'UPDATEOVANJE PROZORA NA VISE JEZIKA
       ApplyLocalization(CInt(stanje))
       MainFrame.VB7Forms.Forms.Add(Me)
       'POPUNA SVIH KONTROLA NA EKRANU
       popunikontrole()
       'POSTAVLJANJE KONTROLA NA POCETNU POZICIJU
       txt_naziv.Focus()
       ' In change mode the name loaded from the database is selected, so typing replaces it.
       If stanje <> deklaracije.StanjeKontrole.sk_novo Then
           txt_naziv.SelectAll()
       End If
       ' Reset after filling, so a save that follows rewrites PRID_DOD_EL through the second block
       ' only if something sets preckicaSeBrise later.
       preckicaSeBrise = False
   End Sub


   ''' <summary>
   ''' Each Enter handler shows a field-specific Prevedi text in st_objasnjenje. The matching Leave
   ''' handlers below all restore the same Prevedi(534) text.
   ''' </summary>
   Private Sub cmb_id_gume1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(513)
   End Sub
   Private Sub txt_debljina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(262)
   End Sub
   Private Sub txt_prep_gume1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(515)
   End Sub
   Private Sub txt_prep_krila_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_krila.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(520)
   End Sub
   Private Sub txt_sirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(266)
   End Sub
   Private Sub txt_vsirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(518)
   End Sub
   Private Sub txt_prep_spoja_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_spoja.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(533)
   End Sub
   Private Sub txt_prep_okova_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_okova.Enter
       st_objasnjenje.Text = deklaracije.Prevedi(519)
   End Sub
   ''' <summary>
   ''' The Leave handlers all restore Prevedi(534), so the help text returns to one common message
   ''' whichever field loses focus.
   ''' </summary>
   Private Sub cmb_id_gume1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_debljina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_prep_gume1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_prep_krila_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_krila.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_prep_spoja_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_spoja.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_sirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_prep_okova_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_okova.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub
   Private Sub txt_vsirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Leave
       st_objasnjenje.Text = deklaracije.Prevedi(534)
   End Sub

End Class
