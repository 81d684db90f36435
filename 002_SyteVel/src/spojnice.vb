' Provides a form for creating or editing a single GL_PROF profile record of the spojnica type.
' When editing, popunikontrole loads the stored row into the text boxes and the group combo. On
' confirm, btn_promeni_Click validates the inputs and then takes one of two paths. For a new
' record it inserts the profile, seeds BOJE_PROF_OJ and PRID_DOD_EL inside one transaction, and
' commits only if every step succeeds. For an existing record it updates the row directly. The
' code relies on shared fields it does not declare, such as stanje, id_gl_prof, rSet, comm, strSQL
' and dodatni_profili.
Option Strict Off
Option Explicit On
Friend Class spojnice
	Inherits SyteVel.ProfiliBazna

	''' <summary>
	''' The flag goes to the base form, and profili_Load exits at once when it is False, so the
	''' controls are not filled and the form is not registered.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		MyBase.New(loadForm)
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Keeps the group and profile ids for later queries and marks the form's tip as spojnica after
	''' the designer controls exist.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
		MyBase.new(id_grp_prof, id_gl_prof)
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		tip = deklaracije.TipProfila.spojnica
	End Sub

	''' <summary>
	''' Doubles every single quote so that text can sit inside a single-quoted SQL literal, for
	''' example O'Neil becomes O''Neil. All free-text values in the statements below pass through
	''' here, while numeric values come from InvText instead.
	''' </summary>
	Private Function ZaSql(ByVal tekst As String) As String
		Return Replace(tekst, "'", "''")
	End Function

	''' <summary>
	''' The base fill runs first, and only the edit state reads from the database. If no GL_PROF row
	''' has this id, the controls keep whatever the base set.
	''' </summary>
	Protected Overrides Sub popunikontrole()


		MyBase.popunikontrole()

		If stanje = deklaracije.StanjeKontrole.sk_promena Then

			napomena.Visible = False
			tekst_napomene.Visible = False

			' formiranje recordseta-------------------------------------------
			strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof

			rSet.Open(strSQL, MainFrame.DefInstance.conn)
			Dim iLoop As Integer

			With rSet
				' JE LI RS PRAZAN
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					' The loop does not stop at a match, so if several items share the group id,
					' the last one stays selected, and with no match the selection is left
					' unchanged.
					For iLoop = 0 To cmb_grp_prof.Items.Count - 1
						If CType(cmb_grp_prof.Items(iLoop), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("id_grp_prof").Value)) Then
							cmb_grp_prof.SelectedIndex = iLoop
						End If
					Next
					txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString()
					txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString()
					txt_KO.Text = .Fields("KO").Value.ToString()
					txt_UP.Text = .Fields("UP").Value.ToString()
					txt_PR.Text = .Fields("PR").Value.ToString()
					txt_NA.Text = .Fields("NA").Value.ToString()
					txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString()
					txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString()
					' PREP_SPOJ maps to the first frame box and PREP_KRILO to the second, and the
					' UPDATE below writes them back the same way.
					txt_prep_rama1.Text = .Fields("PREP_SPOJ").Value.ToString()
					txt_prep_rama2.Text = .Fields("PREP_KRILO").Value.ToString()
					txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString()

					' The stored type id is handed to ProveriTipProfila, and on save
					' VratiNamenuProfila supplies the value written to ID_TIP_PROF.
					ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)))
				End If
			End With
			rSet.Close()

		End If

		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			txt_putanjaSlike.Text = String.Empty
		End If

	End Sub

	''' <summary>
	''' Both branches apply the same check: every field must be filled, the four size fields must be
	''' numeric and the four formulas must pass ProveraFormule. Because Or is used rather than
	''' OrElse, all tests are evaluated before message 256 is shown.
	''' </summary>
	Protected Overrides Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click


		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_KO.Text = "" Or txt_UP.Text = "" Or _
				txt_NA.Text = "" Or txt_PR.Text = "" Or txt_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_sirina.Text) Or _
				txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) Or txt_prep_rama2.Text = "" Or _
				Not deklaracije.IsNumeric(txt_prep_rama2.Text) Or txt_prep_rama1.Text = "" Or Not deklaracije.IsNumeric(txt_prep_rama1.Text) _
				Or Not deklaracije.ProveraFormule(txt_KO.Text) Or _
				Not deklaracije.ProveraFormule(txt_NA.Text) Or _
				Not deklaracije.ProveraFormule(txt_PR.Text) Or _
				Not deklaracije.ProveraFormule(txt_UP.Text) _
				Then
				MsgBox(deklaracije.Prevedi(256))
			ElseIf MsgBox(deklaracije.Prevedi(754), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

				' Errors is cleared first so that each later Count check reflects only errors
				' raised during this save.
				MainFrame.DefInstance.conn.Errors.Clear()

				MainFrame.DefInstance.conn.BeginTrans()

				Dim id_gl_prof As Integer = 0
				' The new id is the highest existing ID_GL_PROF plus one; for example, with a
				' maximum of 41 the new row gets 42, and with an empty table id_gl_prof stays 0 so
				' the row gets 1.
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
				Else
					rSet.Close()

					' Values are positional, so their order must match the GL_PROF column order
					' exactly, which is why the zero placeholders are written out explicitly.
					strSQL = "INSERT INTO GL_PROF VALUES (" & id_gl_prof + 1 & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
					strSQL = strSQL & ", '" & ZaSql(txt_naziv.Text)
					strSQL = strSQL & "', '" & ZaSql(txt_sifra.Text)
					strSQL = strSQL & "', " & txt_sirina.InvText
					strSQL = strSQL & ", 0"
					strSQL = strSQL & ", " & txt_debljina.InvText
					strSQL = strSQL & ", 0"
					strSQL = strSQL & ", " & txt_prep_rama2.InvText
					strSQL = strSQL & ", " & txt_prep_rama1.InvText
					strSQL = strSQL & ", '" & ZaSql(txt_NA.Text)
					strSQL = strSQL & "', '" & ZaSql(txt_PR.Text)
					strSQL = strSQL & "', '" & ZaSql(txt_KO.Text)
					strSQL = strSQL & "', '" & ZaSql(txt_UP.Text)
					strSQL = strSQL & "',0,0,0,0, 0, 0, " & VratiNamenuProfila()
					strSQL = strSQL & ", 0, 0"
					strSQL = strSQL & ", '" & ZaSql(txt_putanjaSlike.Text)
					strSQL = strSQL & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"

					comm.let_ActiveConnection(MainFrame.DefInstance.conn)
					comm.CommandText = strSQL
					comm.Execute()

					If MainFrame.DefInstance.conn.Errors.Count > 0 Then

						MainFrame.DefInstance.conn.RollbackTrans()

					Else
						Dim id_oj_prof As Integer = 0
						' Takes the lowest ID_OJ_PROF for the group held in id_grp_prof, and if
						' the group has none, 0 is used.
						strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
						rSet.Open(strSQL, MainFrame.DefInstance.conn)

						With rSet
							If Not .BOF And Not .EOF Then
								.MoveFirst()
								id_oj_prof = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
							End If
						End With

						' zatvaranje recordseta-------------------------------------------
						rSet.Close()
						' zatvaranje recordseta-------------------------------------------

						strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "

						strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
						strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
						strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "

						' Writes one row for each colour linked to the selected group in
						' GRP_PROF_BOJE. Each row gets price 0 and width and height limits of
						' 6000, 0 and 0, all pointing at the same ID_OJ_PROF.
						strSQL = strSQL & "SELECT " & id_gl_prof + 1 & ", ID_BOJE, 0,"
						strSQL = strSQL & "6000," & id_oj_prof
						strSQL = strSQL & ",0, " & id_oj_prof
						strSQL = strSQL & ",0, " & id_oj_prof
						strSQL = strSQL & ",6000," & id_oj_prof
						strSQL = strSQL & ",0," & id_oj_prof
						strSQL = strSQL & ",0," & id_oj_prof
						strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

						comm.let_ActiveConnection(MainFrame.DefInstance.conn)
						comm.CommandText = strSQL
						comm.Execute()

						If MainFrame.DefInstance.conn.Errors.Count > 0 Then

							MainFrame.DefInstance.conn.RollbackTrans()
						Else
							' Any rows already keyed to the new id are removed first, so only this
							' form's list ends up attached to the new profile.
							strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof + 1
							comm.CommandText = strSQL
							comm.Execute()

							If MainFrame.DefInstance.conn.Errors.Count > 0 Then
								MainFrame.DefInstance.conn.RollbackTrans()
							Else
								If dodatni_profili.Count > 0 Then
									Dim dod_prof As dod_prof_prid
									' Writes one row per entry in dodatni_profili, but errors are
									' checked only once after the loop, so a failure on any row
									' rolls back the whole insert.
									For Each dod_prof In dodatni_profili
										strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof + 1
										strSQL = strSQL & "," & dod_prof.ID
										strSQL = strSQL & "," & dod_prof.Tip
										strSQL = strSQL & "," & dod_prof.Visestruki
										strSQL = strSQL & ",'" & ZaSql(dod_prof.Formula) & "')"
										comm.CommandText = strSQL
										comm.Execute()
									Next
									dod_prof = Nothing
									If MainFrame.DefInstance.conn.Errors.Count > 0 Then
										MainFrame.DefInstance.conn.RollbackTrans()
										Exit Sub
									End If
								End If

								' The commit is reached only when no step left an error on the
								' connection.
								MainFrame.DefInstance.conn.CommitTrans()

								' After saving, the profile combo is refreshed, a lock-file entry
								' is written (code 0 for a new record and 1 for an edit) and the
								' form removes itself from VB7Forms before closing.
								MainFrame.DefInstance.OpenPro.SelektujKombo()

								Dim nmbr_ As Short = 0
								Dim text_ As String = deklaracije.Prevedi(96) & " " & txt_naziv.Text & " - " & txt_sifra.Text
								deklaracije.NapraviLockFajl(nmbr_, text_)

								MainFrame.VB7Forms.Forms.Remove(Me)

								Me.Close()
							End If
						End If
					End If
				End If
			End If
		Else
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_KO.Text = "" Or txt_UP.Text = "" Or _
								txt_NA.Text = "" Or txt_PR.Text = "" Or txt_sirina.Text = "" Or Not deklaracije.IsNumeric(txt_sirina.Text) Or _
								txt_debljina.Text = "" Or Not deklaracije.IsNumeric(txt_debljina.Text) Or txt_prep_rama2.Text = "" Or _
								Not deklaracije.IsNumeric(txt_prep_rama2.Text) Or txt_prep_rama1.Text = "" Or Not deklaracije.IsNumeric(txt_prep_rama1.Text) _
								Or Not deklaracije.ProveraFormule(txt_KO.Text) Or _
								Not deklaracije.ProveraFormule(txt_NA.Text) Or _
								Not deklaracije.ProveraFormule(txt_PR.Text) Or _
								Not deklaracije.ProveraFormule(txt_UP.Text) _
								Then
				MsgBox(deklaracije.Prevedi(256))
			ElseIf MsgBox(deklaracije.Prevedi(755), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
				' The update statements run directly on the connection, outside BeginTrans, and no
				' Errors count is checked afterwards.
				strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
				strSQL = strSQL & ", IME_GL_PROF = '" & ZaSql(txt_naziv.Text)
				strSQL = strSQL & "', SIFRA_GL_PROF = '" & ZaSql(txt_sifra.Text)
				strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
				strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
				strSQL = strSQL & ", PREP_KRILO = " & txt_prep_rama2.InvText
				strSQL = strSQL & ", PREP_SPOJ = " & txt_prep_rama1.InvText
				strSQL = strSQL & ", NA = '" & ZaSql(txt_NA.Text)
				strSQL = strSQL & "', PR = '" & ZaSql(txt_PR.Text)
				strSQL = strSQL & "', KO = '" & ZaSql(txt_KO.Text)
				strSQL = strSQL & "', UP = '" & ZaSql(txt_UP.Text)
				strSQL = strSQL & "' , ID_TIP_PROF = " & VratiNamenuProfila()
				strSQL = strSQL & " , PUTANJA_SLIKE = '" & ZaSql(txt_putanjaSlike.Text)
				strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof

				comm.let_ActiveConnection(MainFrame.DefInstance.conn)
				comm.CommandText = strSQL
				comm.Execute()

				' Old PRID_DOD_EL rows are replaced only when the list has entries, so an empty
				' list leaves the existing rows untouched.
				If dodatni_profili.Count > 0 Then
					strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
					comm.CommandText = strSQL
					comm.Execute()
					For Each dod_prof As dod_prof_prid In dodatni_profili
						strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
						strSQL = strSQL & "," & dod_prof.ID
						strSQL = strSQL & "," & dod_prof.Tip
						strSQL = strSQL & "," & dod_prof.Visestruki
						strSQL = strSQL & ",'" & ZaSql(dod_prof.Formula) & "')"
						comm.CommandText = strSQL
						comm.Execute()
					Next
				End If

				' Load resets preckicaSeBrise to False, so SIS_SPR rows for this profile are
				' deleted only if the flag was set later during editing.
				If preckicaSeBrise Then
					strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & id_gl_prof
					comm.let_ActiveConnection(MainFrame.DefInstance.conn)
					comm.CommandText = strSQL
					comm.Execute()
				End If


				MainFrame.DefInstance.OpenPro.SelektujKombo()

				Dim nmbr_ As Short = 1
				Dim text_ As String = deklaracije.Prevedi(96) & " " & txt_naziv.Text & " - " & txt_sifra.Text
				deklaracije.NapraviLockFajl(nmbr_, text_)

				MainFrame.VB7Forms.Forms.Remove(Me)

				Me.Close()
			End If
		End If
	End Sub

	''' <summary>
	''' Localisation is applied before popunikontrole so that the texts match the current state. The
	''' form is registered in VB7Forms here, and a successful save removes it again.
	''' </summary>
	Private Sub profili_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


		If loadForm = False Then
			Exit Sub
		End If

		ApplyLocalization(CInt(stanje))

		MainFrame.VB7Forms.Forms.Add(Me)

		popunikontrole()

		txt_naziv.Focus()

		If Not stanje = deklaracije.StanjeKontrole.sk_novo Then
			txt_naziv.SelectAll()
		End If

		preckicaSeBrise = False
	End Sub


	''' <summary>
	''' Each Enter handler shows a hint for the focused field in st_objasnjenje, and the matching
	''' Leave handler restores text 96.
	''' </summary>
	Private Sub txt_debljina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter
		st_objasnjenje.Text = deklaracije.Prevedi(262)
	End Sub

	Private Sub txt_prep_rama2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_rama2.Enter
		' The two frame fields share text 756 and are told apart only by the appended " 2" or "
		' 1".
		st_objasnjenje.Text = deklaracije.Prevedi(756) & " 2"
	End Sub

	Private Sub txt_sirina_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Enter
		st_objasnjenje.Text = deklaracije.Prevedi(266)
	End Sub

	Private Sub txt_prep_rama1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_rama1.Enter
		st_objasnjenje.Text = deklaracije.Prevedi(756) & " 1"
	End Sub

	Private Sub txt_debljina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave
		st_objasnjenje.Text = deklaracije.Prevedi(96)
	End Sub

	Private Sub txt_prep_rama2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_rama2.Leave
		st_objasnjenje.Text = deklaracije.Prevedi(96)
	End Sub

	Private Sub txt_prep_rama1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_rama1.Leave
		st_objasnjenje.Text = deklaracije.Prevedi(96)
	End Sub

	Private Sub txt_sirina_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Leave
		st_objasnjenje.Text = deklaracije.Prevedi(96)
	End Sub
End Class
