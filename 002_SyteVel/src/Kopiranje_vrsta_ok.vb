' Copies an existing fitting kind (a VRSTE_OK row) inside one fitting group under a new name,
' together with its parts in POJED_DEL, one VRSTE_OK_KLIJENTI row per client, and the
' dependent-part links in ZAV_NEZ_DEL. On load the list is filled with the group's kinds, leaving
' out the one named 'Zavisni', and the source kind is preselected. Choosing a list item updates
' id_postojece_vrste, and typing a name enables the copy button. The copy runs every statement in
' one ADO transaction on MainFrame's connection and checks conn.Errors after each step, rolling
' back when it holds errors. The shared strSQL, komandaCom and KopiranjeSet are reused by every
' step.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class Kopiranje_vrsta_ok
	Inherits LocalizedForm
	
	Dim strSQL As String
	Dim komandaCom As New ADODB.Command
	''' <summary>
	''' The one recordset serves every query on the form, so each Open must be followed by a Close
	''' before the next query can open it.
	''' </summary>
	Dim KopiranjeSet As New ADODB.RecordSet
	
	'Id grupe okova za koju treba napraviti novu vrstu
	Public id_grp_ok As Integer
	'Id postojece vrste nad kojom se vrsi kopija
	Public id_postojece_vrste As Integer
	
    ''' <summary>
    ''' When False, the Load handler skips localization, form registration and list filling.
    ''' </summary>
    Private loadForm As Boolean = True
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        InitializeComponent()

        Me.loadForm = loadForm

    End Sub
	
	''' <summary>
	''' id_grp_ok and id_postojece_vrste must be set before Load, because PopuniListuVrsta uses both
	''' to build its queries and to choose the preselected item.
	''' </summary>
	Public Sub New(ByVal id_grp_ok As Integer, ByVal id_postojece_vrste As Integer)
		MyBase.New()
		
		InitializeComponent()
		
		Me.id_grp_ok = id_grp_ok
		Me.id_postojece_vrste = id_postojece_vrste
		
	End Sub
	
    ''' <summary>
    ''' Runs two queries: the first finds the group's 'Zavisni' kind and the second lists every
    ''' other kind as UredjeniPar(name, id). The item whose id equals id_postojece_vrste is then
    ''' selected, and no item is selected when none matches.
    ''' </summary>
    Public Sub PopuniListuVrsta()

        On Error GoTo L1

        Dim id_vrste_od_zavis As Integer
        Dim id_zav_deo As Integer
        Dim i As Integer

        ' The -1 default lets the second query's <> condition run even when the group has no
        ' 'Zavisni' kind; then only a row with id -1 is left out.
        id_vrste_od_zavis = -1
        id_zav_deo = -1

        lst_vrste_okova.Items.Clear()

        ' FORMIRANJE VRSTE OKOVA NA KOJOJ NE TREBA DA BUDE ODABIRA ZATO SI ODABRANA

        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
        strSQL = strSQL & " AND ID_GRP_OK = " & id_grp_ok
        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet

            If Not .BOF And Not .EOF Then

                .MoveFirst()
                id_vrste_od_zavis = Integer.Parse(.Fields("ID_VRSTE_OK").Value)

            End If

        End With

        KopiranjeSet.Close()

        ' UZIMANJE SVIH OSTALIH VRSTA DELOVA

        strSQL = "SELECT ID_VRSTE_OK, NAZIV_VRSTE_OK FROM VRSTE_OK WHERE ID_VRSTE_OK <> " & id_vrste_od_zavis
        strSQL = strSQL & " AND ID_GRP_OK = " & id_grp_ok

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet

            If Not .BOF And Not .EOF Then

                .MoveFirst()

                Do While Not .EOF

                    Me.lst_vrste_okova.Items.Add(New UredjeniPar(.Fields("NAZIV_VRSTE_OK").Value(), Integer.Parse(.Fields("ID_VRSTE_OK").Value)))
                    .MoveNext()

                Loop

            End If

        End With

        KopiranjeSet.Close()

        ' predmetna vrsta treba da bude selektovana

        For i = 0 To Me.lst_vrste_okova.Items.Count - 1

            ' Drugi holds the kind id and Prvi the name, matching the argument order used when
            ' items are added.
            If DirectCast(Me.lst_vrste_okova.Items(i), UredjeniPar).Drugi = id_postojece_vrste Then

                ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same id back
                ' into id_postojece_vrste.
                Me.lst_vrste_okova.SelectedIndex = i
                Exit For

            End If

        Next i

L0:
        Exit Sub

' The recordset is closed here so a later Open can reuse it; message 121 is shown, and execution
' resumes at L0 to leave the method.
L1:
        KopiranjeSet.Close()
        MsgBox(Prevedi(121))
        Resume L0

    End Sub

    Private Sub btn_kopiranje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiranje.Click

        Dim sledeci_id_vrste_default As Integer
        Dim id_poj_del_pocetna As Integer
        Dim id_poj_del_krajnja As Integer

        ' Answering No leaves before any transaction is started.
        If MsgBox(Prevedi(505), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Clearing first makes each later Errors.Count check reflect only this copy.
        MainFrame.DefInstance.conn.Errors.Clear()

        MainFrame.DefInstance.conn.BeginTrans()

        ' The new kind id is the highest ID_VRSTE_OK across all groups plus one. For example, with
        ' a maximum of 57 the new kind gets 58; an empty table gives 0 + 1 = 1.
        sledeci_id_vrste_default = 0

        ' DOBIJANJE NAREDNOG ID-JA VRSTE
        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK ORDER BY ID_VRSTE_OK DESC"

        KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KopiranjeSet

            If Not .BOF And Not .EOF Then

                .MoveFirst()
                sledeci_id_vrste_default = Integer.Parse(.Fields("ID_VRSTE_OK").Value)

            End If

        End With

        KopiranjeSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

            MainFrame.DefInstance.conn.RollbackTrans()

        Else

            ' ******************************************************
            ' UBACIVANJE NOVE VRSTE DELOVA U TABELU VRSTE_OK KORISTECI
            ' PODATKE O POSTOJECOJ VRSTI VRSTE_OK
            ' ******************************************************

            strSQL = "INSERT INTO VRSTE_OK ( ID_VRSTE_OK, NAZIV_VRSTE_OK, PROMENA_VELICINE, " _
                & "ID_GRP_OK, KLIJENTSKA_VRSTA_OK, USLOV_POJAVLJIVANJA ) "

            ' INSERT ... SELECT copies the source kind's columns and replaces only the id and the
            ' name, with single quotes doubled for the SQL literal. If the source id is not in
            ' this group, no row is inserted.
            strSQL = strSQL & "SELECT " & sledeci_id_vrste_default + 1 & " AS ID_NOVE_VRSTE, '" _
                & Replace(txt_naziv.Text, "'", "''") & "', PROMENA_VELICINE, ID_GRP_OK, KLIJENTSKA_VRSTA_OK" _
                & ", USLOV_POJAVLJIVANJA FROM VRSTE_OK WHERE "
            strSQL = strSQL & " ID_VRSTE_OK = " & id_postojece_vrste
            strSQL = strSQL & " AND ID_GRP_OK = " & id_grp_ok

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub

            End If

            ' ******************************************************
            ' UBACIVANJE NOVE VRSTE DELOVA U TABELU VRSTE_OK_KLIJENTI 
            ' PODATKE DOBIJAMO IZ TABELE KLIJENTI
            ' ******************************************************

            strSQL = "INSERT INTO VRSTE_OK_KLIJENTI (ID_KLIJENTA, ID_VRSTE_OK_DEFAULT" _
            & ", ID_GRP_OK" _
            & ", ID_VRSTE_OK_KLIJENT) " _
            & " SELECT ID_KLIJENTA, " & sledeci_id_vrste_default + 1 _
            & ", " & id_grp_ok _
            & ", " & sledeci_id_vrste_default + 1
            ' Adds one row for every client except id -1, pointing both the default kind and the
            ' client kind at the new kind id.
            strSQL = strSQL & " FROM KLIJENTI WHERE KLIJENTI.ID_KLIJENTA <> -1"

            komandaCom.CommandText = strSQL
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                MainFrame.DefInstance.conn.RollbackTrans()

            Else

                ' id_poj_del_krajnja becomes the highest part id in the group, or 0 if the group
                ' has no parts.
                id_poj_del_krajnja = 0
                strSQL = "SELECT ID_POJED_DEL " _
                & " FROM POJED_DEL WHERE ID_GRP_OK = " & id_grp_ok
                strSQL = strSQL & " ORDER BY ID_POJED_DEL DESC"

                KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

                With KopiranjeSet

                    If Not .BOF And Not .EOF Then

                        .MoveFirst()

                        id_poj_del_krajnja = Integer.Parse(.Fields("ID_POJED_DEL").Value)

                    End If

                End With

                KopiranjeSet.Close()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                    MainFrame.DefInstance.conn.RollbackTrans()

                Else

                    ' id_poj_del_pocetna becomes the lowest part id of the source kind, or 0 if it
                    ' has none.
                    id_poj_del_pocetna = 0
                    strSQL = "SELECT ID_POJED_DEL" _
                    & " FROM POJED_DEL WHERE ID_GRP_OK = " & id_grp_ok
                    strSQL = strSQL & " AND ID_VRSTE_OK = " & id_postojece_vrste
                    strSQL = strSQL & " ORDER BY ID_POJED_DEL ASC"

                    KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

                    With KopiranjeSet

                        If Not .BOF And Not .EOF Then

                            .MoveFirst()

                            id_poj_del_pocetna = Integer.Parse(.Fields("ID_POJED_DEL").Value)

                        End If

                    End With

                    KopiranjeSet.Close()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                        MainFrame.DefInstance.conn.RollbackTrans()

                    Else

                        ' **********************************************
                        ' UBACIVANJE NOVIH DELOVA U TABELU POJED_DEL
                        ' USLOVI SE UZIMAJU KAO KOD POSTOJECIH DELOVA
                        ' SAMO SE MENJA ID VRSTE DELA I VRSTE OKOVA
                        ' **********************************************

                        strSQL = "INSERT INTO POJED_DEL ( ID_POJED_DEL, ID_GRP_OK, NAZIV_DELA, SIFRA_DELA, "
                        strSQL = strSQL & "CENA_DELA, RABATNA_GRUPA, ID_VRSTE_OK, VEZAN_ZA_GRP_PROF, INT_SIFRA_DELA, RADNA_MESTA ) "
                        ' Each copied part id is shifted by krajnja - pocetna + 1. For example, if
                        ' the group's parts end at 120 and the source parts are 100 to 110, the
                        ' offset is 21 and the copies become 121 to 131: all above the current
                        ' maximum, in the same order. NAZIV_DELA takes the new kind name.
                        strSQL = strSQL & " SELECT " _
                        & "( " & id_poj_del_krajnja - id_poj_del_pocetna + 1 & " + ID_POJED_DEL ) AS ID_NOVOG_DELA, "
                        strSQL = strSQL & "ID_GRP_OK, '" & Replace(txt_naziv.Text, "'", "''") & "' AS NAZIV_NOVE_VRSTE, SIFRA_DELA, CENA_DELA, RABATNA_GRUPA, "
                        strSQL = strSQL & sledeci_id_vrste_default + 1 & " AS ID_NOVE_VRSTE, VEZAN_ZA_GRP_PROF, INT_SIFRA_DELA, RADNA_MESTA FROM POJED_DEL WHERE ID_VRSTE_OK = " _
                            & id_postojece_vrste

                        strSQL = strSQL & " AND ID_GRP_OK = " & id_grp_ok
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub

                        End If

                        ' UBACIVANJE ZAVISNIH DELOVA 

                        strSQL = "INSERT INTO ZAV_NEZ_DEL ( ID_GRP_OK, ID_NEZ_DELA, ID_ZAV_DELA, KOMADA ) "

                        ' The same offset is added to ID_NEZ_DELA so each link points at the
                        ' copied part. ID_ZAV_DELA and KOMADA are copied unchanged, so the copies
                        ' depend on the same parts as the originals.
                        strSQL = strSQL & "SELECT ID_GRP_OK, " _
                            & "( " & id_poj_del_krajnja - id_poj_del_pocetna + 1 & " + ID_NEZ_DELA ) AS ID_NEZ_DELA_NOVE_VRSTE, " _
                            & " ID_ZAV_DELA, KOMADA " _
                            & "FROM ZAV_NEZ_DEL WHERE ID_NEZ_DELA IN ( SELECT ID_POJED_DEL "

                        strSQL = strSQL & " FROM POJED_DEL WHERE ID_VRSTE_OK = " & id_postojece_vrste

                        strSQL = strSQL & " AND ID_GRP_OK = " & id_grp_ok & " ) AND ID_GRP_OK = " & id_grp_ok

                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub

                        End If

                        ' After the commit, a lock file is written through
                        ' deklaracije.NapraviLockFajl. Its message joins texts 503 and 506 with
                        ' the source kind's name and the new name.
                        MainFrame.DefInstance.conn.CommitTrans()
                        Dim lck_err As Short = 0
                        Dim lck_mesg As String = Prevedi(503) + " " & DirectCast(lst_vrste_okova.SelectedItem, UredjeniPar).Prvi & " " & Prevedi(506) & " " & txt_naziv.Text

                        deklaracije.NapraviLockFajl(lck_err, lck_mesg)

                        ' Removing the form from VB7Forms matches the Add done in Load.
                        MainFrame.VB7Forms.Forms.Remove(Me)
                        Me.Close()

                    End If

                End If

            End If

        End If

    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click

        ' Cancelling only unregisters and closes the form; nothing has been written to the
        ' database.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

	Private Sub lst_vrste_okova_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_vrste_okova.SelectedIndexChanged

		' A selection alone never enables the copy button; only txt_naziv_TextChanged does that.
		If lst_vrste_okova.SelectedIndex < 0 Then
			
			btn_kopiranje.Enabled = False

		Else
            ' nalazenje id-a postojece vrste

            id_postojece_vrste = DirectCast(lst_vrste_okova.SelectedItem, UredjeniPar).Drugi

        End If
	End Sub
	
	Private Sub txt_naziv_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_naziv.TextChanged
		
		' Only an empty string disables the button, so a name of spaces still enables it.
		If txt_naziv.Text = "" Then
            btn_kopiranje.Enabled = False
        Else
            btn_kopiranje.Enabled = True
        End If
    End Sub

    Private Sub Kopiranje_vrsta_ok_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Forms built with loadForm False stay unlocalized, unregistered and with an empty list.
        If loadForm = False Then
            Exit Sub
        End If
        ' Localization runs before registration and list filling; PopuniListuVrsta's error message
        ' also goes through Prevedi.
        ApplyLocalization(0)

        MainFrame.VB7Forms.Forms.Add(Me)

        Call PopuniListuVrsta()

    End Sub
End Class
