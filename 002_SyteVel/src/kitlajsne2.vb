' Runs a dialog that either creates a new KITLAJSNA row or edits the name and image path of an
' existing one, chosen by the id passed to the constructor. On load the form registers itself with
' MainFrame, fills the group combo from GRP_PROF and, when editing, loads the stored values and
' locks the group. A new row is saved inside a transaction: it takes the highest id, inserts the
' row with the next id, and adds a BOJE_KITLAJSNA entry for each ID_BOJE of the chosen group. Both
' save paths then refresh the combo on OpenPro, write a lock file and close the form.
Imports ADODB.DataTypeEnum
Imports ADODB.RecordsetOptionEnum
Imports SyteVel.deklaracije.StanjeKontrole

Friend Class kitlajsne2
	Inherits LocalizedForm
	Dim strSQL As String
	''' <summary>
	''' One command and one recordset serve every query in the form, so each Open is paired with a
	''' Close before the recordset is opened again.
	''' </summary>
	Dim komandaCom As New ADODB.Command
	Dim KitlajsneSet As New ADODB.RecordSet
	''' <summary>
	''' Stays sk_nedefinisano unless the three-argument constructor sets it; the save handler treats
	''' any value other than sk_novo as editing.
	''' </summary>
	Dim stanje As deklaracije.StanjeKontrole = sk_nedefinisano

    Private id_grp_prof As Integer
    Private id_kitlajsne As Integer

	Private loadForm As Boolean = True

	''' <summary>
	''' Leaves stanje undefined; passing False makes the Load handler skip localization,
	''' registration and filling the controls.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call.
		Me.loadForm = loadForm
	End Sub

	''' <summary>
	''' An id of -1 opens the form for a new row and any other id opens it for editing; the name
	''' becomes the window title.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_kitlajsne As Integer, ByVal naziv As String)
		MyBase.New()

		Me.id_grp_prof = id_grp_prof
		Me.id_kitlajsne = id_kitlajsne
		Me.Text = naziv
        If id_kitlajsne = -1 Then
            stanje = sk_novo
        Else
            stanje = sk_promena
        End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
		' Undoes the Add in the Load handler so MainFrame no longer lists this form.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Close()
	End Sub

	Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click

		Dim noviID_kitlajsne As Integer = 0
		Dim IndexBlokirao As Short
		Dim SifraBlokirao As String


        If stanje = sk_novo Then
            ' Both a name and a group are required; SelectedIndex stays -1 when popunikontrole
            ' found no matching group.
            If (String.IsNullOrEmpty(txt_naziv.Text) Or cmb_grp_prof.SelectedIndex < 0) Then
                MsgBox(Prevedi(367))
                Exit Sub
            End If

            If MsgBox(Prevedi(440), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            ' Errors is cleared so that the later Count checks see only errors raised by this
            ' save.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            'dohvatamo najveci id_kitlajsne

            strSQL = "SELECT ID_KITLAJSNE FROM KITLAJSNA ORDER BY ID_KITLAJSNE DESC"
            ' Because the ids are sorted descending, the first row holds the largest id. If the
            ' table is empty, noviID_kitlajsne stays 0 and the new id is 1; if the largest id is
            ' 41, the new id is 42.
            KitlajsneSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KitlajsneSet
                If (Not .BOF And Not .EOF) Then
                    .MoveFirst()
                    noviID_kitlajsne = Integer.Parse(.Fields("id_kitlajsne").Value)
                End If
            End With
            KitlajsneSet.Close()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If


            'unosimo novu kitlajsnu

            strSQL = "INSERT INTO KITLAJSNA VALUES ( " & (noviID_kitlajsne + 1)
            ' Single quotes are doubled so that a name such as O'Brien stays inside the SQL string
            ' literal.
            strSQL = strSQL & ",'" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

            strSQL = strSQL & ",'" & Replace(txt_putanjaSlike.Text, "'", "''") & "' "

            strSQL &= ", 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0)"

            komandaCom.CommandText = strSQL
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' For every ID_BOJE linked to the selected group, this gives the new row one
            ' BOJE_KITLAJSNA entry with CENA and RABATNA_GRUPA set to 0.
            strSQL = "INSERT INTO BOJE_KITLAJSNA (ID_KITLAJSNE, ID_BOJE, CENA, RABATNA_GRUPA) "
            strSQL &= "SELECT " & (noviID_kitlajsne + 1) & ", ID_BOJE, 0, 0 FROM GRP_PROF_BOJE "
            strSQL &= " WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

            komandaCom.CommandText = strSQL
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' This is reached only when none of the three statements left a connection error;
            ' otherwise the rollback has already discarded the insert.
            MainFrame.DefInstance.conn.CommitTrans()
            Call MainFrame.DefInstance.OpenPro.SelektujKombo()
            ' Index 0 marks a new row here and 1 marks an edited row in the other branch; both
            ' texts put translation 222 before the name.
            IndexBlokirao = 0
            SifraBlokirao = Prevedi(222) & txt_naziv.Text

            NapraviLockFajl(IndexBlokirao, SifraBlokirao)

            MainFrame.VB7Forms.Forms.Remove(Me)
            Close()
        Else
            If (String.IsNullOrEmpty(txt_naziv.Text) Or cmb_grp_prof.SelectedIndex < 0) Then
                MsgBox(Prevedi(439))
                Exit Sub
            End If

            If MsgBox(Prevedi(441), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            ' Editing changes only the name and image path, without a transaction or an error
            ' check; the group cannot change because the combo is disabled.
            strSQL = "UPDATE KITLAJSNA SET NAZIV_KITLAJSNE = '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
            strSQL = strSQL & "' WHERE ID_KITLAJSNE = " & id_kitlajsne

            komandaCom.CommandText = strSQL
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.Execute()

            Call MainFrame.DefInstance.OpenPro.SelektujKombo()
            IndexBlokirao = 1
            SifraBlokirao = Prevedi(222) & txt_naziv.Text

            NapraviLockFajl(IndexBlokirao, SifraBlokirao)

            MainFrame.VB7Forms.Forms.Remove(Me)
            Close()
        End If


		Call MainFrame.DefInstance.OpenPro.SelektujKombo()

		Close()

	End Sub

	Private Sub popunikontrole()
		Dim i As Integer
		Dim PomS As String

        ' Each group becomes a UredjeniPar holding its IME_GRP_PROF and id, and later selection
        ' compares against the id in Drugi.
        strSQL = "SELECT * FROM GRP_PROF"

		KitlajsneSet.Open(strSQL, MainFrame.DefInstance.conn)


		With KitlajsneSet

			If (Not .BOF And Not .EOF) Then
				.MoveFirst()
				Do
					PomS = (.Fields("IME_GRP_PROF").Value).ToString
					cmb_grp_prof.Items.Add(New UredjeniPar(PomS, Integer.Parse(.Fields("id_grp_prof").Value)))
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		KitlajsneSet.Close()
		' Preselects the group passed to the constructor; if none matches, the index stays -1 and
		' saving is refused until the user picks a group.
		If (stanje = sk_novo) Then
			For i = 0 To cmb_grp_prof.Items.Count - 1
                If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                    cmb_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next
            txt_putanjaSlike.Text = String.Empty
        Else
            'popunjavamo kontrole

            strSQL = "SELECT * FROM KITLAJSNA WHERE ID_KITLAJSNE = " & id_kitlajsne

            KitlajsneSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KitlajsneSet

                ' If the id is not found, the text boxes stay empty and saving would reject the
                ' empty name.
                If (Not .BOF And Not .EOF) Then
                    .MoveFirst()
                    txt_naziv.Text = (.Fields("NAZIV_KITLAJSNE").Value).ToString
                    txt_putanjaSlike.Text = (.Fields("PUTANJA_SLIKE").Value).ToString
                End If
            End With
            KitlajsneSet.Close()


            For i = 0 To cmb_grp_prof.Items.Count - 1
                If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                    cmb_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next

            cmb_grp_prof.Enabled = False
        End If

    End Sub

    Private Sub kitlajsne2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub

        ApplyLocalization(stanje)

        ' The form is registered before the controls are filled, so the cancel and save handlers
        ' can remove it.
        MainFrame.VB7Forms.Forms.Add(Me)
        popunikontrole()
    End Sub

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        Dim dlgImages As New SlikeElemenata(Me.txt_putanjaSlike.Text, deklaracije.TipArtikla.ta_kitlajsna)
        ' Zasto OpenFileDialog kad odmah liste sve Slike u direktorijumu?!

        If (dlgImages.ShowDialog(MainFrame.DefInstance) = Windows.Forms.DialogResult.OK) Then
            Me.txt_putanjaSlike.Text = dlgImages.IzabranaSlika
        End If
    End Sub
End Class
