' Switches the form's edit state and copies data from an existing construction. The copy handler
' temporarily takes the selected list item's id and, for a new record, also loads its profile
' group. It then calls KomboGrupeProfila under the change state, clears the name, and restores the
' saved state and id.
Imports ADODB
Imports OPP3CustomControls
Imports BindingCollection
Imports VB = Microsoft.VisualBasic

Partial Friend Class sis_roletne
	Inherits LocalizedForm
	
	Public Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)
		Me.btn_kopiraj.Enabled = False
		stanje = novoStanje
		' Only a new record keeps btn_opreme disabled.
		If novoStanje = StanjeKontrole.sk_novo Then
			Me.btn_opreme.Enabled = False
		Else
			Me.btn_opreme.Enabled = True
		End If
	End Sub
	
	
	Private Sub btn_kopiraj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiraj.Click
		Dim t_stanje As StanjeKontrole
		Dim privremen_id_sis_roletne As Integer
		
		privremen_id_sis_roletne = id_sis_roletne
		t_stanje = stanje
		' The pair's Drugi value is the source record id. It overwrites id_sis_roletne only until
		' the restore at the end.
		id_sis_roletne = CType(lst_konstrukcije.SelectedItem, UredjeniPar).Drugi
		
		If stanje = StanjeKontrole.sk_novo Then
			strSQL = "SELECT ID_GRP_PROF FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE = " & CType(lst_konstrukcije.SelectedItem, UredjeniPar).Drugi
			
			RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
			With RoletneSet
				If Not .EOF And Not .BOF Then
					.MoveFirst()
					id_grp_prof = Integer.Parse(CStr(.Fields("id_grp_prof").Value))
				End If
			End With
			RoletneSet.Close()
			
		End If
		' KomboGrupeProfila always runs under sk_promena, whatever the real state was.
		stanje = StanjeKontrole.sk_promena
		Call KomboGrupeProfila()
		txt_naziv.Text = ""
		
		stanje = t_stanje
		id_sis_roletne = privremen_id_sis_roletne
		Me.btn_kopiraj.Enabled = False
	End Sub
	
	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
		' The form is removed from the shared forms collection before closing.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub
	
End Class
