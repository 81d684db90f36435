' Fills the form's drop-down lists from the database, then selects values in them: defaults for a
' new record, or the stored values of one SIS_ROLETNE row. Every list is loaded through the shared
' RoletneSet recordset and strSQL string on MainFrame's connection, and each item is a UredjeniPar
' whose Drugi holds a row id. Several lists first get a placeholder item whose Drugi is -1, so a
' -1 id found later selects that placeholder. In edit mode the SIS_ROLETNE row gives ids that are
' matched directly, plus three linked ids whose PRID_DOD_EL rows are read by later queries to pick
' the remaining lists. All lists are filled before any selection, because selection searches the
' loaded items by Drugi.
Option Strict Off
Option Explicit On
Imports ADODB
Imports SourceGrid2
Partial Friend Class sis_roletne
    Inherits LocalizedForm
	
	''' <summary>
	''' Expects id_grp_prof and stanje to be set before the call, and id_sis_roletne as well when
	''' stanje is not sk_novo, since the queries and the branch below read these fields.
	''' </summary>
	Public Sub PopuniISelektuj()
		
		Dim i As Integer
		Dim u As Integer
		' Slots 1 to 3 are addressed by PRID_DOD_EL.VISESTRUKI values in the edit branch; slot 0
		' is never read.
		Dim f_kut_poklopac(3) As Integer
		Dim f_lager(3) As Integer
		Dim id_dod_podele As Integer
		Dim f_mehanizam As Integer
		Dim f_stiropor As Integer
		Dim id_virt_okl As Integer
		Dim id_virt_pod As Integer
		Dim id_virt_kut As Integer
		
		Dim P As UredjeniPar
		Dim Selektovan As Boolean
		
		'šifarnici se uvek pune glavni prvo pa tek onda ostali ako ih ima
		cmb_kut_go.Items.Clear()
		cmb_kut_do.Items.Clear()
		cmb_kut_de.Items.Clear()
		cmb_kut_le.Items.Clear()
		
        ' Rows of the type id returned for "KUTIJA" come back together with rows of the same group
        ' whose ID_TIP_PROF is 2147483647.
        strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("KUTIJA")
		strSQL = strSQL & ") OR ("
        strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )"
		
		' An ADODB recordset cannot be opened while it is already open, so every Open here is
		' paired with a Close before the next query reuses RoletneSet.
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			' The guard skips an empty result; without it the Do...Loop Until body would read
			' fields before EOF is ever tested.
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					' The same row goes into all four lists, so they hold identical ids in
					' identical order; Integer.Parse(CStr(...)) throws if the id field is Null or
					' not an integer.
					cmb_kut_go.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					cmb_kut_do.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					cmb_kut_de.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					cmb_kut_le.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_kut_poklopac.Items.Clear()
		cmb_mehanizam.Items.Clear()
		cmb_stiropor.Items.Clear()
		cmb_oklagija.Items.Clear()
		
		' P is kept in a variable so it can be selected later by reference; unlike the other
		' placeholders it is built from entry 724.
		P = New UredjeniPar(deklaracije.Prevedi(724), -1)
		'prvo selektujemo prazno pa kasnije nešto drugo ako ono postoji
		cmb_stiropor.Items.Add(P)
		' The placeholder is added before the query rows, so index 0 of each of these four lists
		' is the -1 item.
		cmb_kut_poklopac.Items.Add(New UredjeniPar(deklaracije.Prevedi(1025), -1))
		
		
		cmb_mehanizam.Items.Add(New UredjeniPar(deklaracije.Prevedi(1025), -1))
		
		cmb_oklagija.Items.Add(New UredjeniPar(deklaracije.Prevedi(1025), -1))
		
		
		' DOD_PROF rows with NAMENA = 1 fill all four lists after their placeholders.
		strSQL = "SELECT ID_DOD_PROF, NAZIV_DOD_PROF FROM DOD_PROF WHERE ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND NAMENA = 1"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					cmb_kut_poklopac.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					cmb_mehanizam.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					cmb_stiropor.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					cmb_oklagija.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_kut_spojnica.Items.Clear()
		
		' No placeholder is added to cmb_kut_spojnica, so it holds only query rows.
		strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("SPOJNICA_KUTIJE")
		strSQL = strSQL & ") OR ("
        strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					cmb_kut_spojnica.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_lager_kraj.Items.Clear()
		cmb_lager_podela.Items.Clear()
		
		' Both lists get a -1 placeholder at index 0, so the Items.Count checks made further down
		' are always met for them.
		cmb_lager_kraj.Items.Add(New UredjeniPar(deklaracije.Prevedi(1025), -1))
		cmb_lager_podela.Items.Add(New UredjeniPar(deklaracije.Prevedi(1025), -1))
		
		' The same DOD_PROF query as above is run again, this time for the second pair of lists.
		strSQL = "SELECT ID_DOD_PROF, NAZIV_DOD_PROF FROM DOD_PROF WHERE ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND NAMENA = 1"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					cmb_lager_kraj.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					cmb_lager_podela.Items.Add(New UredjeniPar(.Fields("NAZIV_DOD_PROF").Value, Integer.Parse(CStr(.Fields("id_dod_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_p_lamelica.Items.Clear()
		
		strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("P_LAMELICA")
		strSQL = strSQL & ") OR ("
        strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					cmb_p_lamelica.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_lamelica.Items.Clear()
		ComboBox_dr_lamelica.Items.Clear()
		
		' Both lamelica lists get the same rows, so an id found in one is also present in the
		' other.
		strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("LAMELICA")
		strSQL = strSQL & ") OR ("
        strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					cmb_lamelica.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					ComboBox_dr_lamelica.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		cmb_vodjica_kraj.Items.Clear()
		
		strSQL = "SELECT ID_GL_PROF, IME_GL_PROF FROM GL_PROF WHERE ( ID_GRP_PROF = " & id_grp_prof
		' Uses the same query pattern as above, with the type id returned for "1_VODJICA".
		strSQL = strSQL & " AND ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("1_VODJICA")
		strSQL = strSQL & ") OR ("
        strSQL = strSQL & "ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND ID_TIP_PROF = 2147483647 )"
		
		RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With RoletneSet
			If Not .EOF And Not .BOF Then
				.MoveFirst()
				Do 
					
					cmb_vodjica_kraj.Items.Add(New UredjeniPar(.Fields("IME_GL_PROF").Value, Integer.Parse(CStr(.Fields("id_gl_prof").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		
		RoletneSet.Close()
		
		' Radio buttons and the check box get defaults for a new record; the handler is called
		' directly because CheckedChanged fires only when the state actually changes.
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			opt_vodjica_1.Checked = True
			opt_lager_1.Checked = True
			CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Unchecked
			CheckBox_dr_lamelica_CheckedChanged(Nothing, Nothing)
		End If
		
		' Called after the lists are filled and before any value is selected in them.
		popuniListuZaKopiranje()
		'na kraju postavljamo vrednosti
		id_dod_podele = -1
		
		' Slots 1 and 2 start at -1, so when no PRID_DOD_EL row fills them the matching loops
		' below select the -1 placeholder.
		For i = 0 To 2
			f_lager(i) = -1
		Next 
		For i = 0 To 2
			f_kut_poklopac(i) = -1
		Next 
		
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			
			' The four lists were filled together, so one count check covers all of them.
			If cmb_kut_go.Items.Count > 0 Then
				cmb_kut_go.SelectedIndex = 0
				cmb_kut_do.SelectedIndex = 0
				cmb_kut_de.SelectedIndex = 0
				cmb_kut_le.SelectedIndex = 0
			End If
			
			' In these lists index 0 is the placeholder; cmb_stiropor is set through P, which is
			' also its index-0 item.
			If cmb_kut_poklopac.Items.Count > 0 Then
				cmb_kut_poklopac.SelectedIndex = 0
				cmb_mehanizam.SelectedIndex = 0
				cmb_stiropor.SelectedItem = P
			End If
			
			
			If cmb_kut_poklopac.Items.Count > 0 Then
				cmb_lager_kraj.SelectedIndex = 0
				cmb_lager_podela.SelectedIndex = 0
			End If
			
			
			If cmb_kut_spojnica.Items.Count > 0 Then
				cmb_kut_spojnica.SelectedIndex = 0
			End If
			
			If cmb_p_lamelica.Items.Count > 0 Then
				cmb_p_lamelica.SelectedIndex = 0
			End If
			
			If cmb_lamelica.Items.Count > 0 Then
				cmb_lamelica.SelectedIndex = 0
			End If
			
			If cmb_oklagija.Items.Count > 0 Then
				cmb_oklagija.SelectedIndex = 0
			End If
			
			If cmb_vodjica_kraj.Items.Count > 0 Then
				cmb_vodjica_kraj.SelectedIndex = 0
			End If
			
			' Text fields are cleared; the width and formula fields get "0" instead of an empty
			' string.
			txt_naziv.Text = ""
			txt_kut_visina.Text = ""
			txt_sirina_poklopca.Text = ""
			txt_sirina_lager_kraj.Text = "0"
			txt_sirina_lager_podela.Text = "0"
			txt_formula_kom.Text = ""
			txt_formula_sti_mm.Text = "0"
			txt_formula_okl_mm.Text = "0"
			
		Else
			
			' Edit mode: the stored row is looked up by group and id, and its values drive all the
			' selections below.
			strSQL = "SELECT * FROM SIS_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
			strSQL = strSQL & " AND ID_SIS_ROLETNE = " & id_sis_roletne
			
			RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With RoletneSet
				If Not .EOF And Not .BOF Then
					.MoveFirst()
					
					' If several rows matched, the last one's values win; if none did,
					' id_virt_kut, id_virt_pod and id_virt_okl stay 0 and the later queries use 0.
					Do 
						id_virt_kut = Integer.Parse(CStr(.Fields("id_virt_kutije").Value))
						id_virt_pod = Integer.Parse(CStr(.Fields("id_virt_podele").Value))
						id_virt_okl = Integer.Parse(CStr(.Fields("id_virt_oklagije").Value))
						
						txt_naziv.Text = .Fields("IME_SIS_ROLETNE").Value.ToString()
						txt_kut_visina.Text = .Fields("VISINA_KUT").Value.ToString()
						txt_sirina_poklopca.Text = .Fields("SIRINA_POKLOPCA").Value.ToString()
						txt_sirina_lager_kraj.Text = .Fields("SIRINA_JED_POD").Value.ToString()
						txt_sirina_lager_podela.Text = .Fields("SIRINA_DVO_POD").Value.ToString()
						txt_formula_kom.Text = .Fields("FOR_LAMELICA_KOM").Value.ToString()
						txt_max_visina.Text = .Fields("MAKSIMALNA_VISINA").Value.ToString()
						txt_debljina_kutije.Text = .Fields("SIRINA_KUTIJE").Value.ToString()
						
						' Each search selects the item whose Drugi equals the stored id; when
						' nothing matches, the list keeps whatever selection it already had.
						For i = 0 To cmb_kut_go.Items.Count - 1
							If CType(cmb_kut_go.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_KUT_GO").Value)) Then
								Me.cmb_kut_go.SelectedIndex = i
								Exit For
							End If
						Next 
						
						For i = 0 To cmb_kut_do.Items.Count - 1
							If CType(cmb_kut_do.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_KUT_DO").Value)) Then
								Me.cmb_kut_do.SelectedIndex = i
								Exit For
							End If
						Next 
						
						For i = 0 To cmb_kut_de.Items.Count - 1
							If CType(cmb_kut_de.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_KUT_DE").Value)) Then
								Me.cmb_kut_de.SelectedIndex = i
								Exit For
							End If
						Next 
						
						For i = 0 To cmb_kut_le.Items.Count - 1
							If CType(cmb_kut_le.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_KUT_LE").Value)) Then
								Me.cmb_kut_le.SelectedIndex = i
								Exit For
							End If
						Next 
						
						For i = 0 To cmb_kut_spojnica.Items.Count - 1
							If CType(cmb_kut_spojnica.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_SPOJNICE").Value)) Then
								Me.cmb_kut_spojnica.SelectedIndex = i
								Exit For
							End If
						Next 
						
						' Any one nonzero value checks the box, for example DO_GR_VISINE 0,
						' PREKO_GR_VISINE 0 and GR_VISINA 1200.5; all three must be 0 for the else
						' branch.
						If (Integer.Parse(CStr(.Fields("DO_GR_VISINE").Value)) <> 0) Or (Integer.Parse(CStr(.Fields("PREKO_GR_VISINE").Value)) <> 0) Or (Double.Parse(CStr(.Fields("GR_VISINA").Value)) <> 0) Then
							CheckBox_dr_lamelica.CheckState = System.Windows.Forms.CheckState.Checked
							TextBox_gr_visina.Text = .Fields("GR_VISINA").Value.ToString()
							TextBox_kom_do_visine.Text = .Fields("DO_GR_VISINE").Value.ToString()
							TextBox_kom_preko_visine.Text = .Fields("PREKO_GR_VISINE").Value.ToString()
						Else
							' The handler is called explicitly so its effect runs even when the
							' box was already unchecked.
							CheckBox_dr_lamelica.Checked = False
							CheckBox_dr_lamelica_CheckedChanged(Nothing, Nothing)
						End If
						
						
						For i = 0 To cmb_lamelica.Items.Count - 1
							If CType(cmb_lamelica.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_LAMELICE").Value)) Then
								Me.cmb_lamelica.SelectedIndex = i
								Exit For
							End If
						Next 
						
						
						For i = 0 To ComboBox_dr_lamelica.Items.Count - 1
							If CType(ComboBox_dr_lamelica.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_DRUGE_LAMELICE").Value)) Then
								Me.ComboBox_dr_lamelica.SelectedIndex = i
								Exit For
							End If
						Next 
						
						For i = 0 To cmb_p_lamelica.Items.Count - 1
							If CType(cmb_p_lamelica.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_PRVE_LAMELICE").Value)) Then
								Me.cmb_p_lamelica.SelectedIndex = i
								Exit For
							End If
						Next 
						
						
						
						
						For i = 0 To cmb_vodjica_kraj.Items.Count - 1
							If CType(cmb_vodjica_kraj.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_VODJICE_KRAJEVA").Value)) Then
								Me.cmb_vodjica_kraj.SelectedIndex = i
								Exit For
							End If
						Next 
						
						' A value of 1 selects opt_vodjica_2; any other value, including 0,
						' selects opt_vodjica_1.
						If Integer.Parse(CStr(.Fields("DVE_JEDNOSTRANE_VODJICE").Value)) = 1 Then
							opt_vodjica_2.Checked = True
						Else
							opt_vodjica_1.Checked = True
						End If
						
						' The list is searched as it stands, since this method does not fill it
						' itself.
						For i = 0 To cmb_vodjica_podela.Items.Count - 1
							If CType(cmb_vodjica_podela.Items(i), UredjeniPar).Drugi = Integer.Parse(CStr(.Fields("ID_VODJICE_STUBA").Value)) Then
								Me.cmb_vodjica_podela.SelectedIndex = i
								Exit For
							End If
						Next 
						
						' A value of 0 maps to opt_lager_2 and 1 to opt_lager_1; any other value,
						' for example 2, maps to opt_lager_3.
						If Integer.Parse(CStr(.Fields("DVE_JEDNOSTRANE_PODELE").Value)) = 0 Then
							opt_lager_2.Checked = True
						ElseIf Integer.Parse(CStr(.Fields("DVE_JEDNOSTRANE_PODELE").Value)) = 1 Then 
							opt_lager_1.Checked = True
						Else
							opt_lager_3.Checked = True
						End If
						
						.MoveNext()
					Loop Until .EOF
					
				End If
			End With
			
			RoletneSet.Close()
			
			
			'sad pronalazimo vrednosti otvarača i donje lajsne
			strSQL = "SELECT DOD_PROF.ID_DOD_PROF,  PRID_DOD_EL.VISESTRUKI FROM SIS_ROLETNE INNER JOIN "
			strSQL = strSQL & "(DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF "
			strSQL = strSQL & "= PRID_DOD_EL.ID_DOD_EL) ON SIS_ROLETNE.ID_VIRT_KUTIJE = PRID_DOD_EL.ID_GL_PROF "
			strSQL = strSQL & "WHERE (((SIS_ROLETNE.ID_VIRT_KUTIJE) = " & id_virt_kut
			strSQL = strSQL & " ) AND ((DOD_PROF.NAMENA) = 1))  AND PRID_DOD_EL.VISESTRUKI IN (1,2,3)"
			strSQL = strSQL & " AND PRID_DOD_EL.TIP_DOD_EL = 6"
			
			
			RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With RoletneSet
				If Not .EOF And Not .BOF Then
					.MoveFirst()
					Do 
						' Each row fills the slot named by its VISESTRUKI; if two rows share a
						' slot, the later row overwrites it.
						f_kut_poklopac(Integer.Parse(CStr(.Fields("Visestruki").Value))) = Integer.Parse(CStr(.Fields("id_dod_prof").Value))
						.MoveNext()
					Loop Until .EOF
				End If
			End With
			
			RoletneSet.Close()
			
			For i = 0 To cmb_kut_poklopac.Items.Count - 1
				' Slot 1 drives cmb_kut_poklopac; if the slot is still -1, the placeholder at
				' index 0 is chosen.
				If CType(cmb_kut_poklopac.Items(i), UredjeniPar).Drugi = f_kut_poklopac(1) Then
					Me.cmb_kut_poklopac.SelectedIndex = i
					Exit For
				End If
			Next 
			
			'da li lager podela
			For i = 0 To cmb_lager_kraj.Items.Count - 1
				' Slot 2 drives cmb_lager_kraj. For example, a row with VISESTRUKI 2 and id 15
				' selects the item whose Drugi is 15.
				If CType(cmb_lager_kraj.Items(i), UredjeniPar).Drugi = f_kut_poklopac(2) Then
					Me.cmb_lager_kraj.SelectedIndex = i
					Exit For
				End If
			Next 
			
			'sad otvarač
			strSQL = "SELECT DOD_PROF.ID_DOD_PROF, PRID_DOD_EL.FORMULA, PRID_DOD_EL.VISESTRUKI FROM SIS_ROLETNE INNER JOIN "
			strSQL = strSQL & "(DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF "
			strSQL = strSQL & "= PRID_DOD_EL.ID_DOD_EL) ON SIS_ROLETNE.ID_VIRT_PODELE = PRID_DOD_EL.ID_GL_PROF "
			strSQL = strSQL & "WHERE (((SIS_ROLETNE.ID_VIRT_PODELE) = " & id_virt_pod
			strSQL = strSQL & " ) AND ((DOD_PROF.NAMENA) = 1))"
			strSQL = strSQL & " AND PRID_DOD_EL.TIP_DOD_EL = 6"
			
			
			RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With RoletneSet
				If Not .EOF And Not .BOF Then
					.MoveFirst()
					Do 
						id_dod_podele = Integer.Parse(CStr(.Fields("id_dod_prof").Value))
						
						.MoveNext()
					Loop Until .EOF
					
				End If
			End With
			
			RoletneSet.Close()
			
			For i = 0 To cmb_lager_podela.Items.Count - 1
				If CType(cmb_lager_podela.Items(i), UredjeniPar).Drugi = id_dod_podele Then
					Me.cmb_lager_podela.SelectedIndex = i
					Exit For
				End If
			Next 
			
			
			' With opt_lager_3 checked, any match found above is replaced by index 0, the
			' placeholder.
			If opt_lager_3.Checked And cmb_lager_podela.Items.Count > 0 Then
				cmb_lager_podela.SelectedIndex = 0
			End If
			
			'sad otvarač
			strSQL = "SELECT DOD_PROF.ID_DOD_PROF, PRID_DOD_EL.FORMULA, PRID_DOD_EL.VISESTRUKI FROM SIS_ROLETNE INNER JOIN "
			strSQL = strSQL & "(DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF "
			strSQL = strSQL & "= PRID_DOD_EL.ID_DOD_EL) ON SIS_ROLETNE.ID_VIRT_OKLAGIJE = PRID_DOD_EL.ID_GL_PROF "
			strSQL = strSQL & "WHERE (((SIS_ROLETNE.ID_VIRT_OKLAGIJE) = " & id_virt_okl
			strSQL = strSQL & " ) AND ((DOD_PROF.NAMENA) = 1)) AND PRID_DOD_EL.VISESTRUKI IN (1,2,3) "
			strSQL = strSQL & " AND PRID_DOD_EL.TIP_DOD_EL = 6"
			strSQL = strSQL & " ORDER BY PRID_DOD_EL.VISESTRUKI"
			
			RoletneSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With RoletneSet
				If Not .EOF And Not .BOF Then
					.MoveFirst()
					Do 
						' A row's formula goes to txt_formula_okl_mm when VISESTRUKI is 1 and to
						' txt_formula_sti_mm when it is 3; slot 2 stores only the id.
						f_lager(Integer.Parse(CStr(.Fields("Visestruki").Value))) = Integer.Parse(CStr(.Fields("id_dod_prof").Value))
						
						If Integer.Parse(CStr(.Fields("Visestruki").Value)) = 1 Then
							txt_formula_okl_mm.Text = .Fields("Formula").Value.ToString()
						End If
						
						If Integer.Parse(CStr(.Fields("Visestruki").Value)) = 3 Then
							txt_formula_sti_mm.Text = .Fields("Formula").Value.ToString()
						End If
						
						.MoveNext()
					Loop Until .EOF
				End If
			End With
			
			RoletneSet.Close()
			
			
			For i = 0 To cmb_oklagija.Items.Count - 1
				' When slot 1 is still -1, the placeholder is selected and the formula text is
				' forced to "0", replacing any text set earlier.
				If CType(cmb_oklagija.Items(i), UredjeniPar).Drugi = f_lager(1) Then
					Me.cmb_oklagija.SelectedIndex = i
					If f_lager(1) = -1 Then
						txt_formula_okl_mm.Text = "0"
					End If
					Exit For
				End If
			Next 
			
			
			
			
			
			'sad stiropor
			For i = 0 To cmb_mehanizam.Items.Count - 1
				' cmb_mehanizam is chosen from slot 2 of f_lager, not from f_kut_poklopac.
				If CType(cmb_mehanizam.Items(i), UredjeniPar).Drugi = f_lager(2) Then
					Me.cmb_mehanizam.SelectedIndex = i
					
					Exit For
				End If
			Next 
			
			' Selektovan stays True only when no cmb_stiropor item matches slot 3; in that case P
			' is selected below.
			Selektovan = True
			
			For i = 0 To cmb_stiropor.Items.Count - 1
				If CType(cmb_stiropor.Items(i), UredjeniPar).Drugi = f_lager(3) Then
					Me.cmb_stiropor.SelectedIndex = i
					Selektovan = False
					Exit For
				End If
			Next 
			
			'ako prazno je to bez stiropora ne pise priroda
			If Selektovan Then
				cmb_stiropor.SelectedItem = P
			End If
			
		End If
	End Sub
End Class
