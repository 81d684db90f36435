' Copies one hardware group (a GRP_OK row and every row in its dependent tables) into a new group
' under a name the user types, all inside one ADO transaction on MainFrame's shared connection.
' The copy button first computes one id offset per renumbered table, then takes the next group id,
' then runs a chain of INSERT…SELECT statements that rewrite ids with those offsets. After each
' statement the connection's Errors collection is checked, and the transaction is rolled back and
' the handler abandoned on any error. The Load handler registers the form in MainFrame.VB7Forms,
' and both exit paths remove it from there before closing.
#Region "Imports directives"
Option Strict Off
Option Explicit On
#End Region

Friend Class kopiranje_grp_ok
    Inherits LocalizedForm

    ''' <summary>
    ''' Reused recordset for every lookup query, so each Open must be matched by a Close before the
    ''' next query can reopen it.
    ''' </summary>
    Dim KopiranjeSet As New ADODB.RecordSet
    ''' <summary>
    ''' Reused command object; its CommandText and ActiveConnection are reassigned before every
    ''' Execute.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim strSQL As String

    ''' <summary>
    ''' Source group id from the second constructor; every SELECT filters on it. It stays 0 when the
    ''' form is built with the Boolean constructor.
    ''' </summary>
    Dim id_grp_ok As Integer
    ''' <summary>
    ''' Source group name, shown read-only in txt_orig_serija on load and included in the text
    ''' passed to NapraviLockFajl after commit.
    ''' </summary>
    Dim naziv As String
    ''' <summary>
    ''' When False, the Load handler returns at once: no localization, no VB7Forms registration and
    ''' no source name is displayed.
    ''' </summary>
    Private loadForm As Boolean = True
    Public Sub New(ByVal loadForm As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub


    ''' <summary>
    ''' Constructor for an actual copy; loadForm keeps its default of True, so Load runs fully.
    ''' </summary>
    Public Sub New(ByVal id_orig_ok As Integer, ByVal naziv As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        id_grp_ok = id_orig_ok
        Me.naziv = naziv
    End Sub

    ''' <summary>
    ''' Validates the new name, asks for confirmation, then performs the whole copy as one
    ''' transaction. On success it commits, calls NapraviLockFajl, refreshes the open list and
    ''' closes. On any connection error it rolls back and jumps to kraj, leaving the form open with
    ''' no message.
    ''' </summary>
    Private Sub btn_kopiranje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiranje.Click
        Dim id_grp_ok_ins As Integer
        Dim id_detalja_ins As Integer
        Dim id_izvodjenja_ins As Integer
        Dim id_rastera_ins As Integer
        Dim id_tip_ok_ins As Integer
        Dim max_tip_rastera As Integer
        Dim sifra_grp_ins As String = String.Empty

        If txt_naziv.Text = "" Then
            MsgBox(Prevedi(446))
            Exit Sub
        End If

        If MsgBox(Prevedi(447), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        'Insert into Grp_OK 

        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        PromeniText(Prevedi(448))

        ' The offset is the MAX over the whole table minus the MIN within the source group, plus
        ' 1. Adding it to each source id puts the copies just above every existing id. Example:
        ' group ids 5..8, table max 20 gives 20-5+1=16, so copies become 21..24. An empty group
        ' makes MIN NULL, treated as 0, so the offset is max+1.
        strSQL = "SELECT (SELECT MAX(ID_VRSTE_OK) FROM VRSTE_OK) AS MAX, MIN(ID_VRSTE_OK) AS MIN FROM VRSTE_OK "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                max_tip_rastera = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Same offset rule for TIP_OK ids. It is reused later for SET_OK and
        ' RASTER_OKOVA.ID_TIP_OK so their references line up with the copied types.
        strSQL = "SELECT (SELECT MAX(ID_TIP_OK) FROM TIP_OK) AS MAX, MIN(ID_TIP_OK) AS MIN FROM TIP_OK "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_tip_ok_ins = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Offset for IZVODJENJA_OK ids, shared with IZVODJENJA_OK_DETALJI so the detail rows point
        ' at the copied entries.
        strSQL = "SELECT (SELECT MAX(ID_IZVODJENJA) FROM IZVODJENJA_OK) AS MAX, MIN(ID_IZVODJENJA) AS MIN FROM IZVODJENJA_OK "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_izvodjenja_ins = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Offset for RASTER_OKOVA ids, also added to RASTER_OKOVA_DETALJ.ID_RASTERA when the
        ' details are copied.
        strSQL = "SELECT (SELECT MAX(ID_RASTERA) FROM RASTER_OKOVA) AS MAX, MIN(ID_RASTERA) AS MIN FROM RASTER_OKOVA "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_rastera_ins = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' No group filter here, so MIN is over the whole table. Any source detail id is still at
        ' least that MIN, so id plus offset is at least MAX+1. Example: ids 1..50 give offset 50,
        ' and copies start at 51.
        strSQL = "SELECT (SELECT MAX(ID_DETALJA) FROM RASTER_OKOVA_DETALJ) AS MAX, MIN(ID_DETALJA) AS MIN FROM RASTER_OKOVA_DETALJ "

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_detalja_ins = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
            End If
        End With
        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        'naci sledeci slobodni id_grp_ok
        strSQL = "SELECT ID_GRP_OK, SIFRA_GRP_OK FROM GRP_OK ORDER BY ID_GRP_OK DESC"
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With KopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_grp_ok_ins = Integer.Parse(.Fields("id_grp_ok").Value) + 1
                sifra_grp_ins = IIf(IsDBNull(.Fields("sifra_grp_ok").Value), "", (.Fields("sifra_grp_ok").Value).ToString)
            End If
        End With
        KopiranjeSet.Close()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Positional insert relying on GRP_OK having exactly id, name, code columns in that order.
        ' Single quotes are doubled so names containing apostrophes form valid SQL literals.
        strSQL = "INSERT INTO GRP_OK VALUES ( " & id_grp_ok_ins
        strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''") & "','" & Replace(sifra_grp_ins, "'", "''") & "' )"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If


        ' Each Refresh repaints the status label, because the handler keeps the UI thread busy
        ' until it finishes.
        PromeniText(Prevedi(449))
        Me.Refresh()

        ' VRSTE_OK is copied before the tables below that add the same max_tip_rastera offset to
        ' their ID_VRSTE_OK columns.
        strSQL = "INSERT INTO VRSTE_OK ( ID_VRSTE_OK, NAZIV_VRSTE_OK, PROMENA_VELICINE, ID_GRP_OK, KLIJENTSKA_VRSTA_OK, USLOV_POJAVLJIVANJA ) "
        strSQL = strSQL & "SELECT " & max_tip_rastera & " + ID_VRSTE_OK, NAZIV_VRSTE_OK, PROMENA_VELICINE, " & id_grp_ok_ins & ", KLIJENTSKA_VRSTA_OK, " & _
        "USLOV_POJAVLJIVANJA FROM VRSTE_OK "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Both the default and the client-specific ID_VRSTE_OK are shifted by the same offset, so
        ' each mapping still refers to copied VRSTE_OK rows.
        strSQL = "INSERT INTO VRSTE_OK_KLIJENTI (ID_KLIJENTA, ID_VRSTE_OK_DEFAULT, ID_GRP_OK, ID_VRSTE_OK_KLIJENT) "
        strSQL = strSQL & " SELECT ID_KLIJENTA, " & max_tip_rastera & " + ID_VRSTE_OK_DEFAULT, " & id_grp_ok_ins & ", " & max_tip_rastera & " + ID_VRSTE_OK_KLIJENT "
        strSQL = strSQL & " FROM VRSTE_OK_KLIJENTI WHERE ID_GRP_OK = " & id_grp_ok
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(450))
        Me.Refresh()

        ' ID_POJED_DEL keeps its original value; only the group id and the shifted ID_VRSTE_OK
        ' distinguish copied parts from the source rows.
        strSQL = "INSERT INTO POJED_DEL ( ID_POJED_DEL, ID_GRP_OK, NAZIV_DELA, "
        strSQL = strSQL & "SIFRA_DELA, CENA_DELA, RABATNA_GRUPA, ID_VRSTE_OK, "
        strSQL = strSQL & "VEZAN_ZA_GRP_PROF, INT_SIFRA_DELA, RADNA_MESTA) "
        strSQL = strSQL & "SELECT ID_POJED_DEL, " & id_grp_ok_ins & ", NAZIV_DELA, SIFRA_DELA, "
        strSQL = strSQL & "CENA_DELA, RABATNA_GRUPA, " & max_tip_rastera & " + ID_VRSTE_OK, VEZAN_ZA_GRP_PROF, "
        strSQL = strSQL & "INT_SIFRA_DELA, RADNA_MESTA FROM POJED_DEL WHERE "
        strSQL = strSQL & "(((ID_GRP_OK)= " & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(451))
        Me.Refresh()

        ' Color rows need no renumbering; they differ from the source only by the new group id.
        strSQL = "INSERT INTO GRP_OK_BOJE ( ID_GRP_OK, ID_BOJE, SIFRA_BOJE ) "
        strSQL = strSQL & "SELECT " & id_grp_ok_ins & ", ID_BOJE, "
        strSQL = strSQL & "SIFRA_BOJE FROM GRP_OK_BOJE "
        strSQL = strSQL & "WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If


        PromeniText(Prevedi(452))
        Me.Refresh()

        ' Part codes are copied with the original part and color ids under the new group id,
        ' matching the unchanged ID_POJED_DEL values in POJED_DEL.
        strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, "
        strSQL = strSQL & "ID_BOJE, SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) "
        strSQL = strSQL & "SELECT ID_GRP_PROF, " & id_grp_ok_ins & ", ID_POJED_DEL, ID_BOJE, "
        strSQL = strSQL & "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA "
        strSQL = strSQL & "FROM OKOVI_SIFRE WHERE (((ID_GRP_OK)=" & id_grp_ok & ")) "
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(453))
        Me.Refresh()

        ' TIP_OK is inserted before SET_OK and RASTER_OKOVA, which use the same id_tip_ok_ins
        ' shift for their type references.
        strSQL = "INSERT INTO TIP_OK ( ID_TIP_OK, ID_GRP_OK, NAZIV_TIP, ID_SIMBOL ) "
        strSQL = strSQL & "SELECT " & id_tip_ok_ins & " + ID_TIP_OK, " & id_grp_ok_ins & ", NAZIV_TIP, ID_SIMBOL "
        strSQL = strSQL & "FROM TIP_OK WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(454))
        Me.Refresh()

        ' Each set row gets both offsets: id_tip_ok_ins on the type and max_tip_rastera on the
        ' kind, matching the rows copied above.
        strSQL = "INSERT INTO SET_OK ( ID_TIP_OK, DIMENZIJA, ID_NEZ_DELA, ID_GRP_OK, ID_VRSTE_OK ) "
        strSQL = strSQL & "SELECT " & id_tip_ok_ins & " + ID_TIP_OK, DIMENZIJA, ID_NEZ_DELA, " & id_grp_ok_ins & ", "
        strSQL = strSQL & max_tip_rastera & " + ID_VRSTE_OK FROM SET_OK WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(455))
        Me.Refresh()

        strSQL = "INSERT INTO IZVODJENJA_OK ( ID_IZVODJENJA, NAZIV_IZVODJENJA, ID_GRP_OK, PODRAZUMEVANO ) "
        strSQL = strSQL & "SELECT " & id_izvodjenja_ins & " + ID_IZVODJENJA, NAZIV_IZVODJENJA, " & id_grp_ok_ins & ", "
        strSQL = strSQL & "PODRAZUMEVANO "
        strSQL = strSQL & " FROM IZVODJENJA_OK WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Details reuse id_izvodjenja_ins so each one follows the copy of its IZVODJENJA_OK
        ' parent.
        strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, "
        strSQL = strSQL & "ID_POJED_DEL, ID_BOJE ) "
        strSQL = strSQL & "SELECT " & id_izvodjenja_ins & " + ID_IZVODJENJA, " & id_grp_ok_ins & ", "
        strSQL = strSQL & "ID_POJED_DEL, ID_BOJE "
        strSQL = strSQL & "FROM IZVODJENJA_OK_DETALJI WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        PromeniText(Prevedi(456))
        Me.Refresh()

        ' The following four copies (ZAV_NEZ_DEL, OKOVI_OBRADE, RUCICE, POG_MEH) only replace the
        ' group id. Their part and link ids are unchanged.
        strSQL = "INSERT INTO ZAV_NEZ_DEL ( ID_GRP_OK, ID_NEZ_DELA, ID_ZAV_DELA, KOMADA ) "
        strSQL = strSQL & "SELECT " & id_grp_ok_ins & ", ID_NEZ_DELA, ID_ZAV_DELA, KOMADA "
        strSQL = strSQL & "From ZAV_NEZ_DEL WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        strSQL = "INSERT INTO OKOVI_OBRADE ( ID_GRP_OK, ID_NEZ_DELA, ID_OBRADE, ID_FORMULE ) "
        strSQL = strSQL & "SELECT " & id_grp_ok_ins & ", ID_NEZ_DELA, ID_OBRADE, ID_FORMULE "
        strSQL = strSQL & "From OKOVI_OBRADE WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        strSQL = "INSERT INTO RUCICE ( ID_POJED_DEL, ID_GRP_OK, TIP_RUCICE ) "
        strSQL = strSQL & "SELECT ID_POJED_DEL, " & id_grp_ok_ins & ", TIP_RUCICE "
        strSQL = strSQL & "From RUCICE WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        strSQL = "INSERT INTO POG_MEH ( ID_POJED_DEL, ID_GRP_OK, MIN_VISINA, MAX_VISINA ) "
        strSQL = strSQL & "SELECT ID_POJED_DEL, " & id_grp_ok_ins & ", MIN_VISINA, MAX_VISINA "
        strSQL = strSQL & "From POG_MEH WHERE (((ID_GRP_OK)=" & id_grp_ok & "))"
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Both the raster id and its type reference are shifted, so a copied raster points at the
        ' copied TIP_OK row.
        strSQL = "INSERT INTO RASTER_OKOVA ( ID_RASTERA, ID_GRP_OK, ID_TIP_OK, NAZIV, OPIS) "
        strSQL = strSQL & "SELECT ID_RASTERA + " & id_rastera_ins & ", " & id_grp_ok_ins & ", ID_TIP_OK + " & id_tip_ok_ins & ", NAZIV, OPIS "
        strSQL = strSQL & "FROM RASTER_OKOVA WHERE ID_GRP_OK = " & id_grp_ok
        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If

        ' Details are chosen by joining to the source group's rasters, because this table has no
        ' group column. Rasters already copied under the new group id are not matched.
        strSQL = "INSERT INTO RASTER_OKOVA_DETALJ ( ID_DETALJA, ID_RASTERA, FALCNA_SIRINA, FALCNA_VISINA, CENA, SIFRA) "
        strSQL = strSQL & "SELECT RASTER_OKOVA_DETALJ.ID_DETALJA + " & id_detalja_ins & ", RASTER_OKOVA_DETALJ.ID_RASTERA + " & id_rastera_ins
        strSQL = strSQL & ", RASTER_OKOVA_DETALJ.FALCNA_SIRINA, RASTER_OKOVA_DETALJ.FALCNA_VISINA, RASTER_OKOVA_DETALJ.CENA, RASTER_OKOVA_DETALJ.SIFRA "
        strSQL = strSQL & "FROM RASTER_OKOVA_DETALJ INNER JOIN RASTER_OKOVA ON " & _
        "(RASTER_OKOVA_DETALJ.ID_RASTERA = RASTER_OKOVA.ID_RASTERA) WHERE RASTER_OKOVA.ID_GRP_OK = " & id_grp_ok

        komandaCom.CommandText = strSQL
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo kraj
        End If


        ' Everything is committed only after every step above has succeeded.
        MainFrame.DefInstance.conn.CommitTrans()
        ' NapraviLockFajl gets a value of 0 and a text built from the original and new names.
        Dim tmp_filename As Short = 0
        Dim tmp_error As String = Prevedi(457) & " " & txt_orig_serija.Text & " " & Prevedi(459) & " " & txt_naziv.Text
        NapraviLockFajl(tmp_filename, tmp_error)


        PromeniText("")

        MsgBox(Prevedi(458))
        ' Refreshes the list in the OpenPro form so the new group appears, then unregisters and
        ' closes this form as Cancel does.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

' Target of every rollback; reaching it skips the commit, the success message and the close.
kraj:

    End Sub

    ''' <summary>
    ''' Closing without copying also removes the form from VB7Forms, mirroring the Add in Load.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes progress text into lbl_status. Callers follow it with Me.Refresh when it must show
    ''' mid-operation.
    ''' </summary>
    Private Sub PromeniText(ByRef txt As String)
        lbl_status.Text = txt
    End Sub

    Private Sub kopiranje_grp_ok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    	If Not loadForm Then
    		Exit Sub
    	End If
    	
        ' Applies localized text to the form, adds it to VB7Forms so it can be tracked until
        ' closed, and shows the source name for reference.
        ApplyLocalization(0)

        MainFrame.VB7Forms.Forms.Add(Me)
        txt_orig_serija.Text = naziv
    End Sub

    Private Sub txt_naziv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_naziv.TextChanged

    End Sub

    ''' <summary>
    ''' Puts the cursor in the new-name box as soon as the form appears, since that field is
    ''' required before copying.
    ''' </summary>
    Private Sub kopiranje_grp_ok_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    	txt_naziv.Focus()
    End Sub
End Class
