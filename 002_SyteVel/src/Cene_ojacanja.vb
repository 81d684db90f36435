Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Globalization

Friend Class cene_ojacanja


    'prva boja za profil moze imati ceo taj prof, ojacanja po sirini i ojacanja po visini
    'druge boje mogu imati samo ojacanje po sirini. Posto one mogu imati samo ojacanje
    'nekog od profila a to je krilo sa nekim ramom, ili rama i stakleta, samo rama kad ni
    'jedan profil nema istu boju tako da se ne moze ojacati sam

    'U SUSTINI NE RADI SE O CENI OJACANJA VEC O DODATNOJ POVRSINI OJACANJA?

    Private strSQL As String
    Private unos As String
    Private komandaCom As New Command
    Private CeneSet As New RecordSet
    ''' <summary>
    ''' Stays nedefinisano until Load decides the state. In that state popunikontrole adds no colour
    ''' at all, because the Select Case has no branch for it.
    ''' </summary>
    Private stanje As StanjeCeneOjacanja = StanjeCeneOjacanja.nedefinisano
    Public id_gl_prof As Integer
    Public id_grp_prof As Integer
    Public id_oj_vis As Integer
    Public id_oj_sir As Integer
    Private id_spec_boje As Integer
    Public id_boje As Integer
    Public naziv_boje As String
    Private loadForm As Boolean = True

    Private Enum StanjeCeneOjacanja
        nedefinisano
        prva_boja
        druge_boje
    End Enum

    ''' <summary>
    ''' id_grp_prof and id_gl_prof stay 0 here unless the caller sets the public fields.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' loadForm keeps its default True, so Load runs in full.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
        MyBase.New()
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof
    End Sub


    Private Sub PromeniStanje(ByRef novoStanje As StanjeCeneOjacanja)
        stanje = novoStanje
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture and writes back with "R" so the SQL literal always uses a
    ''' dot and keeps the full value, whatever the Windows locale. For example, "12.5" becomes 12.5
    ''' in the statement. Text that is not a number throws FormatException here, before anything is
    ''' executed.
    ''' </summary>
    Private Shared Function SqlBroj(ByVal tekst As String) As String
        Return Double.Parse(tekst, CultureInfo.InvariantCulture).ToString("R", CultureInfo.InvariantCulture)
    End Function

    Public Sub popunikontrole()
        '=========resetuj prvo komande=======
        cmb_boje.Items.Clear()
        cmb_sir_oj1.Items.Clear()
        cmb_sir_oj2.Items.Clear()
        cmb_sir_oj3.Items.Clear()
        cmb_vis_oj1.Items.Clear()
        cmb_vis_oj2.Items.Clear()
        cmb_vis_oj3.Items.Clear()
        lst_boje.Items.Clear()


        '========Upuni CMB_BOJE sa inicijalnim podacima
        strSQL = "SELECT BOJE.IME_BOJE, GRP_PROF_BOJE.ID_BOJE FROM "
        strSQL &= "GRP_PROF_BOJE INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE ="
        strSQL &= "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF ="
        strSQL &= id_grp_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                Do Until .EOF
                    Select Case stanje
                        Case StanjeCeneOjacanja.prva_boja
                            ' In prva_boja only colour 1 is offered, which matches id_boje = 1 set
                            ' in Load. If the group has no colour 1, cmb_boje stays empty and the
                            ' SelectedIndex = 0 further down throws ArgumentOutOfRangeException.
                            If Integer.Parse(.Fields("id_boje").Value) = 1 Then
                                unos = .Fields("IME_BOJE").Value.ToString
                                cmb_boje.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_boje").Value)))
                            End If
                        Case StanjeCeneOjacanja.druge_boje
                            ' Every colour with an id above 0 is listed. Colour 0 is never
                            ' offered.
                            If Integer.Parse(.Fields("id_boje").Value) > 0 Then
                                unos = .Fields("IME_BOJE").Value.ToString
                                cmb_boje.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_boje").Value)))
                            End If
                    End Select
                    .MoveNext()
                Loop
            End If

        End With
        CeneSet.Close()

        '========Upuni CMB sa ojacanjima-SIRINA==========
        'prvo uzmi prvu vrednost ojacanja da bi eliminisao pogresno popunjavanje
        'UVEK UZMI PRVI PROFIL A NE PO SIFRI JER SIFRA PROFILA SE MOZE LAKO PREIMENOVATI

        Dim id_prvi_prof As Integer = -1
        strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_grp_prof)
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                id_prvi_prof = Integer.Parse(.Fields("id_oj_prof").Value)
            End If
        End With
        CeneSet.Close()


        strSQL = "SELECT ID_OJ_PROF, NAZIV_OJ FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF"
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                Do Until .EOF
                    ' The lowest ID_OJ_PROF is shown under the Prevedi(1425) text instead of its
                    ' name. It is always item 0 in all six lists, and the save checks treat
                    ' SelectedIndex 0 as "no reinforcement in this slot".
                    unos = IIf(Integer.Parse(.Fields("id_oj_prof").Value) = id_prvi_prof, _
                        Prevedi(1425), .Fields("NAZIV_OJ").Value.ToString)
                    cmb_sir_oj1.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))
                    cmb_sir_oj2.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))
                    cmb_sir_oj3.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))

                    cmb_vis_oj1.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))
                    cmb_vis_oj2.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))
                    cmb_vis_oj3.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_oj_prof").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        CeneSet.Close()


        ' If the group has no OJ_PROF rows, these lists are empty and this throws
        ' ArgumentOutOfRangeException.
        cmb_sir_oj1.SelectedIndex = 0
        cmb_sir_oj2.SelectedIndex = 0
        cmb_sir_oj3.SelectedIndex = 0
        cmb_vis_oj1.SelectedIndex = 0
        cmb_vis_oj2.SelectedIndex = 0
        cmb_vis_oj3.SelectedIndex = 0

        ' Setting the index raises cmb_boje_SelectedIndexChanged, which loads the stored row for
        ' that colour. In druge_boje nothing is selected until the user picks a colour.
        If stanje = StanjeCeneOjacanja.prva_boja Then cmb_boje.SelectedIndex = 0


    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        ' Undoes the Add done in Load, so the form is taken off VB7Forms before it closes.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        ' All six limits, and the price of a first colour, are checked here, before any
        ' Double.Parse or SqlBroj below reads them.
        If deklaracije.IsNumeric(((txt_sir_do1.Text))) = False Or _
           deklaracije.IsNumeric(((txt_sir_do2.Text))) = False Or _
           deklaracije.IsNumeric(((txt_sir_do3.Text))) = False Or _
           deklaracije.IsNumeric(((txt_vis_do1.Text))) = False Or _
           deklaracije.IsNumeric(((txt_vis_do2.Text))) = False Or _
           deklaracije.IsNumeric(((txt_vis_do3.Text))) = False Or _
           (stanje = StanjeCeneOjacanja.prva_boja AndAlso deklaracije.IsNumeric(((txt_cena.Text))) = False) Then
            MsgBox(Prevedi(337))
            Exit Sub
        End If


        '============Prva provera za ISPRAVnOST podataka=============

        'SIRINA
        If cmb_sir_oj1.SelectedIndex = 0 Then
            'ovo znaci da nije izabano ojacanje za CMB_OJ1 tako da 
            'ovaj profil ne moze da ima ojacanja na vise razlicitih
            'delova i ne mora cmbOJ2 ni cmbOJ3 niti txt_do polja obracati pozornost
            GoTo MoveOnVis
        End If

        ' With no second reinforcement the third is forced off too, and limits 2 and 3 are reset
        ' to 0. These reset values are what gets written to the database.
        If cmb_sir_oj2.SelectedIndex = 0 Then
            'ne postoji ojacanje za cmbOJ2 sto znaci da ne moze biti ojacanja ni za
            'cmbOJ3 i txt_do2
            'posto nema selections-a onda brisi sve mouse valuse iz prateceg txt_do polja
            cmb_sir_oj3.SelectedIndex = 0
            txt_sir_do2.Text = "0"
            txt_sir_do3.Text = "0"
        Else
            'Postoji bar jedan spoj dva ojacanja po sirini tako da onda
            'prvo proveri da li je d_do2 <> 0
            If System.Double.Parse(((txt_sir_do2.Text))) = 0 Then
                MsgBox(Prevedi(338))
                Exit Sub
            End If

            'druga provera vazi uvek a to je da je d_do2>d_do1
            If System.Double.Parse(txt_sir_do2.Text) < System.Double.Parse(txt_sir_do1.Text) Then
                MsgBox(Prevedi(339))
                Exit Sub
            End If

            'treca provera vazi ukoliko je izabrano ojacanje i za cmb_oj3
            If cmb_sir_oj3.SelectedIndex = 0 Then
                'nema ojacanja za cmb_oj3 tako da se za ovaj profil nece sirina ojacati vise od
                'vise od 2 ojacanja
                txt_sir_do3.Text = "0"
            Else
                'ipak ima celu sirinu profila kojom se jednu povrsinu ojacava
                If System.Double.Parse(((txt_sir_do3.Text))) = 0 Then
                    MsgBox(Prevedi(340))
                    Exit Sub
                End If
                If System.Double.Parse(txt_sir_do3.Text) < System.Double.Parse(txt_sir_do2.Text) Then
                    MsgBox(Prevedi(341))
                    Exit Sub
                End If
            End If
        End If

        'VISINA
MoveOnVis:
        If cmb_vis_oj1.SelectedIndex = 0 Then
            'ovo znaci da nije izabano ojacanje za CMB_OJ1 tako da 
            'ovaj profil ne moze da ima ojacanja na vise razlicitih
            'delova i ne mora cmbOJ2 ni cmbOJ3 niti txt_do polja obracati pozornost
            GoTo ConfirmSaveChanges
        End If

        If cmb_vis_oj2.SelectedIndex = 0 Then
            'ne postoji ojacanje za cmbOJ2 sto znaci da ne moze biti ojacanja ni za
            'cmbOJ3 i txt_do2
            'posto nema selections-a onda brisi sve mouse valuse iz prateceg txt_do polja
            cmb_vis_oj3.SelectedIndex = 0
            txt_vis_do2.Text = "0"
            txt_vis_do3.Text = "0"
        Else
            'Postoji bar jedan spoj dva ojacanja po visnini tako da onda
            'prvo proveri da li je d_do2 <> 0
            If System.Double.Parse(txt_vis_do2.Text) = 0 Then
                MsgBox(Prevedi(342))
                Exit Sub
            End If

            'druga provera vazi uvek a to je da je d_do2>d_do1
            If System.Double.Parse(txt_vis_do2.Text) < System.Double.Parse(txt_vis_do1.Text) Then
                MsgBox(Prevedi(343))
                Exit Sub
            End If

            'treca provera vazi ukoliko je izabrano ojacanje i za cmb_vis_oj3
            If cmb_vis_oj3.SelectedIndex = 0 Then
                'nema ojacanja za cmb_vis_oj3 tako da se za ovaj profil neee visina ojacati vise od
                'vise od 2 ojacanja
                txt_vis_do3.Text = "0"
            Else
                'ipak ima celu sirinu profila kojom se jednu povrsinu ojacava
                If System.Double.Parse(txt_vis_do3.Text) = 0 Then
                    MsgBox(Prevedi(344))
                    Exit Sub
                End If
                If System.Double.Parse(txt_vis_do3.Text) < System.Double.Parse(txt_vis_do2.Text) Then
                    MsgBox(Prevedi(345))
                    Exit Sub
                End If
            End If
        End If


        '==========Druga,provera pre promene postojecih podataka=============
ConfirmSaveChanges:
        ' The confirmation comes before BeginTrans, so cancelling leaves no transaction open.
        If MsgBox(Prevedi(346), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub


        ' Cleared so that the Errors.Count test after the writes reflects only this save.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        '=============Treci korak, to sve upisati u bazu podataka=============
        If stanje = StanjeCeneOjacanja.prva_boja Then
            ' This is an UPDATE only, so nothing is written if BOJE_PROF_OJ has no row for this
            ' profile and colour. This branch also writes CENA and sets ID_SPEC_BOJE back to 0.
            strSQL = "UPDATE BOJE_PROF_OJ SET CENA = " & SqlBroj(txt_cena.InvText)
            strSQL &= ", SIR_DO1 = " & SqlBroj(txt_sir_do1.InvText) & ", SIR_DO2 = " & SqlBroj(txt_sir_do2.InvText) & ", SIR_DO3 = " & SqlBroj(txt_sir_do3.InvText)
            strSQL &= ", VIS_DO1 = " & SqlBroj(txt_vis_do1.InvText) & ", VIS_DO2 = " & SqlBroj(txt_vis_do2.InvText) & ", VIS_DO3 = " & SqlBroj(txt_vis_do3.InvText)
            strSQL &= ", SIR_ID_OJ1 = " & CType(cmb_sir_oj1.SelectedItem, UredjeniPar).Drugi & ", SIR_ID_OJ2 = " & CType(cmb_sir_oj2.SelectedItem, UredjeniPar).Drugi & ", SIR_ID_OJ3 = " & CType(cmb_sir_oj3.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", VIS_ID_OJ1 = " & CType(cmb_vis_oj1.SelectedItem, UredjeniPar).Drugi & ", VIS_ID_OJ2 = " & CType(cmb_vis_oj2.SelectedItem, UredjeniPar).Drugi & ", VIS_ID_OJ3 = " & CType(cmb_vis_oj3.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", ID_SPEC_BOJE = 0 WHERE ID_GL_PROF = " & id_gl_prof
            strSQL &= " AND ID_BOJE = " & id_boje

            With komandaCom
                .let_ActiveConnection(MainFrame.DefInstance.conn)
                .CommandText = strSQL
                .Execute()
            End With
            '============Od sad pa nadalje ima proveravanje da li se apdejtuje vise boja
            If chk_sve_boje.CheckState = CheckState.Checked Then
                ' The rows of the other colours are deleted first so that the INSERT below cannot
                ' leave a second row for the same profile and colour.
                strSQL = "DELETE * FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & id_gl_prof
                strSQL &= " AND ID_BOJE <> " & id_boje
                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With
                'Sada sledi kljuc delo, samo prakticno kloniraj slog sa uplivljenu bojom
                'Prvi deo ide u datu bazu
                strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                strSQL &= "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                strSQL &= "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                strSQL &= "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                ' Adds one row for each colour of the group except the current one. Each copies
                ' the values entered here, with ID_SPEC_BOJE and RABATNA_GRUPA set to 0.
                strSQL &= "SELECT " & id_gl_prof & ", ID_BOJE, " & SqlBroj(txt_cena.InvText)
                strSQL &= ", " & SqlBroj(txt_sir_do1.InvText) & ", " & CType(cmb_sir_oj1.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", " & SqlBroj(txt_sir_do2.InvText) & ", " & CType(cmb_sir_oj2.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", " & SqlBroj(txt_sir_do3.InvText) & ", " & CType(cmb_sir_oj3.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", " & SqlBroj(txt_vis_do1.InvText) & ", " & CType(cmb_vis_oj1.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", " & SqlBroj(txt_vis_do2.InvText) & ", " & CType(cmb_vis_oj2.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", " & SqlBroj(txt_vis_do3.InvText) & ", " & CType(cmb_vis_oj3.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", 0, 0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & id_grp_prof
                strSQL &= " AND ID_BOJE <> " & id_boje

                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With

            End If
        Else
            Dim flag As Integer = 0
            'Cisto ako je unos prve boje sa datim podacima onda je potrebno i obrisati mice vezane za 
            'rabatne grupe
            strSQL = "SELECT * FROM BOJE_PROF_OJ WHERE ID_BOJE = " & id_boje
            strSQL &= " AND ID_GL_PROF =" & id_gl_prof
            CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
            With CeneSet
                If ((.BOF = False) And (.EOF = False)) Then
                    .MoveFirst()
                    flag = 1
                End If
            End With
            CeneSet.Close()
            If flag = 1 Then
                'sve je u redu jer postoje vec neki upisani podaci u tabeli 
                'Raiting_ojacanja
            End If

            ' Unlike the prva_boja branch, CENA and ID_SPEC_BOJE are left unchanged here.
            strSQL = "UPDATE BOJE_PROF_OJ SET "
            strSQL &= "SIR_DO1 = " & SqlBroj(txt_sir_do1.InvText)
            strSQL &= ", SIR_ID_OJ1 = " & CType(cmb_sir_oj1.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", SIR_DO2 = " & SqlBroj(txt_sir_do2.InvText)
            strSQL &= ", SIR_ID_OJ2 = " & CType(cmb_sir_oj2.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", SIR_DO3 = " & SqlBroj(txt_sir_do3.InvText)
            strSQL &= ", SIR_ID_OJ3 = " & CType(cmb_sir_oj3.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", VIS_DO1 = " & SqlBroj(txt_vis_do1.InvText)
            strSQL &= ", VIS_ID_OJ1 = " & CType(cmb_vis_oj1.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", VIS_DO2 = " & SqlBroj(txt_vis_do2.InvText)
            strSQL &= ", VIS_ID_OJ2 = " & CType(cmb_vis_oj2.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", VIS_DO3 = " & SqlBroj(txt_vis_do3.InvText)
            strSQL &= ", VIS_ID_OJ3 = " & CType(cmb_vis_oj3.SelectedItem, UredjeniPar).Drugi
            strSQL &= " WHERE ID_GL_PROF = " & id_gl_prof
            strSQL &= " AND ID_BOJE = " & id_boje
            With komandaCom
                .let_ActiveConnection(MainFrame.DefInstance.conn)
                .CommandText = strSQL
                .Execute()
            End With
            '============Od sad pa nadalje ima proveravanje da li se apdejtuje vise boja
            If chk_sve_boje.CheckState = CheckState.Checked Then
                ' There is no ID_BOJE filter, so every existing row of this profile, the current
                ' colour included, gets these values. Colours without a row get none, because this
                ' branch inserts nothing.
                strSQL = "UPDATE BOJE_PROF_OJ SET "
                strSQL &= "SIR_DO1 = " & SqlBroj(txt_sir_do1.InvText)
                strSQL &= ", SIR_ID_OJ1 = " & CType(cmb_sir_oj1.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", SIR_DO2 = " & SqlBroj(txt_sir_do2.InvText)
                strSQL &= ", SIR_ID_OJ2 = " & CType(cmb_sir_oj2.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", SIR_DO3 = " & SqlBroj(txt_sir_do3.InvText)
                strSQL &= ", SIR_ID_OJ3 = " & CType(cmb_sir_oj3.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", VIS_DO1 = " & SqlBroj(txt_vis_do1.InvText)
                strSQL &= ", VIS_ID_OJ1 = " & CType(cmb_vis_oj1.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", VIS_DO2 = " & SqlBroj(txt_vis_do2.InvText)
                strSQL &= ", VIS_ID_OJ2 = " & CType(cmb_vis_oj2.SelectedItem, UredjeniPar).Drugi
                strSQL &= ", VIS_DO3 = " & SqlBroj(txt_vis_do3.InvText)
                strSQL &= ", VIS_ID_OJ3 = " & CType(cmb_vis_oj3.SelectedItem, UredjeniPar).Drugi
                strSQL &= " WHERE ID_GL_PROF = " & id_gl_prof
                With komandaCom
                    .let_ActiveConnection(MainFrame.DefInstance.conn)
                    .CommandText = strSQL
                    .Execute()
                End With
            End If
        End If

        ' On rollback the form stays open and no message is shown.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        Else
            MainFrame.DefInstance.conn.CommitTrans()
        End If

        Dim gl_prof As String = String.Empty
        ' When no GL_PROF row is found, gl_prof stays empty and the lock file text ends with just
        ' the prefix.
        strSQL = "SELECT IME_GL_PROF, SIFRA_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = " & _
            id_gl_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                gl_prof = .Fields("IME_GL_PROF").Value.ToString & " - " & _
                    .Fields("SIFRA_GL_PROF").Value.ToString
            End If
        End With
        CeneSet.Close()

        ' Reached only after CommitTrans.
        deklaracije.NapraviLockFajl(0, Prevedi(347) & " " & gl_prof)

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()


    End Sub

    Private Sub chk_sve_boje_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chk_sve_boje.CheckStateChanged
        'Namerno prikazento ovako da bi bio jasniji sam smisao koda
        If chk_sve_boje.CheckState = CheckState.Checked Then
            For i As Integer = 0 To lst_boje.Items.Count - 1
                If lst_boje.GetSelected(i) Then
                    lst_boje.SetSelected(i, False)
                End If
            Next
        End If
    End Sub

    Private Sub cmb_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_boje.SelectedIndexChanged
        ' Clearing the items sets the index to -1 and raises this event, so that case is ignored.
        If cmb_boje.SelectedIndex < 0 Then Exit Sub

        cmb_sir_oj1.Enabled = True
        cmb_sir_oj2.Enabled = True
        cmb_sir_oj3.Enabled = True
        cmb_vis_oj1.Enabled = True
        cmb_vis_oj2.Enabled = True
        cmb_vis_oj3.Enabled = True
        txt_sir_do1.Enabled = True
        txt_sir_do2.Enabled = True
        txt_sir_do3.Enabled = True
        txt_vis_do1.Enabled = True
        txt_vis_do2.Enabled = True
        txt_vis_do3.Enabled = True

        '================Reset komandi
        txt_cena.Text = "0"
        txt_sir_do1.Text = "0"
        txt_sir_do2.Text = "0"
        txt_sir_do3.Text = "0"
        txt_vis_do1.Text = "0"
        txt_vis_do2.Text = "0"
        txt_vis_do3.Text = "0"

        cmb_sir_oj1.SelectedIndex = 0
        cmb_sir_oj2.SelectedIndex = 0
        cmb_sir_oj3.SelectedIndex = 0
        cmb_vis_oj1.SelectedIndex = 0
        cmb_vis_oj2.SelectedIndex = 0
        cmb_vis_oj3.SelectedIndex = 0

        ' id_boje is taken from the chosen colour, and btn_promeni_Click writes to that colour.
        id_boje = CType(cmb_boje.SelectedItem, UredjeniPar).Drugi
        strSQL = "SELECT * FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & id_gl_prof & _
            " AND ID_BOJE = " & id_boje

        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                txt_cena.Text = .Fields("CENA").Value.ToString
                txt_sir_do1.Text = .Fields("SIR_DO1").Value.ToString
                txt_sir_do2.Text = .Fields("SIR_DO2").Value.ToString
                txt_sir_do3.Text = .Fields("SIR_DO3").Value.ToString
                txt_vis_do1.Text = .Fields("VIS_DO1").Value.ToString
                txt_vis_do2.Text = .Fields("VIS_DO2").Value.ToString
                txt_vis_do3.Text = .Fields("VIS_DO3").Value.ToString

                'sirine
                For j As Integer = 0 To cmb_sir_oj1.Items.Count - 1
                    If CType(cmb_sir_oj1.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("SIR_ID_OJ1").Value) Then
                        cmb_sir_oj1.SelectedIndex = j
                    End If
                Next j

                For j As Integer = 0 To cmb_sir_oj2.Items.Count - 1
                    If CType(cmb_sir_oj2.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("SIR_ID_OJ2").Value) Then
                        cmb_sir_oj2.SelectedIndex = j
                    End If
                Next j

                For j As Integer = 0 To cmb_sir_oj3.Items.Count - 1
                    If CType(cmb_sir_oj3.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("SIR_ID_OJ3").Value) Then
                        cmb_sir_oj3.SelectedIndex = j
                    End If
                Next j

                'visine
                For j As Integer = 0 To cmb_vis_oj1.Items.Count - 1
                    If CType(cmb_vis_oj1.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("VIS_ID_OJ1").Value) Then
                        cmb_vis_oj1.SelectedIndex = j
                    End If
                Next j
                For j As Integer = 0 To cmb_vis_oj2.Items.Count - 1
                    If CType(cmb_vis_oj2.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("VIS_ID_OJ2").Value) Then
                        cmb_vis_oj2.SelectedIndex = j
                    End If
                Next j
                For j As Integer = 0 To cmb_vis_oj3.Items.Count - 1
                    If CType(cmb_vis_oj3.Items.Item(j), UredjeniPar).Drugi = Integer.Parse(.Fields("VIS_ID_OJ3").Value) Then
                        cmb_vis_oj3.SelectedIndex = j
                    End If
                Next j

            End If
        End With
        CeneSet.Close()
        '============sada odrediti koje boje profila nisu iskoriscene za selekcije
        lst_boje.Items.Clear()
        strSQL = "SELECT BOJE.IME_BOJE, GRP_PROF_BOJE.ID_BOJE FROM "
        strSQL &= "GRP_PROF_BOJE INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE ="
        strSQL &= "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF ="
        strSQL &= id_grp_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                Do Until .EOF
                    ' The list leaves out the colour being edited and colour 0.
                    If Not Integer.Parse(.Fields("id_boje").Value) = id_boje And _
                        Not Integer.Parse(.Fields("id_boje").Value) = 0 Then
                        unos = .Fields("IME_BOJE").Value.ToString
                        lst_boje.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_boje").Value)))
                    End If
                    .MoveNext()
                Loop
            End If

        End With
        CeneSet.Close()

        'ovde je potrebno selektovati svaki item posebno sa SetSelected property 
        'pomocu indexa
        For i As Integer = 0 To lst_boje.Items.Count - 1
            lst_boje.SetSelected(i, False)
        Next

        ' A colour is marked in the list when its row has ID_SPEC_BOJE equal to the colour being
        ' edited.
        strSQL = "SELECT ID_BOJE, ID_SPEC_BOJE FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & id_gl_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                Do Until .EOF
                    If Integer.Parse(.Fields("id_spec_boje").Value) = id_boje Then
                        For i As Integer = 0 To lst_boje.Items.Count - 1
                            If Integer.Parse(.Fields("id_boje").Value) = _
                                Integer.Parse(CType(lst_boje.Items(i), UredjeniPar).Drugi) Then

                                lst_boje.SetSelected(i, True)

                            End If
                        Next
                    End If
                    .MoveNext()
                Loop
            End If
        End With
        CeneSet.Close()


    End Sub

    Private Sub cene_ojacanja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With loadForm False, Load does nothing at all. The form is not added to VB7Forms, stanje
        ' stays nedefinisano and the lists are not filled.
        If Not Me.loadForm Then Exit Sub
        ApplyLocalization(Me.stanje)
        txt_cena.Mandatory = True
        txt_vis_do1.Mandatory = True
        txt_vis_do2.Mandatory = True
        txt_vis_do3.Mandatory = True
        txt_sir_do3.Mandatory = True
        txt_sir_do2.Mandatory = True
        txt_sir_do1.Mandatory = True


        MainFrame.VB7Forms.Forms.Add((Me))


        Dim GL_prof As String = String.Empty

        strSQL = "SELECT IME_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                GL_prof = .Fields("IME_GL_PROF").Value.ToString
            End If
        End With
        CeneSet.Close()

        ' Stays 0 when the count query returns no row.
        Dim brojProfila As Integer
        strSQL = "SELECT COUNT(ID_GL_PROF) AS BROJ_GL_PROFILA FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & id_gl_prof
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        With CeneSet
            If ((.BOF = False) And (.EOF = False)) Then
                .MoveFirst()
                brojProfila = Integer.Parse(.Fields("BROJ_GL_PROFILA").Value)
            End If
        End With
        CeneSet.Close()


        ' prva_boja is chosen only when the profile has exactly one row and its rounded CENA is 0.
        ' Zero rows or several rows always give druge_boje.
        If brojProfila = 1 Then
            'samo upozorenje, ili da uradi sa ISAM koji se puni prilikom
            'unosa ili da bude na formi za ulaz
            Dim pronadjena_cena As Integer = 0
            'pronadji da li postoji makar jedna data vrednost za bojuo
            strSQL = "SELECT * FROM BOJE_PROF_OJ WHERE ID_GL_PROF = " & id_gl_prof
            CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
            With CeneSet
                If ((.BOF = False) And (.EOF = False)) Then
                    .MoveFirst()
                    ' CInt rounds to even, so a stored CENA of 0.4 or 0.5 gives 0 and counts as
                    ' "no price", while 1.5 gives 2.
                    pronadjena_cena = CInt(Single.Parse(.Fields("CENA").Value))
                End If
            End With
            CeneSet.Close()

            If pronadjena_cena = 0 Then
                ' Matches the only colour that popunikontrole lists in prva_boja.
                id_boje = 1
                Me.Text = Prevedi(211) & " " & GL_prof
                PromeniStanje(StanjeCeneOjacanja.prva_boja)
            Else
                Me.Text = Prevedi(212) & " " & GL_prof
                PromeniStanje(StanjeCeneOjacanja.druge_boje)
            End If

        Else
            Me.Text = Prevedi(212) & " " & GL_prof
            PromeniStanje(StanjeCeneOjacanja.druge_boje)
        End If
        ' Must run after PromeniStanje, because which colours get listed depends on stanje.
        popunikontrole()

    End Sub
End Class
