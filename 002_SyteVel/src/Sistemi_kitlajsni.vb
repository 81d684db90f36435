' Dialog that creates or edits one SIS_KITLAJSNA row: a name, a profile group, four KITLAJSNA ids
' (ID_GORE, ID_DOLE, ID_LEVO, ID_DESNO) and eight connection values (le_go, le_do, de_go, de_do,
' go_le, go_de, do_le, do_de), each stored as 0 to 3. The second constructor picks insert or
' update mode from the passed id, where -1 means new. Load then runs three steps in order: it
' fills the eight connection combos, calls popuniProfile to load the group and side combos, and
' calls popunikontrole to show the stored row or blank values. Paired handlers keep two connection
' combos in step when one of them picks index 1. cmb_promeni_Click validates the choices and
' writes them in one transaction on the connection of MainFrame.DefInstance, then refreshes the
' main form's combo and closes.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class Sistemi_kitlajsni
    Inherits LocalizedForm
    ''' <summary>
    ''' Scratch strings: strSQL holds the query being built and unos the display text of the row
    ''' being read, and every query overwrites both.
    ''' </summary>
    Dim strSQL, unos As String
    '-------------------------------------------------------------
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Shared by every query in the form. Each use opens and then closes it, so it must be closed
    ''' before the next Open, because ADODB refuses to open a recordset that is already open.
    ''' </summary>
    Dim SistemiSet As New ADODB.Recordset
    Dim ListaSet As New ADODB.Recordset
    ''' <summary>
    ''' Decides insert versus update. It starts as sk_nedefinisano, which popuniProfile and
    ''' popunikontrole treat like a new row, while cmb_promeni_Click and PromeniStanje treat every
    ''' state other than sk_novo as an edit.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    '
    ' ovo je context forma koja ima ulogu dijaloga - ovako smo hteli
    '
    Public id_grp_prof As Integer
    ''' <summary>
    ''' Key of the row being edited and the WHERE key of the UPDATE; it is -1 when the second
    ''' constructor opens the form for a new row.
    ''' </summary>
    Public id_sis_kitlajsne As Integer
    ''' <summary>
    ''' When False, Load returns at once, so there is no localization, no registration in
    ''' MainFrame.VB7Forms.Forms and no filling of combos; the second constructor leaves it True.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Builds the form without setting ids or state, so stanje stays sk_nedefinisano unless
    ''' PromeniStanje is called before Load.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        InitializeComponent()
        Me.loadForm = loadForm
        ' Add any initialization after the InitializeComponent call

    End Sub
    ''' <summary>
    ''' An id_sis_kitlajsni of -1 selects insert mode and any other value selects edit mode;
    ''' id_grp_prof picks the group whose KITLAJSNA rows fill the side combos.
    ''' </summary>
    Sub New(ByVal id_grp_prof As Integer, ByVal id_sis_kitlajsni As Integer)
        MyBase.New()

        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        id_sis_kitlajsne = id_sis_kitlajsni
        If id_sis_kitlajsne = -1 Then
            PromeniStanje(StanjeKontrole.sk_novo)
        Else
            PromeniStanje(StanjeKontrole.sk_promena)
        End If
        ' Add any initialization after the InitializeComponent call

    End Sub

    ''' <summary>
    ''' Stores the mode and disables btn_dod_prof only for sk_novo, where the second constructor has
    ''' left the row id at -1, with nothing yet to pass to sis_opreme.
    ''' </summary>
    Public Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)

        stanje = novoStanje
        If novoStanje = StanjeKontrole.sk_novo Then
            btn_dod_prof.Enabled = False
        Else
            btn_dod_prof.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the four side combos and, only in edit mode, refills each with the same KITLAJSNA
    ''' rows of id_grp_prof, so every side can pick any profile of that group. It then loads all
    ''' GRP_PROF rows into cmb_grp_prof and selects the one whose Drugi equals id_grp_prof; if
    ''' several match the last one wins, and if none match no group is selected.
    ''' </summary>
    Public Sub popuniProfile()
        '
        ' popunjava kutije za profile
        '
        ' prvo cisti
        '
        cmb_gore.Items.Clear()
        cmb_dole.Items.Clear()
        cmb_levo.Items.Clear()
        cmb_desno.Items.Clear()
        '
        ' ako je promena, popunjava
        '
        If stanje = StanjeKontrole.sk_promena Then
            strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE FROM KITLAJSNA WHERE ID_GRP_PROF = " & id_grp_prof
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                ' Both BOF and EOF are checked so that an empty result adds nothing, instead of
                ' entering the Do loop, which reads a field before it tests EOF.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        unos = .Fields("NAZIV_KITLAJSNE").Value.ToString()
                        cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With
            ' Closed here so the group query below can reopen the same recordset.
            SistemiSet.Close()
        End If
        cmb_grp_prof.Items.Clear()

        'ovo ubacuje popunjavanje kombo kutije sa podacima o nazivima serija
        strSQL = "SELECT * FROM GRP_PROF"
        SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
        With SistemiSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString()
                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        SistemiSet.Close()
        'selektuje vrednost iz kombo kutije za promenu
        Dim index As Integer
        ' In insert mode from the second constructor, this selection raises
        ' cmb_grp_prof_SelectedIndexChanged, and that handler is what first fills the side combos
        ' for the group.
        For index = 0 To cmb_grp_prof.Items.Count - 1
            If CType(cmb_grp_prof.Items(index), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = index
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shows the stored row in edit mode; in any other mode it resets the eight connection combos
    ''' to their empty entry and clears the name. It only sets indexes, so Load must already have
    ''' added the five entries to each connection combo, and popuniProfile must already have filled
    ''' the group and side combos.
    ''' </summary>
    Private Sub popunikontrole()

        If stanje = StanjeKontrole.sk_promena Then
            Dim id As Integer
            strSQL = "SELECT SIS_KITLAJSNA.*, GRP_PROF.IME_GRP_PROF FROM SIS_KITLAJSNA INNER JOIN "
            strSQL = strSQL & "GRP_PROF ON (GRP_PROF.ID_GRP_PROF = SIS_KITLAJSNA.ID_GRP_PROF) "
            ' If no row has this key, the combos and name are left as they were before the call.
            strSQL = strSQL & "WHERE ID_SIS_KITLAJSNE = " & id_sis_kitlajsne
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Setting le_go to index 1 fires the handler that also sets go_le to 1. The
                    ' stored go_le value is read afterwards and overwrites that. Setting go_le to
                    ' index 1 forces le_go the same way, so the first four are read again after
                    ' the last four, and each combo ends with its own stored value.
                    id = Integer.Parse(.Fields("le_go").Value)
                    le_go.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("le_do").Value)
                    le_do.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("de_go").Value)
                    de_go.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("de_do").Value)
                    de_do.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("go_le").Value)
                    go_le.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("go_de").Value)
                    go_de.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("do_le").Value)
                    do_le.SelectedIndex = vratiIndexKomboa(id)
                    id = Integer.Parse(.Fields("do_de").Value)
                    do_de.SelectedIndex = vratiIndexKomboa(id)
                    le_go.SelectedIndex = vratiIndexKomboa(Integer.Parse(.Fields("le_go").Value))
                    le_do.SelectedIndex = vratiIndexKomboa(Integer.Parse(.Fields("le_do").Value))
                    de_go.SelectedIndex = vratiIndexKomboa(Integer.Parse(.Fields("de_go").Value))
                    de_do.SelectedIndex = vratiIndexKomboa(Integer.Parse(.Fields("de_do").Value))
                    txt_naziv.Text = .Fields("NAZIV_SIS_KITLAJSNE").Value.ToString()
                    ' Index 0 is set first so that, when no group matches id_grp_prof, the first
                    ' group stays selected rather than none.
                    cmb_grp_prof.SelectedIndex = 0
                    'selektuje vrednost iz kombo kutije za sistem
                    Dim index As Integer
                    For index = 0 To cmb_grp_prof.Items.Count - 1
                        If CType(cmb_grp_prof.Items(index), UredjeniPar).Drugi = id_grp_prof Then
                            cmb_grp_prof.SelectedIndex = index
                        End If
                    Next
                    ' The same pattern repeats for each side: start on the first profile, then
                    ' move to the one whose id equals the stored column, parsing that column again
                    ' on every pass.
                    cmb_gore.SelectedIndex = 0
                    'selektuje gornju vrednost kitlajsne preko razgranatog niza
                    Dim i As Integer
                    For i = 0 To cmb_gore.Items.Count - 1
                        If CType(cmb_gore.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_GORE").Value) Then
                            cmb_gore.SelectedIndex = i
                        End If
                    Next

                    cmb_dole.SelectedIndex = 0
                    'selektuje donju vrednost kitlajsne preko razgranatog niza
                    For i = 0 To cmb_dole.Items.Count - 1
                        If CType(cmb_dole.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_DOLE").Value) Then
                            cmb_dole.SelectedIndex = i
                        End If
                    Next
                    cmb_levo.SelectedIndex = 0
                    'selektuje levu vrednost kitlajsne preko razgranatog niza
                    For i = 0 To cmb_levo.Items.Count - 1
                        If CType(cmb_levo.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_LEVO").Value) Then
                            cmb_levo.SelectedIndex = i
                        End If
                    Next

                    cmb_desno.SelectedIndex = 0
                    'selektuje desnu vrednost kitlajsne preko razgranatog niza
                    For i = 0 To cmb_desno.Items.Count - 1
                        If CType(cmb_desno.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_DESNO").Value) Then
                            cmb_desno.SelectedIndex = i
                        End If
                    Next


                End If

            End With
            SistemiSet.Close()
        Else
            ' A new row starts with every connection on the blank entry (Drugi -1), and the save
            ' check rejects that entry until the user picks a real value.
            le_go.SelectedIndex = 0
            le_do.SelectedIndex = 0
            de_go.SelectedIndex = 0
            de_do.SelectedIndex = 0
            go_le.SelectedIndex = 0
            go_de.SelectedIndex = 0
            do_le.SelectedIndex = 0
            do_de.SelectedIndex = 0
            txt_naziv.Text = ""

        End If

    End Sub
    ''' <summary>
    ''' Maps a stored connection value to its combo index. The entry at index k has Drugi k-1, so 0
    ''' to 3 become 1 to 4, and any other value, such as -1 or 7, gives 0, the blank entry. Example:
    ''' a stored 2 returns 3, the Prevedi(676) entry.
    ''' </summary>
    Public Function vratiIndexKomboa(ByRef povezivanje As Integer) As Integer
        Dim indexKomboa As Integer = 0

        Select Case povezivanje

            Case 0
                indexKomboa = 1
            Case 1
                indexKomboa = 2
            Case 2
                indexKomboa = 3
            Case 3
                indexKomboa = 4
        End Select
        Return indexKomboa

    End Function

    ''' <summary>
    ''' Opens sis_opreme modally for this group and row with type sis_kitlajsna; PromeniStanje keeps
    ''' the button disabled in sk_novo.
    ''' </summary>
    Private Sub btn_dod_prof_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_dod_prof.Click

        Dim opreme As New sis_opreme(id_grp_prof, id_sis_kitlajsne, prid_dod_prof_sis.eTipSistema.sis_kitlajsna)
        opreme.ShowDialog()

    End Sub

    ''' <summary>
    ''' Only in insert mode, this replaces the side combos' contents with the KITLAJSNA rows of the
    ''' newly chosen group and enables them, so the side profiles always belong to the selected
    ''' group. In edit mode the handler does nothing: Load disables the group combo, and the side
    ''' lists from popuniProfile stay.
    ''' </summary>
    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        If stanje = StanjeKontrole.sk_novo Then
            '
            ' pre nego sto popuni kombo, mora da obrise sve vrednosti po razgranatom nizu
            '
            cmb_gore.Items.Clear()
            cmb_dole.Items.Clear()
            cmb_levo.Items.Clear()
            cmb_desno.Items.Clear()
            '
            ' onda popunjava odgovarajuci razgrati niz
            '
            strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE FROM KITLAJSNA WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
            With SistemiSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        unos = .Fields("NAZIV_KITLAJSNE").Value.ToString()
                        cmb_gore.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_dole.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_levo.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        cmb_desno.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_kitlajsne").Value)))
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With
            SistemiSet.Close()
            cmb_grp_prof.Enabled = True
            cmb_gore.Enabled = True
            cmb_dole.Enabled = True
            cmb_levo.Enabled = True
            cmb_desno.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Both branches apply the same check, ask for confirmation and run one statement inside a
    ''' transaction, committing only when conn.Errors stays empty. After a commit they refresh the
    ''' main window through OpenPro.SelektujKombo, call NapraviLockFajl with 0 for an insert or 1
    ''' for an update, and close the form; after a rollback the form stays open.
    ''' </summary>
    Private Sub cmb_promeni_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_promeni.Click

        If stanje = StanjeKontrole.sk_novo Then
            ' Rejects an empty name, side combos not yet enabled by
            ' cmb_grp_prof_SelectedIndexChanged, any side without a selection, and any connection
            ' still on index 0, the blank entry with Drugi -1.
            If txt_naziv.Text = "" Or _
            cmb_gore.Enabled = False Or _
            cmb_gore.SelectedIndex < 0 Or _
            cmb_dole.SelectedIndex < 0 Or _
            cmb_levo.SelectedIndex < 0 Or _
            cmb_desno.SelectedIndex < 0 Or _
            go_le.SelectedIndex = 0 Or _
            go_de.SelectedIndex = 0 Or _
            do_le.SelectedIndex = 0 Or _
            do_de.SelectedIndex = 0 Or _
            le_go.SelectedIndex = 0 Or _
            le_do.SelectedIndex = 0 Or _
            de_go.SelectedIndex = 0 Or _
            de_do.SelectedIndex = 0 _
            Then
                'upisati novi slog
                MsgBox(Prevedi(256), MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            If MsgBox(Prevedi(685), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' Errors is cleared first so that the count checked after Execute reflects only
                ' this save.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                Dim id As Integer = 0
                ' The new key is the highest existing ID_SIS_KITLAJSNE plus one: with 7 as the
                ' highest the row gets 8, and with an empty table id stays 0 and the row gets 1.
                strSQL = "SELECT * FROM SIS_KITLAJSNA ORDER BY ID_SIS_KITLAJSNE DESC"
                SistemiSet.Open(strSQL, MainFrame.DefInstance.conn)
                With SistemiSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id = Integer.Parse(.Fields("id_sis_kitlajsne").Value)
                    End If
                End With
                SistemiSet.Close()
                ' The INSERT has no column list, so values go in the table's column order: key,
                ' group, name, the four side ids, then go_de, go_le, do_de, do_le, le_go, le_do,
                ' de_go, de_do. This order differs from the UPDATE below and must match the table.
                strSQL = "INSERT INTO SIS_KITLAJSNA VALUES (" & (id + 1) & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                ' Doubling each single quote keeps the name a single SQL literal; for example, A'B
                ' is written as 'A''B'.
                strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', " & CType(cmb_gore.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(cmb_dole.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(cmb_levo.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(cmb_desno.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(go_de.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(go_le.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(do_de.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(do_le.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(le_go.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(le_do.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(de_go.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", " & CType(de_do.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ")"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                Else
                    MainFrame.DefInstance.conn.CommitTrans()
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    NapraviLockFajl(0, Prevedi(226) + txt_naziv.Text)
                    ' Undoes the registration made in Load before the form closes.
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If
            End If
        Else
            ' Edit mode uses the same check as insert. A stored row with a connection value
            ' outside 0 to 3 is shown on the blank entry by vratiIndexKomboa, so it must be
            ' changed before it can be saved.
            If txt_naziv.Text = "" Or _
            cmb_gore.Enabled = False Or _
            cmb_gore.SelectedIndex < 0 Or _
            cmb_dole.SelectedIndex < 0 Or _
            cmb_levo.SelectedIndex < 0 Or _
            cmb_desno.SelectedIndex < 0 Or _
            go_le.SelectedIndex = 0 Or _
            go_de.SelectedIndex = 0 Or _
            do_le.SelectedIndex = 0 Or _
            do_de.SelectedIndex = 0 Or _
            le_go.SelectedIndex = 0 Or _
            le_do.SelectedIndex = 0 Or _
            de_go.SelectedIndex = 0 Or _
            de_do.SelectedIndex = 0 _
            Then
                'upisati novi slog
                MsgBox(Prevedi(256), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            'izmena
            If MsgBox(Prevedi(686), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                ' Unlike the INSERT, the UPDATE names each column, so the order here does not
                ' matter; the key and the group are left unchanged.
                strSQL = "UPDATE SIS_KITLAJSNA SET NAZIV_SIS_KITLAJSNE = '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', ID_GORE = " & CType(cmb_gore.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", ID_DOLE = " & CType(cmb_dole.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", ID_LEVO = " & CType(cmb_levo.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", ID_DESNO = " & CType(cmb_desno.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", GO_LE = " & CType(go_le.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", GO_DE = " & CType(go_de.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", DO_LE = " & CType(do_le.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", DO_DE = " & CType(do_de.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", LE_GO = " & CType(le_go.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", LE_DO = " & CType(le_do.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", DE_GO = " & CType(de_go.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & ", DE_DO = " & CType(de_do.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & " WHERE ID_SIS_KITLAJSNE = " & id_sis_kitlajsne
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                Else
                    MainFrame.DefInstance.conn.CommitTrans()
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    NapraviLockFajl(1, Prevedi(226) + txt_naziv.Text)
                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving and removes the registration made in Load.
    ''' </summary>
    Private Sub cmb_zatvori_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmb_zatvori.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setup order matters: the connection combos get their five entries before popunikontrole
    ''' indexes them, and popuniProfile fills the group and side lists before popunikontrole selects
    ''' in them.
    ''' </summary>
    Private Sub Sistemi_kitlajsni_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        If Not loadForm Then Return

        ApplyLocalization(CInt(stanje))
        MainFrame.VB7Forms.Forms.Add(Me)
        ' Each connection combo gets the same five entries, where position equals Drugi + 1, which
        ' vratiIndexKomboa relies on. The first, blank entry has Drugi -1 and means nothing
        ' chosen.
        With go_le
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With do_le
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With go_de
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With do_de
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With le_go
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With le_do
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With de_go
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With
        With de_do
            .Items.Add(New UredjeniPar("", -1))
            .Items.Add(New UredjeniPar(Prevedi(674), 0))
            .Items.Add(New UredjeniPar(Prevedi(675), 1))
            .Items.Add(New UredjeniPar(Prevedi(676), 2))
            .Items.Add(New UredjeniPar(Prevedi(677), 3))

        End With

        popuniProfile()
        popunikontrole()
        ' The group can be changed only for a new row; in edit mode it stays fixed at id_grp_prof.
        cmb_grp_prof.Enabled = (stanje = StanjeKontrole.sk_novo)

    End Sub


#Region " MANIPULACIJA POZICIJA KOMBO KUTIJA (prof. na kitlajsnama) "

    ''' <summary>
    ''' Picking index 1 (Drugi 0, the Prevedi(674) entry) in one combo of a pair forces the same
    ''' index on its partner, for the pairs le_go/go_le, de_go/go_de, le_do/do_le and de_do/do_de.
    ''' The partner's handler then sets index 1 on a combo that already has it, which raises no
    ''' further SelectedIndexChanged, so the chain stops. Other indexes are not mirrored.
    ''' </summary>
    Private Sub le_go_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles le_go.SelectedIndexChanged
        Dim le_go_selected_index As Integer = le_go.SelectedIndex

        If le_go_selected_index = 1 Then go_le.SelectedIndex = 1

    End Sub

    Private Sub de_go_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles de_go.SelectedIndexChanged
        Dim de_go_selected_index As Integer = de_go.SelectedIndex

        If de_go_selected_index = 1 Then go_de.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' This is the reverse of the le_go handler, so the pair agrees on index 1 whichever side is
    ''' picked first.
    ''' </summary>
    Private Sub go_le_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles go_le.SelectedIndexChanged
        Dim go_le_selected_index As Integer = go_le.SelectedIndex

        If go_le_selected_index = 1 Then le_go.SelectedIndex = 1

    End Sub

    Private Sub go_de_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles go_de.SelectedIndexChanged
        Dim go_de_selected_index As Integer = go_de.SelectedIndex

        If go_de_selected_index = 1 Then de_go.SelectedIndex = 1

    End Sub

    Private Sub le_do_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles le_do.SelectedIndexChanged
        Dim le_do_selected_index As Integer = le_do.SelectedIndex

        If le_do_selected_index = 1 Then do_le.SelectedIndex = 1

    End Sub

    Private Sub de_do_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles de_do.SelectedIndexChanged
        Dim de_do_selected_index As Integer = de_do.SelectedIndex

        If de_do_selected_index = 1 Then do_de.SelectedIndex = 1

    End Sub

    Private Sub do_le_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles do_le.SelectedIndexChanged
        Dim do_le_selected_index As Integer = do_le.SelectedIndex

        If do_le_selected_index = 1 Then le_do.SelectedIndex = 1

    End Sub

    Private Sub do_de_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles do_de.SelectedIndexChanged
        Dim do_de_selected_index As Integer = do_de.SelectedIndex

        If do_de_selected_index = 1 Then de_do.SelectedIndex = 1

    End Sub

#End Region

End Class
