' Edits the POJED_DEL rows of one VRSTE_OK type inside one GRP_OK group, each a nezavisni_deo with
' a numeric range kept in CENA_DELA and RABATNA_GRUPA, together with the POJED_DEL parts of the
' 'Zavisni' type linked to each one through ZAV_NEZ_DEL with a piece count. The two combos pick
' the group and type. The type combo's change handler loads the matching rows into
' _nezavisni_delovi, and selecting a row rebuilds the pool of attachable parts in _zavisni_delovi.
' Every edit stays in memory, tracked by eStanje_nez_delovi flags. btn_zatvori_Click then writes
' all of them, and the SET_OK rows derived from them, in one ADO transaction. Both grids run in
' virtual mode and read their cells straight from these collections by row index.
Imports ADODB
Imports LorroDor.Common.BindingListViewCollection
Imports System.Runtime.CompilerServices
Imports System.ComponentModel

Partial Friend Class Nezavisni_delovi
    Inherits LocalizedForm

    ''' <summary>
    ''' Group id given to the three-argument constructor; popuniKomboGrupaOkova selects the combo
    ''' item whose Drugi equals it.
    ''' </summary>
    Dim _id_grp_ok As Integer
    ''' <summary>
    ''' Type id given to the constructor; PopuniKomboGrupaDelova selects the type combo item whose
    ''' Drugi equals it.
    ''' </summary>
    Dim _id_vrsta_ok As Integer

    ''' <summary>
    ''' -1 means no client: Load then hides the client controls and leaves both combos enabled. Any
    ''' other value shows and fills the client combo and locks the group and type combos.
    ''' </summary>
    Dim _id_klijenta As Integer

#Region "vars"

    ''' <summary>
    ''' Scratch buffer shared by every query in the form; each method overwrites it before use, so
    ''' its value means nothing between calls.
    ''' </summary>
    Private strSQL As String
    Private unos As String

    Public id_grp_ok As Integer
    Private stanje As String

    Public id_nez_dela As Integer
    ''' <summary>
    ''' The nezavisni_deo whose details and links are shown. PopuniListuGrupaDelova resets it to
    ''' Nothing and the selection handlers set it. The transfer buttons, the link grid and the pool
    ''' builder all read it.
    ''' </summary>
    Dim _izabrani_nezavisni_deo As nezavisni_deo = Nothing
    Public id_nez_dela_obrade As Integer

    Public izabranoZajednicko As Integer

    ''' <summary>
    ''' One command object reused for every non-query statement; its connection is set again before
    ''' each Execute.
    ''' </summary>
    Private komandaCom As New ADODB.Command

    ''' <summary>
    ''' Shared, so every instance of the form uses the same two recordsets. A second one is needed
    ''' because PopuniPridruzeneDelove opens DeloviSet2 while PopuniListuGrupaDelova still has
    ''' DeloviSet open.
    ''' </summary>
    Private Shared DeloviSet As New ADODB.Recordset
    Private Shared DeloviSet2 As New ADODB.Recordset
    Private DynSet As New ADODB.Recordset
    Private DynSet2 As New ADODB.Recordset
    ''' <summary>
    ''' Used only by PopuniInicijalnuKolekcijuZavisnihDelova.
    ''' </summary>
    Private GridSet As New ADODB.Recordset

    ''' <summary>
    ''' Holds every nezavisni_deo loaded for any group and type pair visited in this session; the
    ''' Filter strings pick the visible ones. A deleted item stays in the collection marked eObrisan
    ''' so the save can delete its row.
    ''' </summary>
    Private _nezavisni_delovi As New BindingListViewCollection(Of nezavisni_deo)
    ''' <summary>
    ''' Pool of parts that can be attached to the selected nezavisni_deo. Parts already attached are
    ''' marked eObrisan, which here means hidden from the pool, not deleted.
    ''' </summary>
    Private _zavisni_delovi As New BindingListViewCollection(Of pridruzeni_deo)

    ''' <summary>
    ''' The save reads these states only on nezavisni_deo: eNov is inserted, eModifikovan updated,
    ''' eObrisan deleted, and eNedefinisano only has its links rewritten.
    ''' </summary>
    Private Enum eStanje_nez_delovi
        eNedefinisano = 0
        eNov = 1
        eModifikovan = 2
        eObrisan = 3
    End Enum

    ''' <summary>
    ''' A linked part with its piece count. It is used both as a pool entry in _zavisni_delovi and
    ''' as a link in a nezavisni_deo's PridruzeniDelovi list.
    ''' </summary>
    Private Class pridruzeni_deo
        Private _id_pojed_del As Integer
        Private _naziv As String
        Private _sifra As String
        Private _komada As Integer
        Private _stanje As eStanje_nez_delovi = eStanje_nez_delovi.eNedefinisano
        ''' <summary>
        ''' An id of -1 makes the item eNov; any other id leaves it eNedefinisano.
        ''' </summary>
        Public Sub New(ByVal id_pojed_del As Integer, ByVal naziv As String, ByVal sifra As String, ByVal komada As String)
            _id_pojed_del = id_pojed_del
            _naziv = naziv
            _sifra = sifra
            _komada = komada
            If _id_pojed_del = -1 Then _stanje = eStanje_nez_delovi.eNov
        End Sub
        Public Property Id_pojed_del() As Integer
            Get
                Return _id_pojed_del
            End Get
            Set(ByVal value As Integer)
                _id_pojed_del = value
            End Set
        End Property
        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property
        Public ReadOnly Property Sifra() As String
            Get
                Return _sifra
            End Get
        End Property
        ''' <summary>
        ''' Any write sets eModifikovan, whatever the previous state was. The save rewrites every
        ''' link anyway, so this flag does not decide whether a link is stored.
        ''' </summary>
        Public Property Komada() As Integer
            Get
                Return _komada
            End Get
            Set(ByVal value As Integer)
                _komada = value
                _stanje = eStanje_nez_delovi.eModifikovan
            End Set
        End Property
        Public Property Stanje() As eStanje_nez_delovi
            Get
                Return _stanje
            End Get
            Set(ByVal value As eStanje_nez_delovi)
                _stanje = value
            End Set
        End Property
        ''' <summary>
        ''' State as a plain integer, so the filter text "StanjeInt != 3" can compare it with
        ''' CInt(eObrisan).
        ''' </summary>
        Public ReadOnly Property StanjeInt() As Integer
            Get
                Return _stanje
            End Get
        End Property
        Public Function InsertString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer, ByVal id_nez_dela As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function
        Public Function DeleteString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer, ByVal id_nez_dela As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function
        Public Function UpdateString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer, ByVal id_nez_dela As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function
    End Class
    ''' <summary>
    ''' One POJED_DEL row of the selected type, with its range and its own list of linked parts.
    ''' OdVrednost maps to CENA_DELA and DoVrednost to RABATNA_GRUPA on both load and update.
    ''' </summary>
    Private Class nezavisni_deo
        Private _id_grp_ok As Integer
        Private _id_vrste_delova As Integer
        Private _id_nez_dela As Integer
        Private _od As Integer
        Private _do As Integer
        Private _naziv As String

        Private _stanje As eStanje_nez_delovi = eStanje_nez_delovi.eNedefinisano

        ''' <summary>
        ''' The order of this list is the row order of DataGridView_zav_delovi, because that grid
        ''' and its handlers index straight into it.
        ''' </summary>
        Private _pridruzeni_delovi As New List(Of pridruzeni_deo)()

        Public Sub New(ByVal id_grp_ok As Integer, ByVal id_vrste_delova As Integer, ByVal id_nez_dela As Integer, ByVal naziv As String, ByVal odVst As Integer, ByVal doVst As Integer)
            _id_grp_ok = id_grp_ok
            _id_vrste_delova = id_vrste_delova
            _id_nez_dela = id_nez_dela
            _od = odVst
            _do = doVst
            _naziv = naziv
            If id_nez_dela = -1 Then _stanje = eStanje_nez_delovi.eNov
        End Sub

        ''' <summary>
        ''' Appends one pridruzeni_deo per ZAV_NEZ_DEL row of this item, taking name and code from
        ''' the joined POJED_DEL row. It does not clear the list first, so it must run only once per
        ''' item. If it throws, DeloviSet2 stays open and PopuniListuGrupaDelova's Catch closes it.
        ''' </summary>
        Public Sub PopuniPridruzeneDelove(ByVal id_grp_ok As Integer)
            Dim brojac As Integer = 0

            Dim idZavDela As Integer
            Dim kom As Integer

            Dim sql As String = "SELECT ZAV_NEZ_DEL.ID_ZAV_DELA, ZAV_NEZ_DEL.KOMADA, POJED_DEL.NAZIV_DELA, POJED_DEL.SIFRA_DELA FROM POJED_DEL INNER JOIN ZAV_NEZ_DEL ON " & _
            "(POJED_DEL.ID_GRP_OK = ZAV_NEZ_DEL.ID_GRP_OK) AND (POJED_DEL.ID_POJED_DEL = ZAV_NEZ_DEL.ID_ZAV_DELA) " & _
            String.Format("WHERE ZAV_NEZ_DEL.ID_GRP_OK = {0} AND ZAV_NEZ_DEL.ID_NEZ_DELA = {1}", id_grp_ok, _id_nez_dela)

            DeloviSet2.Open(sql, MainFrame.DefInstance.conn)
            With DeloviSet2
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        brojac += 1
                        idZavDela = -1
                        kom = -1
                        Int32.TryParse(.Fields("ID_ZAV_DELA").Value, idZavDela)
                        Int32.TryParse(.Fields("KOMADA").Value, kom)
                        ' A value that came back as -1 aborts the whole load through the caller's
                        ' Catch, which then drops every item loaded for the pair.
                        If idZavDela = -1 Or kom = -1 Then Throw New Exception("Greska u radu sa bazom prilikom popunjavanja pridruzenih delova")
                        _pridruzeni_delovi.Add(New pridruzeni_deo(idZavDela, .Fields("NAZIV_DELA").Value.ToString(), .Fields("SIFRA_DELA").Value.ToString(), kom))
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With
            DeloviSet2.Close()
        End Sub

        Public ReadOnly Property Id_grp_ok() As Integer
            Get
                Return _id_grp_ok
            End Get
        End Property

        Public ReadOnly Property Id_vrste_delova() As Integer
            Get
                Return _id_vrste_delova
            End Get
        End Property

        Public ReadOnly Property PridruzeniDelovi() As List(Of pridruzeni_deo)
            Get
                Return _pridruzeni_delovi
            End Get
        End Property

        ''' <summary>
        ''' Writable because the save replaces -1 with the id it allocates before inserting the row
        ''' and its links.
        ''' </summary>
        Public Property Id_nez_dela() As Integer
            Get
                Return _id_nez_dela
            End Get
            Set(ByVal value As Integer)
                _id_nez_dela = value
            End Set
        End Property
        ''' <summary>
        ''' An untouched or already modified item becomes eModifikovan, while a new one stays eNov
        ''' so the save still inserts it instead of updating it. DoVrednost below applies the same
        ''' rule.
        ''' </summary>
        Public Property OdVrednost() As Integer
            Get
                Return _od
            End Get
            Set(ByVal value As Integer)
                _od = value
                _stanje = IIf(_stanje = eStanje_nez_delovi.eNedefinisano Or _stanje = eStanje_nez_delovi.eModifikovan, eStanje_nez_delovi.eModifikovan, eStanje_nez_delovi.eNov)
            End Set
        End Property
        Public Property DoVrednost() As Integer
            Get
                Return _do
            End Get
            Set(ByVal value As Integer)
                _do = value
                _stanje = IIf(_stanje = eStanje_nez_delovi.eNedefinisano Or _stanje = eStanje_nez_delovi.eModifikovan, eStanje_nez_delovi.eModifikovan, eStanje_nez_delovi.eNov)
            End Set
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public Property Stanje() As eStanje_nez_delovi
            Get
                Return _stanje
            End Get
            Set(ByVal value As eStanje_nez_delovi)
                _stanje = value
            End Set
        End Property

        Public ReadOnly Property StanjeInt() As Integer
            Get
                Return _stanje
            End Get
        End Property

        Public Function InsertString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function
        Public Function DeleteString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function
        Public Function UpdateString(ByVal id_grp_ok As Integer, ByVal id_vrste_ok As Integer) As String
            Throw New NotImplementedException("nisam se implementir'o!")
        End Function

        ''' <summary>
        ''' Two items are equal when group, id and type all match; a failed cast or Nothing gives
        ''' False. Two unsaved items of the same pair both carry id -1, so they compare as equal.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim ndo As nezavisni_deo = Nothing
            Try
                ndo = CType(obj, nezavisni_deo)
            Catch ex As Exception
            End Try
            If Not IsNothing(ndo) Then
                Return _id_grp_ok = ndo.Id_grp_ok And _id_nez_dela = ndo.Id_nez_dela And _id_vrste_delova = ndo.Id_vrste_delova
            Else
                Return False
            End If
        End Function

    End Class

#End Region

#Region "np. konstruktor"

    ''' <summary>
    ''' When False, Load returns at once and the form builds no columns and fills no combos.
    ''' </summary>
    Private loadForm As Boolean = True
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = loadForm

    End Sub

#End Region


    ''' <summary>
    ''' Only stores the ids; Load uses them to preselect the combos and the client.
    ''' </summary>
    Public Sub New(ByVal id_grp_ok As Integer, ByVal id_vrsta_ok As Integer, ByVal id_klijenta As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        _id_grp_ok = id_grp_ok

        _id_vrsta_ok = id_vrsta_ok

        _id_klijenta = id_klijenta
    End Sub

    ''' <summary>
    ''' Only marks the item eObrisan. PopuniListuGrupaDelova's final filter then hides it and clears
    ''' the selection, and the save deletes its row, its links and its SET_OK rows.
    ''' </summary>
    Private Sub btn_brisanje_dela_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_brisanje_dela.Click
        If _izabrani_nezavisni_deo Is Nothing Then Exit Sub
        _izabrani_nezavisni_deo.Stanje = eStanje_nez_delovi.eObrisan
        PopuniListuGrupaDelova()
        podaci_frame.Visible = False
    End Sub

    ''' <summary>
    ''' Moves the highlighted pool part into the selected item's link list as a new pridruzeni_deo.
    ''' It then hides the pool entry by marking it eObrisan and rebuilds both lists.
    ''' </summary>
    Private Sub btn_nadesno_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_nadesno.Click
        If lst_zav_delovi.SelectedIndices.Count = 0 Then Exit Sub
        ' The selected row is matched to _zavisni_delovi by the part id in its first column, so
        ' sorting the list doesn't change which part is taken.
        Dim id_izabranog As Integer = Integer.Parse(lst_zav_delovi.SelectedItems(0).Text)
        Dim pj As pridruzeni_deo = Nothing
        For Each zd As pridruzeni_deo In _zavisni_delovi
            If zd.Id_pojed_del = id_izabranog Then pj = zd : Exit For
        Next
        If pj Is Nothing Then Exit Sub
        ' Pool entries are built with 0 pieces, so a freshly attached part starts at 1; a pool
        ' entry showing 3 would be attached with 3.
        _izabrani_nezavisni_deo.PridruzeniDelovi.Add(New pridruzeni_deo(pj.Id_pojed_del, pj.Naziv, pj.Sifra, IIf(pj.Komada <> 0, pj.Komada, 1)))
        pj.Stanje = eStanje_nez_delovi.eObrisan

        popuniListuZavisnihDelova()
        Dim r As Integer = popuniListuPridruzenihDelova()
        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Reverse of btn_nadesno. The selected grid row index is the position in PridruzeniDelovi, and
    ''' the pool entry with the same part id is made visible again.
    ''' </summary>
    Private Sub btn_nalevo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_nalevo.Click
        If DataGridView_zav_delovi.SelectedRows.Count = 0 Then Exit Sub
        Dim pj As pridruzeni_deo
        pj = _izabrani_nezavisni_deo.PridruzeniDelovi(DataGridView_zav_delovi.SelectedRows(0).Index)

        If pj Is Nothing Then Exit Sub

        ' The matching pool entry is eObrisan and therefore filtered out, so the filter has to
        ' come off before the loop can find it. popuniListuZavisnihDelova puts the filter back.
        _zavisni_delovi.RemoveFilter()
        For Each pd As pridruzeni_deo In _zavisni_delovi
            If pd.Id_pojed_del = pj.Id_pojed_del Then
                pd.Stanje = eStanje_nez_delovi.eNedefinisano
                Exit For
            End If
        Next

        _izabrani_nezavisni_deo.PridruzeniDelovi.Remove(pj)

        popuniListuZavisnihDelova()
        Dim r As Integer = popuniListuPridruzenihDelova()
        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Appends an unsaved item (id -1, so eNov) to the current pair, named after the selected type.
    ''' Its range starts one past the DoVrednost of the last visible item.
    ''' </summary>
    Private Sub btn_novi_deo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_novi_deo.Click
        podaci_frame.Visible = False

        Dim od As Integer = 0
        _nezavisni_delovi.Filter = String.Empty
        _nezavisni_delovi.Filter = String.Format("Id_grp_ok={0} AND Id_vrste_delova={1} AND StanjeInt != {2}", CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi, CInt(eStanje_nez_delovi.eObrisan))
        ' Example: if the last visible item spans 10 to 20, the new one gets 21 to 21. With no
        ' visible items it gets 0 to 0. Loaded items arrive ordered by CENA_DELA and new ones go
        ' at the end.
        If _nezavisni_delovi.Count > 0 Then od = _nezavisni_delovi(_nezavisni_delovi.Count - 1).DoVrednost + 1

        _nezavisni_delovi.Add(New nezavisni_deo(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, _
                                              CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi, _
                                              -1, _
                                              CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Prvi.ToString(), _
                                              od, _
                                              od))
        ' The pair now has at least one item in memory, so this only refreshes the grid and does
        ' not reload from the database.
        PopuniListuGrupaDelova()
        btn_novi_deo.Enabled = True
        btn_brisanje_dela.Enabled = True
    End Sub

    ''' <summary>
    ''' Has no Handles clause; the grid selection and double-click handlers call it to show the
    ''' selected item's details.
    ''' </summary>
    Private Sub btn_promena_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        stanje = "PROMENA"
        popuniPodatkeODelu()
        podaci_frame.Visible = True
        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Writes every in-memory change in one transaction. Each Execute is followed by a check of the
    ''' connection's Errors collection, and any error rolls back and leaves the form open. For each
    ''' item it deletes a deleted row, clears its links, inserts it if new, re-adds its links,
    ''' updates its range if modified, and rewrites SET_OK for new or modified items. Deleted items'
    ''' SET_OK rows are removed last.
    ''' </summary>
    Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
        If MsgBox(deklaracije.Prevedi(1059), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim kursor As New CWaitCursor
        kursor.SetCursor()

        ' Without the filter the loop sees items of every pair visited, deleted ones included, not
        ' just the rows now in the grid.
        _nezavisni_delovi.RemoveFilter()

        'PRODJI KROZ SVE DELOVE
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()
        For Each j As nezavisni_deo In _nezavisni_delovi
            'PRVO IZBRISI SVE VEZE KOJE SU OBELEZENE KAO OBRISANE
            If j.Stanje = eStanje_nez_delovi.eObrisan Then
                'NA KRAJU OBRISI DEO IZ tabele
                strSQL = "DELETE * FROM POJED_DEL WHERE ID_GRP_OK = " & j.Id_grp_ok
                strSQL = strSQL & " AND ID_POJED_DEL = " & j.Id_nez_dela
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
            End If

            'IZBRISI SVE POVEZANE ZAVISNE DELOVE KOJE NISU OBRISANI I POTOM IH NADODAJ PONOVO
            'JER SE MOZDA NEKI VRACAJU NAZAD

            strSQL = "DELETE * FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = " & j.Id_grp_ok
            ' Links are cleared for every item and then re-added from memory, so the database ends
            ' up matching PridruzeniDelovi whatever happened to the individual links. For a new
            ' item the id is still -1 here.
            strSQL = strSQL & " AND ID_NEZ_DELA = " & j.Id_nez_dela
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub

            If j.Stanje = eStanje_nez_delovi.eNov Then
                'AKO JE DEO NOV, TADA ODI U TABELU I NADJI MU ID (NAJVECI + 1)
                strSQL = "SELECT ID_POJED_DEL FROM POJED_DEL WHERE ID_GRP_OK = " & j.Id_grp_ok
                strSQL = strSQL & " ORDER BY ID_POJED_DEL DESC"

                DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
                With DeloviSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        ' The new id is the highest ID_POJED_DEL within this ID_GRP_OK plus one,
                        ' e.g. a highest of 57 gives 58. Each new group is inserted before the
                        ' loop reaches the next one, so a second new group in the same save sees
                        ' 58 and gets 59. If the fittings group has no parts yet, the id is 1.
                        j.Id_nez_dela = Integer.Parse(.Fields("ID_POJED_DEL").Value) + 1
                    Else
                        j.Id_nez_dela = 1
                    End If

                End With
                DeloviSet.Close()

                'I NA KRAJU UPISI NOV DEO
                strSQL = "INSERT INTO POJED_DEL VALUES ( " & j.Id_nez_dela
                strSQL = strSQL & ", " & j.Id_grp_ok
                strSQL = strSQL & ", '" & Replace(j.Naziv, "'", "''") & "', '', " & j.OdVrednost
                strSQL = strSQL & ", " & j.DoVrednost & ", " & j.Id_vrste_delova & ", -1, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF' )"

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
            End If

            ' Runs after the id allocation above, so a new item's links are written under its real
            ' id instead of -1.
            If j.Stanje <> eStanje_nez_delovi.eObrisan Then
                For Each p As pridruzeni_deo In j.PridruzeniDelovi
                    'NA KRAJU UPISI U TABELU PRIDRUZENIH ZAVISNO-NEZAVISNIH DELOVA
                    strSQL = "INSERT INTO ZAV_NEZ_DEL VALUES ( " & j.Id_grp_ok
                    strSQL = strSQL & ", " & j.Id_nez_dela
                    strSQL = strSQL & ", " & p.Id_pojed_del & ", " & p.Komada & " )"

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
                Next
            End If

            ' Only eModifikovan items are updated; a new item already carries its range in the
            ' INSERT.
            If j.Stanje = eStanje_nez_delovi.eModifikovan Then
                strSQL = String.Format("UPDATE POJED_DEL SET CENA_DELA = {0}, RABATNA_GRUPA = {1} WHERE ID_GRP_OK = {2} AND ID_POJED_DEL = {3}", j.OdVrednost, j.DoVrednost, j.Id_grp_ok, j.Id_nez_dela)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
            End If

            ' Collects the TIP_OK ids that already have SET_OK rows for this type and group. For
            ' each of them it replaces this item's row with one whose DIMENZIJA is DoVrednost.
            ' Example: ids 4 and 7 give two deletes and two inserts. If no TIP_OK id has a row
            ' yet, nothing is written.
            If j.Stanje = eStanje_nez_delovi.eModifikovan Or j.Stanje = eStanje_nez_delovi.eNov Then
                Dim listIdTipova As New List(Of Integer)

                strSQL = "SELECT DISTINCT TIP_OK.ID_TIP_OK FROM TIP_OK INNER JOIN SET_OK ON TIP_OK.ID_TIP_OK = SET_OK.ID_TIP_OK "
                strSQL = strSQL & String.Format("WHERE SET_OK.ID_VRSTE_OK = {0} AND SET_OK.ID_GRP_OK = {1}", j.Id_vrste_delova, j.Id_grp_ok)
                DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
                With DeloviSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        While Not .EOF
                            listIdTipova.Add(Int32.Parse(.Fields("ID_TIP_OK").Value))
                            .MoveNext()
                        End While
                    End If
                End With
                ' The id list is read and the recordset closed before any SET_OK row is deleted or
                ' inserted.
                DeloviSet.Close()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub

                For Each idTipa As Integer In listIdTipova
                    strSQL = String.Format("DELETE FROM SET_OK WHERE ID_TIP_OK = {0} AND ID_GRP_OK = {1} AND ID_NEZ_DELA = {2}", idTipa, j.Id_grp_ok, j.Id_nez_dela)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub

                    strSQL = "INSERT INTO SET_OK ( ID_TIP_OK, DIMENZIJA, ID_NEZ_DELA, ID_GRP_OK, ID_VRSTE_OK ) "
                    strSQL = strSQL & String.Format(System.Globalization.CultureInfo.InvariantCulture, "VALUES ( {0}, {1}, {2}, {3}, {4} )", idTipa, j.DoVrednost, j.Id_nez_dela, j.Id_grp_ok, j.Id_vrste_delova)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
                Next
            End If
        Next
        ' The set rows of deleted groups are removed last, so the type lookups above still find
        ' them. Rows under an id that a new group took over in this save were rewritten and stay.
        For Each j As nezavisni_deo In _nezavisni_delovi
            If j.Stanje = eStanje_nez_delovi.eObrisan Then
                strSQL = String.Format("DELETE FROM SET_OK WHERE ID_GRP_OK = {0} AND ID_NEZ_DELA = {1} AND ID_NEZ_DELA NOT IN (SELECT ID_POJED_DEL FROM POJED_DEL WHERE ID_GRP_OK = {0})", j.Id_grp_ok, j.Id_nez_dela)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
            End If
        Next
        ' Commits only after every item and every deleted item's SET_OK cleanup succeeded; the
        ' lock file call and closing follow only a commit.
        MainFrame.DefInstance.conn.CommitTrans()

        Call deklaracije.NapraviLockFajl(1, deklaracije.Prevedi(542) & " " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Prvi) 'lock fajl

        ' Undoes the registration made in Load.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refilling the type combo preselects a type, which fires
    ''' cmb_vrsta_delova_SelectedIndexChanged and loads that pair's items.
    ''' </summary>
    Private Sub cmb_grp_ok_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_ok.SelectedIndexChanged
        If cmb_grp_ok.SelectedIndex >= 0 Then
            PopuniKomboGrupaDelova()
        End If
    End Sub

    ''' <summary>
    ''' Loads the items of the new pair, then calls the selection handler directly so the selected
    ''' item, buttons and link lists follow the new grid contents. Without a selected group it just
    ''' jumps to the end.
    ''' </summary>
    Private Sub cmb_vrsta_delova_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_vrsta_delova.SelectedIndexChanged
        If cmb_vrsta_delova.SelectedIndex < 0 Then Exit Sub
        If cmb_grp_ok.SelectedIndex < 0 Then GoTo f2

        PopuniListuGrupaDelova()

        DataGridView_nez_delovi_SelectionChanged(Nothing, Nothing)
        cmb_vrsta_delova.Focus()
        XFindBox1.MasterReset()
f2:
    End Sub

    ''' <summary>
    ''' Has no Handles clause; it does the same as selecting an item.
    ''' </summary>
    Private Sub FlxGrd_nez_delovi_DblClick()
        btn_promena_Click(Nothing, Nothing)
    End Sub
    Private Sub FlxGrd_zav_delovi_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        btn_nadesno_Click(btn_nadesno, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Order matters: both virtual grids get their columns before popuniKomboGrupaOkova runs,
    ''' because its preselection cascades through the combo handlers into grid refreshes that ask
    ''' for cell values.
    ''' </summary>
    Private Sub Nezavisni_delovi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        PridruziDeoCelomRasteruToolStripMenuItem.Text = deklaracije.Prevedi(1342)
        UklniDeoIzCelogRasteraToolStripMenuItem.Text = deklaracije.Prevedi(1343)

        MainFrame.VB7Forms.Forms.Add(Me)

        'FORMIRANJE LISTE ZAVISNIH DELOVA
        lst_zav_delovi.Columns.Add(String.Empty, 0, HorizontalAlignment.Left)
        ' The zero-width column added just before this holds the part id as the item text, which
        ' btn_nadesno_Click parses to find the pool entry.
        lst_zav_delovi.Columns.Add(deklaracije.Prevedi(245), 100, HorizontalAlignment.Left)
        lst_zav_delovi.Columns.Add(deklaracije.Prevedi(244), 120, HorizontalAlignment.Left)

        'FORMIRANJE LISTE GRUPA DELOVA
        DataGridView_nez_delovi.Columns.Clear()

        DataGridView_nez_delovi.RowTemplate.Height = 17

        DataGridView_zav_delovi.Columns.Clear()

        DataGridView_zav_delovi.RowTemplate.Height = 17

        Dim column As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(550)
        column.ReadOnly = True
        DataGridView_nez_delovi.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(551)
        ' Integer columns make the grid parse typed values as numbers; text that does not convert
        ' raises DataError.
        column.ValueType = GetType(Integer)

        DataGridView_nez_delovi.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(552)
        column.ValueType = GetType(Integer)

        DataGridView_nez_delovi.Columns.Add(column)

        'FORMIRANJE LISTE PRIDRUZENIH ZAVISNIH DELOVA
        DataGridView_zav_delovi.Columns.Clear()

        column = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(244)
        column.ReadOnly = True
        DataGridView_zav_delovi.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(245)
        column.ReadOnly = True
        DataGridView_zav_delovi.Columns.Add(column)

        column = New DataGridViewTextBoxColumn()
        column.Name = deklaracije.Prevedi(548)
        column.ValueType = GetType(Integer)
        DataGridView_zav_delovi.Columns.Add(column)

        ' Returns -1 and shows a message when no group exists; otherwise selecting _id_grp_ok
        ' starts the combo cascade.
        popuniKomboGrupaOkova()
        Me.ComboBox_klijenti.Visible = Not _id_klijenta = -1
        Me.Label_klijent.Visible = Not _id_klijenta = -1
        If Not _id_klijenta = -1 Then
            PopuniKomboKlijenata()
        End If

        ' With a client, the group and type stay fixed at the constructor's values.
        Me.cmb_grp_ok.Enabled = _id_klijenta = -1
        Me.cmb_vrsta_delova.Enabled = _id_klijenta = -1

        XFindBox1.BoundGridControl = Me.lst_zav_delovi
    End Sub

    ''' <summary>
    ''' For each client other than -1, finds every VRSTE_OK type with no VRSTE_OK_KLIJENTI row
    ''' naming it as that client's default. It then inserts a row mapping the type to itself.
    ''' Example: client 5 missing types 2 and 9 gets (5, 2, group, 2) and (5, 9, group, 9). All
    ''' reads finish before the transaction starts.
    ''' </summary>
    Private Sub ProveraKlijentskihGrupacija()
        Dim klijenti_vrste As New Dictionary(Of Integer, List(Of KeyValuePair(Of Integer, Integer)))

        strSQL = "SELECT ID_KLIJENTA FROM KLIJENTI WHERE ID_KLIJENTA <> -1"

        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    klijenti_vrste.Add(Int32.Parse(.Fields("ID_KLIJENTA").Value), New List(Of KeyValuePair(Of Integer, Integer)))
                    .MoveNext()
                End While
            End If
        End With
        DeloviSet.Close()

        Dim idklijenta As Integer

        For Each idklijenta In klijenti_vrste.Keys
            strSQL = String.Format("SELECT ID_VRSTE_OK, ID_GRP_OK FROM VRSTE_OK WHERE ID_VRSTE_OK NOT IN (SELECT ID_VRSTE_OK_DEFAULT FROM VRSTE_OK_KLIJENTI WHERE ID_KLIJENTA = {0})", idklijenta)
            DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DeloviSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    While Not .EOF
                        klijenti_vrste(idklijenta).Add(New KeyValuePair(Of Integer, Integer)(Int32.Parse(.Fields("ID_VRSTE_OK").Value), Integer.Parse(.Fields("ID_GRP_OK").Value)))
                        .MoveNext()
                    End While
                End If
            End With
            DeloviSet.Close()
        Next

        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' Any failed insert rolls back the rows of every client, not just the current one.
        For Each idklijenta In klijenti_vrste.Keys
            For Each pair As KeyValuePair(Of Integer, Integer) In klijenti_vrste(idklijenta)
                strSQL = String.Format("INSERT INTO VRSTE_OK_KLIJENTI (ID_KLIJENTA, ID_VRSTE_OK_DEFAULT, ID_GRP_OK, ID_VRSTE_OK_KLIJENT) VALUES ({0}, {1}, {2}, {3})", idklijenta, pair.Key, pair.Value, pair.Key)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then MainFrame.DefInstance.conn.RollbackTrans() : Exit Sub
            Next
        Next
        MainFrame.DefInstance.conn.CommitTrans()
    End Sub

    ''' <summary>
    ''' Lists clients sorted by FIRMA, PREZIME, IME with the text "FIRMA - PREZIME IME" and the id
    ''' as Drugi, then selects the one equal to _id_klijenta.
    ''' </summary>
    Private Sub PopuniKomboKlijenata()
        ComboBox_klijenti.Items.Clear()
        strSQL = "SELECT ID_KLIJENTA, IME, PREZIME, FIRMA FROM KLIJENTI WHERE ID_KLIJENTA <> -1 ORDER BY FIRMA, PREZIME, IME"
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim tekst As String
                While Not .EOF
                    tekst = String.Format("{0} - {1} {2}", .Fields("FIRMA").Value, .Fields("PREZIME").Value, .Fields("IME").Value)
                    ComboBox_klijenti.Items.Add(New UredjeniPar(tekst, Int32.Parse(.Fields("ID_KLIJENTA").Value)))
                    .MoveNext()
                End While
            End If
        End With
        DeloviSet.Close()

        If ComboBox_klijenti.Items.Count = 0 Then
            MsgBox("U bazi nema klijenata!")
        Else
            Dim i As Integer
            For i = 0 To ComboBox_klijenti.Items.Count - 1
                If CType(ComboBox_klijenti.Items(i), UredjeniPar).Drugi = _id_klijenta Then
                    ComboBox_klijenti.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills the group combo with name as Prvi and id as Drugi. Setting SelectedIndex fires
    ''' cmb_grp_ok_SelectedIndexChanged.
    ''' </summary>
    Private Function popuniKomboGrupaOkova() As Short
        cmb_grp_ok.Items.Clear()

        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    cmb_grp_ok.Items.Add(New UredjeniPar(.Fields("NAZIV_GRP_OK").Value, Integer.Parse(.Fields("id_grp_ok").Value)))
                    .MoveNext()
                End While
            End If
        End With
        DeloviSet.Close()

        If cmb_grp_ok.Items.Count = 0 Then
            MsgBox(deklaracije.Prevedi(546))
            popuniKomboGrupaOkova = -1
            Exit Function
        Else
            Dim i As Integer
            For i = 0 To cmb_grp_ok.Items.Count - 1
                If CType(cmb_grp_ok.Items(i), UredjeniPar).Drugi = _id_grp_ok Then
                    Me.cmb_grp_ok.SelectedIndex = i
                    Exit For
                End If
            Next
            popuniKomboGrupaOkova = 0
        End If

    End Function

    ''' <summary>
    ''' Finds the 'Zavisni' type of the selected group and lists every other type of that group. If
    ''' the group has no such type, the id stays -1 and all its types are listed. Returns -1 with a
    ''' message when the list is empty.
    ''' </summary>
    Private Function PopuniKomboGrupaDelova() As Short
        Dim id_vrsta_zav_delova As Integer = -1

        cmb_vrsta_delova.Items.Clear()

        'nadji id vrste zavisnih delova 
        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
        strSQL = strSQL & " AND ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_vrsta_zav_delova = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
            End If
        End With
        DeloviSet.Close()

        strSQL = "SELECT ID_VRSTE_OK, NAZIV_VRSTE_OK FROM VRSTE_OK WHERE ID_VRSTE_OK <> " & id_vrsta_zav_delova
        strSQL = strSQL & " AND ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
        DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
        With DeloviSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    cmb_vrsta_delova.Items.Add(New UredjeniPar(.Fields("NAZIV_VRSTE_OK").Value, Integer.Parse(.Fields("ID_VRSTE_OK").Value)))
                    .MoveNext()
                End While
            End If
        End With
        DeloviSet.Close()

        If cmb_vrsta_delova.Items.Count = 0 Then
            MsgBox(deklaracije.Prevedi(546))
            PopuniKomboGrupaDelova = -1
            Exit Function
        Else
            Dim i As Integer
            For i = 0 To cmb_vrsta_delova.Items.Count - 1
                ' The loop does not stop at a match, and each assignment fires the type change
                ' handler.
                If CType(cmb_vrsta_delova.Items(i), UredjeniPar).Drugi = _id_vrsta_ok Then Me.cmb_vrsta_delova.SelectedIndex = i
            Next
            PopuniKomboGrupaDelova = 0
        End If
    End Function

    ''' <summary>
    ''' Shows the pool entries not marked eObrisan, meaning parts not yet attached, with id, code
    ''' and name in the list columns. It selects the first entry and enables the right-arrow button
    ''' only when something is listed.
    ''' </summary>
    Private Function popuniListuZavisnihDelova() As Integer
        _zavisni_delovi.Filter = String.Empty
        _zavisni_delovi.Filter = String.Format("StanjeInt != {0}", CInt(eStanje_nez_delovi.eObrisan))

        lst_zav_delovi.Items.Clear()

        Dim a As ListViewItem
        Dim strings() As String

        For Each pj As pridruzeni_deo In _zavisni_delovi
            ReDim strings(3)
            strings(0) = pj.Id_pojed_del
            strings(1) = pj.Sifra
            strings(2) = pj.Naziv
            a = New ListViewItem(strings)
            lst_zav_delovi.Items.Add(a)
        Next

        If lst_zav_delovi.Items.Count > 0 Then
            lst_zav_delovi.Items(0).Selected = True
            btn_nadesno.Enabled = True
        Else
            btn_nadesno.Enabled = False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the pool from the database on each call. It takes all POJED_DEL parts of the
    ''' group's 'Zavisni' type ordered by code, each with 0 pieces. Parts already linked to the
    ''' selected item are marked eObrisan so the list hides them. It needs _izabrani_nezavisni_deo
    ''' to be set, and it leaves the pool empty when the group has no 'Zavisni' type.
    ''' </summary>
    Private Sub PopuniInicijalnuKolekcijuZavisnihDelova()
        _zavisni_delovi.Clear()

        'nadji id vrste zavisnih delova 
        Dim id_vrsta_zav_delova As Integer = -1

        strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"

        strSQL = strSQL & " AND ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
        GridSet.Open(strSQL, MainFrame.DefInstance.conn)
        With GridSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_vrsta_zav_delova = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
            End If
        End With
        GridSet.Close()

        If id_vrsta_zav_delova = -1 Then Exit Sub

        strSQL = "SELECT ID_POJED_DEL, NAZIV_DELA, SIFRA_DELA FROM POJED_DEL "
        strSQL = strSQL & " WHERE ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND ID_VRSTE_OK = " & id_vrsta_zav_delova & " ORDER BY SIFRA_DELA"
        GridSet.Open(strSQL, MainFrame.DefInstance.conn)
        Dim idd As Integer
        With GridSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    idd = -1
                    Int32.TryParse(.Fields("ID_POJED_DEL").Value, idd)
                    _zavisni_delovi.Add(New pridruzeni_deo(idd, .Fields("NAZIV_DELA").Value.ToString(), .Fields("SIFRA_DELA").Value.ToString(), 0))

                    'VRATI NAZAD AKO JE POHARANJEN
                    For Each pj As pridruzeni_deo In _izabrani_nezavisni_deo.PridruzeniDelovi
                        If pj.Id_pojed_del = idd Then
                            ' The entry just added is the last one, so that index reaches it
                            ' without a search.
                            _zavisni_delovi(_zavisni_delovi.Count - 1).Stanje = eStanje_nez_delovi.eObrisan
                            Exit For
                        End If
                    Next

                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        GridSet.Close()
    End Sub

    ''' <summary>
    ''' Shows "name Od-Do", e.g. a name with 10 and 20 gives "name 10-20". The pool is rebuilt
    ''' before the list that is drawn from it, then the link grid.
    ''' </summary>
    Private Sub popuniPodatkeODelu()
        txt_naziv.Text = String.Format("{0} {1}-{2}", _izabrani_nezavisni_deo.Naziv, _izabrani_nezavisni_deo.OdVrednost, _izabrani_nezavisni_deo.DoVrednost)
        PopuniInicijalnuKolekcijuZavisnihDelova()
        popuniListuZavisnihDelova()
        popuniListuPridruzenihDelova()
    End Sub

    ''' <summary>
    ''' Virtual mode: setting RowCount is enough, and the cells are pulled through
    ''' DataGridView_zav_delovi_CellValueNeeded. Returns the number of links, or 0 when nothing is
    ''' selected.
    ''' </summary>
    Private Function popuniListuPridruzenihDelova() As Integer
        If _izabrani_nezavisni_deo Is Nothing Then Return 0

        DataGridView_zav_delovi.RowCount = _izabrani_nezavisni_deo.PridruzeniDelovi.Count
        DataGridView_zav_delovi.Update()

        DataGridView_zav_delovi.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView_zav_delovi.AutoResizeColumns()

        Return _izabrani_nezavisni_deo.PridruzeniDelovi.Count
    End Function

    ''' <summary>
    ''' Loads the pair from the database only when no item of that pair is in memory, deleted ones
    ''' included. This way edits survive switching combos and returning. After the load it shows the
    ''' pair's items that are not deleted and sizes the virtual grid to match.
    ''' </summary>
    Private Function PopuniListuGrupaDelova() As Integer
        strSQL = "SELECT NAZIV_DELA, CENA_DELA, RABATNA_GRUPA, ID_POJED_DEL FROM POJED_DEL "
        strSQL = strSQL & "WHERE ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND ID_VRSTE_OK = " & CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " ORDER BY CENA_DELA"

        _izabrani_nezavisni_deo = Nothing

        _nezavisni_delovi.Filter = String.Empty
        _nezavisni_delovi.Filter = String.Format("Id_grp_ok={0} AND Id_vrste_delova={1}", CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi)

        ' This count uses the filter without the state condition, so a pair whose items were all
        ' deleted in memory is not reloaded.
        If _nezavisni_delovi.Count = 0 Then
            Try

                strSQL = "SELECT NAZIV_DELA, CENA_DELA, RABATNA_GRUPA, ID_POJED_DEL FROM POJED_DEL "
                strSQL = strSQL & "WHERE ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & " AND ID_VRSTE_OK = " & CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & " ORDER BY CENA_DELA"

                Dim int_id_deo, int_do, int_od As Integer
                DeloviSet.Open(strSQL, MainFrame.DefInstance.conn)
                With DeloviSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        While Not .EOF
                            int_id_deo = -1
                            int_do = -1
                            int_od = -1
                            Int32.TryParse(.Fields("ID_POJED_DEL").Value, int_id_deo)
                            Int32.TryParse(.Fields("CENA_DELA").Value, int_do)
                            Int32.TryParse(.Fields("RABATNA_GRUPA").Value, int_od)
                            If int_id_deo = -1 Or int_do = -1 Or int_od = -1 Then Throw New Exception("Greska u parsiranju podataka iz baze! Funckija PopuniListuGrupaDelova")
                            ' CENA_DELA becomes OdVrednost and RABATNA_GRUPA DoVrednost; a row
                            ' with 5 and 12 shows as the range 5 to 12.
                            _nezavisni_delovi.Add(New nezavisni_deo(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, _
                                                  CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi, _
                                                  int_id_deo, _
                                                  CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Prvi.ToString(), _
                                                  int_do, _
                                                  int_od))
                            ' Links load right away, while DeloviSet is still positioned on this
                            ' row, which is why PopuniPridruzeneDelove uses DeloviSet2.
                            _nezavisni_delovi(_nezavisni_delovi.Count - 1).PopuniPridruzeneDelove(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
                            .MoveNext()
                        End While
                    End If
                End With
                DeloviSet.Close()

                If _nezavisni_delovi.Count > 0 Then _izabrani_nezavisni_deo = _nezavisni_delovi(0)
            Catch ex As Exception
                ' Both recordsets are closed because the exception may come from either the item
                ' loop or the link loop.
                DeloviSet2.Close()
                DeloviSet.Close()
                ' The filter still limits the collection to this pair, which had no items before
                ' the load, so only the items just loaded are removed. They are copied first so
                ' the collection is not changed while it is enumerated.
                Dim ucitani As New List(Of nezavisni_deo)
                For Each nd As nezavisni_deo In _nezavisni_delovi
                    ucitani.Add(nd)
                Next
                For Each nd As nezavisni_deo In ucitani
                    _nezavisni_delovi.Remove(nd)
                Next
                MsgBox("Error!")
            End Try
        End If

        _nezavisni_delovi.Filter = String.Empty
        _nezavisni_delovi.Filter = String.Format("Id_grp_ok={0} AND Id_vrste_delova={1} AND StanjeInt != {2}", CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, CType(cmb_vrsta_delova.SelectedItem, UredjeniPar).Drugi, CInt(eStanje_nez_delovi.eObrisan))
        Try
            ' The filtered count becomes the grid's row count, and each row index maps to the same
            ' index of _nezavisni_delovi.
            DataGridView_nez_delovi.RowCount = _nezavisni_delovi.Count
            DataGridView_nez_delovi.Update()

            DataGridView_nez_delovi.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            DataGridView_nez_delovi.AutoResizeColumns()
        Catch ex As Exception
            MsgBox("Error!")
        End Try
    End Function
    ''' <summary>
    ''' Opens okovi_obrade for the selected item only when it has a database id; an unsaved item (id
    ''' -1) must be saved first.
    ''' </summary>
    Private Sub btn_obrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_obrade.Click
        If Me.DataGridView_nez_delovi.SelectedRows.Count = 0 Then Exit Sub
        Dim nd As nezavisni_deo
        nd = _nezavisni_delovi(Me.DataGridView_nez_delovi.SelectedRows(0).Index)

        If nd Is Nothing Then Exit Sub

        If nd.Id_nez_dela <> -1 Then
            id_nez_dela_obrade = nd.Id_nez_dela
            Dim obr As New okovi_obrade(nd.Id_grp_ok, id_nez_dela_obrade)
            obr.ShowDialog()
        End If
    End Sub

    Private Sub lst_zav_delovi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_zav_delovi.DoubleClick
        btn_nadesno_Click(btn_nadesno, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Each click flips the sort order and sorts by the clicked column. btn_nadesno_Click finds the
    ''' pool entry by the id column, so sorting does not change which part is moved.
    ''' </summary>
    Private Sub lst_zav_delovi_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_zav_delovi.ColumnClick
        If lst_zav_delovi.Sorting = SortOrder.Ascending Then
            lst_zav_delovi.Sorting = SortOrder.Descending
        Else
            lst_zav_delovi.Sorting = SortOrder.Ascending
        End If

        Me.lst_zav_delovi.ListViewItemSorter = New deklaracije.ListViewItemComparer(e.Column, lst_zav_delovi.Sorting)

    End Sub

    ''' <summary>
    ''' Closes without writing, and the in-memory changes are dropped; DialogResult is OK here as
    ''' well.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        If MsgBox(deklaracije.Prevedi(1426), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Row index is the position in the filtered _nezavisni_delovi; column 0 shows the name, 1
    ''' OdVrednost and 2 DoVrednost.
    ''' </summary>
    Private Sub DataGridView_nez_delovi_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_nez_delovi.CellValueNeeded
        If e.RowIndex < 0 Or e.RowIndex >= _nezavisni_delovi.Count Then Exit Sub
        Dim nd As nezavisni_deo = _nezavisni_delovi(e.RowIndex)
        If nd Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case 0
                e.Value = nd.Naziv
            Case 1
                e.Value = nd.OdVrednost
            Case 2
                e.Value = nd.DoVrednost
        End Select
    End Sub

    ''' <summary>
    ''' Edited range values go through the property setters, so the item's state changes as those
    ''' setters decide.
    ''' </summary>
    Private Sub DataGridView_nez_delovi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_nez_delovi.CellValueChanged
        If e.RowIndex < 0 Or e.RowIndex >= _nezavisni_delovi.Count Then Exit Sub
        Dim nd As nezavisni_deo = _nezavisni_delovi(e.RowIndex)
        If nd Is Nothing Then Exit Sub

        Dim int_val As Integer
        Select Case e.ColumnIndex
            Case 1
                Dim cellValue As String = DataGridView_nez_delovi.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                int_val = Integer.Parse(cellValue)
                nd.OdVrednost = int_val
            Case 2
                Dim cellValue As String = DataGridView_nez_delovi.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                int_val = Integer.Parse(cellValue)
                nd.DoVrednost = int_val
        End Select

    End Sub

    Private Sub DataGridView_nez_delovi_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_nez_delovi.DataError
        If e.ColumnIndex = 0 Then
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Row index is the position in the selected item's PridruzeniDelovi; the columns show name,
    ''' code and piece count.
    ''' </summary>
    Private Sub DataGridView_zav_delovi_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_zav_delovi.CellValueNeeded
        If _izabrani_nezavisni_deo Is Nothing Then Exit Sub
        If e.RowIndex < 0 Or e.RowIndex >= _izabrani_nezavisni_deo.PridruzeniDelovi.Count Then Exit Sub
        Dim pd As pridruzeni_deo = _izabrani_nezavisni_deo.PridruzeniDelovi(e.RowIndex)

        If pd Is Nothing Then Exit Sub

        Select Case e.ColumnIndex
            Case 0
                e.Value = pd.Naziv
            Case 1
                e.Value = pd.Sifra
            Case 2
                e.Value = pd.Komada
        End Select
    End Sub

    ''' <summary>
    ''' Only the piece count column is written back.
    ''' </summary>
    Private Sub DataGridView_zav_delovi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_zav_delovi.CellValueChanged
        If _izabrani_nezavisni_deo Is Nothing Then Exit Sub
        If e.RowIndex < 0 Or e.RowIndex >= _izabrani_nezavisni_deo.PridruzeniDelovi.Count Then Exit Sub
        Dim pd As pridruzeni_deo = _izabrani_nezavisni_deo.PridruzeniDelovi(e.RowIndex)

        If pd Is Nothing Then Exit Sub

        Dim int_val As Integer
        Select Case e.ColumnIndex
            Case 2
                Dim cellValue As String = DataGridView_zav_delovi.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue.ToString()
                int_val = Integer.Parse(cellValue)
                pd.Komada = int_val
        End Select

    End Sub

    Private Sub DataGridView_zav_delovi_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_zav_delovi.DataError
        If e.ColumnIndex = 0 Then
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Moving a part back needs a selected link row.
    ''' </summary>
    Private Sub DataGridView_zav_delovi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_zav_delovi.SelectionChanged
        If DataGridView_zav_delovi.SelectedRows.Count > 0 Then
            Me.btn_nalevo.Enabled = True
        Else
            Me.btn_nalevo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Selects the double-clicked item, empties the link grid and redraws the details through
    ''' btn_promena_Click.
    ''' </summary>
    Private Sub DataGridView_nez_delovi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_nez_delovi.DoubleClick
        If Me.DataGridView_nez_delovi.SelectedRows.Count > 0 Then
            Me.btn_brisanje_dela.Enabled = True
            _izabrani_nezavisni_deo = _nezavisni_delovi(Me.DataGridView_nez_delovi.SelectedRows(0).Index)
            Me.DataGridView_zav_delovi.RowCount = 0
            btn_promena_Click(Nothing, Nothing)
        Else
            Me.btn_brisanje_dela.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps _izabrani_nezavisni_deo in step with the grid. If the selected row index is past the
    ''' filtered count, e.g. after a delete shrank the list, the first item is used instead.
    ''' Processing is enabled only for items that already have a database id.
    ''' </summary>
    Private Sub DataGridView_nez_delovi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_nez_delovi.SelectionChanged
        If Me.DataGridView_nez_delovi.SelectedRows.Count > 0 Then
            Me.btn_brisanje_dela.Enabled = True

            _izabrani_nezavisni_deo = Nothing
            If Me.DataGridView_nez_delovi.SelectedRows(0).Index < _nezavisni_delovi.Count Then
                _izabrani_nezavisni_deo = _nezavisni_delovi(Me.DataGridView_nez_delovi.SelectedRows(0).Index)
            ElseIf _nezavisni_delovi.Count > 0 Then
                _izabrani_nezavisni_deo = _nezavisni_delovi(0)
            End If

            If Not _izabrani_nezavisni_deo Is Nothing Then
                Me.DataGridView_zav_delovi.RowCount = 0

                If Not _izabrani_nezavisni_deo Is Nothing Then
                    If _izabrani_nezavisni_deo.Id_nez_dela = -1 Then
                        Me.btn_obrade.Enabled = False
                    Else
                        Me.btn_obrade.Enabled = True
                    End If
                Else
                    Me.btn_obrade.Enabled = False
                End If

                btn_promena_Click(Nothing, Nothing)
            End If
        End If

        ' Covers both a cleared selection and the case where no item could be picked.
        If Me.DataGridView_nez_delovi.SelectedRows.Count = 0 Or _izabrani_nezavisni_deo Is Nothing Then
            Me.btn_brisanje_dela.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens Zavisni_delovi on the group with the double-clicked part's id and preselects it by
    ''' name.
    ''' </summary>
    Private Sub DataGridView_zav_delovi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_zav_delovi.DoubleClick
        If DataGridView_zav_delovi.SelectedRows.Count = 0 Then Exit Sub

        Dim pd As pridruzeni_deo
        pd = _izabrani_nezavisni_deo.PridruzeniDelovi(Me.DataGridView_zav_delovi.SelectedRows(0).Index)
        If pd Is Nothing Then Exit Sub

        Dim id_dela As Integer = pd.Id_pojed_del
        Dim naziv_dela As String = pd.Naziv
        Dim zd As New Zavisni_delovi(CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi, id_dela)
        zd.AutoIzborDela(naziv_dela)
        zd.ShowDialog()
    End Sub


    Private Sub DataGridView_zav_delovi_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles DataGridView_zav_delovi.CellContextMenuStripNeeded
        PridruziDeoCelomRasteruToolStripMenuItem.Enabled = DataGridView_zav_delovi.SelectedCells.Count > 0
    End Sub


    ''' <summary>
    ''' Copies the selected link to every item visible under _nezavisni_delovi' current filter. An
    ''' item that already links the part gets the same piece count, and one that does not gets a new
    ''' link. Example: a link with 2 pieces leaves every visible item holding that part at 2.
    ''' </summary>
    Private Sub PridruziDeoCelomRasteruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PridruziDeoCelomRasteruToolStripMenuItem.Click
        Dim pj As pridruzeni_deo = _izabrani_nezavisni_deo.PridruzeniDelovi(Me.DataGridView_zav_delovi.SelectedRows(0).Index)

        Dim pj2 As pridruzeni_deo
        For Each ng As nezavisni_deo In _nezavisni_delovi
            pj2 = Nothing
            For Each pj3 As pridruzeni_deo In ng.PridruzeniDelovi
                If pj3.Id_pojed_del = pj.Id_pojed_del Then
                    pj2 = pj3
                    Exit For
                End If
            Next
            If Not IsNothing(pj2) Then
                pj2.Komada = pj.Komada
            Else
                ng.PridruzeniDelovi.Add(New pridruzeni_deo(pj.Id_pojed_del, pj.Naziv, pj.Sifra, pj.Komada))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the selected part from the link lists of every visible item and makes its pool entry
    ''' visible again.
    ''' </summary>
    Private Sub UklniDeoIzCelogRasteraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UklniDeoIzCelogRasteraToolStripMenuItem.Click
        Dim pj As pridruzeni_deo = _izabrani_nezavisni_deo.PridruzeniDelovi(Me.DataGridView_zav_delovi.SelectedRows(0).Index)
        Dim pj2 As pridruzeni_deo
        For Each ng As nezavisni_deo In _nezavisni_delovi
            pj2 = Nothing
            For Each pj3 As pridruzeni_deo In ng.PridruzeniDelovi
                If pj3.Id_pojed_del = pj.Id_pojed_del Then
                    pj2 = pj3
                    Exit For
                End If
            Next
            If Not IsNothing(pj2) Then ng.PridruzeniDelovi.Remove(pj2)
        Next

        'ISTO URADI I U KOLEKCIJI ZAVISNIH DELOVA
        _zavisni_delovi.RemoveFilter()
        For Each jd As pridruzeni_deo In _zavisni_delovi
            If jd.Id_pojed_del = pj.Id_pojed_del Then
                jd.Stanje = eStanje_nez_delovi.eNedefinisano
                Exit For
            End If
        Next

        popuniListuZavisnihDelova()
        ' The selected item lost exactly one link, the selected one, so its grid shrinks by one
        ' row.
        Me.DataGridView_zav_delovi.RowCount -= 1
        Me.DataGridView_zav_delovi.Update()
    End Sub

    Private Sub DataGridView_nez_delovi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView_nez_delovi.KeyDown

    End Sub

    Private Sub ComboBox_klijenti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_klijenti.SelectedIndexChanged
        XFindBox1.MasterReset()
    End Sub
End Class
