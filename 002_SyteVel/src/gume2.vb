' Dialog for creating a new tire record or editing an existing one: its name, image path, profile
' group and the set of colors assigned to it, all written through the shared ADO connection on
' MainFrame. The Load handler registers the form and calls popunikontrole. That fills the group
' combo and selects the matching group, which runs cmb_grp_prof_SelectedIndexChanged to load the
' group's unassigned colors; in edit mode it then loads the stored name, image path and assigned
' colors. The two Boja_gume lists are the working state: the add and delete buttons move the same
' objects between them, and popuniListuBoja redraws both controls from them. btn_zatvori_Click
' saves everything inside one transaction, then refreshes the OpenPro combo and closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Friend Class gume2
	Inherits LocalizedForm
	
	''' <summary>
	''' Every query and command in the form reuses these three members, so each recordset must be
	''' closed before GumeSet is opened again.
	''' </summary>
	Private strSQL As String
	Private komandaCom As New ADODB.Command
	Private GumeSet As New ADODB.RecordSet
    ''' <summary>
    ''' Decides between insert and update when saving, and whether already assigned colors are
    ''' excluded from the available list.
    ''' </summary>
    Private stanje As deklaracije.StanjeKontrole = StanjeKontrole.sk_nedefinisano
	
	Public id_grp_prof As Integer
	''' <summary>
	''' The value -1 marks a new tire in the two-argument constructor.
	''' </summary>
	Public id_gume As Integer

    ''' <summary>
    ''' One color as held in the form; ToString returns the name so list and combo controls display
    ''' it directly.
    ''' </summary>
    Private Class Boja_gume
        Public _id_boje As Integer
        Public _naziv_boje As String
        Public _cena As Double

        Public Sub New(ByVal id_boje As Integer, ByVal naziv As String, ByVal cena As Double)
            _id_boje = id_boje
            _naziv_boje = naziv
            _cena = cena
        End Sub

        Public Overrides Function ToString() As String
            Return _naziv_boje
        End Function

    End Class

    ''' <summary>
    ''' Colors of the current group that are not assigned yet; built with a price of 0 and shown in
    ''' cmb_boja.
    ''' </summary>
    Private _dostupne_boje As New List(Of Boja_gume)
    ''' <summary>
    ''' Colors assigned to the tire, shown in lst_boje; these are what the save writes to BOJE_GUMA.
    ''' </summary>
    Private _dodeljene_boje As New List(Of Boja_gume)

    Private loadForm As Boolean = True

    ''' <summary>
    ''' Passing False leaves the Load handler without effect: no localization, no registration with
    ''' MainFrame and no data loading, with stanje still undefined.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gume As Integer)
		'Inicijalizacija forme

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
		Me.id_gume = id_gume
		
		' For example id_gume 17 gives edit mode, while -1 gives new-tire mode.
		If id_gume <> -1 Then
            stanje = deklaracije.StanjeKontrole.sk_promena
		Else
            stanje = deklaracije.StanjeKontrole.sk_novo
		End If
		
		' Add any initialization after the InitializeComponent() call.
		
	End Sub

    ''' <summary>
    ''' The string is converted with CInt and assigned straight to the enum, so it must hold a
    ''' numeric state value or the conversion throws.
    ''' </summary>
    Public Sub PromeniStanje(ByRef novoStanje As String)
        stanje = CInt(novoStanje)
    End Sub

	Private Sub btn_naziv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		'Sigurnosni flag
		If txt_naziv.Text = "" Then
            MsgBox(Prevedi(381))
			Exit Sub
		End If
		
        ' Answering No jumps to the label, which only exits, so nothing is written.
        If MsgBox(Prevedi(382), MsgBoxStyle.YesNo) = MsgBoxResult.No Then GoTo Izlazak
		
		'Izmena naziva

		strSQL = "UPDATE SIS_GUMA SET NAZIV_GUME = '" & Replace(txt_naziv.Text, "'", "''")
		' Single quotes in the name are doubled above so the text stays inside the SQL string
		' literal.
		strSQL = strSQL & "' WHERE ID_GUME = " & id_gume

		With komandaCom
			.let_ActiveConnection(MainFrame.DefInstance.conn)
			.CommandText = strSQL
			.Execute()
		End With

        deklaracije.NapraviLockFajl(1, Prevedi(221) & " " & "")

		' The main screen's combo is refreshed before the form unregisters itself from MainFrame
		' and closes.
		MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
		
Izlazak: 
		Exit Sub
	End Sub
	
	Private Sub btn_obrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_obrisi.Click
        'Sigurnosni flag
        If lst_boje.Items.Count = 1 Then
            ' At least one color must stay assigned, so removing the last remaining entry is
            ' refused.
            MsgBox(Prevedi(383))
            Exit Sub
        End If

        Dim selectedBoja As Boja_gume = DirectCast(lst_boje.SelectedItem, Boja_gume)
        If selectedBoja Is Nothing Then
            Exit Sub
        End If

        ' The same object moves back to the available list, keeping whatever price it carried, so
        ' re-adding it restores that price.
        _dostupne_boje.Add(selectedBoja)
        _dodeljene_boje.Remove(selectedBoja)

        popuniListuBoja()

		Exit Sub
	End Sub
	
	Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
		Dim ostatak As String = Nothing
		Dim Nazivgume As String = String.Empty
        Dim bojaGume As Boja_gume


        ' New mode also requires at least one assigned color; edit mode below does not check the
        ' list.
        If stanje = StanjeKontrole.sk_novo Then
            'Sigurnosno polje
            If txt_naziv.Text = "" Or cmb_grp_prof.SelectedIndex < 0 Or _
               lst_boje.Items.Count = 0 Then

                MsgBox(Prevedi(870))
                Exit Sub
            End If

            If MsgBox(Prevedi(386), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            With MainFrame.DefInstance.conn
                .Errors.Clear()

                .BeginTrans()

                ' Local variable that hides the field of the same name for the rest of this
                ' branch.
                Dim id_gume As Integer = 0

                'Ovaj ID se koristi za CONNECTION sa ostalim formama
                strSQL = "SELECT ID_GUME FROM SIS_GUMA ORDER BY ID_GUME DESC"
                GumeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With GumeSet
                    ' The query sorts descending, so the first row holds the largest ID; the new
                    ' row gets that plus one. For example, a largest ID of 41 gives 42, and an
                    ' empty table leaves 0 so the new tire gets 1.
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_gume = Integer.Parse(CStr(.Fields("id_gume").Value))
                    End If

                End With
                GumeSet.Close()

                'Unos podataka za gumu

                strSQL = "INSERT INTO SIS_GUMA VALUES (" & (id_gume + 1)
                strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                ' The second member of the selected pair is the group ID stored with the tire.
                strSQL = strSQL & "', " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", 0, '" & Replace(txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF' )"

                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With

                ' Any error recorded on the connection cancels the whole transaction and leaves
                ' the form open with its data.
                If .Errors.Count > 0 Then
                    'Storniranje transakcije
                    .RollbackTrans()
                    Exit Sub
                End If

                'Deklarisanje rutine za dodeljivanje boje gumi

                For Each bojaGume In _dodeljene_boje

                    strSQL = "INSERT INTO BOJE_GUMA VALUES (" & (id_gume + 1)
                    strSQL = strSQL & ", " & bojaGume._id_boje
                    ' New assignments are stored with a price of 0 here, whatever _cena holds.
                    strSQL += ", 0, -1 )"

                    With komandaCom
                        .let_ActiveConnection(MainFrame.DefInstance.conn)
                        .CommandText = strSQL
                        .Execute()
                    End With

                    If .Errors.Count > 0 Then
                        'Storniranje transakcije
                        .RollbackTrans()
                        Exit Sub
                    End If

                    deklaracije.NapraviLockFajl(0, Prevedi(221) & " " & Nazivgume)
                Next

                'Potvrdjivanje transakcije
                .CommitTrans()

            End With
        Else
            'Sigurnosno polje
            If txt_naziv.Text = "" Or cmb_grp_prof.SelectedIndex < 0 Then
                ' Edit mode requires only the name and a group, since existing color rows are
                ' rebuilt from the list.
                MsgBox(Prevedi(385))
                Exit Sub
            End If

            If MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            ' The update, delete and reinserts run in one transaction, so a failure at any step
            ' keeps the old rows.
            With MainFrame.DefInstance.conn
                .Errors.Clear()

                .BeginTrans()

                strSQL = "UPDATE SIS_GUMA SET NAZIV_GUME = '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                strSQL = strSQL & "' WHERE ID_GUME = " & id_gume

                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With

                If .Errors.Count > 0 Then
                    'Storniranje transakcije
                    .RollbackTrans()
                    Exit Sub
                End If

                'Procedura menjanja boje - resetovanje parova

                'Brisanje boja

                strSQL = "DELETE * FROM BOJE_GUMA WHERE ID_GUME = " & id_gume

                ' All existing color rows of the tire are removed first; the loop below then
                ' reinserts exactly the assigned list.
                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With

                If .Errors.Count > 0 Then
                    'Storniranje transakcije
                    .RollbackTrans()
                    Exit Sub
                End If

                'Dodeljivanje boja
                For Each bojaGume In _dodeljene_boje

                    strSQL = "INSERT INTO BOJE_GUMA VALUES (" & id_gume
                    strSQL = strSQL & ", " & bojaGume._id_boje
                    ' InvariantCulture keeps a decimal point in the SQL text, e.g. 12.5 rather
                    ' than a comma in locales that use one.
                    strSQL = strSQL & ", " & bojaGume._cena.ToString(System.Globalization.CultureInfo.InvariantCulture) & ", -1)"

                    With komandaCom
                        .let_ActiveConnection(MainFrame.DefInstance.conn)
                        .CommandText = strSQL
                        .Execute()
                    End With

                    If .Errors.Count > 0 Then
                        'Storniranje transakcije
                        .RollbackTrans()
                        Exit Sub
                    End If

                Next

                .CommitTrans()

            End With
        End If

        'Resetovanje bloka

		deklaracije.NapraviLockFajl(0, Prevedi(377) & " " & ostatak)

		' Reached by both save branches after commit; a rollback exits earlier and the form stays
		' open.
		MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
		
Izlazak: 

		Exit Sub
	End Sub
	
	''' <summary>
	''' Order matters: setting SelectedIndex on the group combo fires its change handler, which
	''' clears both color lists. Assigned colors are therefore loaded only after the group has been
	''' selected, or they would be wiped.
	''' </summary>
	Public Sub popunikontrole() 
		'Od navedenog ID-a se nalazi seriju gume, svi njen parametri
		
		'Dobavljanje serije gume
		Dim i As Integer
		Dim ime As String
		
		' Every group becomes a pair of name and ID, so the combo shows the name and the ID can be
		' read back later.
		strSQL = "SELECT * FROM GRP_PROF"
		GumeSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With GumeSet
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				
				Do While Not .EOF
					ime = (.Fields("IME_GRP_PROF").Value).ToString
					cmb_grp_prof.Items.Add(New UredjeniPar(ime, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
					.MoveNext()
				Loop 
				
			End If
		End With
		
		GumeSet.Close()
		
		'Kontrolisanje ID gume i serije gume
		For i = 0 To cmb_grp_prof.Items.Count - 1
            ' If no group matches id_grp_prof, no item is selected and the color lists stay empty.
            If CType(cmb_grp_prof.Items.Item(i), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = i
                Exit For
            End If
		Next 
		
		'Dobavljanje parametara gume
        If stanje = StanjeKontrole.sk_novo Then
            ' In new mode the name is left as it is and no assigned colors are loaded.
            txt_putanjaSlike.Text = String.Empty
        Else

            strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GUME = " & id_gume

            GumeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With GumeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = (.Fields("NAZIV_GUME").Value).ToString
                    txt_putanjaSlike.Text = (.Fields("PUTANJA_SLIKE").Value).ToString
                End If
            End With
            GumeSet.Close()
            ' The group cannot change while editing, because that would clear the assigned colors
            ' loaded next.
            cmb_grp_prof.Enabled = False
            'Dobavljanje liste boje

            strSQL = "SELECT BOJE.ID_BOJE, BOJE.IME_BOJE, BOJE_GUMA.CENA "
            strSQL += "FROM BOJE INNER JOIN BOJE_GUMA ON BOJE.ID_BOJE "
            strSQL += "= BOJE_GUMA.ID_BOJE "
            strSQL = strSQL & "WHERE BOJE_GUMA.ID_GUME = " & id_gume

            GumeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With GumeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do While Not .EOF
                        ' Prices come from BOJE_GUMA, so existing assignments keep their stored
                        ' prices when saved again.
                        _dodeljene_boje.Add(New Boja_gume( _
                                            Integer.Parse(CStr(.Fields("id_boje").Value)), _
                                            (.Fields("IME_BOJE").Value).ToString, _
                                            Double.Parse(CStr(.Fields("CENA").Value))))

                        .MoveNext()
                    Loop
                End If
            End With
            GumeSet.Close()

            ' Redraws both controls, since the available list was filled earlier by the group
            ' change handler.
            popuniListuBoja()

        End If

	End Sub
	
	''' <summary>
	''' Changing the group discards all assigned and available colors and reloads the available ones
	''' for the new group.
	''' </summary>
	Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        id_grp_prof = DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

        _dodeljene_boje.Clear()
        _dostupne_boje.Clear()
        cmb_boja.Items.Clear()

        strSQL = "SELECT BOJE.ID_BOJE, BOJE.IME_BOJE "
        strSQL += "FROM BOJE INNER JOIN GRP_PROF_BOJE ON BOJE.ID_BOJE "
        strSQL += " = GRP_PROF_BOJE.ID_BOJE WHERE "
        strSQL = strSQL & "GRP_PROF_BOJE.ID_GRP_PROF = " & id_grp_prof

        ' In edit mode colors already stored for this tire are left out, so they are not offered
        ' twice next to the assigned ones.
        If stanje = StanjeKontrole.sk_promena Then
            strSQL += " AND BOJE.ID_BOJE NOT IN ( SELECT ID_BOJE FROM "
            strSQL = strSQL & " BOJE_GUMA WHERE ID_GUME = " & id_gume & " )"
        End If

        GumeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With GumeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF

                    ' Available colors start with price 0; that is the price saved if one is
                    ' assigned while editing.
                    _dostupne_boje.Add(New Boja_gume( _
                        Integer.Parse(CStr(.Fields("id_boje").Value)), _
                        CStr(.Fields("IME_BOJE").Value), _
                        0))

                    .MoveNext()
                Loop
            End If
        End With
        GumeSet.Close()

        popuniListuBoja()

        ' popuniListuBoja already selects the first item when the combo has entries, so this
        ' repeats that choice.
        If cmb_boja.Items.Count > 0 Then cmb_boja.SelectedIndex = 0

	End Sub
	
	''' <summary>
	''' The delete button is enabled only while a color is selected in the list.
	''' </summary>
	Private Sub lst_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_boje.SelectedIndexChanged
		If lst_boje.SelectedIndex < 0 Then
			btn_obrisi.Enabled = False
		Else
			btn_obrisi.Enabled = True
		End If
	End Sub
	
    ''' <summary>
    ''' Rebuilds both controls from the two lists and selects the first entry of each. Each button
    ''' is enabled only when its control is not empty, e.g. with no available colors btn_dodaj is
    ''' disabled.
    ''' </summary>
    Private Sub popuniListuBoja()
        lst_boje.ClearItems()
        cmb_boja.Items.Clear()

        For Each trenutna_boja As Boja_gume In _dodeljene_boje
            lst_boje.AddItem(trenutna_boja)
        Next

        For Each dostupna_boja As Boja_gume In _dostupne_boje
            cmb_boja.Items.Add(dostupna_boja)
        Next

        If lst_boje.Items.Count > 0 Then
            lst_boje.SelectedIndex = 0
            btn_obrisi.Enabled = True
        Else
            btn_obrisi.Enabled = False
        End If

        If cmb_boja.Items.Count > 0 Then
            cmb_boja.SelectedIndex = 0
            btn_dodaj.Enabled = True
        Else
            btn_dodaj.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Registers the form with MainFrame before loading data; every closing path removes it again
    ''' before Close.
    ''' </summary>
    Private Sub gume2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not loadForm Then Return

        ' Localization depends on the state, so new and edit modes can be labeled differently.
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)

        popunikontrole()
    End Sub

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        Dim slike As New SyteVel.SlikeElemenata(txt_putanjaSlike.Text, 4)
        ' The path text changes only when the picker returns OK; cancel keeps the old value.
        If slike.ShowDialog(MainFrame.DefInstance) <> Windows.Forms.DialogResult.OK Then Return

        txt_putanjaSlike.Text = slike.IzabranaSlika
    End Sub

    ''' <summary>
    ''' Moves the chosen color object from the available list to the assigned list; only the lists
    ''' change until the form is saved.
    ''' </summary>
    Private Sub btn_dodaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dodaj.Click
        Dim d As Boja_gume = DirectCast(cmb_boja.SelectedItem, Boja_gume)
        If d Is Nothing Then Return

        _dodeljene_boje.Add(d)
        _dostupne_boje.Remove(d)

        popuniListuBoja()
    End Sub

    ''' <summary>
    ''' Closes without saving; the database is left untouched.
    ''' </summary>
    Private Sub btnOdustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOdustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
