' A data-entry form for one GL_PROF profile record of the stub type, which creates a new record or
' edits an existing one depending on the inherited stanje state. On load it registers itself in
' MainFrame.VB7Forms and fills its controls; in edit state the stored row is read back and the
' matching combo entries are selected. Changing the group in cmb_grp_prof rebuilds cmb_id_gume1
' from SIS_GUMA for that group and stores the group id that saving uses later. Saving validates
' every field first. A new record is inserted with related BOJE_PROF_OJ and PRID_DOD_EL rows
' inside one transaction, while an edit runs plain UPDATE/DELETE/INSERT statements. All handlers
' share the base-class fields strSQL, rSet, lSet and comm, so each recordset must be closed before
' it is opened again.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPP3CustomControls
Imports SourceLibrary.deklaracije

''' <summary>
''' Specializes ProfiliBazna, which supplies the controls and the shared state used here (stanje,
''' id_gl_prof, id_grp_prof, dodatni_profili, preckicaSeBrise and the recordset and command
''' objects).
''' </summary>
Friend Class stubovi
	Inherits ProfiliBazna
    ''' <summary>
    ''' Passes loadForm to the base class; profili_Load reads loadForm and skips all setup when it
    ''' is False. This constructor does not set tip.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New(loadForm)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
	''' <summary>
	''' Opens the form for a given group and profile id and marks the profile kind as stub once
	''' InitializeComponent has built the controls.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
		MyBase.New(id_grp_prof, id_gl_prof)
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		
		tip = deklaracije.TipProfila.stub
	End Sub
	''' <summary>
	''' The base fill runs first so the combo items already exist before this override selects
	''' entries by id.
	''' </summary>
	Protected Overrides Sub popunikontrole()

        MyBase.popunikontrole()

        Dim i As Integer, j As Integer
		' Edit state: hides the note controls and loads the single GL_PROF row for the field
		' id_gl_prof into the controls.
		If stanje = deklaracije.StanjeKontrole.sk_promena Then
			napomena.Visible = False
			tekst_napomene.Visible = False
			strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
			rSet.Open(strSQL, MainFrame.DefInstance.conn)
			With rSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					' Selects the group entry whose Drugi equals the stored id_grp_prof. Setting
					' SelectedIndex raises cmb_grp_prof_SelectedIndexChanged, which rebuilds
					' cmb_id_gume1, so this loop must run before cmb_id_gume1 is matched below.
					For i = 0 To cmb_grp_prof.Items.Count - 1
						If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("id_grp_prof").Value)) Then cmb_grp_prof.SelectedIndex = i
					Next 
                    ' Index 0 is the placeholder whose Drugi is 0, added by the group handler. If
                    ' no entry matches ID_gume1, the placeholder stays selected; a stored 0 also
                    ' matches it.
                    cmb_id_gume1.SelectedIndex = 0
                    For j = 0 To cmb_id_gume1.Items.Count - 1
						If CType(cmb_id_gume1.Items(j), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_gume1").Value)) Then cmb_id_gume1.SelectedIndex = j
					Next 
					txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString()
					txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString()
					txt_KO.Text = .Fields("KO").Value.ToString()
					txt_UP.Text = .Fields("UP").Value.ToString()
					txt_PR.Text = .Fields("PR").Value.ToString()
					txt_NA.Text = .Fields("NA").Value.ToString()
					txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString()
					txt_vsirina.Text = .Fields("UNSIR_GL_PROF").Value.ToString()
					txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString()
					txt_falc_stuba.Text = .Fields("FALC").Value.ToString()
					
					txt_prep_gume1.Text = .Fields("PREP_GUME1").Value.ToString()
					txt_prep_stakla.Text = .Fields("PREP_STAKLA").Value.ToString()
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString()
                    ' Passes the stored id_tip_prof to the base ProveriTipProfila; on save,
                    ' VratiNamenuProfila supplies the value written back to ID_TIP_PROF.
                    ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)))
                End If

			End With

			' Closed only inside this branch because only this branch opened it, and the shared
			' rSet must be closed before the next Open.
			rSet.Close()
        End If
        ' A new record starts with an empty picture path.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            txt_putanjaSlike.Text = String.Empty
        End If
	End Sub
	
	''' <summary>
	''' Saves the form. State sk_novo inserts a new profile; any other state updates the profile
	''' identified by the field id_gl_prof. Both paths use the same validation and close the form
	''' only after the user confirms.
	''' </summary>
	Protected Overrides Sub btn_promeni_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_promeni.Click
		
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
            ' Rejects the input if any text box is empty, if any size or offset field fails
            ' IsNumeric, if any of KO, NA, PR, UP fails ProveraFormule, or if cmb_id_gume1 is
            ' still disabled (it is enabled only once a group has been chosen). VB's Or evaluates
            ' every check. Any failure shows message 256 and leaves the database untouched.
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or (Not cmb_id_gume1.Enabled) Or (txt_KO.Text = "") Or (txt_UP.Text = "") Or (txt_NA.Text = "") Or (txt_PR.Text = "") Or (txt_sirina.Text = "") Or (Not deklaracije.IsNumeric(txt_sirina.Text)) Or (txt_vsirina.Text = "") Or (Not deklaracije.IsNumeric(txt_vsirina.Text)) Or (txt_debljina.Text = "") Or (Not deklaracije.IsNumeric(txt_debljina.Text)) Or (txt_falc_stuba.Text = "") Or (Not deklaracije.IsNumeric(txt_falc_stuba.Text)) Or (txt_prep_gume1.Text = "") Or (Not deklaracije.IsNumeric(txt_prep_gume1.Text)) Or (txt_prep_stakla.Text = "") Or (Not deklaracije.IsNumeric(txt_prep_stakla.Text)) Or (Not deklaracije.ProveraFormule(txt_KO.Text)) Or (Not deklaracije.ProveraFormule(txt_NA.Text)) Or (Not deklaracije.ProveraFormule(txt_PR.Text)) Or (Not deklaracije.ProveraFormule(txt_UP.Text)) Then
                MsgBox(deklaracije.Prevedi(256))
                Exit Sub
            End If
			' Cancelling the confirmation returns without any database change.
			If MsgBox(deklaracije.Prevedi(789), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' Clearing Errors first means the Errors.Count checks below see only errors raised
                ' inside this transaction.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                Dim id_gl_prof As Integer = 0
				' Takes the new id from the highest existing ID_GL_PROF. For example, if the
				' highest is 41, the new row gets 42; on an empty table id_gl_prof stays 0 and the
				' new row gets 1. This local shadows the field of the same name.
				strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                rSet.Open(strSQL, MainFrame.DefInstance.conn)
				With rSet
					If Not .BOF And Not .EOF Then
						.MoveFirst()
                        id_gl_prof = Integer.Parse(CStr(.Fields("id_gl_prof").Value))
                    End If
                End With
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                rSet.Close()
                ' The INSERT has no column list, so the values must follow the table's column
                ' order exactly. Numeric fields come from InvText rather than Text, and the
                ' literal zeros and the fixed string fill columns this form does not edit.
                strSQL = "INSERT INTO GL_PROF VALUES (" & CStr(id_gl_prof + 1) & ", " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                strSQL = strSQL & "', " & txt_sirina.InvText
                strSQL = strSQL & ", " & txt_vsirina.InvText
                strSQL = strSQL & ", " & txt_debljina.InvText
                strSQL = strSQL & ", " & txt_falc_stuba.InvText
                strSQL = strSQL & ", 0, 0, '" & Replace(txt_NA.Text, "'", "''")
                strSQL = strSQL & "', '" & Replace(txt_PR.Text, "'", "''")
                strSQL = strSQL & "', '" & Replace(txt_KO.Text, "'", "''")
                strSQL = strSQL & "', '" & Replace(txt_UP.Text, "'", "''")

                strSQL = strSQL & "', " & CType(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & txt_prep_gume1.InvText

                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0"
                ' VratiNamenuProfila gives the same profile-type value the update path writes to
                ' ID_TIP_PROF.
                strSQL = strSQL & ", 0, " & txt_prep_stakla.InvText & ", " & CType(VratiNamenuProfila(), String)
                strSQL = strSQL & ", 0, 0"
                strSQL = strSQL & ", '" & Replace(txt_putanjaSlike.Text, "'", "''")
                strSQL = strSQL & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0 )"
                comm.ActiveConnection = MainFrame.DefInstance.conn
                comm.CommandText = strSQL
                comm.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

            ' Picks the lowest ID_OJ_PROF for Me.id_grp_prof, which the group handler set from the
            ' selected group. If that group has no OJ_PROF rows, the value stays 0.
            Dim id_oj_prof As Integer = 0
				strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & CStr(Me.id_grp_prof) & " ORDER BY ID_OJ_PROF ASC"
                rSet.Open(strSQL, MainFrame.DefInstance.conn)
				
				With rSet
					If Not .BOF And Not .EOF Then
						.MoveFirst()
                        id_oj_prof = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
                    End If
                End With
                rSet.Close()
                ' INSERT ... SELECT adds one row for each ID_BOJE listed for the selected group in
                ' GRP_PROF_BOJE, with price 0, first width and height limits of 6000 and all six
                ' ID_OJ slots set to id_oj_prof. A group with no colours produces no rows.
                strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "

                strSQL = strSQL & "SELECT " & CStr(id_gl_prof + 1) & ", ID_BOJE, 0,"
                strSQL = strSQL & "6000," & CStr(id_oj_prof)
                strSQL = strSQL & ",0, " & CStr(id_oj_prof)
                strSQL = strSQL & ",0, " & CStr(id_oj_prof)
                strSQL = strSQL & ",6000," & CStr(id_oj_prof)
                strSQL = strSQL & ",0," & CStr(id_oj_prof)
                strSQL = strSQL & ",0," & CStr(id_oj_prof)
                strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                comm.ActiveConnection = MainFrame.DefInstance.conn
                comm.CommandText = strSQL
                comm.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If


                ' Removes any PRID_DOD_EL rows already stored under the new id, so the rows
                ' inserted below are the only ones for it.
                strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & CType(id_gl_prof + 1, String)
                comm.CommandText = strSQL
                comm.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' Inserts one row per entry in dodatni_profili (new id, ID, Tip, Visestruki,
                ' quoted Formula). Errors are checked only after the loop, so a failed insert does
                ' not stop the remaining ones, but it still rolls back the whole transaction.
                If dodatni_profili.Count > 0 Then
                    Dim dodatni As dod_prof_prid
                    For Each dodatni In dodatni_profili
                        strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & CType(id_gl_prof + 1, String)
                        strSQL = strSQL & "," & CType(dodatni.ID, String)
                        strSQL = strSQL & "," & CStr(dodatni.Tip)
                        strSQL = strSQL & "," & CStr(dodatni.Visestruki)
                        strSQL = strSQL & ",'" & Replace(dodatni.Formula, "'", "''") & "')"

                        comm.CommandText = strSQL
                        comm.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                End If


                ' Commits, then calls NapraviLockFajl with 0 for an insert (the update path passes
                ' 1), refreshes the profile combo in OpenPro, and unregisters and closes this
                ' form.
                MainFrame.DefInstance.conn.CommitTrans()

                deklaracije.NapraviLockFajl(0, deklaracije.Prevedi(752) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                MainFrame.DefInstance.OpenPro.SelektujKombo()
				MainFrame.VB7Forms.Forms.Remove(Me)
				Me.Close()
			End If
		Else

            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or (Not cmb_id_gume1.Enabled) Or (txt_KO.Text = "") Or (txt_UP.Text = "") Or (txt_NA.Text = "") Or (txt_PR.Text = "") Or (txt_sirina.Text = "") Or (Not deklaracije.IsNumeric(txt_sirina.Text)) Or (txt_vsirina.Text = "") Or (Not deklaracije.IsNumeric(txt_vsirina.Text)) Or (txt_debljina.Text = "") Or (Not deklaracije.IsNumeric(txt_debljina.Text)) Or (txt_falc_stuba.Text = "") Or (Not deklaracije.IsNumeric(txt_falc_stuba.Text)) Or (txt_prep_gume1.Text = "") Or (Not deklaracije.IsNumeric(txt_prep_gume1.Text)) Or (txt_prep_stakla.Text = "") Or (Not deklaracije.IsNumeric(txt_prep_stakla.Text)) Or (Not deklaracije.ProveraFormule(txt_KO.Text)) Or (Not deklaracije.ProveraFormule(txt_NA.Text)) Or (Not deklaracije.ProveraFormule(txt_PR.Text)) Or (Not deklaracije.ProveraFormule(txt_UP.Text)) Then
                MsgBox(deklaracije.Prevedi(256))
				Exit Sub
			End If
			' The update path opens no transaction and does not inspect conn.Errors.
			If MsgBox(deklaracije.Prevedi(790), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

				' Rewrites the editable columns of the existing row, matched by the field
				' id_gl_prof set through the constructor.
				strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
				strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
				strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
				strSQL = strSQL & ", UNSIR_GL_PROF = " & txt_vsirina.InvText
				strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
				strSQL = strSQL & ", FALC = " & txt_falc_stuba.InvText
				strSQL = strSQL & ", NA = '" & Replace(txt_NA.Text, "'", "''")
				strSQL = strSQL & "', PR = '" & Replace(txt_PR.Text, "'", "''")
				strSQL = strSQL & "', KO = '" & Replace(txt_KO.Text, "'", "''")
                strSQL = strSQL & "', UP = '" & Replace(txt_UP.Text, "'", "''")
				strSQL = strSQL & "', ID_GUME1 = " & CStr(CType(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & " , PREP_GUME1 = " & txt_prep_gume1.InvText
				strSQL = strSQL & " , PREP_STAKLA = " & txt_prep_stakla.InvText
				strSQL = strSQL & " , ID_TIP_PROF = " & CType(VratiNamenuProfila(), String)
                strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                strSQL = strSQL & "' WHERE ID_GL_PROF = " & CStr(id_gl_prof)
                comm.ActiveConnection = MainFrame.DefInstance.conn
                comm.CommandText = strSQL
                comm.Execute()

                ' Additional rows are replaced only when the list is non-empty; an empty list
                ' leaves the existing PRID_DOD_EL rows unchanged. The insert path, by contrast,
                ' always runs its delete.
                If dodatni_profili.Count > 0 Then

                    strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & CType(id_gl_prof, String)
                    comm.CommandText = strSQL
                    comm.Execute()
                    Dim dodatni As dod_prof_prid
                    For Each dodatni In dodatni_profili
                        strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & CType(id_gl_prof, String)
                        strSQL = strSQL & "," & CType(dodatni.ID, String)
                        strSQL = strSQL & "," & CStr(dodatni.Tip)
                        strSQL = strSQL & "," & CStr(dodatni.Visestruki)
                        strSQL = strSQL & ",'" & Replace(dodatni.Formula, "'", "''") & "')"

                        comm.CommandText = strSQL
                        comm.Execute()
                    Next

                    
                End If
                ' preckicaSeBrise starts False on load; when it has been set, this profile's
                ' SIS_SPR rows are deleted too.
                If preckicaSeBrise Then
                    strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & CStr(id_gl_prof)
                    comm.ActiveConnection = MainFrame.DefInstance.conn
                    comm.CommandText = strSQL
                    comm.Execute()
                End If
                MainFrame.DefInstance.OpenPro.SelektujKombo()

                deklaracije.NapraviLockFajl(1, deklaracije.Prevedi(752) & " " & txt_naziv.Text & " - " & txt_sifra.Text)

                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            End If
			
		End If
	End Sub
	
	''' <summary>
	''' Runs the base handler, then rebuilds cmb_id_gume1: placeholder 507 (Drugi 0) at index 0,
	''' followed by each SIS_GUMA row of the newly selected group. The BOF/EOF guard leaves only the
	''' placeholder when the group has none. Also enables the dependent controls and stores
	''' id_grp_prof, which the insert path uses for the OJ_PROF lookup.
	''' </summary>
	Protected Overrides Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
		MyBase.cmb_grp_prof_SelectedIndexChanged(eventSender, eventArgs)

		cmb_id_gume1.Enabled = True
		cmb_id_gume1.Items.Clear()
		cmb_id_gume1.Items.Add(New UredjeniPar(deklaracije.Prevedi(507), 0))
		cmb_id_gume1.SelectedIndex = 0
		txt_prep_gume1.Enabled = True

		id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
		strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GRP_PROF =" & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        lSet.Open(strSQL, MainFrame.DefInstance.conn)
        With lSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("NAZIV_GUME").Value.ToString()
                    cmb_id_gume1.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gume").Value))))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        lSet.Close()
	End Sub
	''' <summary>
	''' Does nothing when the form was built with loadForm False. Otherwise it applies localization
	''' for the current state, registers the form, fills the controls and focuses the name box.
	''' preckicaSeBrise is reset after filling, so it starts False whatever the fill triggered.
	''' </summary>
	Private Sub profili_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If
        ApplyLocalization(stanje)

		MainFrame.VB7Forms.Forms.Add(Me)
		
		popunikontrole()
		
		txt_naziv.Focus()
		
        preckicaSeBrise = False

    End Sub
    ''' <summary>
    ''' Each Enter handler shows that field's help text in st_objasnjenje.
    ''' </summary>
    Private Sub cmb_id_gume1_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_id_gume1.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(513)
    End Sub
    Private Sub txt_debljina_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_debljina.Enter

        st_objasnjenje.Text = deklaracije.Prevedi(262)
    End Sub
    Private Sub txt_prep_gume1_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_prep_gume1.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(515)
    End Sub
    Private Sub txt_falc_stuba_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_falc_stuba.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(791)
    End Sub
    Private Sub txt_sirina_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_sirina.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(266)
    End Sub
    Private Sub txt_vsirina_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_vsirina.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(265)
    End Sub
    Private Sub txt_prep_stakla_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_prep_stakla.Enter
        st_objasnjenje.Text = deklaracije.Prevedi(267)
    End Sub
    ''' <summary>
    ''' Each Leave handler puts back the common text 792, so the help text is shown only while its
    ''' field has focus.
    ''' </summary>
    Private Sub cmb_id_gume1_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_id_gume1.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_debljina_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_debljina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_prep_gume1_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_prep_gume1.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_falc_stuba_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_falc_stuba.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_sirina_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_sirina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_vsirina_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_vsirina.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
    Private Sub txt_prep_stakla_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_prep_stakla.Leave
        st_objasnjenje.Text = deklaracije.Prevedi(792)
    End Sub
End Class
