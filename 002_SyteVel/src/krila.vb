' Loads, validates and saves one profile row of GL_PROF, building on ProfiliBazna. On Load the
' form registers itself, fills its controls from the stored row in edit state, and the group
' combo's change handler rebuilds both gasket combos from SIS_GUMA for the chosen group. The save
' button checks every field. It then either inserts a new row with the next free id, default
' colour rows and extra-element rows inside one transaction, or updates the existing row and
' rewrites its extra elements. After either save it writes a lock file, refreshes the opener's
' combo and closes the form, while Enter and Leave handlers swap the hint text in st_objasnjenje.
Option Strict Off
Option Explicit On

Imports BindingCollection
Imports ADODB
Friend Class krila
	Inherits ProfiliBazna
	
	''' <summary>
	''' The flag goes to the base constructor; profili_Load reads loadForm and returns at once when
	''' it is False, so no filling or registration happens.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		
		MyBase.New(loadForm)
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
	''' <summary>
	''' Opens the form for a given group and profile; after the designer setup the profile kind is
	''' fixed to TipProfila.krilo.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
		
		MyBase.New(id_grp_prof, id_gl_prof)
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		tip = TipProfila.krilo
		
	End Sub
	
	''' <summary>
	''' Fills the controls according to stanje: in edit state from the GL_PROF row id_gl_prof, in
	''' new state only the picture path is cleared.
	''' </summary>
	Protected Overrides Sub popunikontrole()
		
		Dim i As Integer
		
		' The base filling runs first; the loops below can only select entries that are already
		' present in the combos.
		MyBase.popunikontrole()
		
		' The note controls are hidden only while an existing profile is being edited.
		If stanje = StanjeKontrole.sk_promena Then
			
			napomena.Visible = False
			tekst_napomene.Visible = False
			
			strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
			
			rSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With rSet
				
				' An empty result leaves every control as the base call left it.
				If Not (.BOF Or .EOF) Then
					
					.MoveFirst()
					
					' Selecting the group fires cmb_grp_prof_SelectedIndexChanged, which refills
					' both gasket combos for that group, so this loop must come before the gasket
					' loops. The loop does not stop at a match, so the last matching entry wins.
					For i = 0 To cmb_grp_prof.Items.Count - 1
						
						If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("id_grp_prof").Value)) Then
							cmb_grp_prof.SelectedIndex = i
						End If
						
					Next i
					
					' Index 0 is the placeholder entry with Drugi = 0 added by the group handler,
					' so a stored gasket id that has no match in the list shows the placeholder. A
					' stored 0 also selects it.
					cmb_id_gume1.SelectedIndex = 0
					
					For i = 0 To cmb_id_gume1.Items.Count - 1
						
						If CType(cmb_id_gume1.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_gume1").Value)) Then
							cmb_id_gume1.SelectedIndex = i
						End If
						
					Next i
					
					' Same fallback to the placeholder for the second gasket.
					cmb_id_gume2.SelectedIndex = 0
					
					For i = 0 To cmb_id_gume2.Items.Count - 1
						
						If CType(cmb_id_gume2.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_gume2").Value)) Then
							cmb_id_gume2.SelectedIndex = i
						End If
						
					Next i
					
					' ToString on the field values turns a database null into an empty text box
					' rather than failing.
					txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
					txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
					txt_KO.Text = .Fields("KO").Value.ToString
					txt_UP.Text = .Fields("UP").Value.ToString
					txt_PR.Text = .Fields("PR").Value.ToString
					txt_NA.Text = .Fields("NA").Value.ToString
					txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString
					txt_vsirina.Text = .Fields("UNSIR_GL_PROF").Value.ToString
					txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString
					txt_falc_krila.Text = .Fields("FALC").Value.ToString
					txt_prep_gume1.Text = .Fields("PREP_GUME1").Value.ToString
					txt_prep_gume2.Text = .Fields("PREP_GUME2").Value.ToString
					txt_prep_stakla.Text = .Fields("PREP_STAKLA").Value.ToString
					txt_up_krila.Text = .Fields("PREP_KRILO").Value.ToString
					txt_up_okova.Text = .Fields("PREP_OKOVA").Value.ToString
					txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString

					' The stored profile kind is passed to ProveriTipProfila; both save paths
					' write this column back from VratiNamenuProfila.
					ProveriTipProfila(Integer.Parse(CStr(.Fields("id_tip_prof").Value)))

				End If
				
			End With
			
			' Closing here lets the save handler and the group handler reopen the shared
			' recordsets.
			rSet.Close()
			
		End If
		
		If stanje = StanjeKontrole.sk_novo Then
			
			' ne popunjavaj
			txt_putanjaSlike.Text = String.Empty
			
		End If
		
	End Sub
	
	''' <summary>
	''' Saves the form: in new state it inserts a profile with its colours and extra elements,
	''' otherwise it updates the row id_gl_prof.
	''' </summary>
	Protected Overrides Sub btn_promeni_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
		
		Dim max_id_gl_prof As Integer
		
		Dim id_oj_prof As Integer
		Dim dodatni As dod_prof_prid
		
		If stanje = StanjeKontrole.sk_novo Then
			
			' Every text field must be filled, the numeric fields must pass IsNumeric, and the
			' four formulas must pass ProveraFormule. cmb_id_gume1 is enabled only after a group
			' has been chosen in the group handler, so this also demands a group. On failure only
			' message 256 is shown and nothing is written.
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or cmb_id_gume1.Enabled = False Or txt_KO.Text = "" Or txt_UP.Text = "" Or txt_NA.Text = "" Or txt_PR.Text = "" Or txt_sirina.Text = "" Or IsNumeric(txt_sirina.Text) = False Or txt_vsirina.Text = "" Or IsNumeric(txt_vsirina.Text) = False Or txt_debljina.Text = "" Or IsNumeric(txt_debljina.Text) = False Or txt_falc_krila.Text = "" Or IsNumeric(txt_falc_krila.Text) = False Or txt_prep_gume1.Text = "" Or IsNumeric(txt_prep_gume1.Text) = False Or txt_prep_gume2.Text = "" Or IsNumeric(txt_prep_gume2.Text) = False Or txt_prep_stakla.Text = "" Or IsNumeric(txt_prep_stakla.Text) = False Or txt_up_krila.Text = "" Or IsNumeric(txt_up_krila.Text) = False Or txt_up_okova.Text = "" Or IsNumeric(txt_up_okova.Text) = False Or ProveraFormule(txt_KO.Text) = False Or ProveraFormule(txt_NA.Text) = False Or ProveraFormule(txt_PR.Text) = False Or ProveraFormule(txt_UP.Text) = False Then
				MsgBox(Prevedi(256))
			ElseIf MsgBox(Prevedi(508), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
				
				' Old errors are cleared so that each Errors.Count check below sees only errors
				' raised during this transaction.
				MainFrame.DefInstance.conn.Errors.Clear()
				MainFrame.DefInstance.conn.BeginTrans()
				
				max_id_gl_prof = 0
				
				' Sorting descending puts the highest id first; the new profile gets that id plus
				' one. For example, a highest id of 41 gives 42, and an empty table gives 1.
				strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
				
				rSet.Open(strSQL, MainFrame.DefInstance.conn)
				
				With rSet
					
					If Not (.BOF Or .EOF) Then
						
						.MoveFirst()
						max_id_gl_prof = Integer.Parse(CStr(.Fields("id_gl_prof").Value))
						
					End If
					
				End With
				
				If MainFrame.DefInstance.conn.Errors.Count > 0 Then
					
					MainFrame.DefInstance.conn.RollbackTrans()
					
				Else
					
					rSet.Close()
					' INSERT vrednosti u PROFILE
					strSQL = "INSERT INTO GL_PROF VALUES (" & max_id_gl_prof + 1 & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
					strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
					strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
					strSQL = strSQL & "', " & txt_sirina.InvText
					strSQL = strSQL & ", " & txt_vsirina.InvText
					strSQL = strSQL & ", " & txt_debljina.InvText
					strSQL = strSQL & ", " & txt_falc_krila.InvText
					strSQL = strSQL & ", " & txt_up_krila.InvText
					strSQL = strSQL & ", 0, '" & Replace(txt_NA.Text, "'", "''")
					strSQL = strSQL & "', '" & Replace(txt_PR.Text, "'", "''")
					strSQL = strSQL & "', '" & Replace(txt_KO.Text, "'", "''")
					strSQL = strSQL & "', '" & Replace(txt_UP.Text, "'", "''")
					strSQL = strSQL & "', " & CType(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
					strSQL = strSQL & ", " & txt_prep_gume1.InvText
					strSQL = strSQL & ", " & CType(cmb_id_gume2.SelectedItem, UredjeniPar).Drugi
					strSQL = strSQL & ", " & txt_prep_gume2.InvText
					strSQL = strSQL & ", " & txt_up_okova.InvText
					strSQL = strSQL & ", " & txt_prep_stakla.InvText
					' The profile kind is stored from VratiNamenuProfila, the same value the
					' update writes to ID_TIP_PROF.
					strSQL = strSQL & ", " & VratiNamenuProfila()
					strSQL = strSQL & ", 0, 0"
					strSQL = strSQL & ", '" & Replace(txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"
					
					With comm
						.let_ActiveConnection(MainFrame.DefInstance.conn)
						.CommandText = strSQL
						.Execute()
					End With
					
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						
						MainFrame.DefInstance.conn.RollbackTrans()
						
					Else
						
						' Dodela difolt boja
						id_oj_prof = 0
						' The lowest ID_OJ_PROF of the current group (set by the group handler)
						' becomes the unit for every colour band; it stays 0 when the group has
						' none.
						strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
						rSet.Open(strSQL, MainFrame.DefInstance.conn)
						
						With rSet
							If Not (.BOF Or .EOF) Then
								.MoveFirst()
								id_oj_prof = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
							End If
						End With
						rSet.Close()
						
						' Copies one row per colour of the selected group from GRP_PROF_BOJE into
						' BOJE_PROF_OJ for the new profile. Price is 0, the first width and height
						' limits are 6000, the other limits are 0, and all band units are
						' id_oj_prof. A group with three colours yields three rows.
						strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
						strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
						strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
						strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
						
						strSQL = strSQL & "SELECT " & max_id_gl_prof + 1 & ", ID_BOJE, 0,"
						strSQL = strSQL & "6000," & id_oj_prof
						strSQL = strSQL & ",0, " & id_oj_prof
						strSQL = strSQL & ",0, " & id_oj_prof
						strSQL = strSQL & ",6000," & id_oj_prof
						strSQL = strSQL & ",0," & id_oj_prof
						strSQL = strSQL & ",0," & id_oj_prof
						strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
						
						With comm
							.let_ActiveConnection(MainFrame.DefInstance.conn)
							.CommandText = strSQL
							.Execute()
						End With
						
						If MainFrame.DefInstance.conn.Errors.Count > 0 Then
							
							MainFrame.DefInstance.conn.RollbackTrans()
							
						Else
							
							' Any rows already stored under the new id are removed first, so the
							' inserts below cannot duplicate them.
							strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & max_id_gl_prof + 1
							comm.CommandText = strSQL
							comm.Execute()
							
							' One PRID_DOD_EL row is written per entry of dodatni_profili; errors
							' are checked once after the whole loop, and any error rolls back the
							' profile and colour rows as well.
							If dodatni_profili.Count > 0 Then
								For Each dodatni In dodatni_profili
									strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & max_id_gl_prof + 1
									strSQL = strSQL & "," & dodatni.ID
									strSQL = strSQL & "," & dodatni.Tip
									strSQL = strSQL & "," & dodatni.Visestruki
									strSQL = strSQL & ",'" & Replace(dodatni.Formula, "'", "''") & "')"
									comm.CommandText = strSQL
									comm.Execute()
								Next 
								If MainFrame.DefInstance.conn.Errors.Count > 0 Then
									MainFrame.DefInstance.conn.RollbackTrans()
									Exit Sub
								End If
							End If
							
							' The commit is reached only when every error check above found no
							' errors.
							MainFrame.DefInstance.conn.CommitTrans()
							
							' 020 obrada lockova
							Dim tip As Int16
							Dim pom As String
							tip = 0
							pom = Prevedi(509) & " " & txt_naziv.Text & " - " & txt_sifra.Text
							' Lock type 0 marks an insert (the update path uses 1); the text is
							' message 509 followed by name and code.
							NapraviLockFajl(tip, pom)
							
							' The opener's combo is refreshed before this form closes so the new
							' profile can be picked there.
							MainFrame.DefInstance.OpenPro.SelektujKombo()

							' Removes the entry that profili_Load added to VB7Forms before the
							' form closes.
							MainFrame.VB7Forms.Forms.Remove(Me)
							Me.Close()
							
						End If
						
					End If
					
				End If
				
			End If
			
		ElseIf txt_naziv.Text = "" Or txt_sifra.Text = "" Or cmb_id_gume1.Enabled = False Or txt_KO.Text = "" Or txt_UP.Text = "" Or txt_NA.Text = "" Or txt_PR.Text = "" Or txt_sirina.Text = "" Or IsNumeric(txt_sirina.Text) = False Or txt_vsirina.Text = "" Or IsNumeric(txt_vsirina.Text) = False Or txt_debljina.Text = "" Or IsNumeric(txt_debljina.Text) = False Or txt_falc_krila.Text = "" Or IsNumeric(txt_falc_krila.Text) = False Or txt_prep_gume1.Text = "" Or IsNumeric(txt_prep_gume1.Text) = False Or txt_prep_gume2.Text = "" Or IsNumeric(txt_prep_gume2.Text) = False Or txt_prep_stakla.Text = "" Or IsNumeric(txt_prep_stakla.Text) = False Or txt_up_krila.Text = "" Or IsNumeric(txt_up_krila.Text) = False Or txt_up_okova.Text = "" Or IsNumeric(txt_up_okova.Text) = False Or ProveraFormule(txt_KO.Text) = False Or ProveraFormule(txt_NA.Text) = False Or ProveraFormule(txt_PR.Text) = False Or ProveraFormule(txt_UP.Text) = False Then
			' The edit path uses the same validation as the new path, then asks for confirmation
			' with message 510.
			MsgBox(Prevedi(256))
		ElseIf MsgBox(Prevedi(510), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
			' Rewrites every editable column of the row id_gl_prof. These statements run directly
			' on the connection with no BeginTrans and no Errors.Count check.
			strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
			strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
			strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
			strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
			strSQL = strSQL & ", UNSIR_GL_PROF = " & txt_vsirina.InvText
			strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
			strSQL = strSQL & ", FALC = " & txt_falc_krila.InvText
			strSQL = strSQL & ", PREP_KRILO = " & txt_up_krila.InvText
			strSQL = strSQL & ", NA = '" & Replace(txt_NA.Text, "'", "''")
			strSQL = strSQL & "', PR = '" & Replace(txt_PR.Text, "'", "''")
			strSQL = strSQL & "', KO = '" & Replace(txt_KO.Text, "'", "''")
			strSQL = strSQL & "', UP = '" & Replace(txt_UP.Text, "'", "''")
			strSQL = strSQL & "', ID_GUME1 = " & CType(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi
			strSQL = strSQL & " , PREP_GUME1 = " & txt_prep_gume1.InvText
			strSQL = strSQL & " , ID_GUME2 = " & CType(cmb_id_gume2.SelectedItem, UredjeniPar).Drugi
			strSQL = strSQL & " , PREP_GUME2 = " & txt_prep_gume2.InvText
			strSQL = strSQL & " , ID_TIP_PROF = " & VratiNamenuProfila()
			strSQL = strSQL & " , PREP_STAKLA = " & txt_prep_stakla.InvText
			strSQL = strSQL & " , PREP_OKOVA = " & txt_up_okova.InvText
			strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
			strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof

			With comm
				.let_ActiveConnection(MainFrame.DefInstance.conn)
				.CommandText = strSQL
				.Execute()
			End With

			' Extra elements are replaced only when the list is non-empty; with an empty list the
			' stored PRID_DOD_EL rows stay as they were.
			If dodatni_profili.Count > 0 Then
				strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
				comm.CommandText = strSQL
				comm.Execute()

				For Each dodatni In dodatni_profili
					strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
					strSQL = strSQL & "," & dodatni.ID
					strSQL = strSQL & "," & dodatni.Tip
					strSQL = strSQL & "," & dodatni.Visestruki
					strSQL = strSQL & ",'" & Replace(dodatni.Formula, "'", "''") & "')"
					comm.CommandText = strSQL
					comm.Execute()
				Next
			End If

			' preckicaSeBrise is reset to False in profili_Load; when it is True at save time, the
			' SIS_SPR rows of this profile are deleted.
			If preckicaSeBrise Then
				strSQL = "DELETE * FROM SIS_SPR WHERE ID_GL_PROF = " & id_gl_prof
				comm.let_ActiveConnection(MainFrame.DefInstance.conn)
				comm.CommandText = strSQL
				comm.Execute()
			End If

			Dim tip As Int16
			Dim pom As String
			
			' Lock type 1 marks an update.
			tip = 1
			pom = Prevedi(509) & " " & txt_naziv.Text & " - " & txt_sifra.Text
			NapraviLockFajl(tip, pom)

			MainFrame.DefInstance.OpenPro.SelektujKombo()
			
			MainFrame.VB7Forms.Forms.Remove(Me)
			Me.Close()

		End If
		
	End Sub
	
	''' <summary>
	''' Rebuilds both gasket combos for the newly chosen group and stores that group in id_grp_prof,
	''' which the insert later uses to pick the colour unit.
	''' </summary>
	Protected Overrides Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
		
		' The base handler runs first; a negative index (no selection) then stops here, leaving
		' the gasket combos untouched.
		MyBase.cmb_grp_prof_SelectedIndexChanged(eventSender, eventArgs)
		
		If cmb_grp_prof.SelectedIndex < 0 Then
			Exit Sub
		End If
		
		' Enabling the gasket combo is what lets the save validation pass, since it rejects a
		' disabled cmb_id_gume1.
		cmb_id_gume1.Enabled = True
		cmb_id_gume2.Enabled = True
		
		cmb_id_gume1.Items.Clear()
		cmb_id_gume2.Items.Clear()
		
		' Each list starts with a placeholder whose Drugi is 0, the entry popunikontrole falls
		' back to.
		cmb_id_gume1.Items.Add(New UredjeniPar(Prevedi(507), 0))
		cmb_id_gume2.Items.Add(New UredjeniPar(Prevedi(507), 0))
		cmb_id_gume1.SelectedIndex = 0
		cmb_id_gume2.SelectedIndex = 0
		
		txt_prep_gume1.Enabled = True
		txt_prep_gume2.Enabled = True
		
		id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
		
		strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GRP_PROF =" & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
		
		lSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With lSet
			
			' The BOF/EOF check guards the Do...Loop Until, which would otherwise read a field
			' before testing for an empty set; a group without gaskets leaves only the
			' placeholder.
			If Not (.BOF Or .EOF) Then
				
				.MoveFirst()
				
				Do 
					
					unos = .Fields("NAZIV_GUME").Value.ToString
					
					' Both combos receive identical entries, so either gasket slot can take any
					' gasket of the group.
					cmb_id_gume1.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gume").Value))))
					cmb_id_gume2.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_gume").Value))))
					
					.MoveNext()
					
				Loop Until .EOF
				
			End If
			
		End With
		
		' Closing lSet lets the next group change reopen it.
		lSet.Close()
		
	End Sub
	''' <summary>
	''' Runs only when loadForm is True: it localizes, registers the form, fills the controls and
	''' focuses the name.
	''' </summary>
	Private Sub profili_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		If loadForm = False Then
			Exit Sub
		End If
		
		' Localization depends on stanje, so new and edit state can show different captions.
		ApplyLocalization(stanje)
		
		MainFrame.VB7Forms.Forms.Add(Me)
		
		popunikontrole()
		
		txt_naziv.Focus()
		
		' In edit state the existing name is selected so typing replaces it.
		If stanje <> StanjeKontrole.sk_novo Then
			txt_naziv.SelectAll()
		End If
		
		' The SIS_SPR delete in the save handler stays off unless something sets this flag after
		' loading.
		preckicaSeBrise = False
		
	End Sub
	
	''' <summary>
	''' Each Enter handler shows a field-specific hint in st_objasnjenje, and the Leave handlers put
	''' message 509 back.
	''' </summary>
	Private Sub cmb_id_gume1_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Enter
		st_objasnjenje.Text = Prevedi(513)
	End Sub
	
	Private Sub cmb_id_gume2_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume2.Enter
		st_objasnjenje.Text = Prevedi(514)
	End Sub
	
	Private Sub txt_debljina_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Enter
		st_objasnjenje.Text = Prevedi(262)
	End Sub
	
	Private Sub txt_prep_gume1_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Enter
		st_objasnjenje.Text = Prevedi(515)
	End Sub
	
	Private Sub txt_prep_gume2_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume2.Enter
		st_objasnjenje.Text = Prevedi(516)
	End Sub
	
	Private Sub txt_falc_krila_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_krila.Enter
		st_objasnjenje.Text = Prevedi(517)
	End Sub
	
	Private Sub txt_sirina_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Enter
		st_objasnjenje.Text = Prevedi(266)
	End Sub
	
	Private Sub txt_vsirina_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Enter
		st_objasnjenje.Text = Prevedi(518)
	End Sub
	
	Private Sub txt_up_okova_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_up_okova.Enter
		st_objasnjenje.Text = Prevedi(519)
	End Sub
	
	Private Sub txt_up_krila_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_up_krila.Enter
		st_objasnjenje.Text = Prevedi(520)
	End Sub
	
	Private Sub txt_prep_stakla_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Enter
		st_objasnjenje.Text = Prevedi(267)
	End Sub
	
	Private Sub cmb_id_gume1_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume1.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub cmb_id_gume2_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmb_id_gume2.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_debljina_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_debljina.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_prep_gume1_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume1.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_prep_gume2_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_gume2.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_falc_krila_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_falc_krila.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_sirina_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_sirina.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_vsirina_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_vsirina.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_up_okova_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_up_okova.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_prep_krila_LostFocus()
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_up_krila_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_up_krila.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
	
	Private Sub txt_prep_stakla_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txt_prep_stakla.Leave
		st_objasnjenje.Text = Prevedi(509)
	End Sub
End Class
