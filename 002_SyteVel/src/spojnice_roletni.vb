' Creates or edits one GL_PROF row whose type comes from VratiTipProfilaLong("SPOJNICA_KUTIJE"),
' placed in a group picked from GRP_PROF. The constructor that takes ids sets the mode: -1 means
' new and any other id means edit. Load then fills the group combo and, when editing, the text
' boxes from the stored row. Saving a new profile runs inside one transaction: it looks up the
' highest id, inserts the profile, then copies the group's colours with zero price, and rolls back
' when the connection reports errors. Saving an edit issues a single UPDATE.
Option Strict Off
Option Explicit On

Imports ADODB

Friend Class spojnice_roletni
	Inherits LocalizedForm
	Dim strSQL As String
	Dim unos As String
	
	Dim komandaCom As ADODB.Command
	''' <summary>
	''' Reused for every query in the form, so it has to be closed before the next Open.
	''' </summary>
	Dim SpojniceSet As ADODB.Recordset
	Dim GumeRamovaSet As ADODB.Recordset
	Dim ListaSet As ADODB.Recordset
	
	''' <summary>
	''' Only PromeniStanje changes this, so after the Boolean constructor it stays undefined, and
	''' btn_promeni then takes the update branch because the value is not sk_novo.
	''' </summary>
	Dim stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
	
	''' <summary>
	''' Filled from the stored row in popunikontrole, but the save paths write the type from
	''' VratiTipProfilaLong instead.
	''' </summary>
	Public id_tip_prof As Integer
	Public id_grp_prof As Integer
	Public id_gl_prof As Integer
    ''' <summary>
    ''' When False, Load returns at once, skipping localization, form registration and filling of
    ''' the controls.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' Sets neither the ids nor the mode, so stanje keeps its initial value.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)

        komandaCom = New ADODB.Command
        SpojniceSet = New ADODB.Recordset
        GumeRamovaSet = New ADODB.Recordset
        ListaSet = New ADODB.Recordset

        InitializeComponent()

        Me.loadForm = loadForm

    End Sub

    Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)

        komandaCom = New ADODB.Command
        SpojniceSet = New ADODB.Recordset
        GumeRamovaSet = New ADODB.Recordset
        ListaSet = New ADODB.Recordset

        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof

		' An id of -1 means no row exists yet, so the form opens in add mode.
		If id_gl_prof = -1 Then
			Me.PromeniStanje(deklaracije.StanjeKontrole.sk_novo)
		Else
			Me.PromeniStanje(deklaracije.StanjeKontrole.sk_promena)
		End If

    End Sub
	
	
	''' <summary>
	''' Joining needs an existing id_gl_prof, so the button stays off while a new profile is being
	''' added.
	''' </summary>
	Public Sub  PromeniStanje(ByRef novoStanje As deklaracije.StanjeKontrole)
		
		stanje = novoStanje
		
		If novoStanje = deklaracije.StanjeKontrole.sk_novo Then
			btnPridruzivanje.Enabled = False
		Else
			btnPridruzivanje.Enabled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Lists all groups, selects the one matching id_grp_prof, and in edit mode loads the profile
	''' row by id_gl_prof.
	''' </summary>
	Public Sub  popunikontrole()
		
		cmb_grp_prof.Items.Clear()
		txt_formula.Text = ""
		
		strSQL = "SELECT * FROM GRP_PROF"
		SpojniceSet.Open(strSQL, MainFrame.DefInstance.conn)
		Dim i As Integer
		With SpojniceSet
			If (Not .BOF And Not .EOF) Then
				
				.MoveFirst()
				Do 
					unos = .Fields("IME_GRP_PROF").Value.ToString
                    ' Drugi carries the group id, which the selection loop below and both save
                    ' paths read back.
                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
				Loop Until .EOF
				
			End If
		End With
		SpojniceSet.Close()
		
		
		For i = 0 To cmb_grp_prof.Items.Count - 1
			' Nothing stops the loop early, so the last match wins; with no match SelectedIndex
			' stays -1. Setting it raises SelectedIndexChanged, which writes the same id back.
			If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then cmb_grp_prof.SelectedIndex = i
		Next 		
		
		If stanje = deklaracije.StanjeKontrole.sk_promena Then
			strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
			SpojniceSet.Open(strSQL, MainFrame.DefInstance.conn)
			With SpojniceSet
				If (Not .BOF And Not .EOF) Then
					
					.MoveFirst()                   
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
                    txt_formula.Text = .Fields("NA").Value.ToString
                    id_tip_prof = .Fields("id_tip_prof").Value.ToString
					' In edit mode the group cannot be changed, so the UPDATE keeps the loaded
					' group.
					cmb_grp_prof.Enabled = False
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString

                End If
			End With
			SpojniceSet.Close()
		End If
		
	End Sub
	
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
		
		' Undoes the Add made in Load before the form closes.
		MainFrame.VB7Forms.Forms.Remove(Me)      
		Me.Close()
		
	End Sub

    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        Dim id_novogProfila As Integer
        Dim id_oj_prof As Integer
		
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			' ProveraFormule must accept the text, and a group must be chosen, before anything is
			' written.
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_formula.Text = "" Or deklaracije.ProveraFormule(txt_formula.Text) = False Or cmb_grp_prof.SelectedItem Is Nothing Then
				MsgBox(deklaracije.Prevedi(256))
			Else
				If MsgBox(deklaracije.Prevedi(757), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					
					'Dodavanje glavnog profila     
					
					MainFrame.DefInstance.conn.Errors.Clear()
					' One transaction covers the id lookup, the profile insert and the colour
					' copy, so a failure in any of them rolls back all three.
					MainFrame.DefInstance.conn.BeginTrans()
					
					id_novogProfila = 0
					
					' Descending order puts the largest id first; the new id is that plus one. For
					' example, a maximum of 41 gives 42, and an empty table leaves 0, giving 1.
					strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
					SpojniceSet.Open(strSQL, MainFrame.DefInstance.conn)
					
					With SpojniceSet
						If (Not .BOF And Not .EOF) Then                        
							.MoveFirst()
						    id_novogProfila = Integer.Parse(.Fields("id_gl_prof").Value)                                       
						End If
					End With
					
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						MainFrame.DefInstance.conn.RollbackTrans()
					Else
						SpojniceSet.Close()
						
						' The values are positional, so they must match the GL_PROF column order
						' exactly; adding a column to the table means editing this list.
						strSQL = "INSERT INTO GL_PROF VALUES (" & id_novogProfila + 1 & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
						strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                        strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
						strSQL = strSQL & "', 0" ' CENA_KG
						strSQL = strSQL & ", 0" ' SIRINA KORAK
						strSQL = strSQL & ", 0" ' VISINA KORAK
						
                        strSQL = strSQL & ", 0" ' PROS MIN CENA

						strSQL = strSQL & ", 0, 0, '" & Replace(txt_formula.Text, "'", "''") & "','','',''" ' AKTIVAN, KOEF MNOZ, NA, MIN NA, MAX NA, ROLETNE
                        strSQL = strSQL & ", 0" ' KARNIS
                        strSQL = strSQL & ", 0" ' PANEL
                        strSQL = strSQL & ", 0" ' POTKONSTRUKCIJA
                        strSQL = strSQL & ", 0" ' pvc_zaptivka1
						
						strSQL = strSQL & ", 0, 0, " & deklaracije.VratiTipProfilaLong("SPOJNICA_KUTIJE") & ", 0, 0" ' ID_ROL_ETUI, VISINA_ETUIA, VRSTA_ROLETE , UKUPNO, ID_TIP_PROF
						strSQL = strSQL & " ,'" & Replace(txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0 )" ' PUTANJA SLIKE, FORMULA_ZA_ZAPTIVKU, PREKL, PREKL_FORM, KOEF_OTV koef_sirine_kasete                        
						
						komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
						komandaCom.CommandText = strSQL
						komandaCom.Execute()
						
						If MainFrame.DefInstance.conn.Errors.Count > 0 Then
							MainFrame.DefInstance.conn.RollbackTrans()
						Else

							' dodavanje cene profila prvog ogledala
							id_oj_prof = 0

                            ' dodavanje boja sa nultom cenom
                            strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"

							' Takes the lowest ID_OJ_PROF of id_grp_prof, which the combo handler
							' keeps in step; if the group has none, 0 is used.
							SpojniceSet.Open(strSQL, MainFrame.DefInstance.conn)
							With SpojniceSet
								If (Not .BOF And Not .EOF) Then
									
									.MoveFirst()
								    id_oj_prof = Integer.Parse(.Fields("id_oj_prof").Value)

								End If
							End With
							SpojniceSet.Close()


                            strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                            strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                            strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                            strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                            ' INSERT…SELECT adds one row per colour of the selected group, priced
                            ' 0. It sets 6000 as the first width and height bound and 0 for the
                            ' others, with every bound pointing at id_oj_prof.
                            strSQL = strSQL & "SELECT " & id_novogProfila + 1 & ", ID_BOJE, 0,"
                            strSQL = strSQL & "6000," & id_oj_prof
                            strSQL = strSQL & ",0, " & id_oj_prof
                            strSQL = strSQL & ",0, " & id_oj_prof
                            strSQL = strSQL & ",6000," & id_oj_prof
                            strSQL = strSQL & ",0," & id_oj_prof
                            strSQL = strSQL & ",0," & id_oj_prof
                            strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi


							komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
							komandaCom.CommandText = strSQL
							komandaCom.Execute()
							
							If MainFrame.DefInstance.conn.Errors.Count > 0 Then
								MainFrame.DefInstance.conn.RollbackTrans()
							Else
								
								' Commits only after both inserts leave the error list empty. It
								' then refreshes the combo on OpenPro and writes a lock file with
								' code 0 for an addition.
								MainFrame.DefInstance.conn.CommitTrans()
								
								MainFrame.DefInstance.OpenPro.SelektujKombo()
								
								Dim opis As String
								opis = deklaracije.Prevedi(758) & " " & txt_naziv.Text & " - " & txt_sifra.Text
								deklaracije.NapraviLockFajl(0, opis)
								
								MainFrame.VB7Forms.Forms.Remove(Me)      
								Me.Close()
								
							End If
						End If
					End If
					
				End If
			End If
		Else
			' Promena postojeceg glavnog profila
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_formula.Text = "" Or deklaracije.ProveraFormule(txt_formula.Text) = False Then
				MsgBox(deklaracije.Prevedi(256))
			Else
				If MsgBox(deklaracije.Prevedi(759), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					' Runs without a transaction and sets the type id again from
					' VratiTipProfilaLong.
					strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
					strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
					strSQL = strSQL & "', NA = '" & Replace(txt_formula.Text, "'", "''")
                    strSQL = strSQL & "', ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("SPOJNICA_KUTIJE")
                    strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                    strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof
					
					komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
					komandaCom.CommandText = strSQL
					komandaCom.Execute()
					
					MainFrame.DefInstance.OpenPro.SelektujKombo()
					
					Dim opis As String
                    opis = deklaracije.Prevedi(758) & " " & txt_naziv.Text & " - " & txt_sifra.Text
					' Code 1 marks a change, against 0 for an addition.
					deklaracije.NapraviLockFajl(1, opis)
					
					MainFrame.VB7Forms.Forms.Remove(Me)          
					Me.Close()
					
				End If
			End If
        End If
        
    End Sub

    Private Sub btnPridruzivanje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPridruzivanje.Click
        ' Passes the current group, profile id and name to the joining dialog, shown modally and
        ' disposed after it closes.
        Dim frm As New prid_dod_prof(id_grp_prof, id_gl_prof, txt_naziv.Text)

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged

        ' Clearing the combo gives index -1, which would make SelectedItem Nothing.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Keeps id_grp_prof current for the OJ_PROF lookup during an add.
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

    End Sub
	
	
    Private Sub spojnice_roletni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' zbog trouble shootera (kada je dodavanje pozvano direktno)
        If Not loadForm Then
            Exit Sub
        End If

        ' Localization uses the current mode, so it runs before the controls are filled.
        ApplyLocalization(Me.stanje)
		MainFrame.VB7Forms.Forms.Add(Me)
        popunikontrole()

        txt_naziv.Focus()
        txt_naziv.SelectAll()

    End Sub
	
    Private Sub txt_formula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula.KeyPress
		
		' Ctrl+L arrives as character 12 and opens the formula legend for this box.
		Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(Me.txt_formula)
		End If
		' A character code of 0 is swallowed so it does not reach the text box.
		If KeyAscii = 0 Then
			e.Handled = True
		End If
		
	End Sub 

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click

        ' The picker starts from the current path; the path changes only when the dialog returns
        ' OK.
        Dim frm As New SlikeElemenata(Me.txt_putanjaSlike.Text, 0)

        If frm.ShowDialog(MainFrame.DefInstance) = Windows.Forms.DialogResult.OK Then
            Me.txt_putanjaSlike.Text = frm.IzabranaSlika
        End If

    End Sub
End Class
