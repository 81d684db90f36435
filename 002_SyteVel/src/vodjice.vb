' Adds a new main profile row (GL_PROF) for a profile group, or edits an existing one; the mode is
' chosen by the constructor and held in stanje. On load the form fills the group combo from
' GRP_PROF and, in edit mode, fills the fields from the chosen GL_PROF row, while the combo's
' selection keeps id_grp_prof in step. On accept in new mode, the new row takes the highest
' existing ID plus one and is inserted in one transaction with colour rows copied from
' GRP_PROF_BOJE. Edit mode runs a single UPDATE with no transaction. The form adds itself to
' MainFrame.VB7Forms on load and removes itself from that list before every close.
Option Strict Off
Option Explicit On
Imports ADODB
Imports System.Resources

Partial Friend Class vodjice
	Inherits LocalizedForm
	''' <summary>
	''' Holds each SQL statement built in this form; every query and command overwrites it.
	''' </summary>
	Dim strSQL As String
	Dim unos As String
	Dim komandaCom As New ADODB.Command
	''' <summary>
	''' Serves every read in the form in turn, and each successful use closes it before the next
	''' Open, because an ADO recordset cannot be opened while it is already open.
	''' </summary>
	Dim VodjiceSet As New ADODB.RecordSet
	Dim GumeRamovaSet As New ADODB.RecordSet
	Dim ListaSet As New ADODB.RecordSet
	''' <summary>
	''' Anything other than sk_novo, including the undefined start value, is handled as an edit by
	''' btn_promeni_Click.
	''' </summary>
	Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano 'izmena ili novo
	Public id_tip_prof As Integer 'tip profila
	Public id_grp_prof As Integer 'grupa profila(za ceo roletna...marcica..mreza...)
	Public id_gl_prof As Integer 'id profila(u vodjicama)->GLavni profil
    ''' <summary>
    ''' True unless the one-argument constructor passes False, in which case vodjice_Load returns at
    ''' once.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Ova metoda služi da se sprečava da instancira nova forma prilikom inicijalizovanja greške
    ''' </summary>
    ''' <param name="loadForm">Kada je postavljen na false, neće instancirati formu</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        ' With False the form is not localized, not registered in VB7Forms and not filled, and
        ' stanje stays undefined.
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer) 'pri -1, za nove profile
        MyBase.New()
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof
        ' An id of -1 selects new mode, for example New(5, -1) gives sk_novo for group 5; any
        ' other id edits that GL_PROF row.
        If id_gl_prof = -1 Then PromeniStanje(StanjeKontrole.sk_novo) Else PromeniStanje(StanjeKontrole.sk_promena)
    End Sub

	'******************************************************************************
	'6. Funckija koja promeni stanje forme, i u zavisnosti od njega prikaze kontrole
	'******************************************************************************
	'sluzi da bi se odredilo sta sa ovom prozorcicom
	Public Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)
		' A new profile has no ID yet, so the button that passes id_gl_prof to prid_dod_prof is
		' disabled in new mode.
		stanje = novoStanje
		If novoStanje = StanjeKontrole.sk_novo Then
			btnPridruzivanje.Enabled = False
		Else
			btnPridruzivanje.Enabled = True
		End If
	End Sub


	
	'******************************************************************************
	'8. Funckija koja popunjava VB kontrole na osnovu select naredbe ka bazi
	'******************************************************************************
	'popunjava kontrole u zavisnosti od stanja forme.
	Sub popunikontrole()
        ' Defaults for new mode; in edit mode the fields are overwritten from the database below.
        cmb_grp_prof.Items.Clear()
		txt_sirina.Text = "0"
		txt_falc.Text = "0"
		txt_formula.Text = ""
        txt_debljina.Text = "0"
		opt_1.Checked = True

		'pravi pomocni niz.----------------------------------------------------------
		'ovaj niz sadrzi sva imena grupa profila, pomocu zapamcenog pozicionog id-ja
		'sa comboboxa, se lako iz ovog niza pronadje ime grupe profila iz baze

		strSQL = "SELECT * FROM GRP_PROF"
		' Each GRP_PROF row becomes a UredjeniPar of group name and group ID, and the ID is read
		' back later through Drugi.
		VodjiceSet.Open(strSQL, MainFrame.DefInstance.conn)
		With VodjiceSet
			If Not .BOF And Not .EOF Then 'ako nije BOF ni EOF
				.MoveFirst() 'onda napravi prvi slog aktivni
				Do While Not .EOF
                    unos = .Fields("IME_GRP_PROF").Value.ToString
                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))

                    .MoveNext()
                Loop
            End If
		End With
        VodjiceSet.Close()

        'izvrsi setovanje comboboxa selektovanih vrednosti
        Dim i As Integer
        ' Selects the entry whose ID equals id_grp_prof, and the last match wins. If none matches,
        ' SelectedIndex stays -1 after Clear.
        For i = 0 To cmb_grp_prof.Items.Count - 1
            If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then cmb_grp_prof.SelectedIndex = i
        Next


        If stanje = StanjeKontrole.sk_promena Then
            ' Reads the row chosen in the constructor; if no row is found, the fields keep the
            ' defaults set above.
            strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & CStr(id_gl_prof)
            VodjiceSet.Open(strSQL, MainFrame.DefInstance.conn)
            With VodjiceSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
                    txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString
                    txt_debljina.Text = .Fields("DEB_GL_PROF").Value.ToString
                    txt_falc.Text = .Fields("FALC").Value.ToString
                    txt_formula.Text = .Fields("NA").Value.ToString
                    id_tip_prof = CInt(.Fields("id_tip_prof").Value.ToString)
                    ' The group cannot be changed while editing, though the UPDATE still writes
                    ' the selected group's ID.
                    cmb_grp_prof.Enabled = False
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString
                End If
            End With
            VodjiceSet.Close()

            ' Only the 1_VODJICA type shows option 1, and every other type stored on the row shows
            ' option 2.
            If id_tip_prof = VratiTipProfilaLong("1_VODJICA") Then
                opt_1.Checked = True
            Else
                opt_2.Checked = True
            End If
        End If
    End Sub
	'******************************************************************************
	'10. Funckija koja obradjuje klik na dugme odustani
	'******************************************************************************
	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        ' Undoes the Add made in vodjice_Load, so the form leaves the registry before closing.
        MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub
	
	'******************************************************************************
	'9. Funckija koja obradjuje klik na dugme prihvati
	'******************************************************************************
	Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
		Dim RBPom, RBPom2 As Integer
		'kontrola da se dobro uneli podaci
		If stanje = StanjeKontrole.sk_novo Then 'sav neophodan unos
			' Or does not short-circuit, so every check, including ProveraFormule, runs even when
			' an earlier one has already failed. New mode also requires a selected group.
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_formula.Text = "" Or txt_sirina.Text = "" Or Not IsNumeric(txt_sirina.Text) Or txt_falc.Text = "" Or Not IsNumeric(txt_falc.Text) Or txt_debljina.Text = "" Or Not IsNumeric(txt_debljina.Text) Or Not ProveraFormule(txt_formula.Text) Or cmb_grp_prof.SelectedItem Is Nothing Then
				MsgBox(Prevedi(256))
			Else
				If MsgBox(Prevedi(797), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					
					' Clearing old errors makes the Errors.Count checks below react only to errors
					' raised inside this transaction.
					MainFrame.DefInstance.conn.Errors.Clear()
					MainFrame.DefInstance.conn.BeginTrans()
					
					'pravi prvi slobodan id_gl_prof.----------------------------------------
					'uzima zadnju vrednost iz baze GL_PROF, i dodaje je trenutnoj (+1)
					RBPom = 0
					' Sorting descending puts the largest ID first, so with a maximum of 41 the
					' new profile gets 42; an empty table gives 1.
					strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
					VodjiceSet.Open(strSQL, MainFrame.DefInstance.conn)
					With VodjiceSet
						If Not .BOF And Not .EOF Then
							.MoveFirst() 'onda napravi prvi slog aktivni
							RBPom = Integer.Parse(CStr(.Fields("id_gl_prof").Value))
						End If
					End With
					
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						MainFrame.DefInstance.conn.RollbackTrans()
						Exit Sub
					Else
						VodjiceSet.Close()
					End If
					
					'Push-uje u bazu nov zapis vodjice.-------------------------------------
                    strSQL = "INSERT INTO GL_PROF VALUES (" & CStr(RBPom + 1) & ", " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
                    ' Single quotes are doubled so that text containing a quote stays inside its
                    ' SQL literal.
                    strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                    ' The VALUES list is positional, so it must follow the GL_PROF column order
                    ' exactly, and any change to the table's columns means changing this list.
                    strSQL = strSQL & "', " & txt_sirina.InvText
                    strSQL = strSQL & ", " & "0"
                    strSQL = strSQL & ", " & txt_debljina.InvText
                    strSQL = strSQL & ", " & txt_falc.InvText
                    strSQL = strSQL & ", " & "0" & ", " & "0" & ", '" & Replace(txt_formula.Text, "'", "''") & "','','',''"
                    strSQL = strSQL & ", " & "0"
                    strSQL = strSQL & ", " & "0"
                    strSQL = strSQL & ", " & "0"
                    strSQL = strSQL & ", " & "0"
                    ' The option buttons decide which profile type ID is stored, the 1_VODJICA
                    ' type or the 2_VODJICA type.
                    If opt_1.Checked = True Then
                        strSQL = strSQL & ", " & "0" & ", " & "0" & ", " & VratiTipProfilaLong("1_VODJICA") & ", " & "0" & ", "
                    Else
                        strSQL = strSQL & ", " & "0" & ", " & "0" & ", " & VratiTipProfilaLong("2_VODJICA") & ", " & "0" & ", "
                    End If
                    strSQL = strSQL & "0" & " ,'" & Replace(txt_putanjaSlike.Text, "'", "''") & "'" & ", " & "'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF'" & ", " & "0" & ", " & "0" & ", " & "0" & ", " & "0" & ", " & "0" & ", " & "0" & " )"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
					
					' If the GL_PROF insert failed, the transaction is rolled back and the form
					' stays open.
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						MainFrame.DefInstance.conn.RollbackTrans()
						Exit Sub
					End If
					
					'Pravi prvi slobodan id_oj_prof.----------------------------------------
					'uzima prvu vrednost iz baze OJ_PROF za ovu grupu profila
					RBPom2 = CInt(0)
					' Takes the lowest ID_OJ_PROF of the group in id_grp_prof, which the combo
					' handler keeps equal to the selected group; if the group has none, 0 is used.
					strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
					VodjiceSet.Open(strSQL, MainFrame.DefInstance.conn)
					With VodjiceSet
						If Not .BOF And Not .EOF Then
							.MoveFirst() 'onda napravi prvi slog aktivni
							RBPom2 = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
                        End If
					End With
					VodjiceSet.Close()
					
					'Automatski DODAJE boje u tabelu boje_prof_oj.---- ---------------------
					strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                    strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                    strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                    strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
					strSQL = strSQL & "SELECT " & CStr(RBPom + 1) & ", ID_BOJE, 0,"
                    strSQL = strSQL & "6000," & CStr(RBPom2)
                    strSQL = strSQL & ",0, " & CStr(RBPom2)
                    strSQL = strSQL & ",0, " & CStr(RBPom2)
                    strSQL = strSQL & ",6000," & CStr(RBPom2)
                    strSQL = strSQL & ",0," & CStr(RBPom2)
                    strSQL = strSQL & ",0," & CStr(RBPom2)
                    strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE " & "WHERE ID_GRP_PROF = " & (CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi).ToString

					komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
					
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						MainFrame.DefInstance.conn.RollbackTrans()
						Exit Sub
					Else
						' Commits only after both inserts succeeded, then refreshes OpenPro's
						' combo and calls NapraviLockFajl with code 0 and the new name and code.
						MainFrame.DefInstance.conn.CommitTrans()
						MainFrame.DefInstance.OpenPro.SelektujKombo()
                        Dim lock_id As Short = 0
                        NapraviLockFajl(lock_id, Prevedi(798) & txt_naziv.Text & " - " & txt_sifra.Text)
                        MainFrame.VB7Forms.Forms.Remove(Me)
                        Me.Close()
					End If
				End If
			End If
		Else 'promena
			' Same checks as new mode except the group, because in edit mode the combo is disabled
			' and was selected on load.
			If txt_naziv.Text = "" Or txt_sifra.Text = "" Or txt_formula.Text = "" Or txt_sirina.Text = "" Or Not IsNumeric(txt_sirina.Text) Or txt_falc.Text = "" Or Not IsNumeric(txt_falc.Text) Or txt_debljina.Text = "" Or Not IsNumeric(txt_debljina.Text) Or Not ProveraFormule(txt_formula.Text) Then
				MsgBox(Prevedi(256))
			Else
				If MsgBox(Prevedi(799), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
					'UPDEJTUJE SVA PROMENJENA POLJA
                    strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CStr(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
                    strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
                    strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
                    strSQL = strSQL & ", DEB_GL_PROF = " & txt_debljina.InvText
                    strSQL = strSQL & ", FALC = " & txt_falc.InvText
                    strSQL = strSQL & ", NA = '" & Replace(txt_formula.Text, "'", "''")
                    If opt_1.Checked = True Then
                        strSQL = strSQL & "', ID_TIP_PROF = " & VratiTipProfilaLong("1_VODJICA")
                    Else
                        strSQL = strSQL & "', ID_TIP_PROF = " & VratiTipProfilaLong("2_VODJICA")
                    End If

                    strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                    ' Updates only the row opened by the constructor. This runs outside any
                    ' transaction and without an Errors check.
                    strSQL = strSQL & "' WHERE ID_GL_PROF = " & CStr(id_gl_prof)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
					komandaCom.CommandText = strSQL
					komandaCom.Execute()
					MainFrame.DefInstance.OpenPro.SelektujKombo()
                    ' Code 1 separates an edit from an insert, which passes 0, in calls to
                    ' NapraviLockFajl.
                    Dim lock_id As Short = 1
                    NapraviLockFajl(lock_id, Prevedi(798) & " " & txt_naziv.Text & " - " & txt_sifra.Text)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
				End If
			End If
		End If
		
	End Sub
	'******************************************************************************
	'10. Funckija koja obradjuje klik na dugme dodatni profili
	'******************************************************************************
	Private Sub btnPridruzivanje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPridruzivanje.Click
		
		' Opens modally with the group, the profile ID and the current, possibly unsaved, name
		' text.
		Dim prof As New prid_dod_prof(id_grp_prof, id_gl_prof, txt_naziv.Text)
		prof.ShowDialog()
		
	End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' Clearing the combo or selecting nothing gives index -1 and a Nothing SelectedItem, which
        ' the cast below cannot use.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub 'zastita, pri setovanju
        id_grp_prof = (CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
    End Sub

	Private Sub vodjice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Returns early for instances built with loadForm False.
        If Not loadForm Then Exit Sub

		'prevodi formu
		ApplyLocalization(stanje)
		' ApplyLocalization above receives stanje, so the constructor must set the mode before
		' Load runs.
		MainFrame.VB7Forms.Forms.Add(Me)
		
		' Filled after localization, and the name field is focused and selected afterwards.
		popunikontrole()

        txt_naziv.Focus()
        txt_naziv.SelectAll()

	End Sub
	
	Private Sub txt_formula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula.KeyPress
		Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
		' Character 12 comes from Ctrl+L, which opens the formula legend for this text box.
		If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_formula)
		End If
		' A null character is marked handled so it is not inserted.
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

    
    ''' <summary>
    ''' Otvara okno u kome korisnik bira sliku koja ce se pridruziti profilu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        ' The picture dialog opens with the current path, and only an OK result replaces the path
        ' stored with the profile.
        Dim slike As New SlikeElemenata(txt_putanjaSlike.Text, 0)

        If slike.ShowDialog(MainFrame.DefInstance) = Windows.Forms.DialogResult.OK Then
            Me.txt_putanjaSlike.Text = slike.IzabranaSlika
        End If
    End Sub

End Class
