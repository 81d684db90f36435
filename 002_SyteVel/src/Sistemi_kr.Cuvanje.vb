' Handles saving and loading for a form that defines a record in SIS_KRILO from a set of profile
' and position combo boxes. Load registers the form in MainFrame.VB7Forms, builds the control
' arrays and the polozaji table, and fills the combos and list columns. It then calls the three
' fill helpers. The save button inserts a new row when stanje is sk_novo and otherwise updates the
' row id_sis_krila. Each save also rewrites the linked KRILA_STAKLA rows and the
' IZVODJENJA_SISTEMA rows of type 1, all in one transaction on the shared MainFrame connection.
' After a commit the form refreshes OpenPro, writes a lock file, unregisters itself and closes.
Imports ADODB
Imports VB=Microsoft.VisualBasic

Partial Friend Class Sistemi_kr
	Inherits LocalizedForm
	
    Private Sub cmb_promeni_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_promeni.Click
        ' n_sel_vec counts the selected lst_stakla items. In the insert branch j holds the last
        ' existing ID, but in the update branch it is only a loop index.
        Dim i, j, n_sel_vec, k As Integer

		' At least one item in lst_stakla must be selected before any validation or database work
		' is done.
		n_sel_vec = 0
		For i = 0 To lst_stakla.Items.Count - 1
			If lst_stakla.GetSelected(i) Then
				n_sel_vec = n_sel_vec + 1
			End If
		Next i
		
        ' With nothing selected, message 745 is shown and nothing is written. Otherwise stanje
        ' picks the branch: sk_novo inserts a new row, and any other state updates the row
        ' id_sis_krila.
        If n_sel_vec = 0 Then
            MsgBox(Prevedi(745))
        ElseIf stanje = StanjeKontrole.sk_novo Then
			' Profile combos only need a selection (index >= 0). Index 0 of each position combo is
			' the blank placeholder with value -1 that Load adds, so it counts as missing. The
			' lift text must be numeric. Any failure shows message 256 and returns before a
			' transaction is opened.
			If txt_naziv.Text = "" Or (Not cmb_gore.Enabled) Or cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or cmb_ob1.SelectedIndex < 0 Or cmb_ob2.SelectedIndex < 0 Or cmb_lstub.SelectedIndex < 0 Or go_le.SelectedIndex = 0 Or go_de.SelectedIndex = 0 Or do_le.SelectedIndex = 0 Or do_de.SelectedIndex = 0 Or le_go.SelectedIndex = 0 Or le_do.SelectedIndex = 0 Or de_go.SelectedIndex = 0 Or de_do.SelectedIndex = 0 Or lst_go.SelectedIndex = 0 Or lst_do.SelectedIndex = 0 Or String.IsNullOrEmpty(XTextBox_podizanje2OTV.Text) Or (Not (IsNumeric(XTextBox_podizanje2OTV.Text))) Then
				MsgBox(Prevedi(256))
				Exit Sub
			End If
			' Choosing Cancel leaves the database and the form unchanged.
			If MsgBox(Prevedi(746), MsgBoxStyle.OKCancel) = MsgBoxResult.OK Then
                ' The errors are cleared first so that the Count checks after each Execute only
                ' see errors raised by this save.
                MainFrame.DefInstance.conn.Errors.Clear()
				MainFrame.DefInstance.conn.BeginTrans()
				
				' The new ID is the highest ID_SIS_KRILO plus 1. For example, a highest ID of 41
				' gives 42. On an empty table j stays 0, so the first row gets ID 1.
				j = 0
                strSQL = "SELECT * FROM SIS_KRILO ORDER BY ID_SIS_KRILO DESC"
                SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
                With SistemiSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        j = Integer.Parse(CStr(.Fields("ID_SIS_KRILO").Value))
                    End If
                End With
                SistemiSet.Close()
				
				' This INSERT is positional, so the values must follow the table's column order.
				' The order is: ID, the cmb_grp_prof value, the name, seven profiles, the eight
				' position values (do_le, do_de, go_le, go_de, le_do, le_go, de_do, de_go), then
				' lst_do, lst_go and the lift. A change to the table's columns needs a matching
				' change here.
				strSQL = "INSERT INTO SIS_KRILO VALUES (" & CStr(j + 1) & ", " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
				' Single quotes are doubled so that an apostrophe in the name does not end the SQL
				' string literal.
				strSQL = strSQL & ", '" & txt_naziv.Text.Replace("'", "''") & "'"
				strSQL = strSQL & ", " & CStr(CType(cmb_gore.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_dole.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_levo.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_desno.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_ob1.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_ob2.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(cmb_lstub.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(do_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(do_de.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(go_le.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(go_de.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(le_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(le_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(de_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(de_go.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(lst_do.SelectedItem, UredjeniPar).Drugi)
				strSQL = strSQL & ", " & CStr(CType(lst_go.SelectedItem, UredjeniPar).Drugi)
				' A decimal comma is turned into a period so the value reads as an SQL number. For
				' example, "12,5" becomes 12.5.
				strSQL = strSQL & ", " & XTextBox_podizanje2OTV.Text.Replace(",", ".")
				strSQL = strSQL & ")"
				
				komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
				komandaCom.CommandText = strSQL
				komandaCom.Execute()
				' If the connection reports any error, the whole transaction is rolled back and
				' the form stays open with its input intact.
				If MainFrame.DefInstance.conn.Errors.Count > 0 Then
					MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
				End If
				
				' One KRILA_STAKLA row is written for each selected lst_stakla item, pairing the
				' new ID with that item's Drugi value.
				For k = 0 To lst_stakla.Items.Count - 1
					If lst_stakla.GetSelected(k) Then
						strSQL = "INSERT INTO KRILA_STAKLA VALUES (" & CStr(j + 1)
						strSQL = strSQL & ", " & CStr(CType(lst_stakla.Items(k), UredjeniPar).Drugi) & " )"
						
						komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
						komandaCom.CommandText = strSQL
						komandaCom.Execute()
						If MainFrame.DefInstance.conn.Errors.Count > 0 Then
							MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
						End If
					End If
				Next k
				
				' Each selected lst_izvodjenja item becomes a row of (item value, new ID, 1). The
				' update branch deletes only rows whose TIP_SISTEMA is 1, so that trailing 1 must
				' stay in step with it.
				For i = 0 To lst_izvodjenja.Items.Count - 1
					If lst_izvodjenja.GetSelected(i) Then
						strSQL = "INSERT INTO IZVODJENJA_SISTEMA VALUES (" & CStr(CType(lst_izvodjenja.Items(i), UredjeniPar).Drugi)
						strSQL = strSQL & ", " & CStr(j + 1) & ", 1 )"
						
						komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
						komandaCom.CommandText = strSQL
						komandaCom.Execute()
						If MainFrame.DefInstance.conn.Errors.Count > 0 Then
							MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
						End If
					End If
				Next i
				
				' The commit is reached only when every statement above ran without a reported
				' error.
				MainFrame.DefInstance.conn.CommitTrans()

                ' This call runs after the commit, so it works with the saved data.
                MainFrame.DefInstance.OpenPro.SelektujKombo()

                ' NapraviLockFajl receives azuriraj (0 here for an insert, 1 in the update branch)
                ' and a caption made of text 227 followed by the name.
                Dim azuriraj As Short = 0
                Dim natpis_akcije As String = Prevedi(227) & " " & txt_naziv.Text
                NapraviLockFajl(azuriraj, natpis_akcije)

                ' Removing the form from VB7Forms balances the Add done in Load.
                MainFrame.VB7Forms.Forms.Remove(Me)
                Close()
            End If
        Else
            ' This is the same validation as in the insert branch, so a change to one should be
            ' copied to the other.
            If txt_naziv.Text = "" Or (Not cmb_gore.Enabled) Or cmb_gore.SelectedIndex < 0 Or cmb_dole.SelectedIndex < 0 Or cmb_levo.SelectedIndex < 0 Or cmb_desno.SelectedIndex < 0 Or cmb_ob1.SelectedIndex < 0 Or cmb_ob2.SelectedIndex < 0 Or cmb_lstub.SelectedIndex < 0 Or go_le.SelectedIndex = 0 Or go_de.SelectedIndex = 0 Or do_le.SelectedIndex = 0 Or do_de.SelectedIndex = 0 Or le_go.SelectedIndex = 0 Or le_do.SelectedIndex = 0 Or de_go.SelectedIndex = 0 Or de_do.SelectedIndex = 0 Or lst_go.SelectedIndex = 0 Or lst_do.SelectedIndex = 0 Or String.IsNullOrEmpty(XTextBox_podizanje2OTV.Text) Or (Not (IsNumeric(XTextBox_podizanje2OTV.Text))) Then
                MsgBox(Prevedi(256))
                Exit Sub
            End If

            ' Message 747 asks for confirmation of the update. Cancel leaves everything unchanged.
            If MsgBox(Prevedi(747), MsgBoxStyle.OKCancel) = MsgBoxResult.OK Then
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                ' The UPDATE names each column, so unlike the INSERT the order of the assignments
                ' does not matter.
                strSQL = "UPDATE SIS_KRILO SET IME_SIS_KRILO = '" & txt_naziv.Text.Replace("'", "''")
                strSQL = strSQL & "', PROF_GO = " & CStr(CType(cmb_gore.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_DO = " & CStr(CType(cmb_dole.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_LE = " & CStr(CType(cmb_levo.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_DE = " & CStr(CType(cmb_desno.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_OB1 = " & CStr(CType(cmb_ob1.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_OB2 = " & CStr(CType(cmb_ob2.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PROF_LS = " & CStr(CType(cmb_lstub.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_GO_LE = " & CStr(CType(go_le.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_GO_DE = " & CStr(CType(go_de.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_DO_LE = " & CStr(CType(do_le.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_DO_DE = " & CStr(CType(do_de.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_LE_GO = " & CStr(CType(le_go.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_LE_DO = " & CStr(CType(le_do.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_DE_GO = " & CStr(CType(de_go.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_DE_DO = " & CStr(CType(de_do.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_LS_GO = " & CStr(CType(lst_go.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", POV_LS_DO = " & CStr(CType(lst_do.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", PODIZANJE_DRUGOG_OTVARANJA = " & XTextBox_podizanje2OTV.Text.Replace(",", ".")
                ' Only the row with ID id_sis_krila is changed. The ID itself is never rewritten,
                ' so the linked rows keep pointing to it.
                strSQL = strSQL & " WHERE ID_SIS_KRILO = " & CStr(id_sis_krila)

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' The links are replaced, not compared: all KRILA_STAKLA rows for this ID are
                ' deleted and the selected ones written again. A rollback brings the old links
                ' back.
                strSQL = "DELETE FROM KRILA_STAKLA WHERE ID_SIS_KRILO = " & CStr(id_sis_krila)

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' Here j is only a loop index, and id_sis_krila supplies the ID.
                For j = 0 To lst_stakla.Items.Count - 1
                    If lst_stakla.GetSelected(j) Then
                        strSQL = "INSERT INTO KRILA_STAKLA VALUES (" & CStr(id_sis_krila)
                        strSQL = strSQL & ", " & CStr(CType(lst_stakla.Items(j), UredjeniPar).Drugi) & " )"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If
                Next j

                ' Only rows with TIP_SISTEMA = 1 are deleted. IZVODJENJA_SISTEMA rows of other
                ' types with the same ID_SISTEMA are kept.
                strSQL = "DELETE FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = " & CStr(id_sis_krila)
                strSQL = strSQL & " AND TIP_SISTEMA = 1"

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                For j = 0 To lst_izvodjenja.Items.Count - 1
                    If lst_izvodjenja.GetSelected(j) Then
                        strSQL = "INSERT INTO IZVODJENJA_SISTEMA VALUES (" & CStr(CType(lst_izvodjenja.Items(j), UredjeniPar).Drugi)
                        strSQL = strSQL & ", " & CStr(id_sis_krila) & ",1 )"

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    End If
                Next j

                ' The commit happens only after the update, both deletes and every re-insert
                ' succeed.
                MainFrame.DefInstance.conn.CommitTrans()

                MainFrame.DefInstance.OpenPro.SelektujKombo()

                ' 1 tells NapraviLockFajl that this was an update rather than an insert.
                Dim azuriraj As Short = 1
                Dim natpis_akcije As String = Prevedi(227) & " " & txt_naziv.Text
                NapraviLockFajl(azuriraj, natpis_akcije)

                MainFrame.VB7Forms.Forms.Remove(Me)
                Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving and unregisters it, just as a successful save does.
    ''' </summary>
    Private Sub cmb_zatvori_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_zatvori.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Close()
    End Sub

	Private Sub Sistemi_kr_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' When loadForm is false, the whole setup is skipped, including registration in VB7Forms.
		If Not loadForm Then
			Exit Sub
		End If

		ApplyLocalization(stanje)
		MainFrame.VB7Forms.Forms.Add(Me)
		' combo_list holds six profile combos by index. cmb_lstub is not included.
		combo_list(0) = cmb_gore
		combo_list(1) = cmb_dole
		combo_list(2) = cmb_levo
		combo_list(3) = cmb_desno
		combo_list(4) = cmb_ob1
		combo_list(5) = cmb_ob2
		
		' combo_list_krila stores the eight position combos in the order go_le, le_go, le_do,
		' do_le, do_de, de_do, de_go, go_de. Row j of polozaji belongs to entry j of this array.
		combo_list_krila(0) = go_le
		combo_list_krila(1) = le_go
		combo_list_krila(2) = le_do
		combo_list_krila(3) = do_le
		combo_list_krila(4) = do_de
		combo_list_krila(5) = de_do
		combo_list_krila(6) = de_go
		combo_list_krila(7) = go_de
		
		combo_list_lstubovi(0) = lst_go
		combo_list_lstubovi(1) = lst_do
		
		' polozaji is filled for rows 0 to 7. Column 0 is always 1. Rows 0, 3, 4 and 7 (go_le,
		' do_le, do_de, go_de) get 2 and 3 in columns 1 and 2, and the other rows get 3 and 2. For
		' example, row 1 (le_go) becomes 1, 3, 2.
		Dim j As Integer = 0
		Do While j <= 7
			polozaji(j, 0) = 1
			If j = 0 Or j = 3 Or j = 4 Or j = 7 Then
				polozaji(j, 1) = 2
				polozaji(j, 2) = 3
			Else
				polozaji(j, 1) = 3
				polozaji(j, 2) = 2
			End If
			j = j + 1
		Loop 
		
        ' The first eight columns have translated headers and fixed widths. The last one has no
        ' header and a width of 0, so it does not show.
        lst_sis.Columns.Add(Prevedi(227), 220, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(899), 70, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(900), 70, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(901), 70, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(902), 70, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(905), 60, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(906), 60, HorizontalAlignment.Left)
		lst_sis.Columns.Add(Prevedi(93), 60, HorizontalAlignment.Left)
		lst_sis.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
		
		' Each of the eight position combos gets the blank placeholder (value -1) at index 0, then
		' options with values 0 to 3 at indexes 1 to 4.
		With go_le
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With do_le
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With go_de
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With do_de
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With le_go
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With le_do
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With de_go
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With de_do
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(674), 0))
			.Items.Add(New UredjeniPar(Prevedi(675), 1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		' lst_go and lst_do offer only the values 2 and 3. Their indexes 1 and 2 map to those
		' values, so the values cannot be taken from the index.
		With lst_go
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		With lst_do
			.Items.Add(New UredjeniPar("", -1))
			.Items.Add(New UredjeniPar(Prevedi(676), 2))
			.Items.Add(New UredjeniPar(Prevedi(677), 3))
		End With
		
		' Both check boxes start checked only when a new record is being created.
		XCheckBox_profili.Checked = stanje = StanjeKontrole.sk_novo
        XCheckBox_spajanja.Checked = stanje = StanjeKontrole.sk_novo
		
		' These run after the combos and arrays are set up, first the profiles, then the other
		' controls, then the list of defined systems.
		popuniProfile()
		popunikontrole()
		PopuniListuDefinisanihSistema()
	End Sub
End Class
