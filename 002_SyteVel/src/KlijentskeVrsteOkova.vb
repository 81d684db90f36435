' Lets the user pick a client and a hardware group, then splits that client's hardware types into
' two lists: unchanged default types and client-specific copies. Assigning copies a default type
' into a new VRSTE_OK row, together with its POJED_DEL parts and ZAV_NEZ_DEL links, and points the
' client's VRSTE_OK_KLIJENTI row at the copy. Unassigning removes the copy's links, points the row
' back at the default and deletes the copied type row. The combo handlers keep _id_klijenta and
' _id_grp_ok current, and every query reads those two fields. Each routine opens and closes the
' shared recordset before the next one runs, so the routines cannot be nested.
Imports ADODB

Public Class KlijentskeVrsteOkova

    ' Promenljiva cistog tipa koja predstavlja jednu novu vrstu okova.
    ' Prisustvo promenljive ove vrste u pridruzene_vrste_oka znaci 
    ' da korisnik radi izmene u odredjenim vrstama okova.
    ' Postoje slucajevi kada korisnik zahteva samo izmenu cene
    ' ili pret. velicine, a da za tim ne mora da se radi pridruzivanje
    ' Ta bi se samo provera da li korisnik zahteva ispisivanje 
    ' informacije o izabranoj vrsti, radili sa selected_items, 
    ' i temeljna izmena bi se radila prilikom nekog od COMMITOVA
    '
    ' repertoar promenljivih:
    ' id_vrste_orig        id vrste iz koje se desila izmena
    ' id_vrste_klijent     id nove vrste
    ' naziv_vrste          naziv nove vrste okova

    Private Structure PridruzivanjeVrsteOkova
        Dim id_vrste_orig As Integer
        Dim id_vrste_klijent As Integer
        Dim naziv_vrste As String

        Public Sub New(ByVal id_vrste_orig As Integer, ByVal id_vrste_klijent As Integer, ByVal naziv As String)
            Me.id_vrste_klijent = id_vrste_klijent
            Me.id_vrste_orig = id_vrste_orig
            Me.naziv_vrste = naziv
        End Sub

        ''' <summary>
        ''' The list boxes display their items through ToString, so the assigned list shows this
        ''' name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return naziv_vrste
        End Function
    End Structure


    ''' <summary>
    ''' Kept in a field so that XButton_promena_Click can close and dispose an earlier dialog before
    ''' it creates a new one.
    ''' </summary>
    Dim dlg As nova_vrsta_ok

    ''' <summary>
    ''' When False, the Load handler returns at once: there is no localization and neither combo is
    ''' filled.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' A value of -1 means nothing has been chosen yet. The group id can be preset by the second
    ''' constructor, and the client id is set only by the client combo handler.
    ''' </summary>
    Private _id_grp_ok As Integer = -1
    Private _id_vrste_ok As Integer = -1
    Private _id_klijenta As Integer = -1

    ''' <summary>
    ''' One recordset, command and SQL string are shared by every routine. Each Open must be matched
    ''' by a Close before another routine opens the recordset again.
    ''' </summary>
    Private rSet As New RecordSet
    Private comm As New Command
    Private strSQL As String

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        ' The field starts as True, so only this constructor can turn loading off.
        Me.loadForm = loadForm
    End Sub


    Public Sub New(ByVal id_grp_ok As Integer, ByVal id_vrste_okova As Integer)
        MyBase.New()
        InitializeComponent()
        ' The preset group is selected later, in PopuniKomboGrupaOkova, if an item with the same
        ' id exists.
        _id_grp_ok = id_grp_ok
        _id_vrste_ok = id_vrste_okova
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        Me.Close()
    End Sub

    Private Sub KlijentskeVrsteOkova_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then
            Exit Sub
        End If

        ApplyLocalization(0)

        ' Clients are loaded first. Selecting the first client fires its handler, which fills the
        ' lists using whatever group id is current at that moment. Selecting a group afterwards
        ' refills them with the group shown.
        PopuniKomboKlijenata()
        PopuniKomboGrupaOkova()

    End Sub

    Private Sub PopuniKomboGrupaOkova()

        Dim i As Integer

        ComboBox_grp_ok.Items.Clear()

        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"

        rSet.Open(strSQL, MainFrame.DefInstance.conn)

        With rSet
            If Not .BOF And Not .EOF Then

                .MoveFirst()

                Do While Not .EOF
                    ComboBox_grp_ok.Items.Add(New UredjeniPar(.Fields("NAZIV_GRP_OK").Value, Integer.Parse(CStr(.Fields("ID_GRP_OK").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        rSet.Close()

        ' With no groups, the method shows a message and returns before any selection is made, so
        ' _id_grp_ok keeps its previous value.
        If ComboBox_grp_ok.Items.Count = 0 Then
            MsgBox(Prevedi(666))
            Exit Sub
        End If

        ' Looks for the item whose Drugi equals the preset group id. If none matches, for example
        ' with the default -1, no group is selected until the user picks one.
        For i = 0 To ComboBox_grp_ok.Items.Count - 1
            If DirectCast(ComboBox_grp_ok.Items(i), UredjeniPar).Drugi = _id_grp_ok Then
                ComboBox_grp_ok.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    Private Sub PopuniKomboKlijenata()

        Dim tmp_string As String

        ComboBox_klijenti.Items.Clear()

        ' Rows with ID_KLIJENTA -1 are excluded. Each entry is labelled "Firm - Surname Name" and
        ' is sorted by firm, then surname, then name.
        strSQL = "SELECT ID_KLIJENTA, IME, PREZIME, FIRMA FROM KLIJENTI WHERE ID_KLIJENTA <> -1 ORDER BY FIRMA, PREZIME, IME"
        rSet.Open(strSQL, MainFrame.DefInstance.conn)
        With rSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    If Not String.IsNullOrEmpty(CStr(.Fields("FIRMA").Value)) Then

                    End If

                    tmp_string = String.Format("{0} - {1} {2}", .Fields("FIRMA").Value, .Fields("PREZIME").Value, .Fields("IME").Value)
                    ComboBox_klijenti.Items.Add(New UredjeniPar(tmp_string, Integer.Parse(CStr(.Fields("ID_KLIJENTA").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        rSet.Close()

        If ComboBox_klijenti.Items.Count = 0 Then
            MsgBox(Prevedi(1354))
        Else
            ' Setting the index raises ComboBox_klijenti_SelectedIndexChanged, which loads the
            ' lists for this first client.
            ComboBox_klijenti.SelectedIndex = 0
        End If
    End Sub

    Private Sub PopuniListeVrstaOkova()

        Dim pom_list As List(Of Object)

        ListBox_dostupne_vrste.Items.Clear()
        ListBox_pridruzene_vrste.Items.Clear()

        ' Left list: client rows whose client id still equals the default id, meaning the type has
        ' not been copied yet. Each item carries the default type id.
        strSQL = "SELECT VRSTE_OK.NAZIV_VRSTE_OK, VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT  FROM VRSTE_OK_KLIJENTI "
        strSQL += "INNER JOIN VRSTE_OK ON (VRSTE_OK_KLIJENTI.ID_GRP_OK = VRSTE_OK.ID_GRP_OK) AND "
        strSQL += "(VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT = VRSTE_OK.ID_VRSTE_OK) WHERE "
        strSQL += String.Format("VRSTE_OK_KLIJENTI.ID_KLIJENTA = {0} AND VRSTE_OK.ID_GRP_OK = {1} AND ", _id_klijenta, _id_grp_ok)
        strSQL += "VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT = VRSTE_OK_KLIJENTI.ID_VRSTE_OK_KLIJENT "
        strSQL += " ORDER BY VRSTE_OK.NAZIV_VRSTE_OK"

        rSet.Open(strSQL, MainFrame.DefInstance.conn)

        With rSet
            If Not .BOF And Not .EOF Then

                .MoveFirst()
                Do While Not .EOF
                    ListBox_dostupne_vrste.Items.Add(New UredjeniPar(.Fields("NAZIV_VRSTE_OK").Value, Integer.Parse(CStr(.Fields("ID_VRSTE_OK_DEFAULT").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        rSet.Close()

        ' Right list: client rows whose two ids differ, meaning a copy exists. The join uses the
        ' default id, so each item shows the original type's name but stores both ids.
        strSQL = "SELECT VRSTE_OK.NAZIV_VRSTE_OK, VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT, ID_VRSTE_OK_KLIJENT FROM VRSTE_OK_KLIJENTI "
        strSQL += "INNER JOIN VRSTE_OK ON (VRSTE_OK_KLIJENTI.ID_GRP_OK = VRSTE_OK.ID_GRP_OK) AND "
        strSQL += "(VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT = VRSTE_OK.ID_VRSTE_OK) WHERE "
        strSQL += String.Format("VRSTE_OK_KLIJENTI.ID_KLIJENTA = {0} AND VRSTE_OK.ID_GRP_OK = {1} AND ", _id_klijenta, _id_grp_ok)
        strSQL += "VRSTE_OK_KLIJENTI.ID_VRSTE_OK_DEFAULT <> VRSTE_OK_KLIJENTI.ID_VRSTE_OK_KLIJENT "
        strSQL += " ORDER BY VRSTE_OK.NAZIV_VRSTE_OK"
        rSet.Open(strSQL, MainFrame.DefInstance.conn)
        With rSet
            If Not .BOF And Not .EOF Then

                .MoveFirst()
                Do While Not .EOF

                    pom_list = New List(Of Object)
                    pom_list.Add(.Fields("ID_VRSTE_OK_DEFAULT").Value)

                    ListBox_pridruzene_vrste.Items.Add(New PridruzivanjeVrsteOkova(Integer.Parse(CStr(.Fields("ID_VRSTE_OK_DEFAULT").Value)), Integer.Parse(CStr(.Fields("ID_VRSTE_OK_KLIJENT").Value)), _
                     CStr(.Fields("NAZIV_VRSTE_OK").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        rSet.Close()

        ' Both lists were just cleared, so nothing is selected and the buttons that act on a
        ' selection are turned off.
        btn_pridruzi.Enabled = False
        btn_razdruzi.Enabled = False
        XButton_sadrzaj.Enabled = False

    End Sub

    Private Sub ComboBox_klijenti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_klijenti.SelectedIndexChanged
        Dim tmp_par_klijent As UredjeniPar

        ' Clearing the items can leave no selection (index -1), so no reload happens in that case.
        If ComboBox_klijenti.SelectedIndex < 0 Then
            Exit Sub
        End If

        tmp_par_klijent = DirectCast(ComboBox_klijenti.SelectedItem, UredjeniPar)
        ' A client change reloads both lists using the current group id.
        _id_klijenta = tmp_par_klijent.Drugi
        PopuniListeVrstaOkova()
    End Sub


    Private Sub ComboBox_grp_ok_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_ok.SelectedIndexChanged

        Dim tmp_par As UredjeniPar
        If ComboBox_grp_ok.SelectedIndex < 0 Then
            Exit Sub
        End If

        tmp_par = DirectCast(ComboBox_grp_ok.SelectedItem, UredjeniPar)
        _id_grp_ok = tmp_par.Drugi
        PopuniListeVrstaOkova()
    End Sub

    Private Sub ListBox_dostupne_vrste_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_dostupne_vrste.SelectedIndexChanged

        ' Assigning works on any number of selected default types.
        btn_pridruzi.Enabled = ListBox_dostupne_vrste.SelectedIndices.Count > 0

    End Sub

    Private Sub ListBox_pridruzene_vrste_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_pridruzene_vrste.SelectedIndexChanged

        btn_razdruzi.Enabled = ListBox_pridruzene_vrste.SelectedIndices.Count > 0

        ' The content and change buttons are enabled only for exactly one selection, because their
        ' handlers read just SelectedItems(0).
        XButton_sadrzaj.Enabled = (ListBox_pridruzene_vrste.SelectedIndices.Count = 1)
        XButton_promena.Enabled = (ListBox_pridruzene_vrste.SelectedIndices.Count = 1)


    End Sub

    Private Sub btn_pridruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_pridruzi.Click

        Dim i As Integer
        Dim red As UredjeniPar
        Dim max_id_vrste_ok, max_id_pojed_del, min_id_pojed_del As Integer
        ' The error collection is cleared before the transaction starts, so any error found later
        ' comes from this batch. Every error check rolls back the whole transaction, including the
        ' types already handled in earlier passes of the loop, and exits without refreshing the
        ' lists.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        For i = 0 To ListBox_dostupne_vrste.SelectedItems.Count - 1

            red = DirectCast(ListBox_dostupne_vrste.SelectedItems(i), UredjeniPar)

            'pribavljanje max id_vrste_ok u bazi
            max_id_vrste_ok = 0
            ' The first row of the descending sort is the highest type id. It is read again on
            ' each pass, so within the same transaction two selected types get new ids 18 and 19
            ' when the highest id is 17. An empty table gives 0, so the new id is 1.
            strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK ORDER BY ID_VRSTE_OK DESC"
            rSet.Open(strSQL, MainFrame.DefInstance.conn)
            With rSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    max_id_vrste_ok = Integer.Parse(CStr(.Fields("ID_VRSTE_OK").Value))
                End If
            End With
            rSet.Close()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'kloniranje vrste okova i uvezivanje nove vrste sa svim ostalim delovima grupe kao originalna vrsta
            strSQL = "INSERT INTO VRSTE_OK ( ID_VRSTE_OK, NAZIV_VRSTE_OK, PROMENA_VELICINE, ID_GRP_OK, KLIJENTSKA_VRSTA_OK, USLOV_POJAVLJIVANJA ) "
            ' Copies the source type's name, size-change flag, group and appearance condition into
            ' a new row with id max+1. KLIJENTSKA_VRSTA_OK is set to 1.
            strSQL = strSQL + "SELECT " + CStr(max_id_vrste_ok + 1) + " AS ID_NOVE_VRSTE, NAZIV_VRSTE_OK "
            strSQL = strSQL + ", PROMENA_VELICINE, ID_GRP_OK, 1, USLOV_POJAVLJIVANJA FROM VRSTE_OK WHERE "
            strSQL = strSQL + " ID_VRSTE_OK = " + CStr(red.Drugi)
            strSQL = strSQL + " AND ID_GRP_OK = " + CStr(_id_grp_ok)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'pribavljanje max id_pojed_del u grupi u bazi
            max_id_pojed_del = 0
            ' The maximum is taken over the whole group, not just this type, so that the shifted
            ' part ids land above every part already in the group.
            strSQL = "SELECT ID_POJED_DEL  FROM POJED_DEL WHERE ID_GRP_OK = " + CStr(_id_grp_ok)
            strSQL = strSQL + " ORDER BY ID_POJED_DEL DESC"
            rSet.Open(strSQL, MainFrame.DefInstance.conn)
            With rSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    max_id_pojed_del = Integer.Parse(CStr(.Fields("ID_POJED_DEL").Value))
                End If
            End With
            rSet.Close()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'pribavljanje min id_pojed_del dela za datu grupu i vrstu sa kojeg ce se kloniranje
            'poceti
            min_id_pojed_del = 0
            ' The lowest part id of the source type is the base of the shift. If the type has no
            ' parts, it stays 0 and the part copy below inserts nothing.
            strSQL = "SELECT ID_POJED_DEL FROM POJED_DEL WHERE ID_GRP_OK = " + CStr(_id_grp_ok)
            strSQL = strSQL + " AND ID_VRSTE_OK = " + CStr(red.Drugi)
            strSQL = strSQL + " ORDER BY ID_POJED_DEL ASC"
            rSet.Open(strSQL, MainFrame.DefInstance.conn)
            With rSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    min_id_pojed_del = Integer.Parse(CStr(.Fields("ID_POJED_DEL").Value))
                End If
            End With
            rSet.Close()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'kloniranje delova u okviru date vrste okova
            strSQL = "INSERT INTO POJED_DEL ( ID_POJED_DEL, ID_GRP_OK, NAZIV_DELA, SIFRA_DELA, "
            strSQL = strSQL + "CENA_DELA, RABATNA_GRUPA, ID_VRSTE_OK, VEZAN_ZA_GRP_PROF, INT_SIFRA_DELA, RADNA_MESTA ) "
            ' Each copied part id is the source id plus (max - min + 1). With a group maximum of
            ' 120 and a type minimum of 40, the offset is 81, so parts 40, 45 and 52 become 121,
            ' 126 and 133.
            strSQL = strSQL + " SELECT ( " + CStr(max_id_pojed_del - min_id_pojed_del + 1) + " + ID_POJED_DEL ) AS ID_NOVOG_DELA, "

            'ID_GRP_OK, NAZIV_DELA, SIFRA_DELA, CENA_DELA, RABATNA_GRUPA, 
            strSQL = strSQL & "ID_GRP_OK, '" & Replace(red.Prvi & "", "'", "''") & "' AS NAZIV_NOVE_VRSTE, SIFRA_DELA, CENA_DELA, RABATNA_GRUPA, "

            'ID_NOVE_VRSTE , VEZAN_ZA_GRP_PROF 
            strSQL = strSQL + CStr(max_id_vrste_ok + 1) + " AS ID_NOVE_VRSTE, VEZAN_ZA_GRP_PROF, INT_SIFRA_DELA, RADNA_MESTA FROM POJED_DEL WHERE ID_VRSTE_OK = " + CStr(red.Drugi)
            ' Only the source type's parts in this group are copied. Each copy takes the new type
            ' id, and its NAZIV_DELA is replaced by red.Prvi with single quotes doubled so it fits
            ' inside the SQL literal.
            strSQL = strSQL + " AND ID_GRP_OK = " + CStr(_id_grp_ok)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'kloniranje veza zavisnosti za nezavisne delove unutar date vrste
            strSQL = "INSERT INTO ZAV_NEZ_DEL ( ID_GRP_OK, ID_NEZ_DELA, ID_ZAV_DELA, KOMADA ) "
            ' The independent-part id is shifted by the same offset, so each link points at the
            ' copied part, for example 45 becomes 126. ID_ZAV_DELA is kept as it is, so the copy
            ' links to the same dependent parts as the original.
            strSQL = strSQL + "SELECT ID_GRP_OK, ( " + CStr(max_id_pojed_del - min_id_pojed_del + 1) + " + ID_NEZ_DELA ) AS ID_NEZ_DELA_NOVE_VRSTE, "
            strSQL = strSQL + " ID_ZAV_DELA, KOMADA FROM ZAV_NEZ_DEL WHERE ID_NEZ_DELA IN ( SELECT ID_POJED_DEL "
            strSQL = strSQL + " FROM POJED_DEL WHERE ID_VRSTE_OK = " + CStr(red.Drugi)
            strSQL = strSQL + " AND ID_GRP_OK = " + CStr(_id_grp_ok) + " ) AND ID_GRP_OK = " + CStr(_id_grp_ok)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If


            'Oznacavanje nove vrste kao klijentske izmene prethodne standardne vrste okova
            strSQL = "UPDATE VRSTE_OK_KLIJENTI SET ID_VRSTE_OK_KLIJENT = " + CStr(max_id_vrste_ok + 1)
            ' Points the client's row at the new type. The default id no longer equals the client
            ' id, so after the refresh the type moves from the left list to the right one.
            strSQL = strSQL + " WHERE ID_VRSTE_OK_DEFAULT = " + CStr(red.Drugi)
            strSQL = strSQL + " AND ID_GRP_OK = " + CStr(_id_grp_ok)
            strSQL = strSQL + " AND ID_KLIJENTA = " + CStr(_id_klijenta)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

        Next

        ' Commits only after every selected type was copied without errors, then reloads both
        ' lists.
        MainFrame.DefInstance.conn.CommitTrans()
        PopuniListeVrstaOkova()

    End Sub

    Private Sub btn_razdruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_razdruzi.Click

        Dim i As Integer
        Dim red As PridruzivanjeVrsteOkova

        ' As in btn_pridruzi_Click, any error rolls back the work for every selected item and
        ' leaves the lists unchanged.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        For i = 0 To ListBox_pridruzene_vrste.SelectedItems.Count - 1
            red = DirectCast(ListBox_pridruzene_vrste.SelectedItems(i), PridruzivanjeVrsteOkova)

            ' The links go first, while the subquery can still find the copy's parts through its
            ' type id in POJED_DEL.
            strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_NEZ_DELA IN ( SELECT ID_POJED_DEL"
            strSQL = strSQL + " FROM POJED_DEL WHERE ID_GRP_OK = " + CStr(_id_grp_ok)
            strSQL = strSQL + " AND ID_VRSTE_OK = " + CStr(red.id_vrste_klijent)
            strSQL = strSQL + " ) AND ID_GRP_OK = " + CStr(_id_grp_ok)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' Points the client row back at the default type. The row is found by id_vrste_orig,
            ' which moves the type back to the available list.
            strSQL = "UPDATE VRSTE_OK_KLIJENTI SET ID_VRSTE_OK_KLIJENT = ID_VRSTE_OK_DEFAULT "
            strSQL = strSQL + " WHERE ID_VRSTE_OK_DEFAULT = " + CStr(red.id_vrste_orig)
            strSQL = strSQL + " AND ID_GRP_OK = " + CStr(_id_grp_ok)
            strSQL = strSQL + " AND ID_KLIJENTA = " + CStr(_id_klijenta)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' Deletes the copied type row, which is found by its own id rather than the
            ' original's.
            strSQL = "DELETE * FROM VRSTE_OK WHERE ID_VRSTE_OK = " + CStr(red.id_vrste_klijent)
            comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            comm.CommandText = strSQL
            comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

        Next

        MainFrame.DefInstance.conn.CommitTrans()
        PopuniListeVrstaOkova()

    End Sub

    Private Sub XButton_sadrzaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_sadrzaj.Click

        Dim dijalog As Nezavisni_delovi
        Dim par_okova As PridruzivanjeVrsteOkova

        If ListBox_pridruzene_vrste.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Opens the parts dialog for the copied type, not the original, scoped to the current
        ' group and client.
        par_okova = DirectCast(ListBox_pridruzene_vrste.SelectedItems(0), PridruzivanjeVrsteOkova)

        dijalog = New Nezavisni_delovi(_id_grp_ok, par_okova.id_vrste_klijent, _id_klijenta)
        dijalog.ShowDialog()

    End Sub

    Private Sub XButton_promena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_promena.Click

        Dim par_okova As PridruzivanjeVrsteOkova

        If ListBox_pridruzene_vrste.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        par_okova = DirectCast(ListBox_pridruzene_vrste.SelectedItems(0), PridruzivanjeVrsteOkova)

        ' Any dialog left from an earlier click is closed and disposed before a new one is shown
        ' modally.
        If dlg IsNot Nothing Then
            dlg.Close()
            dlg.Dispose()
            dlg = Nothing
        End If

        ' The dialog receives the copied type's id and the current group.
        dlg = New nova_vrsta_ok(par_okova.id_vrste_klijent, _id_grp_ok, -1)
        dlg.ShowDialog()

    End Sub

End Class
