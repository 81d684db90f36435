' Maintains rows of the IZVODJENJA_OK table for the group chosen in cmb_grp_ok. For each row it
' also keeps IZVODJENJA_OK_DETALJI rows that pair a part (ID_POJED_DEL) with a color id (ID_BOJE)
' taken from OKOVI_SIFRE. Loading fills the group combo, and its selection fills lst_izvodjenja.
' The new and change buttons build the in-memory delovi list through popuniKolekcijuDelova and
' show it in lst_izvodjenje; clicking a grid row loads that part's colors into cmb_boje, and
' picking a color writes it back into delovi. btn_unesi_Click then writes everything in one
' transaction on MainFrame.DefInstance.conn, rolling back as soon as the connection's Errors
' collection is non-empty. The stanje field chooses between insert and update, and the single
' izvodjenjaSet recordset is shared by every query, so each Open must be closed before the next
' one.
Option Strict Off
Option Explicit On

Partial Friend Class izvodjenja_okova
    Inherits LocalizedForm
    ''' <summary>
    ''' Shared SQL buffer; every method overwrites it before use, so no statement text survives from
    ''' one call to the next.
    ''' </summary>
    Private strSQL As String
    'UPGRADE_NOTE: id_grp_ok je nadjačan radi izbegavanja sukoba sa članovima. Kliknite ovde za pojedinosti.
    Public id_grp_ok As Integer
    'UPGRADE_NOTE: id_izvodjenja je nadjačan radi izbegavanja sukoba sa članovima. Kliknite ovde za pojedinosti.
    Public id_izvodjenja As Integer
    ''' <summary>
    ''' sk_novo or sk_promena decides which query popuniKolekcijuDelova runs, what popuniDesniFrame
    ''' shows and whether btn_unesi_Click inserts or updates; it is also passed to ApplyLocalization
    ''' on load.
    ''' </summary>
    Private stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    ' --------------------------------------------
    ' Ova 2 polja sluze za ispravno funkcionisanje kontrole combo2
    ' cmb_boje. Odnosno za to da se desi ovaj dogadjaj i da se gridu postavi
    ' nova vrednost. Njihova vrednost se imenja u podrazumevane metode
    Private osveziGrid As Boolean = False
    ''' <summary>
    ''' One entry per grid row, in the same order as lst_izvodjenje items, so a grid index is also
    ''' an index into this list; IDBoje = -1 marks a part with no color chosen yet.
    ''' </summary>
    Private delovi As New List(Of DeloviBoje)
    ''' <summary>
    ''' Index of the grid row whose color cmb_boje edits; it starts at 0 and keeps its last value
    ''' whenever the grid has no selected row.
    ''' </summary>
    Private selektovanaVrsta As Integer
    ''' <summary>
    ''' Item type stored in lst_izvodjenja; it carries the row id, its name and its default flag,
    ''' and the list shows whatever ToString returns.
    ''' </summary>
    Public Class izvodjenje_okova
        Public _id As Integer
        Public _naziv As String
        Public _podrazumevan As Integer
        Public Sub New(ByVal id As Integer, ByVal naziv As String, ByVal podrazumevan As Integer)
            _id = id
            _naziv = naziv
            _podrazumevan = podrazumevan
        End Sub
        ''' <summary>
        ''' Any nonzero flag brackets the name, e.g. name "A" with _podrazumevan = 1 is shown as "[
        ''' A ]", while 0 shows plain "A".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim retVal As String
            If _podrazumevan = 0 Then
                retVal = _naziv
            Else
                retVal = String.Format("[ {0} ]", _naziv)
            End If
            Return retVal
        End Function
    End Class
    ''' <summary>
    ''' Used for every statement that returns no rows; its connection is set again before each
    ''' Execute.
    ''' </summary>
    Private komandaCom As New ADODB.Command
    ''' <summary>
    ''' Single recordset reused by every SELECT in the form; a query left open here would make the
    ''' next Open on it fail.
    ''' </summary>
    Private izvodjenjaSet As New ADODB.RecordSet
    ''' <summary>
    ''' When False, the Load handler returns at once, so the list columns and the group combo are
    ''' not set up.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' Builds the form without ids; id_grp_ok and id_izvodjenja keep their default 0 and stanje
    ''' stays undefined until a button sets it.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'Ovaj poziv je neophodan za Windows forma dizajner.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub
    ''' <summary>
    ''' Builds the form for a given group and row, so that on load the group combo and the list
    ''' start with those ids selected.
    ''' </summary>
    Public Sub New(ByVal id_grp_ok As Integer, ByVal id_izvodjenja As Integer)
        MyBase.New()
        'Ovaj poziv je neophodan za Windows forma dizajner.
        InitializeComponent()
        Me.id_grp_ok = id_grp_ok
        Me.id_izvodjenja = id_izvodjenja
        ' For example, id_izvodjenja = -1 gives sk_novo and 12 gives sk_promena.
        stanje = IIf(id_izvodjenja = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub
    ''' <summary>
    ''' Opens the edit panel for a new row and disables the list buttons and the group combo until
    ''' btn_unesi_Click or btn_odustani_Click re-enables them.
    ''' </summary>
    Private Sub btn_novi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_novi.Click
        frm_popuna.Visible = True
        btn_novi.Enabled = False
        btn_promeni.Enabled = False
        btn_obrisi.Enabled = False
        cmb_grp_ok.Enabled = False
        ' stanje must be set before popuniKolekcijuDelova and popuniDesniFrame, because both
        ' branch on it.
        stanje = StanjeKontrole.sk_novo
        cmb_boje.Items.Clear()
        popuniKolekcijuDelova()
        popuniDesniFrame()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from delovi in list order; columns 0 and 1 carry IDDela and IDBoje in
    ''' zero-width columns set up in Load. Pass -1 for no selection; any other value must be a valid
    ''' row index.
    ''' </summary>
    Private Sub popuniGrid(ByRef vrsta As Integer)
        Dim Red As System.Windows.Forms.ListViewItem
        Dim Redovi(5) As String
        Dim Br As Integer
        lst_izvodjenje.Items.Clear()
        For Br = 0 To delovi.Count - 1
            Redovi(0) = delovi.Item(Br).IDDela
            Redovi(1) = delovi.Item(Br).IDBoje
            Redovi(2) = delovi.Item(Br).NazivDela
            Redovi(3) = delovi.Item(Br).SifraDela
            Redovi(4) = delovi.Item(Br).NazivBoje
            Red = New System.Windows.Forms.ListViewItem(Redovi)
            lst_izvodjenje.Items.Add(Red)
        Next Br
        ' Reselecting and scrolling to the row keeps the user's place after a color change has
        ' rebuilt the grid.
        If Not vrsta = -1 Then
            lst_izvodjenje.Items(vrsta).Selected = True
            lst_izvodjenje.Items(vrsta).EnsureVisible()
        End If
    End Sub
    ''' <summary>
    ''' Fills the grid and the name field; in the change state it reads name and default flag from
    ''' lst_izvodjenja.SelectedItem, so a row must be selected there.
    ''' </summary>
    Private Sub popuniDesniFrame()
        'UPGRADE_WARNING: Uveden je 'Me.' da poziva metodu članicu.
        popuniGrid(-1)
        If stanje = StanjeKontrole.sk_novo Then
            txt_naziv.Text = String.Empty
        Else
            txt_naziv.Text = DirectCast(lst_izvodjenja.SelectedItem, izvodjenje_okova)._naziv
            XCheckBox_podrazumevano.Checked = DirectCast(lst_izvodjenja.SelectedItem, izvodjenje_okova)._podrazumevan = 1
        End If
    End Sub
    ''' <summary>
    ''' After a confirmation, deletes the selected row. If that row was the group's default, the
    ''' flag first moves to another row, and both statements share one transaction.
    ''' </summary>
    Private Sub btn_obrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_obrisi.Click
        If MsgBox(deklaracije.Prevedi(107), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
        Else
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()
            Dim izvodjenje As izvodjenje_okova = DirectCast(lst_izvodjenja.SelectedItem, izvodjenje_okova)
            If izvodjenje._podrazumevan = 1 Then
                Dim noviDefault As Integer = -1
                ' Takes the first other item in list order (the list is sorted by name); when the
                ' deleted row is the only one, noviDefault stays -1 and no row gets the flag.
                For Each temp As izvodjenje_okova In lst_izvodjenja.Items
                    If temp._id <> izvodjenje._id Then
                        noviDefault = temp._id
                        Exit For
                    End If
                Next
                If noviDefault <> -1 Then
                    strSQL = String.Format("UPDATE IZVODJENJA_OK SET PODRAZUMEVANO = 1 WHERE ID_IZVODJENJA = {0} AND ID_GRP_OK = {1}", noviDefault, id_grp_ok)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If

            End If
            ' The row is deleted by its id alone; the group filter used for the default update is
            ' not needed here.
            strSQL = "DELETE FROM IZVODJENJA_OK WHERE ID_IZVODJENJA = " & DirectCast(lst_izvodjenja.SelectedItem, izvodjenje_okova)._id
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            'Definisano jednom globalno ...
            deklaracije.DefinisiPodrazumevanoIzvodjenjeOkova()
            MainFrame.DefInstance.conn.CommitTrans()
            ' Reloading the list clears it, so the button states are worked out again from the new
            ' selection.
            PopuniListuIzvodjenja()
            btn_promeni.Enabled = lst_izvodjenja.SelectedIndices.Count > 0
            btn_obrisi.Enabled = lst_izvodjenja.SelectedIndices.Count > 0
            ' Value 2 is passed for a delete, against 0 for an insert and 1 for an update in
            ' btn_unesi_Click.
            Dim nacin As Short = 2
            Dim opis As String = deklaracije.Prevedi(417) & " " & txt_naziv.Text
            deklaracije.NapraviLockFajl(nacin, opis)
        End If
    End Sub
    ''' <summary>
    ''' Hides the panel without saving. The list reload reselects id_izvodjenja and so re-enables
    ''' the change and delete buttons through lst_izvodjenja_SelectedIndexChanged.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        frm_popuna.Visible = False
        PopuniListuIzvodjenja()
        cmb_grp_ok.Enabled = True
        btn_novi.Enabled = True
    End Sub
    ''' <summary>
    ''' id_izvodjenja must be taken from the selection before popuniKolekcijuDelova, because the
    ''' change-state query filters the saved details by it.
    ''' </summary>
    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        stanje = StanjeKontrole.sk_promena
        id_izvodjenja = DirectCast(lst_izvodjenja.SelectedItem, izvodjenje_okova)._id
        cmb_boje.Items.Clear()
        popuniKolekcijuDelova()
        popuniDesniFrame()
        frm_popuna.Visible = True
        btn_novi.Enabled = False
        btn_promeni.Enabled = False
        btn_obrisi.Enabled = False
        cmb_grp_ok.Enabled = False
    End Sub
    ''' <summary>
    ''' Copies the color chosen in cmb_boje to every part that allows it. For example, with color 5
    ''' selected, parts whose PridruzeneBoje contain 5 get it, and the other parts keep their
    ''' current color.
    ''' </summary>
    Private Sub btn_sve_isto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_sve_isto.Click
        If cmb_boje.SelectedIndex < 0 Then Exit Sub
        If MsgBox(deklaracije.Prevedi(418), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If
        ' The new instance is replaced at once by the loop variable; only the declared type
        ' matters.
        Dim temp As New DeloviBoje
        For Each temp In delovi
            If temp.PridruzeneBoje.Contains(CType(cmb_boje.SelectedItem, UredjeniPar).Drugi) Then
                temp.IDBoje = CType(cmb_boje.SelectedItem, UredjeniPar).Drugi
                temp.NazivBoje = CType(cmb_boje.SelectedItem, UredjeniPar).Prvi
            End If
        Next
        'UPGRADE_WARNING: Uveden je 'Me.' da poziva metodu članicu.
        popuniGrid(-1)
    End Sub
    ''' <summary>
    ''' Validates the parts and the name, then inserts or updates the row and its details in one
    ''' transaction; each failed step rolls back and leaves the panel open.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click
        ' Any runtime error in this method jumps to Err_Handler, which only shows a message.
        On Error GoTo Err_Handler

        Dim temp As New DeloviBoje
        Dim greska As Boolean = False
        ' Saving is refused while any part still has IDBoje = -1, that is, while no color has been
        ' picked for it.
        For Each temp In delovi
            If temp.IDBoje = -1 Then
                greska = True
                Exit For
            End If
        Next
        If greska Then
            MsgBox(Prevedi(419))
            Exit Sub
        End If

        If txt_naziv.Text = "" Then
            MsgBox(Prevedi(420))
            Exit Sub
        End If
        If stanje = StanjeKontrole.sk_novo Then

            If MsgBox(Prevedi(421), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim stariNew As Integer = 0
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()
            ' The new id is the highest ID_IZVODJENJA in the whole table plus one, e.g. a highest
            ' id of 17 gives 18; an empty table leaves stariNew at 0, so the id is 1.
            strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_OK " & "ORDER BY ID_IZVODJENJA DESC"
            izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                ' BOF and EOF both true means the query returned no rows.
                If .BOF And .EOF Then
                Else
                    .MoveFirst()
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                    stariNew = Integer.Parse(CStr(.Fields("id_izvodjenja").Value))
                End If
            End With
            'UPGRADE_WARNING: Previous call to Close could not be converted to an equivalent .NET statement. Kliknite za pojedinosti.
            izvodjenjaSet.Close()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' Clears the current default of the group first, so that after the insert only the new
            ' row carries PODRAZUMEVANO = 1.
            If XCheckBox_podrazumevano.Checked Then
                strSQL = String.Format("UPDATE IZVODJENJA_OK SET PODRAZUMEVANO = 0 WHERE PODRAZUMEVANO = 1 AND ID_GRP_OK = {0}", id_grp_ok)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            Dim podrazumeva As Integer = 0
            ' With no rows in the parts grid, the new row is stored as the default whatever the
            ' checkbox says.
            If lst_izvodjenje.Items.Count = 0 Then
                podrazumeva = 1
            Else
                podrazumeva = IIf(XCheckBox_podrazumevano.Checked, 1, 0)
            End If
            ' Values are given in table column order: id, name, group id from the combo's Drugi,
            ' default flag; single quotes in the name are doubled so the literal stays valid.
            strSQL = "INSERT INTO IZVODJENJA_OK VALUES (" & CStr(stariNew + 1)
            strSQL = strSQL & ", '" & txt_naziv.Text.Replace("'", "''")
            strSQL = strSQL & "', " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            strSQL = strSQL & ", " & CStr(podrazumeva) & ")"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' One detail row per delovi entry, with the color chosen for that part.
            For Each temp In delovi
                strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI VALUES ("
                strSQL = strSQL & CStr(stariNew + 1)
                strSQL = strSQL & ", " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", " & CStr(temp.IDDela)
                strSQL = strSQL & ", " & CStr(temp.IDBoje) & ")"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            Next
            ' Sada se za svaki deo bez boje definise prazan unos
            strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
            strSQL = strSQL & "SELECT DISTINCT " & CStr(stariNew + 1) & ", " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            strSQL = strSQL & ", OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.ID_BOJE "
            strSQL = strSQL & " FROM OKOVI_SIFRE WHERE (((OKOVI_SIFRE.ID_POJED_DEL) "
            strSQL = strSQL & "NOT IN (Select ID_POJED_DEL FROM IZVODJENJA_OK_DETALJI WHERE ID_IZVODJENJA = " & CStr(stariNew + 1) & ")))"
            strSQL = strSQL & " AND OKOVI_SIFRE.ID_GRP_OK = " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            MainFrame.DefInstance.conn.CommitTrans()
            ' Value 0 is passed for a new row, together with a description made from the name.
            Dim nacin As Short = 0
            Dim opis As String = "Izvodjenje okova " & txt_naziv.Text
            deklaracije.NapraviLockFajl(nacin, opis)
        Else
            ' Update path: all details of the row are deleted and then written again from delovi,
            ' so a part dropped from delovi loses its old detail row.
            If MsgBox(Prevedi(422), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' Removing every old detail first means the inserts below and the NOT IN fill-up start
            ' from an empty set for this id.
            strSQL = "DELETE FROM IZVODJENJA_OK_DETALJI " & "WHERE ID_IZVODJENJA = " & CStr(id_izvodjenja)
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            ' The group's old default is cleared before the UPDATE below sets this row's own flag,
            ' so the order of the two statements matters.
            If XCheckBox_podrazumevano.Checked Then
                strSQL = String.Format("UPDATE IZVODJENJA_OK SET PODRAZUMEVANO = 0 WHERE PODRAZUMEVANO = 1 AND ID_GRP_OK = {0}", id_grp_ok)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            End If
            Dim podrazumevano As Integer = 0
            If lst_izvodjenje.Items.Count = 0 Then
                podrazumevano = 1
            Else
                podrazumevano = IIf(XCheckBox_podrazumevano.Checked, 1, 0)
            End If
            ' Name quotes are doubled as on insert; the group id of the row is not changed.
            strSQL = "UPDATE IZVODJENJA_OK SET NAZIV_IZVODJENJA = '" & txt_naziv.Text.Replace("'", "''")
            strSQL = strSQL & String.Format("', PODRAZUMEVANO = {0} ", podrazumevano)
            strSQL = strSQL & " WHERE ID_IZVODJENJA = " & CStr(id_izvodjenja)
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            For Each temp In delovi
                strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI VALUES ("
                strSQL = strSQL & CStr(id_izvodjenja)
                strSQL = strSQL & ", " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
                strSQL = strSQL & ", " & CStr(temp.IDDela)
                strSQL = strSQL & ", " & CStr(temp.IDBoje) & ")"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            Next
            ' Sada se za svaki deo bez boje definise prazan unos
            strSQL = "INSERT INTO IZVODJENJA_OK_DETALJI ( ID_IZVODJENJA, ID_GRP_OK, ID_POJED_DEL, ID_BOJE ) "
            strSQL = strSQL & "SELECT DISTINCT " & CStr(id_izvodjenja) & ", " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            strSQL = strSQL & ", OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.ID_BOJE "
            strSQL = strSQL & " FROM OKOVI_SIFRE WHERE (((OKOVI_SIFRE.ID_POJED_DEL) "
            strSQL = strSQL & "NOT IN (Select ID_POJED_DEL FROM IZVODJENJA_OK_DETALJI WHERE ID_IZVODJENJA = " & CStr(id_izvodjenja) & ")))"
            strSQL = strSQL & " AND OKOVI_SIFRE.ID_GRP_OK = " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
            'UPGRADE_WARNING: Prošireni atributi konfiguracije za obradu greške nisu podržani. Kliknite za pojedinosti.
            MainFrame.DefInstance.conn.CommitTrans()
            ' Value 1 is passed for an update.
            Dim nacin As Short = 1
            Dim opis As String = Prevedi(417) & " " & txt_naziv.Text
            deklaracije.NapraviLockFajl(nacin, opis)
        End If
        ' Reached only after a commit: the panel closes, the list reloads and reselects
        ' id_izvodjenja, and SelektujKombo is called on MainFrame.DefInstance.OpenPro.
        frm_popuna.Visible = False
        PopuniListuIzvodjenja()
        cmb_grp_ok.Enabled = True
        btn_novi.Enabled = True
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        temp = Nothing
        Exit Sub
Err_Handler:
        MsgBox(Prevedi(121))
        Exit Sub
    End Sub
    ''' <summary>
    ''' The form is removed from MainFrame.VB7Forms.Forms, where Load added it, before the form
    ''' closes.
    ''' </summary>
    Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
        delovi = Nothing
        'UPGRADE_ISSUE: Reference ("VB7") nije rešeno, što može sprečiti pokretanje. Kliknite za pojedinosti.
        'UPGRADE_ISSUE: Uklanjanje forme iz kolekcije VB7.Forms nije podržano. Kliknite za pojedinosti.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the picked color into the delovi entry of the selected grid row; the grid is rebuilt
    ''' and that row reselected only when osveziGrid is True.
    ''' </summary>
    Private Sub cmb_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_boje.SelectedIndexChanged
        ' Prvo se proverava selektovana vrsta. Ako nije selektovana nijedna ...
        If cmb_boje.SelectedIndex < 0 Then Exit Sub

        ' With no selected grid row, the previous selektovanaVrsta is used.
        If lst_izvodjenje.SelectedItems.Count > 0 Then
            selektovanaVrsta = lst_izvodjenje.SelectedItems(0).Index
        End If
        ' -1 is never assigned to selektovanaVrsta in this form, so this check does not stop a
        ' color change here.
        If selektovanaVrsta = -1 Then
            Exit Sub
        End If
        ' Za sada je tako...
        delovi(selektovanaVrsta).IDBoje = CType(cmb_boje.SelectedItem, UredjeniPar).Drugi
        delovi(selektovanaVrsta).NazivBoje = CType(cmb_boje.SelectedItem, UredjeniPar).Prvi
        If osveziGrid Then
            popuniGrid(selektovanaVrsta)
        End If
        ' Reset after every change, so only the one programmatic selection made in
        ' popuniKomboDostupihBoja skips the rebuild.
        osveziGrid = True
    End Sub
    ''' <summary>
    ''' Setting SelectedIndex from code in popuniKomboGrpOk also runs this handler, which is how the
    ''' list is first filled.
    ''' </summary>
    Private Sub cmb_grp_ok_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_ok.SelectedIndexChanged
        If cmb_grp_ok.SelectedIndex < 0 Then Exit Sub
        PopuniListuIzvodjenja()
        cmb_boje.Items.Clear()
        frm_popuna.Visible = False
        ' id_grp_ok is updated after the list reload; PopuniListuIzvodjenja reads the group from
        ' the combo, not from this field.
        id_grp_ok = CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
    End Sub
    ''' <summary>
    ''' Rebuilds delovi and then loads, for each entry, the color ids OKOVI_SIFRE allows, so that
    ''' btn_sve_isto_Click can check them.
    ''' </summary>
    Private Sub popuniKolekcijuDelova()
        delovi.Clear()
        ' New state: every distinct part of the group with a nonzero color in OKOVI_SIFRE, all
        ' starting with IDBoje -1 and an empty color name.
        If stanje = StanjeKontrole.sk_novo Then
            ' U slucaju NOVO koristi se tekuci prikaz
            strSQL = "SELECT DISTINCT OKOVI_SIFRE.ID_POJED_DEL, POJED_DEL.SIFRA_DELA,"
            strSQL &= "POJED_DEL.NAZIV_DELA FROM POJED_DEL INNER JOIN "
            strSQL &= "OKOVI_SIFRE ON (POJED_DEL.ID_GRP_OK = "
            strSQL &= "OKOVI_SIFRE.ID_GRP_OK) AND "
            strSQL &= "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL) "
            strSQL &= "WHERE (((OKOVI_SIFRE.ID_BOJE) <> 0)) "
            strSQL &= "AND POJED_DEL.ID_GRP_OK = " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)

            izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                ' Not BOF and not EOF means at least one row, so the loop runs only on a non-empty
                ' result.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                        Dim del As New DeloviBoje
                        del.IDDela = Integer.Parse(CStr(.Fields("ID_POJED_DEL").Value))
                        del.NazivDela = .Fields("NAZIV_DELA").Value.ToString
                        del.SifraDela = .Fields("SIFRA_DELA").Value.ToString
                        del.IDBoje = -1
                        del.NazivBoje = ""
                        delovi.Add(del)
                        del = Nothing
                        .MoveNext()
                    Loop
                End If
            End With
            izvodjenjaSet.Close()
        Else
            ' Change state, first query: saved detail rows of id_izvodjenja with a nonzero color
            ' that also join to BOJE and POJED_DEL, loaded with their saved color.
            strSQL = "SELECT IZVODJENJA_OK_DETALJI.ID_POJED_DEL, "
            strSQL &= "IZVODJENJA_OK_DETALJI.ID_BOJE, BOJE.IME_BOJE, "
            strSQL &= "POJED_DEL.NAZIV_DELA, POJED_DEL.SIFRA_DELA FROM POJED_DEL INNER JOIN "
            strSQL &= "(BOJE INNER JOIN IZVODJENJA_OK_DETALJI ON BOJE.ID_BOJE = "
            strSQL &= "IZVODJENJA_OK_DETALJI.ID_BOJE) ON "
            strSQL &= "(POJED_DEL.ID_GRP_OK = IZVODJENJA_OK_DETALJI.ID_GRP_OK) "
            strSQL &= "AND (POJED_DEL.ID_POJED_DEL = IZVODJENJA_OK_DETALJI.ID_POJED_DEL) "
            strSQL &= "WHERE (((IZVODJENJA_OK_DETALJI.ID_BOJE) <> 0) AND ((IZVODJENJA_OK_DETALJI.ID_IZVODJENJA)= " & CStr(id_izvodjenja) & "))"

            izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        Dim del As New DeloviBoje
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                        del.IDDela = Integer.Parse(CStr(.Fields("ID_POJED_DEL").Value))
                        del.NazivDela = .Fields("NAZIV_DELA").Value.ToString
                        del.SifraDela = .Fields("SIFRA_DELA").Value.ToString
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                        del.IDBoje = Integer.Parse(CStr(.Fields("id_boje").Value))
                        del.NazivBoje = .Fields("IME_BOJE").Value.ToString
                        delovi.Add(del)
                        del = Nothing
                        .MoveNext()
                    Loop
                End If
            End With
            izvodjenjaSet.Close()


            ' Second query: parts of the group with a nonzero color that are not already in
            ' delovi, added with IDBoje -1 so the user must pick a color.
            strSQL = "SELECT DISTINCT OKOVI_SIFRE.ID_POJED_DEL, "
            strSQL &= "POJED_DEL.NAZIV_DELA, POJED_DEL.SIFRA_DELA FROM POJED_DEL INNER JOIN "
            strSQL &= "OKOVI_SIFRE ON (POJED_DEL.ID_GRP_OK = "
            strSQL &= "OKOVI_SIFRE.ID_GRP_OK) AND "
            strSQL &= "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL) "
            strSQL &= "WHERE (((OKOVI_SIFRE.ID_BOJE) <> 0)) "

            strSQL &= "AND OKOVI_SIFRE.ID_GRP_OK = " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)

            ' The NOT IN list is built only when delovi has entries. For example, ids 4 and 7 give
            ' "(4,7," and Substring drops the last comma to give "(4,7)".
            If delovi.Count > 0 Then
                strSQL &= " AND OKOVI_SIFRE.ID_POJED_DEL NOT IN ("
                Dim temp As New DeloviBoje
                For Each temp In delovi
                    strSQL &= CStr(temp.IDDela) & ","
                Next
                temp = Nothing
                strSQL = strSQL.Substring(0, Len(strSQL) - 1)
                strSQL &= ")"
            End If

            izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        Dim del As New DeloviBoje
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                        del.IDDela = Integer.Parse(CStr(.Fields("ID_POJED_DEL").Value))
                        del.NazivDela = .Fields("NAZIV_DELA").Value.ToString
                        del.SifraDela = .Fields("SIFRA_DELA").Value.ToString
                        del.IDBoje = -1
                        del.NazivBoje = ""
                        delovi.Add(del)
                        del = Nothing
                        .MoveNext()
                    Loop
                End If
            End With
            izvodjenjaSet.Close()

        End If
        Dim del1 As DeloviBoje
        ' One query per entry; the ids go into PridruzeneBoje, which this method does not clear
        ' first and which must therefore start empty on each new DeloviBoje.
        For Each del1 In delovi
            ' Sada svaki unos u delovi puni bojama ...
            strSQL = "SELECT DISTINCT OKOVI_SIFRE.ID_BOJE "
            strSQL &= "FROM BOJE INNER JOIN OKOVI_SIFRE ON "
            strSQL &= "BOJE.ID_BOJE = OKOVI_SIFRE.ID_BOJE "
            strSQL &= "WHERE (((OKOVI_SIFRE.ID_POJED_DEL)=" & CStr(del1.IDDela)
            strSQL &= ") AND ((OKOVI_SIFRE.ID_GRP_OK)=" & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
            strSQL &= "))"
            izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do While Not .EOF
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                        del1.PridruzeneBoje.Add(Integer.Parse(CStr(.Fields("ID_BOJE").Value)))
                        .MoveNext()
                    Loop
                End If
            End With
            izvodjenjaSet.Close()
        Next

    End Sub

    ''' <summary>
    ''' Fills cmb_boje with the colors OKOVI_SIFRE allows for the given part in the current group,
    ''' each as a name/id pair, and preselects the part's current color when it has one.
    ''' </summary>
    Private Sub popuniKomboDostupihBoja(ByRef deo As DeloviBoje)
        On Error GoTo Err_Handler
        cmb_boje.Items.Clear()
        strSQL = "SELECT DISTINCT OKOVI_SIFRE.ID_BOJE, BOJE.IME_BOJE " & _
                "FROM BOJE INNER JOIN OKOVI_SIFRE ON " & _
                "BOJE.ID_BOJE = OKOVI_SIFRE.ID_BOJE " & _
                "WHERE (((OKOVI_SIFRE.ID_POJED_DEL)=" & CStr(deo.IDDela)
        strSQL = strSQL & ") AND ((OKOVI_SIFRE.ID_GRP_OK)=" & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
        strSQL = strSQL & "))"
        izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If .BOF And .EOF Then
            Else
                .MoveFirst()
                Do While Not .EOF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                    cmb_boje.Items.Add(New UredjeniPar(IIf(.Fields("IME_BOJE").Value Is System.DBNull.Value, Nothing, .Fields("IME_BOJE").Value), Integer.Parse(CStr(.Fields("id_boje").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        izvodjenjaSet.Close()
        Dim i As Integer
        If cmb_boje.Items.Count > 0 Then
            ' When the part still has IDBoje -1, no item is selected, so the user's first pick
            ' raises SelectedIndexChanged and is stored.
            If deo.IDBoje <> -1 Then
                For i = 0 To cmb_boje.Items.Count - 1
                    If CType(cmb_boje.Items(i), UredjeniPar).Drugi = deo.IDBoje Then
                        ' Cleared just before SelectedIndex is set, so the event this raises
                        ' updates delovi but does not rebuild the grid.
                        osveziGrid = False
                        cmb_boje.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        End If
        Exit Sub
Err_Handler:
        MsgBox(Prevedi(121))
        Exit Sub
    End Sub

    ''' <summary>
    ''' Registers the form and adds the grid columns. popuniKomboGrpOk then selects the group, and
    ''' that selection fills the list through cmb_grp_ok_SelectedIndexChanged.
    ''' </summary>
    Private Sub izvodjenja_okova_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub
        ApplyLocalization(stanje)
        ''UPGRADE_ISSUE: Reference ("VB7") nije rešeno, što može sprečiti pokretanje. Kliknite za pojedinosti.
        ''UPGRADE_ISSUE: Dodavanje forme u kolekciju VB7.Forms nije podržano. Kliknite za pojedinosti.
        MainFrame.VB7Forms.Forms.Add(Me)
        ' The two zero-width columns receive IDDela and IDBoje from popuniGrid, keeping the ids in
        ' the grid without showing them.
        lst_izvodjenje.Columns.Add("", 0, HorizontalAlignment.Left)
        lst_izvodjenje.Columns.Add("", 0, HorizontalAlignment.Left)
        lst_izvodjenje.Columns.Add(Prevedi(244), 100, HorizontalAlignment.Left)
        lst_izvodjenje.Columns.Add(Prevedi(245), 100, HorizontalAlignment.Left)
        lst_izvodjenje.Columns.Add(Prevedi(289), 100, HorizontalAlignment.Left)
        popuniKomboGrpOk()
    End Sub
    ''' <summary>
    ''' Loads all groups into cmb_grp_ok and selects the one whose id equals id_grp_ok; with no
    ''' match nothing is selected and the list stays empty.
    ''' </summary>
    Public Sub popuniKomboGrpOk()
        On Error GoTo Err_Handler
        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"
        izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If .BOF And .EOF Then
            Else
                .MoveFirst()
                Do While Not .EOF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                    cmb_grp_ok.Items.Add(New UredjeniPar(IIf(.Fields("NAZIV_GRP_OK").Value Is System.DBNull.Value, Nothing, .Fields("NAZIV_GRP_OK").Value), Integer.Parse(CStr(.Fields("id_grp_ok").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        izvodjenjaSet.Close()
        Dim i As Integer
        For i = 0 To cmb_grp_ok.Items.Count - 1
            If CType(cmb_grp_ok.Items(i), UredjeniPar).Drugi = id_grp_ok Then
                ' Setting SelectedIndex raises cmb_grp_ok_SelectedIndexChanged, which loads the
                ' list for that group.
                cmb_grp_ok.SelectedIndex = i
                Exit For
            End If
        Next
        Exit Sub
Err_Handler:
        MsgBox(Prevedi(121))
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reloads the rows of the selected group sorted by name and selects the one whose id is
    ''' id_izvodjenja; the combo must have a selected item, or Err_Handler shows a message.
    ''' </summary>
    Private Sub PopuniListuIzvodjenja()
        On Error GoTo Err_Handler
        lst_izvodjenja.Items.Clear()
        strSQL = "SELECT ID_IZVODJENJA, NAZIV_IZVODJENJA, PODRAZUMEVANO FROM IZVODJENJA_OK"
        strSQL = strSQL & " WHERE ID_GRP_OK = " & CStr(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
        strSQL &= " ORDER BY NAZIV_IZVODJENJA"

        izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If .BOF And .EOF Then
            Else
                .MoveFirst()
                Do While Not .EOF
                    Dim formatString As String = String.Empty
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                    If Integer.Parse(CStr(.Fields("PODRAZUMEVANO").Value)) = 1 Then
                        formatString = "[ {0} ]"
                    Else
                        formatString = "{0}"
                    End If
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Fields(). Kliknite za pojedinosti.
                    lst_izvodjenja.Items.Add(New izvodjenje_okova(Integer.Parse(CStr(.Fields("id_izvodjenja").Value)), CStr(.Fields("Naziv_izvodjenja").Value).ToString, Integer.Parse(CStr(.Fields("PODRAZUMEVANO").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        izvodjenjaSet.Close()
        ' With an empty list, nothing is selected and the change and delete buttons stay as they
        ' are.
        If lst_izvodjenja.Items.Count = 0 Then Exit Sub
        ' Sada se ispituje za podrazumevano ...
        Dim temp As izvodjenje_okova
        ' Selecting the item raises lst_izvodjenja_SelectedIndexChanged, which enables the change
        ' and delete buttons.
        For Each temp In lst_izvodjenja.Items
            If temp._id = id_izvodjenja Then
                lst_izvodjenja.SelectedItem = temp
                Exit For
            End If
        Next
        Exit Sub
Err_Handler:
        MsgBox(Prevedi(121))
        Exit Sub
    End Sub
    ''' <summary>
    ''' Double-clicking a list row does the same as the change button, but only when a row is
    ''' selected.
    ''' </summary>
    Private Sub lst_izvodjenja_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_izvodjenja.DoubleClick
        If lst_izvodjenja.SelectedIndex < 0 Then Exit Sub
        btn_promeni_Click(btn_promeni, New System.EventArgs)
    End Sub

    Private Sub FlexGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The grid row index is used directly as the delovi index; this holds because popuniGrid adds
    ''' rows in list order.
    ''' </summary>
    Private Sub lst_izvodjenje_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_izvodjenje.Click
        If lst_izvodjenje.SelectedIndices.Count = 0 Then Exit Sub
        Dim del As DeloviBoje = delovi(lst_izvodjenje.SelectedIndices(0))
        If Not IsNothing(del) Then
            popuniKomboDostupihBoja(del)
        End If
    End Sub
    ''' <summary>
    ''' Change and delete are enabled only while a row is selected, because both handlers cast
    ''' lst_izvodjenja.SelectedItem.
    ''' </summary>
    Private Sub lst_izvodjenja_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_izvodjenja.SelectedIndexChanged
        btn_promeni.Enabled = lst_izvodjenja.SelectedIndices.Count > 0
        btn_obrisi.Enabled = lst_izvodjenja.SelectedIndices.Count > 0
    End Sub
End Class
