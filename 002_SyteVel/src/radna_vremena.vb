''' <summary>
''' A form for viewing, adding, changing and deleting rows of the OPERACIJE table for one profile
''' group picked from GRP_PROF. On load it fills the group combo, which selects a group and loads
''' that group's operations into the list; picking another group reloads the list. The new and
''' change buttons set the shared stanje field and show the frm_podaci edit panel. The save button
''' reads stanje to decide between an INSERT and an UPDATE, runs it through the shared ADODB
''' command, calls NapraviLockFajl, and reloads the list. All queries reuse one recordset, which
''' each filler opens and closes in turn.
''' </summary>
Public Class radna_vremena
    Inherits LocalizedForm

#Region "Code slajder"
#Region "Opste deklaracije"
	''' <summary>
	''' Selects the SQL that btn_unesi builds: sk_novo inserts, any other value updates the row in
	''' ID_operacije.
	''' </summary>
	Dim stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
	''' <summary>
	''' ID_grp_prof is the current group and goes into every OPERACIJE query. ID_operacije is the
	''' row being edited; btn_promena_podataka sets it.
	''' </summary>
	Dim ID_operacije, ID_grp_prof As Integer
	''' <summary>
	''' A single recordset is shared by both fillers, so each must close it before the next Open.
	''' </summary>
	Dim operacijeSet As New ADODB.RecordSet
	Dim komandaCom As New ADODB.Command
	Dim strSQL As String
	''' <summary>
	''' When False, the Load handler returns at once and nothing is filled.
	''' </summary>
	Dim loadForm As Boolean = True

#Region "Klase"
	''' <summary>
	''' An ID and display-name pair used as a combo item; ToString supplies the text the combo
	''' shows. It is also used for the fixed pripadnost options.
	''' </summary>
	Private Class GrupaProfila

		Dim _ID As Integer
		Public ReadOnly Property ID() As Integer
			Get
				Return _ID
			End Get
		End Property
		Dim _naziv As String
		Public ReadOnly Property naziv() As String
			Get
				Return _naziv
			End Get
		End Property

		Public Overrides Function ToString() As String
			Return _naziv
		End Function

        Public Sub New(ByVal ID As Integer, ByVal naziv As String)
            _naziv = naziv
            _ID = ID
        End Sub

	End Class
	''' <summary>
	''' Holds one OPERACIJE row as a list item, so the edit and delete buttons can read its fields
	''' back without another query.
	''' </summary>
	Private Class Operacija
		Dim _ID As Integer
		Dim _pripadnost As Integer

		Public Property Pripadnost() As Integer
			Get
				Return _pripadnost
			End Get
			Set(ByVal Value As Integer)
				_pripadnost = Value
			End Set
		End Property

		Public Property ID() As Integer
			Get
				Return _ID
			End Get
			Set(ByVal Value As Integer)
				_ID = Value
			End Set
		End Property
		Dim _naziv As String
		Public Property Naziv() As String
			Get
				Return _naziv
			End Get
			Set(ByVal Value As String)
				_naziv = Value
			End Set
		End Property
		Dim _sifra As String
		Public Property Sifra() As String
			Get
				Return _sifra
			End Get
			Set(ByVal Value As String)
				_sifra = Value
			End Set
		End Property
		Dim _formula As String
		Public Property Formula() As String
			Get
				Return _formula
			End Get
			Set(ByVal Value As String)
				_formula = Value
			End Set
		End Property
		Dim _jed_cena As Double
		Public Property JedCena() As Double
			Get
				Return _jed_cena
			End Get
			Set(ByVal Value As Double)
				_jed_cena = Value
			End Set
		End Property
		Dim _faktor As Double
		Public Property Faktor() As Double
			Get
				Return _faktor
			End Get
			Set(ByVal Value As Double)
				_faktor = Value
			End Set
		End Property
		Dim _default As Double
		Public Property Difolt() As Double
			Get
				Return _default
			End Get
			Set(ByVal Value As Double)
				_default = Value
			End Set
		End Property

		''' <summary>
		''' An operation whose Difolt is exactly 1 is shown in brackets, e.g. "[Name]"; any other
		''' value shows the bare name.
		''' </summary>
		Public Overrides Function ToString() As String
			If _default = 1 Then
				Return "[" & Naziv & "]"
			Else
				Return Naziv
			End If
        End Function

        Public Sub New(ByVal ID As Integer, ByVal naziv As String, ByVal sifra As String, ByVal formula As String, ByVal jed_cena As Double, ByVal faktor As Double, ByVal difolt As Double, ByVal pripadnost As Integer)
            _ID = ID
            _naziv = naziv
            _sifra = sifra
            _formula = formula
            _jed_cena = jed_cena
            _faktor = faktor
            _default = difolt
            _pripadnost = pripadnost
        End Sub

    End Class
#End Region
#End Region

    ''' <summary>
    ''' This constructor leaves stanje undefined and both IDs at 0, so PopuniComboGrupa falls back
    ''' to the first group unless a group has ID 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' An id_operacije of -1 starts in new mode. The group ID is kept so PopuniComboGrupa can
    ''' preselect that group.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_operacije As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.ID_grp_prof = id_grp_prof
        Me.ID_operacije = id_operacije

        If (id_operacije = -1) Then
            stanje = deklaracije.StanjeKontrole.sk_novo
        Else
            stanje = deklaracije.StanjeKontrole.sk_promena
        End If
    End Sub

#Region "Code onload form"
	Private Sub radna_vremena_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' With loadForm False the form is not registered in VB7Forms and its combos stay empty.
		If loadForm = False Then Exit Sub
		ApplyLocalization(0)
		MainFrame.VB7Forms.Forms.Add(Me)
		PopuniComboGrupa()
		PopuniComboPripadnosti()
	End Sub

	''' <summary>
	''' Items are added in ID order 0 to 3, so each item's index equals its ID. The edit button and
	''' the save SQL rely on this.
	''' </summary>
	Private Sub PopuniComboPripadnosti()
		cmb_pripadnost.Items.Clear()

		cmb_pripadnost.Items.Add(New GrupaProfila(0, Prevedi(873)))
		cmb_pripadnost.Items.Add(New GrupaProfila(1, Prevedi(874)))
		cmb_pripadnost.Items.Add(New GrupaProfila(2, Prevedi(875)))
		cmb_pripadnost.Items.Add(New GrupaProfila(3, Prevedi(229)))
	End Sub

	Private Sub PopuniComboGrupa()
		cmb_grp_prof.Items.Clear()

		'--- Dimanicko punjenje kontrole liste gupe profila ---'
		strSQL = "SELECT * FROM GRP_PROF"
		operacijeSet.Open(strSQL, MainFrame.DefInstance.conn)

		With operacijeSet
			' An empty recordset has BOF and EOF both true, so the loop is skipped and MoveNext is
			' never called past the end.
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					cmb_grp_prof.Items.Add(New GrupaProfila(Integer.Parse(.Fields("ID_GRP_PROF").Value), .Fields("IME_GRP_PROF").Value.ToString))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		operacijeSet.Close()

		' If no group's ID matches ID_grp_prof, indeks stays 0 and the first group is chosen. For
		' example, with ID_grp_prof 5 and groups 2 and 5, the second group is selected.
		If (cmb_grp_prof.Items.Count <> 0) Then
			Dim indeks As Integer = 0
			For i As Integer = 0 To cmb_grp_prof.Items.Count - 1
				If DirectCast(cmb_grp_prof.Items(i), GrupaProfila).ID = ID_grp_prof Then indeks = i
			Next
			' The combo was just cleared, so setting an index raises
			' cmb_grp_prof_SelectedIndexChanged, which also stores the ID and loads the list.
			cmb_grp_prof.SelectedIndex = indeks
			ID_grp_prof = cmb_grp_prof.SelectedItem.ID

			Call PopuniListuOperacija()
		Else
			' With no groups there is nothing to attach operations to, so the user is told and the
			' form is taken out of VB7Forms.
			MsgBox(Prevedi(867))
			MainFrame.VB7Forms.Forms.Remove(Me)
		End If
	End Sub

	''' <summary>
	''' Rebuilds the list from the database for ID_grp_prof and resets the buttons. Save, delete and
	''' cancel all end here to get back to the browsing state.
	''' </summary>
	Private Sub PopuniListuOperacija()
		lst_operacije.Items.Clear()
		'--- Dimanicko punjenje liste operacija ---' 
		strSQL = "SELECT * FROM OPERACIJE WHERE ID_GRP_PROF = " & ID_grp_prof
		operacijeSet.Open(strSQL, MainFrame.DefInstance.conn)

		With operacijeSet
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					lst_operacije.Items.Add(New Operacija(Integer.Parse(.Fields("ID_OPERACIJE").Value), .Fields("NAZIV").Value.ToString, .Fields("SIFRA").Value.ToString, .Fields("FORMULA").Value.ToString, Double.Parse(.Fields("JED_CENA").Value), Double.Parse(.Fields("FAKTOR").Value), Double.Parse(.Fields("DEFAULT").Value), Integer.Parse(.Fields("PRIPADNOST").Value)))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		operacijeSet.Close()

		' New is always allowed. Change and delete need a row, so they are enabled only when the
		' list has items.
		btn_nova_op.Enabled = True

		If (lst_operacije.Items.Count <> 0) Then
			lst_operacije.SelectedIndex = 0

			btn_promena_podataka.Enabled = True
			btn_brisanje_op.Enabled = True
		Else
			btn_promena_podataka.Enabled = False
			btn_brisanje_op.Enabled = False
		End If
	End Sub
#End Region

#Region "Code button dijalog"
	Private Sub btn_zatvori_dijalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zatvori_dijalog.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the panel and disables all three list buttons until save or cancel reloads the list.
    ''' This keeps stanje from being switched mid-entry.
    ''' </summary>
    Private Sub btn_nova_op_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nova_op.Click
		stanje = deklaracije.StanjeKontrole.sk_novo
        frm_podaci.Visible = True

        txt_naziv_op.Text = ""
        txt_sifra_op.Text = ""
        rch_formula_op.Text = ""
        txt_jed_cena.Text = ""
        txt_faktor.Text = ""
        chk_default.CheckState = CheckState.Unchecked
        cmb_pripadnost.SelectedIndex = 0

        btn_promena_podataka.Enabled = False
        btn_brisanje_op.Enabled = False
        btn_nova_op.Enabled = False
    End Sub

    Private Sub btn_promena_podataka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promena_podataka.Click
		If IsNothing(lst_operacije.SelectedItem) Then Exit Sub
		frm_podaci.Visible = True
		stanje = deklaracije.StanjeKontrole.sk_promena

		' SelectedItem is typed Object, so these member reads are late-bound to Operacija. The
		' numbers are turned into text for the text boxes.
		txt_naziv_op.Text = lst_operacije.SelectedItem.Naziv
		txt_sifra_op.Text = lst_operacije.SelectedItem.Sifra
		rch_formula_op.Text = lst_operacije.SelectedItem.Formula
		txt_jed_cena.Text = lst_operacije.SelectedItem.JedCena()
		txt_faktor.Text = lst_operacije.SelectedItem.Faktor()
		If (lst_operacije.SelectedItem.Difolt() = 1) Then
			chk_default.CheckState = CheckState.Checked
		Else
			chk_default.CheckState = CheckState.Unchecked
		End If

		' A Pripadnost outside 0 to 3 leaves the combo on its previous selection.
		Select Case DirectCast(lst_operacije.SelectedItem, Operacija).Pripadnost
			Case 0
				cmb_pripadnost.SelectedIndex = 0
			Case 1
				cmb_pripadnost.SelectedIndex = 1
			Case 2
				cmb_pripadnost.SelectedIndex = 2
			Case 3
				cmb_pripadnost.SelectedIndex = 3
		End Select

		' The UPDATE in btn_unesi_Click targets this ID, not whatever is selected in the list when
		' saving.
		ID_operacije = lst_operacije.SelectedItem.ID

		btn_promena_podataka.Enabled = False
		btn_brisanje_op.Enabled = False
		btn_nova_op.Enabled = False
	End Sub

	Private Sub btn_brisanje_op_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brisanje_op.Click
		If IsNothing(lst_operacije.SelectedItem) Then Exit Sub

		If MsgBox(Prevedi(868), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

		strSQL = "DELETE FROM OPERACIJE WHERE ID_OPERACIJE = " & lst_operacije.SelectedItem.ID()
		' The group is matched too, because the INSERT path numbers IDs per group.
		strSQL = strSQL & " AND ID_GRP_PROF = " & ID_grp_prof
		komandaCom.ActiveConnection = MainFrame.DefInstance.conn
		komandaCom.CommandText = strSQL
		komandaCom.Execute()

		' In this form NapraviLockFajl gets 0 for an insert, 1 for an update and 2 for a delete,
		' each with a translated message and the operation name.
		Call NapraviLockFajl(2, Prevedi(869) & " " & lst_operacije.SelectedItem.Naziv)

		PopuniListuOperacija()
	End Sub

	Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
		' Name, code, formula, unit price and factor are all required, and the last two must be
		' numeric. Otherwise nothing is written.
		If txt_naziv_op.Text = "" Or txt_sifra_op.Text = "" Or rch_formula_op.Text = "" Or txt_jed_cena.Text = "" Or IsNumeric(txt_jed_cena.Text) = False Or txt_faktor.Text = "" Or IsNumeric(txt_faktor.Text) = False Then
			MsgBox(Prevedi(870))
			Exit Sub
		End If

		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			' The new ID is the highest ID among the listed rows of this group plus 1. For
			' example, IDs 3 and 7 give 8, and an empty list gives 1.
			Dim max_id As Integer = 0
			For Each op As Operacija In lst_operacije.Items
				If op.ID > max_id Then max_id = op.ID
			Next

			' There is no column list, so the values must follow the table's column order: group,
			' ID, name, code, formula, unit price, factor, default flag, pripadnost.
			strSQL = "INSERT INTO OPERACIJE VALUES (" & ID_grp_prof
			strSQL = strSQL & "," & (max_id + 1)
			' Each single quote is doubled so that quotes typed in the text stay inside the SQL
			' string literal.
			strSQL = strSQL & ", '" & Replace(txt_naziv_op.Text, "'", "''")
			strSQL = strSQL & "', '" & Replace(txt_sifra_op.Text, "'", "''")
			strSQL = strSQL & "', '" & Replace(rch_formula_op.Text, "'", "''")
			strSQL = strSQL & "', " & txt_jed_cena.InvText
			strSQL = strSQL & ", " & txt_faktor.InvText
			If chk_default.CheckState = CheckState.Checked Then strSQL = strSQL & ", 1, " Else strSQL = strSQL & ", 0, "
			' The pripadnost value is the selected item's ID, 0 to 3.
			strSQL = strSQL & cmb_pripadnost.SelectedItem.ID & ")"

			komandaCom.ActiveConnection = MainFrame.DefInstance.conn
			komandaCom.CommandText = strSQL
			komandaCom.Execute()

			Call NapraviLockFajl(0, Prevedi(860) & " " & txt_naziv_op.Text)
			PopuniListuOperacija()
		Else
			strSQL = "UPDATE OPERACIJE " & "SET NAZIV = '" & Replace(txt_naziv_op.Text, "'", "''") & "'"
			strSQL = strSQL & ", SIFRA = '" & Replace(txt_sifra_op.Text, "'", "''") & "'"
			strSQL = strSQL & ", FORMULA = '" & Replace(rch_formula_op.Text, "'", "''") & "'"
			strSQL = strSQL & ", JED_CENA = " & txt_jed_cena.InvText

			strSQL = strSQL & ", FAKTOR = " & txt_faktor.InvText
			' DEFAULT is bracketed because it is an SQL keyword; the INSERT never names it, so it
			' needs no brackets there.
			If chk_default.CheckState = CheckState.Checked Then strSQL = strSQL & ", [DEFAULT] = 1, " Else strSQL = strSQL & ", [DEFAULT] = 0, "
			strSQL = strSQL & "PRIPADNOST = " & cmb_pripadnost.SelectedItem.ID

			strSQL = strSQL & " WHERE ID_OPERACIJE = " & ID_operacije
			strSQL = strSQL & " AND ID_GRP_PROF = " & ID_grp_prof
			komandaCom.ActiveConnection = MainFrame.DefInstance.conn
			komandaCom.CommandText = strSQL
			komandaCom.Execute()

			Call NapraviLockFajl(1, Prevedi(871) & " " & txt_naziv_op.Text)
			PopuniListuOperacija()
		End If

		' Resetting stanje after either branch means the next save needs a fresh new or change
		' click first.
		stanje = deklaracije.StanjeKontrole.sk_nedefinisano
		frm_podaci.Visible = False
	End Sub

	''' <summary>
	''' Reloading the list re-enables the buttons that new or change disabled.
	''' </summary>
	Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
		frm_podaci.Visible = False
		stanje = deklaracije.StanjeKontrole.sk_nedefinisano

		PopuniListuOperacija()
	End Sub
#End Region

#Region "Key press codes slajder"
	Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
		If IsNothing(cmb_grp_prof.SelectedItem) Then Exit Sub

		' An edit in progress is dropped because its ID_operacije belongs to the old group. An
		' open new entry stays and will be inserted into the newly selected group.
		If stanje = deklaracije.StanjeKontrole.sk_promena And frm_podaci.Visible Then
			frm_podaci.Visible = False
			stanje = deklaracije.StanjeKontrole.sk_nedefinisano
		End If

		ID_grp_prof = cmb_grp_prof.SelectedItem.ID
		PopuniListuOperacija()
	End Sub
	Private Sub txt_sifra_op_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_sifra_op.KeyPress
		' Character code 12 (what Ctrl+L produces) opens the legend for this text box.
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 12 Then MainFrame.DefInstance.PozoviLegendu((txt_sifra_op))
		' A zero character is marked as handled so the box does not process it.
		If KeyAscii = 0 Then e.Handled = True
	End Sub

	Private Sub rch_formula_op_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rch_formula_op.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 12 Then
			Call MainFrame.DefInstance.PozoviLegendu(rch_formula_op)
		End If
		If KeyAscii = 0 Then e.Handled = True
	End Sub
#End Region
#End Region

End Class
