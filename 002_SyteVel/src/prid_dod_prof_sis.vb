' Edits one equipment record in OPREME and the elements attached to it in OPREMA_DOD_EL, where
' each attachment carries its own formula. The constructor or PromeniStanje sets the state: in the
' new state btn_nova inserts the record under the next free ID and widens the form, and in the
' change state it updates the record. The element type chosen in cmb_namena (tip_elementa 0, 2, 4
' or 6, read from GL_PROF, OJ_PROF, SIS_GUMA or DOD_PROF) drives both the list of available
' elements and the grid of attached ones. Picking an available element and pressing btnDesno
' attaches it, while picking a grid row loads its key so btnDesno updates its formula or btnLevo
' removes it. btnKopiraj replaces the whole attachment set with that of another equipment in the
' same group. All queries share one recordset, one command and one SQL buffer, so each method
' closes the recordset before the next one opens it.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ADODB
Imports System.Collections.Generic


Friend Class prid_dod_prof_sis
    Inherits LocalizedForm
    ''' <summary>
    ''' Shared SQL buffer; every query method overwrites it before use, so its value is meaningful
    ''' only inside the method that just built it.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Shared scratch text for list entries, rebuilt for every row in PopuniListuProfila and
    ''' PopuniLevuListu.
    ''' </summary>
    Dim unos As String
    Dim noviIndex As Integer
    Public tipSistema As eTipSistema
    Public id_opreme As Integer
    ''' <summary>
    ''' Current form mode; sk_novo means the OPREME row does not exist yet, and sk_promena means
    ''' id_opreme points at an existing row.
    ''' </summary>
    Dim stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano

    ''' <summary>
    ''' Records which caller opened the form; it selects the localization variant and whether
    ''' OpenPro's combo is refreshed after saving.
    ''' </summary>
    Public KoMeZvao As eKoMeZvao = eKoMeZvao.neZnam

    ''' <summary>
    ''' Single command object reused for every INSERT, UPDATE and DELETE in this form.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Single ADO recordset reused by every SELECT; an ADO recordset cannot be opened again while
    ''' it is open, so every reader closes it before returning.
    ''' </summary>
    Dim DodProfSet As New ADODB.RecordSet
    ''' <summary>
    ''' VISESTRUKI of the grid row last selected; together with id_opreme, id_dod_el and
    ''' tip_elementa it identifies one OPREMA_DOD_EL row for update or delete.
    ''' </summary>
    Dim indeksPridruzivanja As Integer
    ''' <summary>
    ''' True after a grid row is selected, which makes btnDesno update that row instead of inserting
    ''' a new one.
    ''' </summary>
    Public izmena As Boolean

    Public id_dod_el As Integer
    Public id_grp_prof As Integer
    Public id_sis As Integer
    ''' <summary>
    ''' Element type code 0, 2, 4 or 6, taken from cmb_namena or from the hidden column of a
    ''' selected grid row.
    ''' </summary>
    Dim tip_elementa As Integer
    ''' <summary>
    ''' When True, popuniGrid lists attachments of all four types at once through a UNION query.
    ''' </summary>
    Dim svi_zajedno As Boolean

    ''' <summary>
    ''' Pairs of (unit pair (SIMBOL_1000, ID_JED_MERE), DOD_PROF id), appended while type 6 elements
    ''' are listed and searched by PodesiLabelJedMere.
    ''' </summary>
    Private _jediniceMereDodProf As New List(Of UredjeniPar)
    ''' <summary>
    ''' False skips the population part of Load and makes the RadioButton_profili handler do
    ''' nothing.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Localized names for VRSTA_OPREME ids 0 to 10; they override the NAZIV column when the kind
    ''' combo is filled.
    ''' </summary>
    Private grupe_oprema As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Constructor used when the form is built with loadForm = False, which skips the population
    ''' part of Load; it leaves the state unset.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        Me.loadForm = loadForm
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form for one equipment in group id_grp_prof; id_opreme = -1 means a new record.
    ''' KoMeZvao is assigned before PromeniStanje because PromeniStanje chooses the localization
    ''' variant from it.
    ''' </summary>
    Sub New(ByVal id_grp_prof As Integer, ByVal id_opreme As Integer, ByVal naziv As String, ByVal koJeZvao As eKoMeZvao)
        MyBase.New()
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_opreme = id_opreme
        txt_naziv.Text = naziv

        KoMeZvao = koJeZvao

        If id_opreme = -1 Then
            Call PromeniStanje(deklaracije.StanjeKontrole.sk_novo)
        Else
            Call PromeniStanje(deklaracije.StanjeKontrole.sk_promena)
        End If

    End Sub

    ''' <summary>
    ''' Kind of system the form is opened for, stored in tipSistema.
    ''' </summary>
    Enum eTipSistema
        sis_ram
        sis_krilo
        sis_staklo
        sis_kitlajsna
        sis_roletne
    End Enum

    ''' <summary>
    ''' Caller of the form; main makes btn_nova refresh OpenPro's combo and picks the main
    ''' localization text in the new state.
    ''' </summary>
    Enum eKoMeZvao
        neZnam = -1
        main
        pridruzivanje

    End Enum

    Private Sub btn_legenda_Click()

        Call MainFrame.DefInstance.PozoviLegendu(txtFormula)

    End Sub

    ''' <summary>
    ''' Saves the equipment header. In the new state it takes the highest existing ID_OPREME plus
    ''' one (an empty table gives ID 1; highest 41 gives 42), inserts the row and switches to the
    ''' change state so elements can be attached. In the change state it updates the row and closes
    ''' the form. An empty name is refused in both states.
    ''' </summary>
    Private Sub btn_nova_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_nova.Click
        If stanje = deklaracije.StanjeKontrole.sk_novo Then

            If txt_naziv.Text = "" Then
                MsgBox(deklaracije.Prevedi(598))
                Exit Sub
            End If
            Dim maksimum As Integer

            maksimum = 0

            ' Ordered descending so the first row holds the current maximum ID.
            strSQL = "SELECT ID_OPREME FROM OPREME ORDER BY ID_OPREME DESC"
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    maksimum = Integer.Parse(CStr(.Fields("id_opreme").Value))
                End If
            End With
            DodProfSet.Close()

            strSQL = "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF, ID_VRSTE, TIP_ELEMENTA_ZA_BOJU, ULOGA) VALUES ( " & maksimum + 1
            ' Single quotes are doubled so the name stays inside its SQL string literal.
            strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', " & id_grp_prof
            strSQL = strSQL & ", " & CType(cmb_vrste_oprema.SelectedItem, UredjeniPar).Drugi

            strSQL = strSQL & ", " & CType(ComboBox_preuzimanje_boje.SelectedItem, UredjeniPar).Drugi & ", "
            ' ULOGA is 1 when the profile radio is checked and 0 otherwise; PopuniUloguOpreme
            ' reads the value back with the same mapping.
            strSQL = strSQL & IIf(RadioButton_profili.Checked, 1, 0) & ")"

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            ' Widens the form to its full size now that an id exists for attaching elements.
            Call VidljivostKontrola(True)

            ' The form keeps running in the change state with the new id, so later attachments and
            ' updates target this row.
            id_opreme = maksimum + 1
            stanje = deklaracije.StanjeKontrole.sk_promena

            Call PopuniLevuListu()
            Call PopuniListuProfila()
            Call popuniGrid()

            Call NapraviLockFajl(0, deklaracije.Prevedi(217) & " " & txt_naziv.Text)
            ' The form is taken out of VB7Forms but stays open in this branch; only the update
            ' branch below also closes it.
            MainFrame.VB7Forms.Forms.Remove(Me)
        Else
            If txt_naziv.Text = "" Then
                MsgBox(deklaracije.Prevedi(598))
                Exit Sub
            End If

            strSQL = "UPDATE OPREME SET NAZIV_OPREME = '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', ID_VRSTE = " & CType(cmb_vrste_oprema.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & ", TIP_ELEMENTA_ZA_BOJU = " & CType(ComboBox_preuzimanje_boje.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL + ", ULOGA = " & IIf(RadioButton_profili.Checked = True, 1, 0)
            strSQL = strSQL & " WHERE ID_OPREME = " & id_opreme
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            Call NapraviLockFajl(1, deklaracije.Prevedi(217) & " " & txt_naziv.Text)
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.Close()
        End If
        If KoMeZvao = eKoMeZvao.main Then
            Call MainFrame.DefInstance.OpenPro.SelektujKombo()
        End If
    End Sub

    ''' <summary>
    ''' Sets the mode, sizes the form (narrow for a new record, full width otherwise) and applies
    ''' the localized texts that match the mode and KoMeZvao.
    ''' </summary>
    Public Sub PromeniStanje(ByRef st As deklaracije.StanjeKontrole)
        stanje = st

        If st = deklaracije.StanjeKontrole.sk_novo Then
            Call VidljivostKontrola(False)
        Else
            Call VidljivostKontrola(True)
        End If

        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            If KoMeZvao = eKoMeZvao.main Then
                ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Nova_Oprema)
            Else
                ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Drugo)
            End If
        Else
            ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Promena_Oprema)
        End If

    End Sub

    ''' <summary>
    ''' Attaches the selected available element or updates the formula of the selected attachment,
    ''' depending on izmena. An empty formula, or one rejected by ProveraFormule, is refused with a
    ''' message before any database work.
    ''' </summary>
    Private Sub btnDesno_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDesno.Click

        If txtFormula.Text = "" Or Not ProveraFormule(txtFormula.Text) Then
            MsgBox(deklaracije.Prevedi(590))
            Exit Sub
        End If

        Dim noviMaksimum As Integer = 0


        If izmena = True Then

            ' Update path: the key combines id_opreme, id_dod_el, VISESTRUKI and TIP_DOD_EL, all
            ' taken from the grid row picked in lst_dod_prof_SelectedIndexChanged.
            strSQL = "UPDATE OPREMA_DOD_EL SET FORMULA = '" & Replace(txtFormula.Text, "'", "''")
            strSQL = strSQL & "' WHERE ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND ID_DOD_EL = " & id_dod_el
            strSQL = strSQL & " AND VISESTRUKI = " & indeksPridruzivanja
            strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            Call NapraviLockFajl(0, deklaracije.Prevedi(600) & " " & txt_naziv.Text)

        Else

            ' Insert path: reading the maximum and inserting run inside one transaction, and any
            ' error on the connection rolls it back.
            MainFrame.DefInstance.conn.BeginTrans()
            MainFrame.DefInstance.conn.Errors.Clear()
            ' VISESTRUKI numbers repeated attachments of the same element to the same equipment;
            ' the new row gets the current maximum plus one.
            strSQL = "SELECT MAX(VISESTRUKI) AS MAKS FROM OPREMA_DOD_EL WHERE ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND ID_DOD_EL = " & id_dod_el
            strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' MAX over no rows returns NULL, which gives 0, so the first attachment gets
                    ' VISESTRUKI 1; with existing 1 and 2 the new row gets 3.
                    If IsDBNull(.Fields("MAKS").Value) Then
                        noviMaksimum = 0
                    Else
                        noviMaksimum = Integer.Parse(CStr(.Fields("MAKS").Value))
                    End If
                End If
            End With
            DodProfSet.Close()

            If MainFrame.DefInstance.conn.Errors.Count <> 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) VALUES ( " & id_opreme
            strSQL = strSQL & ", " & id_dod_el
            strSQL = strSQL & ", " & tip_elementa
            strSQL = strSQL & ", " & noviMaksimum + 1
            strSQL = strSQL & ", '" & Replace(txtFormula.Text, "'", "''") & "' )"

            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()


            If MainFrame.DefInstance.conn.Errors.Count <> 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            MainFrame.DefInstance.conn.CommitTrans()

            Call NapraviLockFajl(0, deklaracije.Prevedi(600) & " " & txt_naziv.Text)

        End If
        izmena = False
        ' tip_elementa is reset from cmb_namena because selecting a grid row may have set it to
        ' another type when all types are shown.
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi
        Call PopuniLevuListu()
        Call popuniGrid()
        btnDesno.Enabled = False
        btnLevo.Enabled = False
        ' Resets the editor: both buttons are disabled until the next selection, and the formula
        ' box goes back to "0".
        txtFormula.Text = "0"
    End Sub


    ''' <summary>
    ''' Replaces every attachment of this equipment with a copy of the attachments of the equipment
    ''' selected in lstProfili. The copied rows keep their VISESTRUKI and formula, and all steps run
    ''' in one transaction that is rolled back as soon as the connection reports an error.
    ''' </summary>
    Private Sub btnKopiraj_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnKopiraj.Click

        Dim dozvola As Integer = 0
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' The current set is deleted first, so if the source has no rows the equipment ends up
        ' with no attachments.
        strSQL = "DELETE * FROM OPREMA_DOD_EL WHERE ID_OPREME = " & id_opreme
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If


        ' The count of source rows sizes the buffer arrays and bounds the insert loop.
        strSQL = "SELECT COUNT(ID_OPREME) AS UKUPNO FROM OPREMA_DOD_EL "
        strSQL = strSQL & "WHERE ID_OPREME = " & CType(lstProfili.SelectedItem, UredjeniPar).Drugi

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        Dim brojPr As Integer
        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                brojPr = Integer.Parse(CStr(.Fields("ukupno").Value))
                .MoveNext()
            End If
        End With
        DodProfSet.Close()


        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If
        ' VB array bounds are upper bounds, so each array has brojPr + 1 slots and the last one
        ' stays unused.
        Dim DopIDovi() As String = New String(brojPr) {}
        Dim DoduIDovi() As Integer = New Integer(brojPr) {}
        Dim VisestStepenIDovi() As String = New String(brojPr) {}
        Dim TipDodElIDovi() As Integer = New Integer(brojPr) {}

        strSQL = "SELECT ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI FROM OPREMA_DOD_EL WHERE ID_OPREME = "
        strSQL = strSQL & CType(lstProfili.SelectedItem, UredjeniPar).Drugi

        ' All source rows are buffered into the arrays and the shared recordset is closed before
        ' any INSERT runs.
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    DopIDovi(dozvola) = .Fields("Formula").Value.ToString
                    DoduIDovi(dozvola) = Integer.Parse(CStr(.Fields("id_dod_el").Value))
                    VisestStepenIDovi(dozvola) = .Fields("visestruki").Value.ToString
                    TipDodElIDovi(dozvola) = CInt(.Fields("tip_dod_el").Value.ToString)
                    dozvola = dozvola + 1
                    .MoveNext()
                Loop
            End If
        End With
        DodProfSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If
        ' Runs zero times when brojPr is 0.
        For dozvola = 0 To brojPr - 1

            strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) VALUES ( " & id_opreme
            strSQL = strSQL & ", " & DoduIDovi(dozvola)
            strSQL = strSQL & ", " & TipDodElIDovi(dozvola)
            ' VISESTRUKI was read as text and is written back unquoted as a number.
            strSQL = strSQL & ", " & VisestStepenIDovi(dozvola)
            strSQL = strSQL & ", '" & Replace(DopIDovi(dozvola), "'", "''") & "')"

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
        Next dozvola

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If
        MainFrame.DefInstance.conn.CommitTrans()

        Call NapraviLockFajl(0, deklaracije.Prevedi(601) & " " & txt_naziv.Text)

        btnKopiraj.Enabled = False
        Call PopuniLevuListu()
        Call popuniGrid()
        Call PopuniListuProfila()
    End Sub

    ''' <summary>
    ''' Deletes the attachment identified by the last grid selection; btnLevo is enabled only by
    ''' lst_dod_prof_SelectedIndexChanged, so the key fields are filled before this runs. Only the
    ''' grid is refreshed afterwards.
    ''' </summary>
    Private Sub btnLevo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLevo.Click

        strSQL = "DELETE FROM OPREMA_DOD_EL WHERE ID_OPREME = " & id_opreme
        strSQL = strSQL & " AND ID_DOD_EL = " & id_dod_el
        strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa
        strSQL = strSQL & " AND VISESTRUKI = " & indeksPridruzivanja
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        Call popuniGrid()
        btnDesno.Enabled = False
        btnLevo.Enabled = False
        txtFormula.Text = "0"
        izmena = False
        Call NapraviLockFajl(2, deklaracije.Prevedi(602) & " " & txt_naziv.Text)
        Label_jed_mere.Text = String.Empty
    End Sub

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills every list and combo; the vrsta and role steps read the stored row in the change
    ''' state, so stanje and id_opreme must already be set.
    ''' </summary>
    Public Sub popunikontrole()
        Call PopuniKomboVrstaOprema()
        Call PopuniLevuListu()
        Call popuniGrid()
        Call PopuniListuProfila()
        Call PopuniUloguOpreme()
    End Sub

    ''' <summary>
    ''' In the change state it sets the role radios from OPREME.ULOGA, then rebuilds the
    ''' colour-source combo for the chosen role.
    ''' </summary>
    Private Sub PopuniUloguOpreme()


        If stanje = deklaracije.StanjeKontrole.sk_promena Then

            ' The query also filters on the current radio value, so a row comes back only when the
            ' stored role matches it. With no row ulogaProfila stays 0 and RadioButton_roletna is
            ' checked; with the profile radio checked and a stored 1, the profile radio stays
            ' checked.
            strSQL = String.Format("SELECT ULOGA FROM OPREME WHERE ID_OPREME = {0} AND ULOGA = {1}", id_opreme, IIf(RadioButton_profili.Checked, 1, 0))

            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            Dim ulogaProfila As Integer = 0
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ulogaProfila = Integer.Parse(CStr(.Fields("ULOGA").Value))
                End If
            End With
            DodProfSet.Close()

            If ulogaProfila = 1 Then
                RadioButton_profili.Checked = True
            Else
                RadioButton_roletna.Checked = True
            End If
        End If

        PopuniKomboPridruzivanjeElemenata()
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBox_preuzimanje_boje with the option list for the current role; each item
    ''' carries the code saved to TIP_ELEMENTA_ZA_BOJU (0 to 11 for profiles, 0 to 10 otherwise).
    ''' </summary>
    Private Sub PopuniKomboPridruzivanjeElemenata()

        ComboBox_preuzimanje_boje.Items.Clear()
        If RadioButton_profili.Checked Then
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1180), 0))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(90), 1))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1181), 2))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(752), 3))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1182), 4))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(233), 5))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1183), 6))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1185), 7))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1184), 8))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(237), 9))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1186), 10))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(980), 11))
        Else
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(99), 0))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(706), 1))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(221), 2))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1122), 3))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1123), 4))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1124), 5))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1125), 6))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(705), 7))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1126), 8))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1127), 9))
            ComboBox_preuzimanje_boje.Items.Add(New UredjeniPar(Prevedi(1081), 10))

        End If


        ' A new record starts on the first option; an existing one selects the item whose code
        ' matches the stored TIP_ELEMENTA_ZA_BOJU.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            ComboBox_preuzimanje_boje.SelectedIndex = 0
        Else
            ' Filtered on the current role like PopuniUloguOpreme; with no matching row the code
            ' stays 0 and the first item with code 0 is selected.
            strSQL = String.Format("SELECT TIP_ELEMENTA_ZA_BOJU, ULOGA FROM OPREME WHERE ID_OPREME = {0} AND ULOGA = {1}", id_opreme, IIf(RadioButton_profili.Checked, 1, 0))

            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            Dim tipElementaZaBoju As Integer = 0
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    tipElementaZaBoju = Integer.Parse(CStr(.Fields("TIP_ELEMENTA_ZA_BOJU").Value))
                End If
            End With
            DodProfSet.Close()

            For Each jed As UredjeniPar In ComboBox_preuzimanje_boje.Items
                If jed.Drugi = tipElementaZaBoju Then
                    ComboBox_preuzimanje_boje.SelectedItem = jed
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Fills the kind combo from VRSTA_OPREME in id order, using the localized name from
    ''' grupe_oprema when the id is one of its keys and the NAZIV column otherwise.
    ''' </summary>
    Private Sub PopuniKomboVrstaOprema()
        cmb_vrste_oprema.Items.Clear()

        strSQL = "SELECT * FROM VRSTA_OPREME ORDER BY ID_VRSTE"
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Dim id_vrste As Integer = Integer.Parse(CStr(.Fields("ID_VRSTE").Value))
                    Dim nazivVrste As String = String.Empty

                    If grupe_oprema.ContainsKey(id_vrste) Then
                        nazivVrste = grupe_oprema(id_vrste)
                    Else
                        nazivVrste = .Fields("NAZIV").Value.ToString
                    End If

                    cmb_vrste_oprema.Items.Add(New UredjeniPar(nazivVrste, id_vrste))
                    .MoveNext()
                Loop
            End If
        End With
        DodProfSet.Close()

        ' A new record starts on the first kind; otherwise the item matching OPREME.ID_VRSTE is
        ' selected, and if none matches the selection stays unchanged.
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            cmb_vrste_oprema.SelectedIndex = 0
        Else
            strSQL = "SELECT ID_VRSTE FROM OPREME WHERE ID_OPREME = " & id_opreme
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            Dim vrstaOpreme As Integer = 0
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    vrstaOpreme = Integer.Parse(CStr(.Fields("ID_VRSTE").Value))
                End If
            End With
            DodProfSet.Close()
            For Each jed As UredjeniPar In cmb_vrste_oprema.Items
                If jed.Drugi = vrstaOpreme Then
                    cmb_vrste_oprema.SelectedItem = jed
                    Exit For
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Fills the grid of attachments of this equipment, either for tip_elementa only or for all
    ''' four types joined by UNION. The name and code come from the table that matches TIP_DOD_EL
    ''' through ID_DOD_EL.
    ''' </summary>
    Private Sub popuniGrid()
        lst_dod_prof.Items.Clear()
        If svi_zajedno Then
            strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "GL_PROF INNER JOIN OPREMA_DOD_EL ON GL_PROF.ID_GL_PROF = "
            strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND TIP_DOD_EL = 0 "
            strSQL = strSQL & " UNION "
            ' OJ_PROF and SIS_GUMA have no code column here, so an empty SIFRA keeps the UNION
            ' branches column-compatible.
            strSQL = strSQL & "SELECT OJ_PROF.NAZIV_OJ as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, '' as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "OJ_PROF INNER JOIN OPREMA_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
            strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND TIP_DOD_EL = 2 "
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, '' as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "SIS_GUMA INNER JOIN OPREMA_DOD_EL ON SIS_GUMA.ID_GUME = "
            strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND TIP_DOD_EL = 4 "
            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "DOD_PROF INNER JOIN OPREMA_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
            strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
            strSQL = strSQL & " AND TIP_DOD_EL = 6 "

        Else
            Select Case tip_elementa
                Case 0
                    strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "GL_PROF INNER JOIN OPREMA_DOD_EL ON GL_PROF.ID_GL_PROF = "
                    strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
                    strSQL = strSQL & " AND TIP_DOD_EL = 0 "
                Case 2
                    strSQL = "SELECT OJ_PROF.NAZIV_OJ as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, '' as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "OJ_PROF INNER JOIN OPREMA_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
                    strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
                    strSQL = strSQL & " AND TIP_DOD_EL = 2 "
                Case 4
                    strSQL = "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, '' as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "SIS_GUMA INNER JOIN OPREMA_DOD_EL ON SIS_GUMA.ID_GUME = "
                    strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
                    strSQL = strSQL & " AND TIP_DOD_EL = 4 "
                Case 6
                    strSQL = "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, OPREMA_DOD_EL.VISESTRUKI, OPREMA_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, OPREMA_DOD_EL.FORMULA, OPREMA_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "DOD_PROF INNER JOIN OPREMA_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
                    strSQL = strSQL & "OPREMA_DOD_EL.ID_DOD_EL WHERE OPREMA_DOD_EL.ID_OPREME = " & id_opreme
                    strSQL = strSQL & " AND TIP_DOD_EL = 6 "
            End Select
        End If
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim itemText As String()
                Dim item As ListViewItem
                Do While Not .EOF
                    ' Columns 0 to 2 are shown; 3 to 5 hold ID_DOD_EL, VISESTRUKI and TIP_DOD_EL
                    ' in the zero-width columns added in Load, and
                    ' lst_dod_prof_SelectedIndexChanged reads them back by index.
                    itemText = New String(6) {}
                    itemText(0) = .Fields("SIFRA").Value.ToString
                    itemText(1) = .Fields("NAZIV").Value.ToString
                    itemText(2) = .Fields("FORMULA").Value.ToString
                    itemText(3) = CStr(Integer.Parse(CStr(.Fields("ID_DOD_EL").Value)))
                    itemText(4) = CStr(Integer.Parse(CStr(.Fields("VISESTRUKI").Value)))
                    itemText(5) = CStr(Integer.Parse(CStr(.Fields("TIP_DOD_EL").Value)))


                    item = New ListViewItem(itemText)

                    lst_dod_prof.Items.Add(item)
                    .MoveNext()
                Loop
            End If
        End With

        DodProfSet.Close()
    End Sub
    ''' <summary>
    ''' Lists the other equipment of the same group as copy sources for btnKopiraj; rows are
    ''' excluded by name, so any entry with the same name as this one is left out.
    ''' </summary>
    Private Sub PopuniListuProfila()
        lstProfili.Items.Clear()
        strSQL = "SELECT ID_OPREME, NAZIV_OPREME FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof
        strSQL = strSQL & " AND NAZIV_OPREME <> '" & Replace(txt_naziv.Text, "'", "''") & "'"
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("NAZIV_OPREME").Value.ToString
                    lstProfili.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_opreme").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        DodProfSet.Close()
    End Sub

    ''' <summary>
    ''' Fills the list of elements of type tip_elementa in group id_grp_prof that can be attached;
    ''' each item carries the element id used as ID_DOD_EL.
    ''' </summary>
    Private Sub PopuniLevuListu()

        lstDostupni.Items.Clear()

        Dim id_oj_prof As Integer = -1
        Dim iItem As UredjeniPar

        Select Case tip_elementa
            Case 0
                strSQL = "SELECT ID_GL_PROF as ID, IME_GL_PROF as NAZIV, SIFRA_GL_PROF as SIFRA "
                strSQL = strSQL & "FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof

                ' The leading constant gives the NOT IN list a first member, so each excluded
                ' profile type can be appended after a comma.
                strSQL += " AND ID_TIP_PROF NOT IN ( 2147483647 "
                strSQL = strSQL & " , " & deklaracije.VratiTipProfilaLong("V_KUTIJA")
                strSQL = strSQL & " , " & deklaracije.VratiTipProfilaLong("V_PODELA")
                strSQL = strSQL & " , " & deklaracije.VratiTipProfilaLong("V_OKLAGIJA")
                strSQL += ")"

            Case 2

                ' The lowest ID_OJ_PROF in the group is found first and then left out of the list;
                ' if the group has none the filter uses -1 and excludes nothing.
                strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_grp_prof)
                DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
                With DodProfSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_oj_prof = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
                    End If
                End With
                DodProfSet.Close()

                strSQL = "SELECT ID_OJ_PROF as ID, NAZIV_OJ as NAZIV "
                strSQL = strSQL & "FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL = strSQL & " AND ID_OJ_PROF <> " & id_oj_prof

            Case 4

                strSQL = "SELECT ID_GUME as ID, NAZIV_GUME as NAZIV "
                strSQL = strSQL & "FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof

            Case 6
                ' Type 6 also joins JED_MERE so each element's unit can be shown in
                ' Label_jed_mere.
                strSQL = "SELECT DOD_PROF.ID_DOD_PROF as ID, DOD_PROF.NAZIV_DOD_PROF as NAZIV, DOD_PROF.SIFRA_DOD_PROF as SIFRA, JED_MERE.SIMBOL_1000, JED_MERE.ID_JED_MERE "
                strSQL = strSQL & "FROM DOD_PROF INNER JOIN JED_MERE ON (DOD_PROF.JED_MERE = JED_MERE.ID_JED_MERE) WHERE DOD_PROF.ID_GRP_PROF = " & id_grp_prof

        End Select

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Select Case tip_elementa
                        Case 0
                            unos = .Fields("SIFRA").Value.ToString & " - " & .Fields("NAZIV").Value.ToString
                        Case 6


                            unos = .Fields("SIFRA").Value.ToString & " - " & .Fields("NAZIV").Value.ToString
                            ' The unit pair is nested as the first member of the stored pair, and
                            ' the element id is the second, matching the lookup in
                            ' PodesiLabelJedMere.
                            iItem = New UredjeniPar(.Fields("SIMBOL_1000").Value.ToString, Integer.Parse(CStr(.Fields("ID_JED_MERE").Value)))
                            _jediniceMereDodProf.Add(New UredjeniPar(iItem, Integer.Parse(CStr(.Fields("ID").Value))))


                        Case 2, 4
                            unos = .Fields("NAZIV").Value.ToString
                    End Select

                    lstDostupni.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("ID").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        DodProfSet.Close()


        Label_jed_mere.Text = String.Empty
        ' The find box is re-evaluated because the list it is bound to has just been replaced.
        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Choosing an available element prepares an insert: izmena is cleared, the grid selection is
    ''' dropped, and only btnDesno is enabled.
    ''' </summary>
    Private Sub lstDostupni_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDostupni.SelectedIndexChanged
        If lstDostupni.SelectedIndex < 0 Then Exit Sub
        izmena = False
        lst_dod_prof.SelectedItems.Clear()

        txtFormula.Text = "0"
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi
        btnDesno.Enabled = True
        btnLevo.Enabled = False
        id_dod_el = CType(lstDostupni.SelectedItem, UredjeniPar).Drugi
        PodesiLabelJedMere()

    End Sub

    ''' <summary>
    ''' For type 6 the label shows the unit of the element id_dod_el, taking the first matching
    ''' entry; unit id 0 uses the localized text from VratiLokalizacijuJedMere(0), and with no match
    ''' the label is left as is. Every other type shows mm.
    ''' </summary>
    Private Sub PodesiLabelJedMere()
        If tip_elementa = 6 Then
            For Each jm As UredjeniPar In _jediniceMereDodProf

                If jm.Drugi = id_dod_el Then
                    If jm.Prvi.Drugi = 0 Then
                        Label_jed_mere.Text = VratiLokalizacijuJedMere(0)
                    Else
                        Label_jed_mere.Text = jm.Prvi.Prvi
                    End If
                    Exit For
                End If
            Next
        Else
            Label_jed_mere.Text = "mm"
        End If
    End Sub

    Private Sub lstPridruzeni_Click()
    End Sub

    Private Sub lstProfili_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstProfili.SelectedIndexChanged
        If lstProfili.SelectedIndex < 0 Then Exit Sub
        btnKopiraj.Enabled = True
    End Sub

    ''' <summary>
    ''' The parameter shadows the form's stanje field; True sets the full width of 1051 and False
    ''' the narrow width of 282, while the height stays at 451.
    ''' </summary>
    Private Sub VidljivostKontrola(ByRef stanje As Boolean)
        If stanje = True Then
            Me.Size = New System.Drawing.Size(1051, 451)
        Else
            Me.Size = New System.Drawing.Size(282, 451)
        End If
    End Sub

    ''' <summary>
    ''' Character code 12 opens the formula legend for txtFormula; code 0 is marked handled so the
    ''' box ignores it.
    ''' </summary>
    Private Sub txtFormula_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFormula.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 12 Then
            Call MainFrame.DefInstance.PozoviLegendu(txtFormula)
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the texts for the current mode. Unless loadForm is False, it then builds the name
    ''' table, grid columns and type combo, fills all controls and registers the form in VB7Forms.
    ''' </summary>
    Private Sub prid_dod_el_sis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            If KoMeZvao = eKoMeZvao.main Then
                ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Nova_Oprema)
            Else
                ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Drugo)
            End If
        Else
            ApplyLocalization(deklaracije.LocForm.prid_dod_prof_sis_u_Promena_Oprema)
        End If

        If Not loadForm Then Exit Sub

        grupe_oprema.Add(0, Prevedi(864))
        grupe_oprema.Add(1, Prevedi(1216))
        grupe_oprema.Add(2, Prevedi(1516))
        grupe_oprema.Add(3, Prevedi(1517))
        grupe_oprema.Add(4, Prevedi(1226))
        grupe_oprema.Add(5, Prevedi(1518))
        grupe_oprema.Add(6, Prevedi(703))
        grupe_oprema.Add(7, Prevedi(1519))
        grupe_oprema.Add(8, Prevedi(1520))
        grupe_oprema.Add(9, Prevedi(1521))
        grupe_oprema.Add(10, Prevedi(1522))

        lst_dod_prof.Columns.Add(Prevedi(245), 100, HorizontalAlignment.Left)
        lst_dod_prof.Columns.Add(Prevedi(244), 110, HorizontalAlignment.Left)
        lst_dod_prof.Columns.Add(Prevedi(522), 60, HorizontalAlignment.Left)
        ' Three zero-width columns hold the hidden key fields of each grid row.
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)

        svi_zajedno = False

        cmb_namena.Items.Clear()
        ' Each type item carries the code stored in TIP_DOD_EL; popuniGrid and PopuniLevuListu
        ' handle only 0, 2, 4 and 6.
        cmb_namena.Items.Add(New UredjeniPar(Prevedi(223), 0))
        cmb_namena.Items.Add(New UredjeniPar(Prevedi(332), 2))
        cmb_namena.Items.Add(New UredjeniPar(Prevedi(221), 4))
        cmb_namena.Items.Add(New UredjeniPar(Prevedi(980), 6))
        ' Setting the index raises cmb_namena_SelectedIndexChanged, which sets tip_elementa to 0
        ' and fills both element lists before popunikontrole runs.
        cmb_namena.SelectedIndex = 0

        Call popunikontrole()

        'dodaje formu u kolekciju : VB7Forms
        MainFrame.VB7Forms.Forms.Add(Me)

        XFindBox1.BoundGridControl = lstDostupni


    End Sub

    ''' <summary>
    ''' Selecting an attachment loads its key from the hidden columns and its formula from the
    ''' database, then sets izmena so btnDesno updates it and btnLevo can delete it.
    ''' </summary>
    Private Sub lst_dod_prof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_dod_prof.SelectedIndexChanged
        If lst_dod_prof.SelectedItems.Count = 0 Then Exit Sub
        lstDostupni.SelectedItems.Clear()
        id_dod_el = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems.Item(3).Text)
        ' The type comes from the row, not from cmb_namena, because in all-types mode the row can
        ' be of any type.
        tip_elementa = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems.Item(5).Text)
        indeksPridruzivanja = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems.Item(4).Text)
        izmena = True

        strSQL = "SELECT FORMULA FROM OPREMA_DOD_EL WHERE ID_OPREME = " & id_opreme
        strSQL = strSQL & " AND ID_DOD_EL = " & id_dod_el
        strSQL = strSQL & " AND VISESTRUKI = " & indeksPridruzivanja
        strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                txtFormula.Text = .Fields("Formula").Value.ToString
            End If
        End With
        DodProfSet.Close()

        PodesiLabelJedMere()

        btnDesno.Enabled = True
        btnLevo.Enabled = True
    End Sub

    ''' <summary>
    ''' Changing the type reloads both the available list and the grid for that type.
    ''' </summary>
    Private Sub cmb_namena_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_namena.SelectedIndexChanged

        If cmb_namena.SelectedIndex < 0 Then Exit Sub
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi
        Call PopuniLevuListu()

        Call popuniGrid()
    End Sub

    ''' <summary>
    ''' Toggles all-types mode; only the grid changes, and the available list stays on the type
    ''' chosen in cmb_namena.
    ''' </summary>
    Private Sub chk_svi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_svi.CheckedChanged
        svi_zajedno = chk_svi.Checked
        Call popuniGrid()
    End Sub


    ''' <summary>
    ''' Changing the role rebuilds the colour-source combo, whose options depend on the role.
    ''' </summary>
    Private Sub RadioButton_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_profili.CheckedChanged
        If loadForm = False Then Exit Sub

        Call PopuniKomboPridruzivanjeElemenata()

    End Sub

    Private Sub cmb_vrste_oprema_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_vrste_oprema.SelectedIndexChanged

    End Sub
End Class
