' Maintains the parts of one group chosen in cmb_grp_ok, stored in POJED_DEL, together with their
' rows in RUCICE, POG_MEH, OKOVI_SIFRE and IZVODJENJA_OK_DETALJI, all through the shared
' connection MainFrame.DefInstance.conn. Picking a group sets ID_grp_ok and IDVrsteZavisnihDelova,
' and popuniListuZavisnihDelova then fills lst_zav_del. Selecting a row runs btn_promena_Click,
' which loads that part into podaci_frame through popuniPodatkeODelu. btn_unesi_Click then inserts
' or updates it inside one transaction, depending on stanje, and btn_brisanje_dela_Click deletes
' it. The methods share id_zav_dela, stanje, the two change flags and two ADO recordsets, and each
' recordset must be closed before the next Open.
Option Strict Off
Option Explicit On
Partial Friend Class Zavisni_delovi
    Inherits LocalizedForm
    ''' <summary>
    ''' When False, the Load handler returns at once, so the form is not registered in VB7Forms,
    ''' gets no list columns and is never filled.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' Holds the most recent delovi_profili_sifre dialog. It is replaced each time btn_ok_pr_Click
    ''' or PozoviSifreZaNoviDeo opens one.
    ''' </summary>
    Private dps As delovi_profili_sifre
    ''' <summary>
    ''' Pairs a number with display text. ToString returns the text, so a combo box shows naziv
    ''' while the code reads ID. It fills cmb_crtanje_rucice with the values 0 to 5.
    ''' </summary>
    Private Class intStringPar

        Public Sub New(ByVal ID As Integer, ByVal naziv As String)
            _naziv = naziv
            _ID = ID
        End Sub
        Private _ID As Integer
        Public Property ID() As Integer
            Get
                Return _ID
            End Get
            Set(ByVal value As Integer)
                _ID = value
            End Set
        End Property
        Private _naziv As String
        Public Property naziv() As String
            Get
                Return _naziv
            End Get
            Set(ByVal value As String)
                _naziv = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            Return _naziv
        End Function
    End Class
    ''' <summary>
    ''' Leaves stanje at sk_nedefinisano and ID_grp_ok at 0, so Load opens neither edit nor new
    ''' mode. popuniKomboBoxove selects a group only if one has id 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub
    ''' <summary>
    ''' Opens the form on a given group and part. An id_zav_dela of -1 puts it in new-part mode and
    ''' any other value in edit mode. Load later acts on that stanje by calling btn_novi_deo_Click
    ''' or btn_promena_Click.
    ''' </summary>
    Public Sub New(ByVal id_grp_ok As Integer, ByVal id_zav_dela As Integer)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ID_grp_ok = id_grp_ok
        ' Stored before Load runs, so the list rebuilt through popuniKomboBoxove can reselect this
        ' part.
        Me.id_zav_dela = id_zav_dela
        If id_zav_dela = -1 Then
            stanje = deklaracije.StanjeKontrole.sk_novo
        Else
            stanje = deklaracije.StanjeKontrole.sk_promena
        End If
    End Sub

    ''' <summary>
    ''' Scratch buffer that every query method rebuilds from scratch. No method relies on its
    ''' content surviving a call to another method.
    ''' </summary>
    Private strSQL As String
    Private unos As String
    ''' <summary>
    ''' Id of the current part. List clicks, the constructor, the delete and the insert of a new
    ''' part (highest id + 1) all set it. lst_zav_del_Click sets -1 when nothing is selected, and a
    ''' value of 0 makes popuniListuZavisnihDelova skip reselecting a row.
    ''' </summary>
    Private id_zav_dela As Integer
    ''' <summary>
    ''' ID_VRSTE_OK of the VRSTE_OK row named 'Zavisni' for the current group, or -1 when that row
    ''' is absent. It filters every list query and is written into each new POJED_DEL row.
    ''' </summary>
    Private IDVrsteZavisnihDelova As Integer
    ''' <summary>
    ''' Mode of the edit frame: sk_novo for a new part, sk_promena for editing a selected one.
    ''' btn_unesi_Click takes the insert branch only for sk_novo.
    ''' </summary>
    Private stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    Private selektovano As Integer
    ''' <summary>
    ''' Set True whenever chk_ima_boju or chk_nema_boju becomes checked and reset by
    ''' btn_promena_Click. At save time, True therefore means the colour mode was switched after the
    ''' part was loaded, which makes btn_unesi_Click rebuild the OKOVI_SIFRE rows instead of only
    ''' updating their codes.
    ''' </summary>
    Private promena_chk_boje As Boolean
    ''' <summary>
    ''' Same scheme for chk_vezan and chk_nije_vezan. When True at save time, the codes dialog is
    ''' reopened and, if the part is now unlinked, prices are zeroed.
    ''' </summary>
    Private promena_chk_vezan As Boolean

    ''' <summary>
    ''' One command object runs every INSERT, UPDATE and DELETE. ActiveConnection is reassigned
    ''' before each use.
    ''' </summary>
    Private komandaCom As New ADODB.Command
    ''' <summary>
    ''' Used only by popuniListuZavisnihDelova. That method runs in between DeloviSet uses, so a
    ''' separate recordset keeps the two from colliding.
    ''' </summary>
    Private GridSet As New ADODB.Recordset
    ''' <summary>
    ''' Used for every single lookup outside the list refresh. ADO refuses to open a recordset that
    ''' is already open, so each Open here is paired with a Close before the next query.
    ''' </summary>
    Private DeloviSet As New ADODB.Recordset
    ''' <summary>
    ''' Id of the group selected in cmb_grp_ok. Every query filters on it.
    ''' </summary>
    Private ID_grp_ok As Integer

    ''' <summary>
    ''' After a Yes answer, deletes the selected part's ZAV_NEZ_DEL rows and then its POJED_DEL row
    ''' in one transaction. It writes a lock file and then rebuilds the list.
    ''' </summary>
    Private Sub btn_brisanje_dela_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_brisanje_dela.Click
        ' Any runtime error, including an empty selection at the SubItems read below, jumps to L1,
        ' which shows message 354 and leaves through L0.
        On Error GoTo L1
        Dim komanda_lock As Short
        Dim odgovor As Integer
        Dim tekst_lock As String

        odgovor = MsgBox(deklaracije.Prevedi(818), MsgBoxStyle.YesNo)
        If odgovor = vbNo Then Exit Sub

        ' The first column, added with width 0 in Load, holds the ID_POJED_DEL of each row.
        id_zav_dela = CInt(lst_zav_del.SelectedItems(0).SubItems(0).Text)

        ' Hidden because the frame may show the part that is about to disappear.
        podaci_frame.Visible = False

        'KOMANDE ZA OTKACINJANJE DELA OD IZVODJENJA I OD BOJA

        MainFrame.DefInstance.conn.Errors.Clear()
        ' Errors is cleared first so the Errors.Count checks below see only entries from this
        ' transaction.
        MainFrame.DefInstance.conn.BeginTrans()


        'DELIMO BRISANJE PO TABELAMA RADI LAKSEG ODRZAVANJA

        strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_ZAV_DELA = " & id_zav_dela
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' Any entry in the connection's Errors collection, warning or error, rolls the whole
        ' transaction back and skips the list refresh.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            GoTo L0
        Else
            strSQL = "DELETE * FROM POJED_DEL WHERE ID_GRP_OK = " & ID_grp_ok
            strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            Else
                MainFrame.DefInstance.conn.CommitTrans()

                ' Passed to NapraviLockFajl with the value 2 on delete, where inserts and updates
                ' pass 0. The text is message 819 plus the group name taken from UredjeniPar.Prvi
                ' of the selected combo item.
                komanda_lock = 2
                tekst_lock = deklaracije.Prevedi(819) & " " & CType( _
                     cmb_grp_ok.SelectedItem, UredjeniPar).Prvi
                deklaracije.NapraviLockFajl(komanda_lock, tekst_lock)
            End If
        End If

        ' id_zav_dela still holds the deleted id, so no row matches during reselection. The delete
        ' and codes buttons stay disabled, and the closing lst_zav_del_Click call finds no
        ' selection and sets id_zav_dela to -1.
        popuniListuZavisnihDelova(True)
        XFindBox1.Reevaluate()
L0:
        Exit Sub
L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Sub
    ''' <summary>
    ''' Switches the frame to new-part mode. It locks the list and search box and disables the
    ''' buttons that need an existing part, then clears the inputs and sets default choices.
    ''' </summary>
    Private Sub btn_novi_deo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_novi_deo.Click
        'OVDE OTKLJUCAVAMO obijanje PROMENE PARAMETARA DELOVA
        lst_zav_del.Enabled = False
        ' Must be set before the next line. The rd_nema_funkciju handler clears txt_od and txt_do
        ' only in sk_novo, and popuniListuBoja preselects colours only in sk_promena.
        stanje = deklaracije.StanjeKontrole.sk_novo
        ' CheckedChanged fires only on a change. If rd_nema_funkciju was already checked, its
        ' handler does not run and the range boxes keep their text.
        rd_nema_funkciju.Checked = True

        popuniListuBoja(stanje)
        txt_naziv.Text = ""
        txt_sifra.Text = ""
        txt_int_sifra.Text = ""
        podaci_frame.Visible = True

        btn_novi_deo.Enabled = False
        btn_brisanje_dela.Enabled = False
        ' There is no part id yet for the codes dialog.
        btn_ok_pr.Enabled = False

        ' These defaults fire handlers that set both change flags True. The new-part branch of
        ' btn_unesi_Click never reads those flags.
        chk_nema_boju.Checked = True
        chk_nije_vezan.Checked = True

        ' If this changes the state, its handler deselects every colour in lst_boje.
        chk_sve_selektovano.Checked = False

        XFindBox1.Enabled = False

        txt_naziv.Focus()
    End Sub
    ''' <summary>
    ''' Leaves new or edit mode without saving. It restores the list, buttons and search box and
    ''' hides the frame. Passing False only recounts the parts, so the existing rows stay as they
    ''' are unless the group now has none.
    ''' </summary>
    Private Sub btn_odustani_unos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani_unos.Click
        lst_zav_del.Enabled = True
        btn_brisanje_dela.Enabled = True
        btn_ok_pr.Enabled = True

        podaci_frame.Visible = False
        btn_novi_deo.Enabled = True
        XFindBox1.Enabled = True
        popuniListuZavisnihDelova(False)

    End Sub
    ''' <summary>
    ''' Opens the codes dialog for the selected part, passing its name and VEZAN_ZA_GRP_PROF flag.
    ''' After the modal dialog closes, it rebuilds the list so the assigned-code column reflects
    ''' what the dialog wrote to OKOVI_SIFRE.
    ''' </summary>
    Private Sub btn_ok_pr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_ok_pr.Click
        Dim naziv_dela As String
        Dim veza_grp_prof As Boolean

        ' Needs a selected row. Without one the click does nothing.
        If lst_zav_del.SelectedItems.Count = 0 Then Exit Sub
        id_zav_dela = Integer.Parse(lst_zav_del.SelectedItems(0).SubItems(0).Text)

        strSQL = "SELECT NAZIV_DELA, VEZAN_ZA_GRP_PROF FROM POJED_DEL WHERE ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        ' Defaults used when no POJED_DEL row matches: an empty name and not linked.
        naziv_dela = String.Empty
        veza_grp_prof = False

        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                naziv_dela = .Fields("NAZIV_DELA").Value.ToString
                ' Only the value 1 gives True here. lst_zav_del_Click and popuniPodatkeODelu treat
                ' any nonzero value as linked, so a stored 2 reads as False here and True there.
                If Integer.Parse(CStr(.Fields("vezan_za_grp_prof").Value)) = 1 Then
                    veza_grp_prof = True
                Else
                    veza_grp_prof = False
                End If
            End If
        End With
        DeloviSet.Close()

        ' ShowDialog is modal, so any earlier dialog is already closed and its reference can
        ' simply be replaced.
        If Not IsNothing(dps) Then
            dps = Nothing
        End If

        dps = New delovi_profili_sifre(naziv_dela, ID_grp_ok, id_zav_dela, veza_grp_prof)
        dps.ShowDialog()

        ' Runs only after the dialog closes. id_zav_dela is unchanged, so the same row is
        ' reselected.
        popuniListuZavisnihDelova(True)
        XFindBox1.Reevaluate()
    End Sub
    ''' <summary>
    ''' Has no Handles clause. SelectedIndexChanged, Load, AutoIzborDela and
    ''' FlxGrd_zav_delovi_DblClick call it directly to load the selected part into the frame in edit
    ''' mode.
    ''' </summary>
    Public Sub btn_promena_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' SelectedIndexChanged also fires when the selection is cleared, for example by
        ' Items.Clear, and this guard turns those calls into no-ops.
        If lst_zav_del.SelectedItems.Count = 0 Then Exit Sub

        stanje = deklaracije.StanjeKontrole.sk_promena
        id_zav_dela = Integer.Parse(lst_zav_del.SelectedItems(0).SubItems(0).Text)

        podaci_frame.Visible = True

        stanje = deklaracije.StanjeKontrole.sk_promena

        ' popuniPodatkeODelu sets the colour and linkage checkboxes, and their handlers set both
        ' flags True. Resetting the flags after that call is what makes them record only changes
        ' the user makes later.
        popuniPodatkeODelu()

        'Marks that we have no change to load or unload yet
        promena_chk_boje = False
        promena_chk_vezan = False
    End Sub
    ''' <summary>
    ''' Doubles each apostrophe so the text can sit inside a single-quoted SQL literal: O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Shared Function ZaSQL(ByVal tekst As String) As String
        Return Replace(tekst, "'", "''")
    End Function
    ''' <summary>
    ''' Saves the frame. In sk_novo it inserts a POJED_DEL row with the next id, an optional RUCICE
    ''' or POG_MEH row, and OKOVI_SIFRE rows for every GRP_PROF row and chosen colour. In edit mode
    ''' it updates the part and reconciles those tables with the frame. Each path runs in one
    ''' transaction that is rolled back at the first Errors entry, and a successful save writes a
    ''' lock file and may open the codes dialog.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click
        'OVDE OTKLJUCAVAMO obijanje PROMENE PARAMETARA DELOVA
        Dim i, ID_zav_dela_novi As Integer
        Dim Nezavisni_delovi_form As System.Windows.Forms.Form
        Dim komanda_lock As Short
        Dim tekst_lock As String
        Dim brojac_boja As Integer
        Dim postoji_bl As Boolean

        ' A name is required before anything else is checked.
        If txt_naziv.Text = "" Then
            MsgBox(deklaracije.Prevedi(820))
            Exit Sub
        End If

        ' Re-enabled before the remaining checks, so even a save that fails validation leaves the
        ' list usable.
        lst_zav_del.Enabled = True

        ' For the range function both boxes must be numeric and od must not exceed do: 10 and 5 is
        ' rejected with message 850, 5 and 10 passes. CInt rounds decimal text before comparing.
        If rd_pog_meh.Checked Then
            If txt_od.Text = "" Or txt_do.Text = "" Or Not deklaracije.IsNumeric(txt_od.Text) Or Not deklaracije.IsNumeric(txt_do.Text) Then
                MsgBox(deklaracije.Prevedi(848))
                Exit Sub
            ElseIf CInt(txt_od.Text) > CInt(txt_do.Text) Then
                MsgBox(deklaracije.Prevedi(850))
                Exit Sub
            End If
        End If

        ' For the handle function a handle type must be chosen in cmb_crtanje_rucice.
        If rd_rucica.Checked And IsNothing(cmb_crtanje_rucice.SelectedItem) Then
            MsgBox(deklaracije.Prevedi(849))
            Exit Sub
        End If

        Dim nezavisni_delovi_je_ucitan As Boolean = False
        For Each nezavisni_delovi_form In MainFrame.VB7Forms.Forms
            If nezavisni_delovi_form.Name = "Nezavisni_delovi" Then
                nezavisni_delovi_je_ucitan = True
                Exit For
            End If
        Next
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            ' Falls back to 0 when the group has no parts, so the first part of a group gets id 1.
            ID_zav_dela_novi = 0

            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' The new id is the group's highest ID_POJED_DEL plus one: with existing ids 3 and 7
            ' the new part gets 8. Ids are numbered per group, so other groups are not consulted.
            strSQL = "SELECT ID_POJED_DEL FROM POJED_DEL WHERE ID_GRP_OK = " & ID_grp_ok
            strSQL = strSQL & " ORDER BY ID_POJED_DEL DESC"

            DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DeloviSet
                ' BOF and EOF are both True only for an empty result, so this tests for at least
                ' one row.
                If Not (.BOF And .EOF) Then
                    .MoveFirst()
                    ID_zav_dela_novi = CInt(.Fields("ID_POJED_DEL").Value)
                End If
            End With
            DeloviSet.Close()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            End If

            ' VALUES without a column list follows the table's column order. The values are: id,
            ' group, name, code, two zeros, IDVrsteZavisnihDelova, the link flag, the internal
            ' code and a fixed string literal.
            strSQL = "INSERT INTO POJED_DEL VALUES (" & ID_zav_dela_novi + 1
            strSQL = strSQL & ", " & ID_grp_ok
            strSQL = strSQL & ", '" & ZaSQL(txt_naziv.Text)
            strSQL = strSQL & "', '" & ZaSQL(txt_sifra.Text)
            strSQL = strSQL & "', " & 0
            strSQL = strSQL & ", " & 0
            strSQL = strSQL & ", " & IDVrsteZavisnihDelova
            ' chk_vezan decides the stored VEZAN_ZA_GRP_PROF: 1 when checked, 0 otherwise.
            If chk_vezan.Checked Then
                strSQL = strSQL & ", " & 1 & ", '" & ZaSQL(txt_int_sifra.Text) & "', "
            Else
                strSQL = strSQL & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "', "
            End If
            strSQL = strSQL & "'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF')"
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            End If

            ' At most one of RUCICE and POG_MEH gets a row, and none when rd_nema_funkciju is
            ' chosen. RUCICE stores the ID of the chosen intStringPar, 0 to 5.
            If rd_rucica.Checked Then
                strSQL = "INSERT INTO RUCICE VALUES ( " & ID_zav_dela_novi + 1
                strSQL = strSQL & ", " & ID_grp_ok
                strSQL = strSQL & ", " & CType( _
                cmb_crtanje_rucice.SelectedItem, intStringPar).ID & ")"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If
            ElseIf rd_pog_meh.Checked Then
                ' Stores the range from txt_od and txt_do through their InvText property rather
                ' than Text.
                strSQL = "INSERT INTO POG_MEH VALUES ( " & ID_zav_dela_novi + 1
                strSQL = strSQL & ", " & ID_grp_ok
                strSQL = strSQL & ", " & txt_od.InvText
                strSQL = strSQL & ", " & txt_do.InvText & ")"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If
            End If

            ' Without colours the part gets one OKOVI_SIFRE row per GRP_PROF row, all with ID_BOJE
            ' 0 and price and discount group 0. With 4 GRP_PROF rows that makes 4 rows.
            If chk_nema_boju.Checked Then
                strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                    "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                    ID_grp_ok & ", " & ID_zav_dela_novi + 1 & ", 0,'" & ZaSQL(txt_sifra.Text) & "', " & _
                    0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "' FROM GRP_PROF"

                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If

                'USTAVI STO TREBA uraditi da bi se splicila nova grupa okova u izvodjenja 
                'bez ove linije, E PA DA NE ZAFRKAVAOM VISE STO PORODICU
                strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
                ' Adds one colour-0 detail row for each IZVODJENJA_OK row of this group.
                strSQL = strSQL & " SELECT ID_IZVODJENJA, " & ID_grp_ok & ", " & _
                       ID_zav_dela_novi + 1 & ", 0 FROM IZVODJENJA_OK WHERE ID_GRP_OK = " & ID_grp_ok
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If
            Else
                ' With colours, each selected colour gets one row per GRP_PROF row: 2 colours and
                ' 4 GRP_PROF rows give 8 OKOVI_SIFRE rows. This path adds no IZVODJENJA_OK_DETALJI
                ' rows.
                brojac_boja = 0
                ' The colour id comes from UredjeniPar.Drugi of each selected list item.
                For i = 0 To lst_boje.Items.Count - 1
                    If lst_boje.GetSelected(i) Then
                        brojac_boja = brojac_boja + 1

                        strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                         "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                         ID_grp_ok & ", " & ID_zav_dela_novi + 1 & ", " & CType(lst_boje.Items(i), UredjeniPar).Drugi & _
                         ",'" & ZaSQL(txt_sifra.Text) & "', " & 0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "'" & _
                         " FROM GRP_PROF"

                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            GoTo L0
                        End If
                    End If
                Next

                ' If colour mode was chosen but nothing was selected, message 887 is shown and the
                ' part is stored exactly as in the no-colour path, with ID_BOJE 0.
                If brojac_boja = 0 Then
                    MsgBox(deklaracije.Prevedi(887))
                    strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                  "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                  ID_grp_ok & ", " & ID_zav_dela_novi + 1 & ", 0,'" & ZaSQL(txt_sifra.Text) & "', " & _
                  0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "' FROM GRP_PROF"

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                    'USTAVI STO TREBA uraditi da bi se splicila nova grupa okova u izvodjenja 
                    'bez ove linije, E PA DA NE ZAFRKAVAOM VISE STO PORODICU
                    strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
                    strSQL = strSQL & " SELECT ID_IZVODJENJA, " & ID_grp_ok & ", " & _
                           ID_zav_dela_novi + 1 & ", 0 FROM IZVODJENJA_OK WHERE ID_GRP_OK = " & ID_grp_ok
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If
                Else
                    MsgBox(deklaracije.Prevedi(821))
                End If
            End If

            ' Reached only when every statement above left Errors empty. Each failure path rolled
            ' back and jumped to L0.
            MainFrame.DefInstance.conn.CommitTrans()

            komanda_lock = 0
            tekst_lock = deklaracije.Prevedi(819) & " " & CType( _
                     cmb_grp_ok.SelectedItem, UredjeniPar).Prvi
            deklaracije.NapraviLockFajl(komanda_lock, tekst_lock)

            ' Opens the codes dialog for the new part before id_zav_dela is updated.
            PozoviSifreZaNoviDeo(ID_zav_dela_novi + 1)

            ' Set so the list rebuild below selects the new row.
            id_zav_dela = ID_zav_dela_novi + 1
        Else
            '---------------------------------------------------------------------------------------------
            'PROMENA PODATAKA
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' The name, code, link flag and internal code are overwritten from the frame. The id
            ' and group stay the same.
            strSQL = "UPDATE POJED_DEL SET NAZIV_DELA = '" & ZaSQL(txt_naziv.Text)
            strSQL = strSQL & "', SIFRA_DELA = '" & ZaSQL(txt_sifra.Text)
            If chk_vezan.Checked Then
                strSQL = strSQL & "', VEZAN_ZA_GRP_PROF = 1"
            Else
                strSQL = strSQL & "', VEZAN_ZA_GRP_PROF = 0"
            End If
            strSQL = strSQL & ", INT_SIFRA_DELA = '" & ZaSQL(txt_int_sifra.Text)
            strSQL = strSQL & "' WHERE ID_GRP_OK = " & ID_grp_ok
            strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela

            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            End If

            ' The RUCICE and POG_MEH rows are always deleted and then recreated from the current
            ' choice, so switching to rd_nema_funkciju leaves the part with neither.
            strSQL = "DELETE * FROM RUCICE WHERE ID_GRP_OK = " & ID_grp_ok
            strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            End If

            strSQL = "DELETE * FROM POG_MEH WHERE ID_GRP_OK = " & ID_grp_ok
            strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                GoTo L0
            End If

            If rd_rucica.Checked Then
                strSQL = "INSERT INTO RUCICE VALUES ( " & id_zav_dela
                strSQL = strSQL & ", " & ID_grp_ok
                strSQL = strSQL & ", " & CType( _
                cmb_crtanje_rucice.SelectedItem, intStringPar).ID & ")"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If
            ElseIf rd_pog_meh.Checked Then
                strSQL = "INSERT INTO POG_MEH VALUES ( " & id_zav_dela
                strSQL = strSQL & ", " & ID_grp_ok
                strSQL = strSQL & ", " & txt_od.InvText
                strSQL = strSQL & ", " & txt_do.InvText & ")"
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    GoTo L0
                End If
            End If

            ' In no-colour mode with promena_chk_boje True, the user has switched from colours to
            ' none. All OKOVI_SIFRE rows of the part are removed, whatever their colour, and
            ' colour-0 rows are rebuilt per GRP_PROF.
            If chk_nema_boju.Checked Then
                If promena_chk_boje Then

                    strSQL = "DELETE FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & id_zav_dela
                    strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                    'INSERT PART

                    strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                        "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                        ID_grp_ok & ", " & id_zav_dela & ", 0,'" & ZaSQL(txt_sifra.Text) & "', " & _
                        0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "' FROM GRP_PROF"

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                    'USTAVI STO TREBA uraditi da bi se splicila nova grupa okova u izvodjenja 
                    'bez ove linije, E PA DA NE ZAFRKAVAOM VISE STO PORODICU
                    strSQL = "DELETE FROM IZVODJENJA_OK_DETALJI WHERE "
                    strSQL = strSQL & "ID_GRP_OK = " & ID_grp_ok
                    strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If
                    deklaracije.DefinisiPodrazumevanoIzvodjenjeOkova()
                    'STAVI OVU KOMANDU TE KAKO BI SE ZA OVAJ NOVI DEO IZABRALO PRVO/PODRAZUMEVANO IZVODJENJE
                    strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, "
                    strSQL = strSQL & "ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
                    strSQL = strSQL & "SELECT ID_IZVODJENJA, ID_GRP_OK, "
                    strSQL = strSQL & id_zav_dela & ", 0  FROM IZVODJENJA_OK WHERE ID_GRP_OK = " & _
                           ID_grp_ok
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If
                Else
                    'UPDATE PART
                    strSQL = "UPDATE OKOVI_SIFRE SET SIFRA_DELA = '" & ZaSQL(txt_sifra.Text) & _
                        "', INT_SIFRA_DELA = '" & ZaSQL(txt_int_sifra.Text)

                    strSQL = strSQL & "' WHERE ID_GRP_OK = " & ID_grp_ok
                    strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If
                End If

            Else
                ' Colour mode was switched on: the colour-0 OKOVI_SIFRE rows and the part's detail
                ' rows are removed before the selected colours are reconciled below.
                If promena_chk_boje Then
                    'BRISANJE IZ OKVOVI_SIFRE DELJENJEM SA OPTIMIZACIJOM ZA PROGRAM (IZUZIMA NEGATIVNE vrednosti)
                    strSQL = "DELETE FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & id_zav_dela
                    strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
                    strSQL = strSQL & " AND ID_BOJE = 0"
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                    'USTAVI STO TREBA uraditi da bi se splicila ova vrsta okova u izvodjenja, BRISANJE              
                    strSQL = "DELETE FROM IZVODJENJA_OK_DETALJI WHERE ID_GRP_OK = " & ID_grp_ok
                    strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If
                    deklaracije.DefinisiPodrazumevanoIzvodjenjeOkova()
                End If

                ' Reconciles each listed colour with the stored rows. A selected colour without
                ' rows gets one row per GRP_PROF, an unselected colour with rows loses them, and a
                ' selected colour that already has rows is left as it is. With stored {3,5} and
                ' selected {5,7}, colour 3 is deleted, 5 is kept and 7 is inserted.
                brojac_boja = 0
                For i = 0 To lst_boje.Items.Count - 1
                    If lst_boje.GetSelected(i) Then
                        brojac_boja = brojac_boja + 1
                        postoji_bl = False

                        strSQL = "SELECT * FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & id_zav_dela
                        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
                        strSQL = strSQL & " AND ID_BOJE = " & CType( _
                            lst_boje.Items(i), UredjeniPar).Drugi

                        ' Checks whether this part already has rows for this colour.
                        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

                        With DeloviSet
                            If Not (.BOF And .EOF) Then
                                postoji_bl = True
                            End If
                        End With
                        DeloviSet.Close()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            GoTo L0
                        End If

                        If Not postoji_bl Then

                            strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                             "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                             ID_grp_ok & ", " & id_zav_dela & ", " & CType(lst_boje.Items(i), UredjeniPar).Drugi & _
                             ",'" & ZaSQL(txt_sifra.Text) & "', " & 0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "'" & _
                             " FROM GRP_PROF"

                            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                            komandaCom.CommandText = strSQL
                            komandaCom.Execute()

                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                GoTo L0
                            End If
                        End If
                    Else
                        postoji_bl = False

                        strSQL = "SELECT * FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & id_zav_dela
                        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
                        strSQL = strSQL & " AND ID_BOJE = " & CType( _
                            lst_boje.Items(i), UredjeniPar).Drugi

                        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

                        With DeloviSet
                            If Not (.BOF And .EOF) Then
                                postoji_bl = True
                            End If
                        End With
                        DeloviSet.Close()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            GoTo L0
                        End If

                        If postoji_bl Then
                            'BRISANJE IZ OKVOVI_SIFRE DELJENJEM SA OPTIMIZACIJOM ZA PROGRAM (IZUZIMA NEGATIVNE vrednosti)
                            strSQL = "DELETE FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & id_zav_dela
                            strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
                            strSQL = strSQL & " AND ID_BOJE = " & CType( _
                                lst_boje.Items(i), UredjeniPar).Drugi
                            komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                            komandaCom.CommandText = strSQL
                            komandaCom.Execute()

                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                GoTo L0
                            End If
                        End If
                    End If
                Next

                ' If no colour remains selected, message 822 is shown and colour-0 rows and detail
                ' rows are inserted, as when no colour is chosen.
                If brojac_boja = 0 Then
                    MsgBox(deklaracije.Prevedi(822))

                    strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, " & _
                         "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT ID_GRP_PROF, " & _
                         ID_grp_ok & ", " & id_zav_dela & ", 0,'" & ZaSQL(txt_sifra.Text) & "', " & _
                         0 & ", " & 0 & ", '" & ZaSQL(txt_int_sifra.Text) & "' FROM GRP_PROF"

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                    'USTAVI STO TREBA uraditi da bi se splicila nova grupa okova u izvodjenja 
                    'bez ove linije, E PA DA NE ZAFRKAVAOM VISE STO PORODICU
                    strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
                    strSQL = strSQL & " SELECT ID_IZVODJENJA, " & ID_grp_ok & ", " & _
                           id_zav_dela & ", 0 FROM IZVODJENJA_OK WHERE ID_GRP_OK = " & ID_grp_ok
                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        GoTo L0
                    End If

                ElseIf promena_chk_boje Then
                    MsgBox(deklaracije.Prevedi(821))
                End If
            End If

            ' Linkage changed and the part is now unlinked: every OKOVI_SIFRE row of the part gets
            ' the frame's codes and a price and discount group of 0.
            If promena_chk_vezan And chk_nije_vezan.Checked Then
                strSQL = "UPDATE OKOVI_SIFRE SET SIFRA_DELA = '" & ZaSQL(txt_sifra.Text) & _
                    "', INT_SIFRA_DELA = '" & ZaSQL(txt_int_sifra.Text) & _
                    "', CENA = 0, RABATNA_GRUPA = 0 WHERE ID_GRP_OK = " & ID_grp_ok
                strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
            End If

            MainFrame.DefInstance.conn.CommitTrans()

            ' Same lock call as in the insert path, with 0 as the first argument.
            komanda_lock = 0
            tekst_lock = deklaracije.Prevedi(819) & " " & CType( _
                    cmb_grp_ok.SelectedItem, UredjeniPar).Prvi
            deklaracije.NapraviLockFajl(komanda_lock, tekst_lock)


            'END PROMENA
            '---------------------------------------------------------------------------------------------
            If promena_chk_boje Or promena_chk_vezan Then
                btn_ok_pr_Click(btn_ok_pr, New System.EventArgs())
            End If

            podaci_frame.Visible = False
        End If
        ' Runs after a successful commit in either mode. Rollback paths skip to L0, leaving the
        ' frame visible and the buttons as they were, so the input can be corrected and saved
        ' again.
        btn_novi_deo.Enabled = True
        XFindBox1.Enabled = True
        podaci_frame.Visible = False
        ' id_zav_dela names the saved part, so its row is reselected. That selection fires
        ' SelectedIndexChanged, which runs btn_promena_Click and shows the part again in edit
        ' mode.
        popuniListuZavisnihDelova(True)
        XFindBox1.MasterReset()
        lst_zav_del.Focus()

        If Not Object.Equals(MainFrame.DefInstance.conn, MainFrame.DefInstance.conn) Then
            MainFrame.DefInstance.conn.Close()
            MainFrame.DefInstance.conn = Nothing
        End If

L0:
        Exit Sub
L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Sub
    ''' <summary>
    ''' Removes the form from VB7Forms, where Load registered it, before closing, and asks OpenPro
    ''' to reselect its combo.
    ''' </summary>
    Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Acts only when this box becomes checked. Option Strict Off allows the late-bound Checked
    ''' read on eventSender. It shows the colour list and select-all box and marks the colour mode
    ''' as changed.
    ''' </summary>
    Private Sub chk_ima_boju_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_ima_boju.CheckedChanged
        If eventSender.Checked Then
            chk_sve_selektovano.Visible = True
            lst_boje.Visible = True
            promena_chk_boje = True
        End If
    End Sub
    ''' <summary>
    ''' Hides the colour controls and marks the colour mode as changed.
    ''' </summary>
    Private Sub chk_nema_boju_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_nema_boju.CheckedChanged
        If eventSender.Checked Then
            lst_boje.Visible = False
            chk_sve_selektovano.Visible = False
            promena_chk_boje = True
        End If
    End Sub
    ''' <summary>
    ''' Fills lst_boje with the group's colours from GRP_OK_BOJE joined to BOJE, leaving out colour
    ''' 0. When st equals sk_promena it also selects the colours that the current part already has
    ''' in OKOVI_SIFRE.
    ''' </summary>
    Private Sub popuniListuBoja(ByRef st As String)
        On Error GoTo L1
        Dim i As Integer


        ' Emptied first so repeated calls do not accumulate items.
        lst_boje.ClearItems()

        strSQL = "SELECT GRP_OK_BOJE.ID_BOJE, BOJE.IME_BOJE FROM "
        strSQL = strSQL & "GRP_OK_BOJE INNER JOIN BOJE ON GRP_OK_BOJE.ID_BOJE = "
        strSQL = strSQL & "BOJE.ID_BOJE WHERE GRP_OK_BOJE.ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & "AND GRP_OK_BOJE.ID_BOJE <> 0"

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()

                Do While Not .EOF
                    lst_boje.AddItem(New UredjeniPar(.Fields("IME_BOJE").Value, _
                                                     CInt(.Fields("id_boje").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        DeloviSet.Close()

        ' Each distinct stored colour is matched against the list by UredjeniPar.Drugi. Colour 0
        ' has no list item, so it selects nothing.
        If st = deklaracije.StanjeKontrole.sk_promena Then
            strSQL = "SELECT DISTINCT ID_BOJE FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & _
                   id_zav_dela
            strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

            DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DeloviSet
                If Not (.BOF And .EOF) Then
                    .MoveFirst()

                    Do While Not .EOF
                        For i = 0 To lst_boje.Items.Count - 1
                            If CType(lst_boje.Items(i), UredjeniPar).Drugi = CInt(.Fields("id_boje").Value) Then
                                lst_boje.SetSelected(i, True)
                                Exit For
                            End If
                        Next
                        .MoveNext()
                    Loop
                End If
            End With
            DeloviSet.Close()
        End If

L0:
        Exit Sub
L1:
        ' On any error, message 121 is shown and the method leaves through L0.
        MsgBox(deklaracije.Prevedi(121))
        Resume L0
    End Sub
    ''' <summary>
    ''' Any switch to unlinked marks the linkage as changed for btn_unesi_Click.
    ''' </summary>
    Private Sub chk_nije_vezan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_nije_vezan.CheckedChanged
        If eventSender.Checked Then
            promena_chk_vezan = True
        End If
    End Sub
    ''' <summary>
    ''' Selects or deselects every colour according to the new check state.
    ''' </summary>
    Private Sub chk_sve_selektovano_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_sve_selektovano.CheckStateChanged
        Dim i As Integer
        For i = 0 To lst_boje.Items.Count - 1
            If chk_sve_selektovano.CheckState = CheckState.Checked Then
                lst_boje.SetSelected(i, True)
            Else
                lst_boje.SetSelected(i, False)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Any switch to linked marks the linkage as changed.
    ''' </summary>
    Private Sub chk_vezan_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_vezan.CheckedChanged
        If eventSender.Checked Then
            promena_chk_vezan = True
        End If
    End Sub
    ''' <summary>
    ''' Switching group reloads ID_grp_ok and IDVrsteZavisnihDelova and rebuilds the part list.
    ''' </summary>
    Private Sub cmb_grp_ok_SelectedIndexChanged(ByVal eventSender As [Object], ByVal eventArgs As EventArgs) Handles cmb_grp_ok.SelectedIndexChanged

        ' SelectedIndex is -1 while the combo is cleared or nothing is chosen, and then there is
        ' no item to read.
        If cmb_grp_ok.SelectedIndex < 0 Then Exit Sub

        ID_grp_ok = CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi

        ' Stays -1 if the group has no 'Zavisni' row, so the list queries match no rows with a
        ' real kind id.
        IDVrsteZavisnihDelova = -1
        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                IDVrsteZavisnihDelova = Integer.Parse(CStr(.Fields("ID_VRSTE_OK").Value))
            End If
        End With
        DeloviSet.Close()

        selektovano = 1
        ' A full rebuild that reselects the row for id_zav_dela when it belongs to this group.
        popuniListuZavisnihDelova(True)
        XFindBox1.Reevaluate()

    End Sub
    Private Sub FlxGrd_zav_delovi_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        On Error GoTo L1

        id_zav_dela = CInt(lst_zav_del.SelectedItems(0).SubItems(0).Text)

        Dim veza_grp_prof As Boolean = False
        strSQL = "SELECT VEZAN_ZA_GRP_PROF FROM POJED_DEL WHERE ID_POJED_DEL = " & id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                If CInt(.Fields("vezan_za_grp_prof").Value) = 0 Then
                    veza_grp_prof = False
                Else
                    veza_grp_prof = True
                End If
            End If
        End With
        DeloviSet.Close()

L0:
        Exit Sub

L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Sub
    Private Sub FlxGrd_zav_delovi_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        btn_promena_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Opens the edit frame for whichever row is currently selected in lst_zav_del.
    ''' </summary>
    Public Sub AutoIzborDela(ByVal SifraDela As String)

        Me.btn_promena_Click(Me, Nothing)

    End Sub
    ''' <summary>
    ''' Runs only when loadForm is True. It registers the form, builds the list columns and the
    ''' handle-type combo, and fills the group combo, whose selection fills the list. It then enters
    ''' the mode given to the constructor.
    ''' </summary>
    Private Sub Zavisni_delovi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(stanje)

        MainFrame.VB7Forms.Forms.Add(Me)

        ' The width-0 first column holds the part id that every handler reads from SubItems(0).
        ' The remaining columns match the order of the values in popuniListuZavisnihDelova: code,
        ' assigned code, name.
        lst_zav_del.Columns.Add("", 0, HorizontalAlignment.Left)
        lst_zav_del.Columns.Add(deklaracije.Prevedi(245), 90, HorizontalAlignment.Left)
        lst_zav_del.Columns.Add(deklaracije.Prevedi(1512), 130, HorizontalAlignment.Left)
        lst_zav_del.Columns.Add(deklaracije.Prevedi(244), 90, HorizontalAlignment.Left)

        ' Handle types 0 to 5. Each item's ID is what RUCICE.TIP_RUCICE stores and what
        ' popuniPodatkeODelu matches.
        cmb_crtanje_rucice.Items.Add(New intStringPar(0, "0"))
        cmb_crtanje_rucice.Items.Add(New intStringPar(1, "1"))
        cmb_crtanje_rucice.Items.Add(New intStringPar(2, "2"))
        cmb_crtanje_rucice.Items.Add(New intStringPar(3, "3"))
        cmb_crtanje_rucice.Items.Add(New intStringPar(4, "4"))
        cmb_crtanje_rucice.Items.Add(New intStringPar(5, "5"))

        XFindBox1.BoundGridControl = lst_zav_del

        ' Selecting the group whose id equals ID_grp_ok fires cmb_grp_ok_SelectedIndexChanged,
        ' which fills the list before the mode is entered below.
        popuniKomboBoxove()

        If stanje = deklaracije.StanjeKontrole.sk_promena Then
            ' Acts only if the rebuilt list selected the constructor's part. Otherwise the guard
            ' in btn_promena_Click returns.
            btn_promena_Click(Nothing, Nothing)
        ElseIf stanje = deklaracije.StanjeKontrole.sk_novo Then
            btn_novi_deo_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Loads every GRP_OK row into cmb_grp_ok and selects the one matching ID_grp_ok. It returns -1
    ''' after message 546 when the table is empty and 0 otherwise. The error path keeps the default
    ''' return value of 0.
    ''' </summary>
    Public Function popuniKomboBoxove() As Integer
        On Error GoTo L1
        Dim i As Integer

        ' Clearing sets SelectedIndex to -1, which the change handler ignores.
        cmb_grp_ok.Items.Clear()

        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                Do While .EOF = False
                    cmb_grp_ok.Items.Add(New UredjeniPar(.Fields("NAZIV_GRP_OK").Value, CInt(.Fields("id_grp_ok").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        DeloviSet.Close()

        If cmb_grp_ok.Items.Count = 0 Then
            MsgBox(deklaracije.Prevedi(546))
            popuniKomboBoxove = -1
            Exit Function
        End If

        ' If no item matches ID_grp_ok, nothing is selected and the part list is not filled.
        For i = 0 To cmb_grp_ok.Items.Count - 1
            If CType(cmb_grp_ok.Items(i), UredjeniPar).Drugi = ID_grp_ok Then
                cmb_grp_ok.SelectedIndex = i
                Exit For
            End If
        Next

        popuniKomboBoxove = 0

L0:
        Exit Function

L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Function
    ''' <summary>
    ''' With promeni False it only counts parts, disabling the part buttons and emptying the list
    ''' when the count is 0. It rebuilds the list only when promeni is True.
    ''' </summary>
    Private Sub popuniListuZavisnihDelova(ByRef promeni As Boolean)
        On Error GoTo L1

        Dim BrojDelova As Integer = 0

        ' Counts the group's parts of the current kind. A count of 0 short-circuits the rebuild
        ' below.
        strSQL = "SELECT COUNT(ID_POJED_DEL) AS UKUPNO FROM POJED_DEL " & _
            "WHERE (ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_VRSTE_OK = " & IDVrsteZavisnihDelova & ")"

        GridSet.Open(strSQL, MainFrame.DefInstance.conn)

        With GridSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                BrojDelova = CInt(.Fields("ukupno").Value)
            End If
        End With
        GridSet.Close()

        ' With no parts the list is emptied and nothing is reselected.
        If BrojDelova = 0 Then
            lst_zav_del.Items.Clear()
            btn_ok_pr.Enabled = False
            btn_brisanje_dela.Enabled = False
            Exit Sub
        End If

        ' With promeni False and a nonzero count, the list and buttons are left untouched.
        If Not promeni Then Exit Sub

        lst_zav_del.Items.Clear()

        ' Re-reads the kind id. If the row is missing, the previous IDVrsteZavisnihDelova is kept
        ' instead of being reset.
        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

        GridSet.Open(strSQL, MainFrame.DefInstance.conn)

        With GridSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()

                IDVrsteZavisnihDelova = CInt(.Fields("ID_VRSTE_OK").Value)
            End If
        End With
        GridSet.Close()

        Dim id_pojed_dela As Integer
        Dim vezani_za_profil As Boolean

        Dim pojed_del As PojedDel = Nothing

        ' Ordered by SIFRA_DELA, so rows appear in code order until a column click installs a
        ' sorter.
        strSQL = "SELECT ID_POJED_DEL, NAZIV_DELA, SIFRA_DELA, VEZAN_ZA_GRP_PROF FROM POJED_DEL " & _
            "WHERE (ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_VRSTE_OK = " & IDVrsteZavisnihDelova & " ) ORDER BY SIFRA_DELA"

        GridSet.Open(strSQL, MainFrame.DefInstance.conn)

        ' A fresh list on each full rebuild. PronadjiPoIdu searches it.
        _lista_pojed_delova = New List(Of PojedDel)()

        With GridSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()

                ' Do...Loop While runs its body before testing EOF, which is why the empty check
                ' above is needed.
                Do
                    id_pojed_dela = CInt(CStr(.Fields("ID_POJED_DEL").Value).ToString)
                    vezani_za_profil = CBool(IIf(CInt(CStr(.Fields("VEZAN_ZA_GRP_PROF").Value).ToString) = 0, False, True))
                    _lista_pojed_delova.Add(New PojedDel(id_pojed_dela, CStr(.Fields("SIFRA_DELA").Value).ToString, CStr(.Fields("NAZIV_DELA").Value), vezani_za_profil))

                    .MoveNext()
                Loop While Not .EOF
            End If
        End With

        GridSet.Close()

        ' Assigned codes come from the distinct (part, code) pairs in OKOVI_SIFRE. The first code
        ' seen is kept, and a second distinct code replaces it with message 1511. With codes A and
        ' A the row shows A, while with A and B it shows message 1511. An empty first code counts
        ' as unset, so empty followed by B shows B.
        strSQL = "SELECT DISTINCT POJED_DEL.ID_POJED_DEL, OKOVI_SIFRE.SIFRA_DELA "
        strSQL = strSQL & "FROM POJED_DEL INNER JOIN OKOVI_SIFRE ON (POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) AND "
        strSQL = strSQL & "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL) "
        strSQL = strSQL & String.Format("WHERE OKOVI_SIFRE.ID_GRP_OK = {0} AND POJED_DEL.ID_VRSTE_OK = {1}", ID_grp_ok, IDVrsteZavisnihDelova)

        GridSet.Open(strSQL, MainFrame.DefInstance.conn)

        With GridSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()

                Do
                    id_pojed_dela = CInt(CStr(.Fields("ID_POJED_DEL").Value).ToString)
                    ' PronadjiPoIdu compares against this Shared field, so it must be set before
                    ' every Find. Being Shared, it is one value for all instances of the form.
                    _trenutni_id_pojed_del = id_pojed_dela
                    pojed_del = _lista_pojed_delova.Find(AddressOf PronadjiPoIdu)
                    If Not IsNothing(pojed_del) Then
                        If String.IsNullOrEmpty(pojed_del._dodeljena_sifra) Then
                            pojed_del._dodeljena_sifra = CStr(.Fields("SIFRA_DELA").Value).ToString
                        Else
                            pojed_del._dodeljena_sifra = deklaracije.Prevedi(1511)
                        End If
                    End If
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        GridSet.Close()

        For i As Integer = 0 To _lista_pojed_delova.Count - 1
            ' Values follow the column order set up in Load: id, code, assigned code, name, plus a
            ' trailing Nothing. Option Strict Off lets the Integer id go into the String array.
            Dim items_lst As String() = New String(4) {_lista_pojed_delova(i)._id, _lista_pojed_delova(i)._sifra, _lista_pojed_delova(i)._dodeljena_sifra, _lista_pojed_delova(i)._naziv, Nothing}
            Dim item_column As New ListViewItem(items_lst)

            lst_zav_del.Items.Add(item_column)
        Next

        ' An id of 0 means there is no part to reselect, and the buttons keep their current state.
        If id_zav_dela = 0 Then Exit Sub

        ' Disabled here and re-enabled by the lst_zav_del_Click call below only when a row
        ' matching id_zav_dela is selected.
        btn_brisanje_dela.Enabled = False
        btn_ok_pr.Enabled = False

        ' In new-part mode btn_novi_deo and the search box stay disabled until the frame is saved
        ' or cancelled.
        If stanje <> deklaracije.StanjeKontrole.sk_novo Then
            btn_novi_deo.Enabled = True
            XFindBox1.Enabled = True
        End If

        For i As Integer = 0 To lst_zav_del.Items.Count - 1
            If CInt(lst_zav_del.Items(i).SubItems(0).Text) = id_zav_dela Then
                ' Selecting the row fires SelectedIndexChanged, which runs btn_promena_Click and
                ' loads the part into the frame.
                lst_zav_del.Items(i).Selected = True
                lst_zav_del.Items(i).EnsureVisible()
                lst_zav_del.FocusedItem = lst_zav_del.Items(i)
            Else
                lst_zav_del.Items(i).Selected = False
            End If
        Next
        lst_zav_del.Focus()
        ' Called directly because setting Selected in code does not raise Click. This call enables
        ' the part buttons for the reselected row.
        lst_zav_del_Click(lst_zav_del, New System.EventArgs())
L0:
        Exit Sub
L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Sub
    ''' <summary>
    ''' Loads the part named by id_zav_dela into the frame: name and codes, colour mode, linkage,
    ''' the colour list and the function type.
    ''' </summary>
    Private Sub popuniPodatkeODelu()
        Dim rec_broj As Integer
        Dim mt1, mt2 As Boolean

        rec_broj = 1
        strSQL = "SELECT NAZIV_DELA, SIFRA_DELA, INT_SIFRA_DELA FROM POJED_DEL WHERE ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_POJED_DEL = " & id_zav_dela

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                txt_naziv.Text = CStr(.Fields("NAZIV_DELA").Value).ToString
                txt_sifra.Text = CStr(.Fields("SIFRA_DELA").Value).ToString
                txt_int_sifra.Text = CStr(.Fields("INT_SIFRA_DELA").Value).ToString
            End If
        End With
        DeloviSet.Close()

        'PITAMO DA LI SMO IMALI BOJE ZA OVAJ DEO
        mt1 = False
        mt2 = False
        strSQL = "SELECT ID_BOJE FROM OKOVI_SIFRE WHERE ID_POJED_DEL = " & _
               id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_BOJE <> 0"

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                mt1 = True
            Else
                mt1 = False
            End If
        End With
        DeloviSet.Close()

        strSQL = "SELECT VEZAN_ZA_GRP_PROF FROM POJED_DEL WHERE ID_POJED_DEL = " & id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                ' Any nonzero VEZAN_ZA_GRP_PROF value counts as linked.
                If CInt(.Fields("vezan_za_grp_prof").Value) = 0 Then
                    mt2 = False
                Else
                    mt2 = True
                End If
            End If
        End With
        DeloviSet.Close()

        ' These assignments fire the checkbox handlers, which show or hide lst_boje and set the
        ' change flags that btn_promena_Click resets afterwards.
        If mt1 Then
            chk_ima_boju.Checked = True
        Else
            chk_nema_boju.Checked = True
        End If

        If mt2 Then
            chk_vezan.Checked = True
        Else
            chk_nije_vezan.Checked = True
        End If

        ' stanje is sk_promena when this runs from btn_promena_Click, so the part's stored colours
        ' are preselected.
        popuniListuBoja(stanje)

        ' Starts from no function. A RUCICE row switches to the handle, and a POG_MEH row after it
        ' switches to the range, so when both exist the range ends up checked.
        rd_nema_funkciju.Checked = True

        strSQL = "SELECT * FROM RUCICE WHERE ID_POJED_DEL = " & id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                rd_rucica.Checked = True
                .MoveFirst()
                Dim i As Integer
                For i = 0 To cmb_crtanje_rucice.Items.Count - 1
                    ' Late-bound ID read on the combo item, which Option Strict Off allows. It
                    ' selects the handle type stored in TIP_RUCICE.
                    If cmb_crtanje_rucice.Items(i).ID = _
                      CInt(.Fields("TIP_RUCICE").Value) Then
                        cmb_crtanje_rucice.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End With
        DeloviSet.Close()

        strSQL = "SELECT * FROM POG_MEH WHERE ID_POJED_DEL = " & id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                rd_pog_meh.Checked = True
                .MoveFirst()
                ' The range boxes are filled from MIN_VISINA and MAX_VISINA.
                txt_od.Text = CStr(.Fields("MIN_VISINA").Value).ToString
                txt_do.Text = CStr(.Fields("MAX_VISINA").Value).ToString
            End If
        End With
        DeloviSet.Close()

L0:
        Exit Sub
L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0
    End Sub
    ''' <summary>
    ''' Looks up the name and link flag of the given part, as btn_ord_pr_Click does, and shows the
    ''' codes dialog for it. Unlike btn_ok_pr_Click, it does not refresh the list.
    ''' </summary>
    Private Sub PozoviSifreZaNoviDeo(ByRef id_novog_dela As Integer)
        strSQL = "SELECT NAZIV_DELA, VEZAN_ZA_GRP_PROF FROM POJED_DEL WHERE ID_GRP_OK = " & ID_grp_ok
        strSQL = strSQL & " AND ID_POJED_DEL = " & id_novog_dela

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        Dim naziv_dela As String = String.Empty
        Dim veza_grp_prof As Boolean = False

        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                naziv_dela = .Fields("NAZIV_DELA").Value.ToString
                ' Only the value 1 counts as linked, as in btn_ok_pr_Click.
                If Integer.Parse(CStr(.Fields("vezan_za_grp_prof").Value)) = 1 Then
                    veza_grp_prof = True
                Else
                    veza_grp_prof = False
                End If
            End If
        End With
        DeloviSet.Close()

        If Not IsNothing(dps) Then
            dps = Nothing
        End If

        dps = New delovi_profili_sifre(naziv_dela, ID_grp_ok, id_novog_dela, veza_grp_prof)
        dps.ShowDialog()
    End Sub
    ''' <summary>
    ''' Each function radio shows only its own inputs. The range boxes are cleared only in new-part
    ''' mode, so values loaded for an edit survive switching between radios.
    ''' </summary>
    Private Sub rd_nema_funkciju_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_nema_funkciju.CheckedChanged
        If sender.Checked = True Then

            If stanje = deklaracije.StanjeKontrole.sk_novo Then
                txt_od.Text = ""
                txt_do.Text = ""
            End If

            txt_od.Visible = False
            lbl_od.Visible = False
            txt_do.Visible = False
            lbl_do.Visible = False
            cmb_crtanje_rucice.Visible = False
            lbl_crtanje_rucice.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Shows only the handle-type combo and its label.
    ''' </summary>
    Private Sub rd_rucica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_rucica.CheckedChanged
        If sender.Checked = True Then

            If stanje = deklaracije.StanjeKontrole.sk_novo Then
                txt_od.Text = ""
                txt_do.Text = ""
            End If

            txt_od.Visible = False
            lbl_od.Visible = False
            txt_do.Visible = False
            lbl_do.Visible = False
            cmb_crtanje_rucice.Visible = True
            lbl_crtanje_rucice.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Shows only the range boxes and their labels.
    ''' </summary>
    Private Sub rd_pog_meh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_pog_meh.CheckedChanged
        If sender.Checked = True Then

            If stanje = deklaracije.StanjeKontrole.sk_novo Then
                txt_od.Text = ""
                txt_do.Text = ""
            End If

            txt_od.Visible = True
            lbl_od.Visible = True
            txt_do.Visible = True
            lbl_do.Visible = True
            cmb_crtanje_rucice.Visible = False
            lbl_crtanje_rucice.Visible = False
        End If
    End Sub
    Private Sub lbl_crtanje_rucice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_crtanje_rucice.Click

    End Sub
    Private Sub FlxGrd_zav_delovi_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Reads the selected part id, or -1 when nothing is selected, and enables the part buttons
    ''' only for a real selection.
    ''' </summary>
    Private Sub lst_zav_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_zav_del.Click
        On Error GoTo L1

        id_zav_dela = -1
        If lst_zav_del.SelectedItems.Count > 0 Then
            id_zav_dela = CInt(lst_zav_del.SelectedItems(0).SubItems(0).Text)
        End If

        If id_zav_dela <> -1 Then
            btn_novi_deo.Enabled = True
            btn_brisanje_dela.Enabled = True
            btn_ok_pr.Enabled = True
        Else
            Exit Sub
        End If

        Dim veza_grp_prof As Boolean = False
        strSQL = "SELECT VEZAN_ZA_GRP_PROF FROM POJED_DEL WHERE ID_POJED_DEL = " & id_zav_dela
        strSQL = strSQL & " AND ID_GRP_OK = " & ID_grp_ok

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DeloviSet
            If Not (.BOF And .EOF) Then
                .MoveFirst()
                If CInt(.Fields("vezan_za_grp_prof").Value) = 0 Then
                    veza_grp_prof = False
                Else
                    veza_grp_prof = True
                End If
            End If
        End With
        DeloviSet.Close()


L0:
        Exit Sub
L1:
        MsgBox(deklaracije.Prevedi(354))
        Resume L0

    End Sub
    ''' <summary>
    ''' Each header click flips between ascending and descending and installs a comparer for the
    ''' clicked column.
    ''' </summary>
    Private Sub lst_zav_del_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_zav_del.ColumnClick
        If lst_zav_del.Sorting = System.Windows.Forms.SortOrder.Ascending Then
            lst_zav_del.Sorting = System.Windows.Forms.SortOrder.Descending
        Else
            lst_zav_del.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If

        lst_zav_del.ListViewItemSorter = _
        New deklaracije.ListViewItemComparer(e.Column, lst_zav_del.Sorting)
    End Sub
    Private Sub lst_zav_del_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_zav_del.DoubleClick

    End Sub
    Private Sub podaci_frame_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles podaci_frame.VisibleChanged
    End Sub
    ''' <summary>
    ''' Row holder for the list rebuild. _dodeljena_sifra starts empty and is filled from the
    ''' OKOVI_SIFRE pass in popuniListuZavisnihDelova.
    ''' </summary>
    Private Class PojedDel
        Public Sub New(ByVal id As Integer, ByVal sifra As String, ByVal naziv As String, ByVal vezani As Boolean)
            _id = id
            _sifra = sifra
            _naziv = naziv
        End Sub
        Public _id As Integer
        Public _sifra As String
        Public _naziv As String
        Public _dodeljena_sifra As String = String.Empty
    End Class
    Private _lista_pojed_delova As List(Of PojedDel)

    ''' <summary>
    ''' Predicate for List.Find. It matches the part whose _id equals _trenutni_id_pojed_del.
    ''' </summary>
    Private Shared Function PronadjiPoIdu(ByVal pojed_del As PojedDel) As Boolean
        Return pojed_del._id = _trenutni_id_pojed_del
    End Function
    Private Shared _trenutni_id_pojed_del As Integer

    Private Sub lst_zav_del_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst_zav_del.MouseClick
    End Sub
    ''' <summary>
    ''' Every selection change opens the selected part in edit mode. That includes programmatic
    ''' selection during a list rebuild; clearing the selection reaches the guard in
    ''' btn_promena_Click and does nothing.
    ''' </summary>
    Private Sub lst_zav_del_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_zav_del.SelectedIndexChanged
        Me.btn_promena_Click(Nothing, New System.EventArgs())
    End Sub
End Class
