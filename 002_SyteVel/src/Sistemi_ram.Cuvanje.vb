' Saves a frame system to the database and prepares the form that edits it. When the user
' confirms, the save handler either inserts a new SIS_RAM row or updates the row identified by
' id_sis_rama. It then rewrites the RAMOVI_STAKLA and IZVODJENJA_SISTEMA link rows from the
' selected list items, all in one transaction on the shared MainFrame connection. Which path runs
' depends on stanje, and strSQL, SistemiSet and komandaCom are class-level objects reused by every
' statement. Load must fill the combos first, because the save validation treats index 0 of each
' corner and post combo as the blank entry Load adds there.
Option Strict Off
Option Explicit On
Imports OPP3CustomControls
Partial Friend Class Sistemi_ram
	Inherits LocalizedForm
	
	''' <summary>
	''' Validates the inputs, asks for confirmation, then writes the system and its link rows. After
	''' a successful commit it refreshes the caller, writes a lock file and closes the form. A
	''' rollback leaves the form open with no message.
	''' </summary>
	Private Sub cmb_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_promeni.Click
		Dim pomID_sis_ram, ptmb As Integer
		Dim pomA As Short
		Dim pomS As String
		
		
		' Only sk_novo inserts. Every other value of stanje is handled as an update of the row
		' with id_sis_rama.
		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			
			' Rejects the save if any of these is true: the name is empty, cmb_gore is disabled, a
			' profile combo has no selection (index below 0), or any of the twelve corner or post
			' combos sits on index 0. Index 0 is the blank item with value -1 that Load puts first
			' in each of those combos. Or does not short-circuit, so every condition is evaluated.
			If txt_naziv.Text = "" Or Not cmb_gore.Enabled Or cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or cmb_stub.SelectedIndex < 0 Or cmb_precka.SelectedIndex < 0 Or go_le.SelectedIndex = 0 Or go_de.SelectedIndex = 0 Or do_le.SelectedIndex = 0 Or do_de.SelectedIndex = 0 Or le_go.SelectedIndex = 0 Or le_do.SelectedIndex = 0 Or de_go.SelectedIndex = 0 Or de_do.SelectedIndex = 0 Or st_go.SelectedIndex = 0 Or st_do.SelectedIndex = 0 Or pr_le.SelectedIndex = 0 Or pr_de.SelectedIndex = 0 Then
                ' Shows text 256 and returns before any database work is started.
                MsgBox(deklaracije.Prevedi(256))
                Exit Sub
            End If
			' Cancel skips everything, so nothing is written and the form stays open.
			If MsgBox(deklaracije.Prevedi(750), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
				
				' Clearing the Errors collection first means every later Errors.Count check only
				' sees failures from statements in this transaction.
				MainFrame.DefInstance.conn.Errors.Clear()
				MainFrame.DefInstance.conn.BeginTrans()
				
				'--------Insert u Sistemi ram------------------------------
				pomID_sis_ram = 0
				
				' The new id is the highest existing ID_SIS_RAM plus one. Sorting descending puts
				' that maximum in the first record; for example, a top id of 41 gives 42. An empty
				' table leaves pomID_sis_ram at 0, so the first system gets id 1.
				strSQL = "SELECT * FROM SIS_RAM " & "ORDER BY ID_SIS_RAM DESC"
				
				SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
				
				With SistemiSet
					' BOF and EOF are both true on an empty result, and MoveFirst would fail
					' there.
					If Not .BOF And Not .EOF Then
						.MoveFirst()
						pomID_sis_ram = Integer.Parse(CStr(.Fields("ID_SIS_RAM").Value))
					End If
				End With
				
				' The recordset is closed so that SistemiSet can be opened again on a later save.
				SistemiSet.Close()
				
				'-------Insert
				strSQL = "INSERT INTO SIS_RAM " & "VALUES (" & CStr(pomID_sis_ram + 1) & ", " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
				
				' The INSERT has no column list, so the values must follow the table's column
				' order: id, group profile, name, the six profiles, the eight corner values, then
				' the four post values. Single quotes in the name are doubled so they stay inside
				' the SQL string literal.
				strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''") & "'" & ", " & CStr(CType(cmb_gore.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_dole.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_levo.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_desno.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_stub.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_precka.SelectedItem, UredjeniPar).Drugi)
				
				
				' In this INSERT the corner values go in the order do_le, do_de, go_le, go_de,
				' le_do, le_go, de_do, de_go. That is not the order used by the UPDATE below,
				' which names its columns. Reordering these lines writes the values into the wrong
				' columns.
				strSQL = strSQL & ", " & CStr(CType(do_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(do_de.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(go_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(go_de.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", " & CStr(CType(le_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(le_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(de_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(de_go.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", " & CStr(CType(st_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(st_go.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", " & CStr(CType(pr_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(pr_de.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ")"
				
				' The same command object runs every statement in this method. Its connection and
				' text are set again before each Execute.
				komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
				komandaCom.CommandText = strSQL
				komandaCom.Execute()
				

				' If the SIS_RAM row failed, no link rows are attempted and the whole transaction
				' is undone.
				If MainFrame.DefInstance.conn.Errors.Count > 0 Then
					MainFrame.DefInstance.conn.RollbackTrans()
				Else
					
					'--------Insert u RAMOVI_STAKLA------------------------------
					For ptmb = 0 To lst_stakla.Items.Count - 1
						
						' Only highlighted items produce rows. Each row pairs the new system id
						' with the item's Drugi value, and with nothing selected no glass rows are
						' written.
						If lst_stakla.GetSelected(ptmb) = True Then
							
							strSQL = "INSERT INTO RAMOVI_STAKLA " & "VALUES (" & CStr(pomID_sis_ram + 1)
							
                            strSQL = strSQL & ", " & CType(lst_stakla.Items.Item(ptmb), UredjeniPar).Drugi & " )"
							'------Insert
							komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
							komandaCom.CommandText = strSQL
							komandaCom.Execute()
							
                            ' One failed link insert rolls back the SIS_RAM insert too, and the
                            ' method leaves with the form still open.
                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                Exit Sub
                            End If
							
							
						End If
					Next ptmb
					
					'--------Insert u Izvodjenja--sistema-----------------------------------------------------'
					For ptmb = 0 To lst_izvodjenja.Items.Count - 1
						If lst_izvodjenja.GetSelected(ptmb) = True Then
                            ' Each row is (execution id, system id, 0). The trailing 0 is the
                            ' TIP_SISTEMA value that the edit branch uses to find and delete these
                            ' rows again.
                            strSQL = "INSERT INTO IZVODJENJA_SISTEMA " & "VALUES (" & CType(lst_izvodjenja.Items.Item(ptmb), UredjeniPar).Drugi
							strSQL = strSQL & ", " & CStr(pomID_sis_ram + 1) & ",0 )"
							komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
							komandaCom.CommandText = strSQL
							komandaCom.Execute()
							If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                Exit Sub
                            End If
						End If
					Next ptmb
					
					' Commit happens only after every insert reported no error. The refresh and
					' lock file that follow therefore only ever reflect saved data.
					MainFrame.DefInstance.conn.CommitTrans()
					MainFrame.DefInstance.OpenPro.SelektujKombo()
					' The flag passed to NapraviLockFajl is 0 after an insert and 1 after an
					' update. The message passed with it is text 228 followed by the system name.
					pomA = 0
					pomS = deklaracije.Prevedi(228) & txt_naziv.Text
					deklaracije.NapraviLockFajl(pomA, pomS)
                    ' The form is unregistered from VB7Forms, where Load added it, before it
                    ' closes. The close button does the same.
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
					
				End If
			End If
			
		Else
			
			' Edit mode uses exactly the same validation as insert mode, so both paths accept the
			' same inputs.
			If txt_naziv.Text = "" Or Not cmb_gore.Enabled Or cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or cmb_stub.SelectedIndex < 0 Or cmb_precka.SelectedIndex < 0 Or go_le.SelectedIndex = 0 Or go_de.SelectedIndex = 0 Or do_le.SelectedIndex = 0 Or do_de.SelectedIndex = 0 Or le_go.SelectedIndex = 0 Or le_do.SelectedIndex = 0 Or de_go.SelectedIndex = 0 Or de_do.SelectedIndex = 0 Or st_go.SelectedIndex = 0 Or st_do.SelectedIndex = 0 Or pr_le.SelectedIndex = 0 Or pr_de.SelectedIndex = 0 Then
                MsgBox(deklaracije.Prevedi(256))
                Exit Sub
            End If
			
			
			
			If MsgBox(deklaracije.Prevedi(751), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then ' pitanje za snimi promene?
				
				MainFrame.DefInstance.conn.Errors.Clear()
				
				MainFrame.DefInstance.conn.BeginTrans()
				
				' The UPDATE names each column, so the order of these lines does not matter here.
				' The group profile and the id are not changed, and the name gets the same quote
				' doubling as the insert.
				strSQL = "UPDATE SIS_RAM SET" & " IME_SIS_RAM = '" & Replace(txt_naziv.Text, "'", "''") & "'" & ", PROF_GO = " & CStr(CType(cmb_gore.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", PROF_DO = " & CStr(CType(cmb_dole.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", PROF_LE = " & CStr(CType(cmb_levo.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", PROF_DE = " & CStr(CType(cmb_desno.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", PROF_ST = " & CStr(CType(cmb_stub.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", PROF_PR = " & CStr(CType(cmb_precka.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", POV_GO_LE = " & CStr(CType(go_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_GO_DE = " & CStr(CType(go_de.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_DO_LE = " & CStr(CType(do_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_DO_DE = " & CStr(CType(do_de.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", POV_LE_GO = " & CStr(CType(le_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_LE_DO = " & CStr(CType(le_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_DE_GO = " & CStr(CType(de_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_DE_DO = " & CStr(CType(de_do.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", POV_ST_GO = " & CStr(CType(st_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_ST_DO = " & CStr(CType(st_do.SelectedItem, UredjeniPar).Drugi)
				
				strSQL = strSQL & ", POV_PR_LE = " & CStr(CType(pr_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", POV_PR_DE = " & CStr(CType(pr_de.SelectedItem, UredjeniPar).Drugi)
				
				' id_sis_rama must already hold the id of the system being edited; this method
				' never sets it.
				strSQL = strSQL & " WHERE ID_SIS_RAM = " & CStr(id_sis_rama)
				
				'------Update
				komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
				komandaCom.CommandText = strSQL
				komandaCom.Execute()
				
				If MainFrame.DefInstance.conn.Errors.Count > 0 Then
					MainFrame.DefInstance.conn.RollbackTrans()
				Else
					
					'-------Brisanje staklopaketa
					strSQL = "DELETE FROM RAMOVI_STAKLA WHERE ID_SIS_RAM = " & CStr(id_sis_rama)
					' Glass links are replaced rather than compared: every existing link is
					' deleted and then the selected items are inserted again. An item the user
					' deselected therefore disappears from the table.
					komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
					komandaCom.CommandText = strSQL
					komandaCom.Execute()
					
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                    Else
                        
                        '--------Insert u RAMOVI_STAKLA------------------------------
                        For ptmb = 0 To lst_stakla.Items.Count - 1
                            If lst_stakla.GetSelected(ptmb) = True Then
                                ' The reinserted rows reuse the existing id_sis_rama, so the
                                ' system keeps its identity across edits.
                                strSQL = "INSERT INTO RAMOVI_STAKLA " & "VALUES (" & CStr(id_sis_rama)
                                strSQL = strSQL & ", " & CType(lst_stakla.Items.Item(ptmb), UredjeniPar).Drugi & " )"
                                '------Insert
                                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                                komandaCom.CommandText = strSQL
                                komandaCom.Execute()
                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                    MainFrame.DefInstance.conn.RollbackTrans()
                                    Exit Sub
                                End If
                            End If
                        Next ptmb

                        'delete izvodjena sistema
                        strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & CStr(id_sis_rama)
                        ' Only rows with TIP_SISTEMA = 0, the type written by this form, are
                        ' removed. Rows with other types and the same ID_SISTEMA are kept.
                        strSQL = strSQL & " AND TIP_SISTEMA = 0"
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                        Else

                            '--------Insert u Izvodjenja--sistema
                            For ptmb = 0 To lst_izvodjenja.Items.Count - 1
                                If lst_izvodjenja.GetSelected(ptmb) = True Then
                                    strSQL = "INSERT INTO IZVODJENJA_SISTEMA " & "VALUES (" & CType(lst_izvodjenja.Items.Item(ptmb), UredjeniPar).Drugi
                                    strSQL = strSQL & ", " & CStr(id_sis_rama) & ",0 )"
                                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                                    komandaCom.CommandText = strSQL
                                    komandaCom.Execute()
                                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                        MainFrame.DefInstance.conn.RollbackTrans()
                                        Exit Sub
                                    End If
                                End If
                            Next ptmb
                            ' As in the insert path, commit is reached only after the update, both
                            ' deletes and all reinserts succeeded.
                            MainFrame.DefInstance.conn.CommitTrans()
                            pomA = 1
                            pomS = deklaracije.Prevedi(228) & txt_naziv.Text
                            deklaracije.NapraviLockFajl(pomA, pomS)

                            ' Here the lock file is written before the caller is refreshed, while
                            ' the insert path does the reverse. Both happen only after the commit.
                            MainFrame.DefInstance.OpenPro.SelektujKombo()

                            MainFrame.VB7Forms.Forms.Remove(Me)
                            Me.Close()
                        End If
                    End If
                End If
			End If
		End If
			
		
	End Sub
	
	''' <summary>
	''' With the automatic-profile checkbox ticked, a new post profile first drives the automatic
	''' profile selection, passing the combo as sender. The executions list is refilled in either
	''' case.
	''' </summary>
	Private Sub cmb_stub_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_stub.SelectedIndexChanged
		If XCheckBox_profili.Checked Then AutomatskaSelekcijaProfila(eventSender)
		PopuniListuIzvodjenja()
	End Sub
	
	''' <summary>
	''' Closes without saving anything and unregisters the form the same way a successful save does.
	''' </summary>
	Private Sub cmb_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_zatvori.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
	End Sub
	
	Private Sub Sistemi_ram_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' When loadForm is false the handler returns at once. The form is then neither localized
		' nor registered, and its combos stay empty.
		If Not loadForm Then Return
        ApplyLocalization(CInt(stanje))
		MainFrame.VB7Forms.Forms.Add(Me)
		
		' combo_list gathers the six profile combos. Code that loops over them by index depends on
		' this order: top, bottom, left, right, post, transom.
		combo_list(0) = cmb_gore
		combo_list(1) = cmb_dole
		combo_list(2) = cmb_levo
		combo_list(3) = cmb_desno
		combo_list(4) = cmb_stub
		combo_list(5) = cmb_precka
		
		' The eight corner combos are stored in this fixed index order. Code that reads
		' combo_list_ramovi by index relies on it.
		combo_list_ramovi(0) = go_le
		combo_list_ramovi(1) = le_go
		combo_list_ramovi(2) = le_do
		combo_list_ramovi(3) = do_le
		combo_list_ramovi(4) = do_de
		combo_list_ramovi(5) = de_do
		combo_list_ramovi(6) = de_go
		combo_list_ramovi(7) = go_de
		
		combo_list_precke(0) = st_go
		combo_list_precke(1) = st_do
		combo_list_precke(2) = pr_le
		combo_list_precke(3) = pr_de
		Dim i As Integer
		
		
		' Every row of polozaji gets 1 in column 0. Rows 0, 3, 4 and 7 get 2 then 3 in columns 1
		' and 2; these are the indexes holding go_le, do_le, do_de and go_de in combo_list_ramovi.
		' The other rows get 3 then 2, so row 1 becomes (1, 3, 2).
		For i = 0 To 7
			polozaji(i, 0) = 1
			If i = 0 Or i = 3 Or i = 4 Or i = 7 Then
				polozaji(i, 1) = 2
				polozaji(i, 2) = 3
			Else
				polozaji(i, 1) = 3
				polozaji(i, 2) = 2
			End If
		Next i
		
		
		' The column headers are localized through Prevedi. Only the width differs between
		' columns: the name column is widest and the last two are narrower.
		lst_sis.Columns.Add(deklaracije.Prevedi(228), 220, HorizontalAlignment.Left)
		lst_sis.Columns.Add(deklaracije.Prevedi(893), 80, HorizontalAlignment.Left)
		lst_sis.Columns.Add(deklaracije.Prevedi(894), 80, HorizontalAlignment.Left)
		lst_sis.Columns.Add(deklaracije.Prevedi(895), 80, HorizontalAlignment.Left)
		lst_sis.Columns.Add(deklaracije.Prevedi(896), 80, HorizontalAlignment.Left)
		
		lst_sis.Columns.Add(deklaracije.Prevedi(752), 60, HorizontalAlignment.Left)
		lst_sis.Columns.Add(deklaracije.Prevedi(753), 60, HorizontalAlignment.Left)
		
		' A column with zero width cannot be seen, but its cells can still carry data for each
		' row.
		lst_sis.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
		
		Dim pom_ramovi As OPP3CustomControls.xComboBox
		pom_ramovi = go_le
		
		' Every corner combo gets the same five items: a blank with value -1 at index 0, then four
		' localized options with values 0 to 3. The save validation rejects index 0, so the user
		' must pick one of the real options.
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		pom_ramovi = do_le
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = go_de
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = do_de
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = le_go
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		pom_ramovi = le_do
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		
		pom_ramovi = de_go
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = de_do
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(674), 0))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(675), 1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		
		' The four post combos offer only the values 2 and 3 after the blank. Here index 1 maps to
		' value 2, not 0 as in the corner combos.
		pom_ramovi = st_go
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = st_do
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = pr_le
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
		pom_ramovi = pr_de
		
		Call pom_ramovi.Items.Add(New UredjeniPar("", -1))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(676), 2))
		Call pom_ramovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(677), 3))
		
		
        ' Automatic profile selection and automatic joining start ticked only for a new system. In
        ' edit mode the stored choices are not overwritten.
        XCheckBox_profili.Checked = (stanje = deklaracije.StanjeKontrole.sk_novo)
        XCheckBox_spajanja.Checked = (stanje = deklaracije.StanjeKontrole.sk_novo)

		' Profiles are filled before the other controls. The list of defined systems is filled
		' last.
		Call popuniProfile()
		Call popunikontrole()
		
		Call PopuniListuDefinisanihSistema()
	End Sub
End Class
