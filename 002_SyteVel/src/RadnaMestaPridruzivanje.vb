''' <summary>
''' Lets the user mark which work stations handle each catalogue item (profiles, reinforcements,
''' extra profiles, glass, rubber, putty strips, fittings) and saves the choices to the database.
''' Each item's RADNA_MESTA column holds a string of T/F flags, one position per work station; the
''' nested class parses it into a sorted list of station indexes, toggles entries and writes it back
''' as an UPDATE. Choosing a station refreshes the check marks; choosing a type fills the series
''' combo, and choosing a series loads the items. Edits wait in _pridruzivanja, keyed by type, id
''' and group, so they survive switching between types and series. OK writes the changed ones in one
''' transaction.
''' </summary>
Public Class RadnaMestaPridruzivanje
    Inherits LocalizedForm


    ''' <summary>
    ''' When False, the Load handler returns at once, so no lists or combos are filled.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Values go into ComboBox_Tipovi as the Drugi part of each pair and are matched back in Select
    ''' Case to choose the query and the UPDATE table.
    ''' </summary>
    Public Enum TipElementa As Integer
        TE_PROFIL
        TE_OJACANJE
        TE_DOD_PROFIL
        TE_STAKLO
        TE_GUMA
        TE_OKOV
        TE_KITLAJSNA
    End Enum

    ''' <summary>
    ''' One item's station assignment. The T/F string read from the database is parsed into
    ''' _radnaMesta, which is edited and rebuilt into a new string when saving.
    ''' </summary>
    Private Class PridruzivanjeRadnihMesta
        ''' <summary>
        ''' Sorted station indexes whose flag is T. Every change re-sorts the list, because
        ''' PromeniStanje and Pridruzen look entries up with BinarySearch, which needs sorted order.
        ''' </summary>
        Public _radnaMesta As New ArrayList
        Public _tipElementa As TipElementa
        Public _idElementa As Integer
        Public _nazivElementa As String
        Public _sifraElementa As String
        Public _idGrupeArtikla As Integer
        ''' <summary>
        ''' Flag string as read. Position i is station i, so a station's ID_RADNOG_MESTA doubles as
        ''' its position, and the string's length fixes how many slots the rebuilt string has.
        ''' </summary>
        Public _sekvenca As String = String.Empty
        ''' <summary>
        ''' Set by each PromeniStanje call. Only entries with this flag are written when OK is
        ''' pressed.
        ''' </summary>
        Public _promena As Boolean = False

        ''' <summary>
        ''' Builds an entry straight from a database row and parses the flags at once, so Pridruzen
        ''' works right away.
        ''' </summary>
        Public Sub New(ByVal tip_Elementa As TipElementa, ByVal sekvenca As String, ByVal idElementa As Integer, ByVal naziv As String, ByVal sifra As String, ByVal idGrupeArtikla As Integer)
            _idElementa = idElementa
            _tipElementa = tip_Elementa
            _idGrupeArtikla = idGrupeArtikla
            _sekvenca = sekvenca
            _nazivElementa = naziv
            _sifraElementa = sifra
            PopuniListuRadnihMesta()
        End Sub

        ''' <summary>
        ''' Copy constructor. The station list gets its own new ArrayList, so toggling the copy
        ''' leaves the source alone. The form keeps copies in _pridruzivanja separate from the
        ''' objects shown in the list box.
        ''' </summary>
        Public Sub New(ByRef pridruzivanje As PridruzivanjeRadnihMesta)
            _idElementa = pridruzivanje._idElementa
            _tipElementa = pridruzivanje._tipElementa
            _idGrupeArtikla = pridruzivanje._idGrupeArtikla
            _sekvenca = pridruzivanje._sekvenca
            _nazivElementa = pridruzivanje._nazivElementa
            _sifraElementa = pridruzivanje._sifraElementa
            For Each radnoMesto As Integer In pridruzivanje._radnaMesta
                _radnaMesta.Add(radnoMesto)
            Next
            _promena = pridruzivanje._promena
        End Sub

        ''' <summary>
        ''' Identity is type, item id and group id only. Name, code and flags are ignored, so
        ''' IndexOf and the lookup loops find a pending edit for the same item even when its flags
        ''' differ.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            Else
                Dim elem As PridruzivanjeRadnihMesta = CType(obj, PridruzivanjeRadnihMesta)
                Return _tipElementa = elem._tipElementa And _idElementa = elem._idElementa And _idGrupeArtikla = elem._idGrupeArtikla
            End If
        End Function

        ''' <summary>
        ''' Rebuilds the flag string and puts it in an UPDATE for the table that matches the item
        ''' type. Fittings also filter by group id. A type with no case returns an empty string.
        ''' </summary>
        Public Function VratiUpdateString() As String
            Dim str As String = String.Empty
            Select Case _tipElementa
                Case TipElementa.TE_PROFIL
                    str = "UPDATE GL_PROF SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_GL_PROF = " & _idElementa
                Case TipElementa.TE_OJACANJE
                    str = "UPDATE OJ_PROF SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_OJ_PROF = " & _idElementa
                Case TipElementa.TE_DOD_PROFIL
                    str = "UPDATE DOD_PROF SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_DOD_PROF = " & _idElementa
                Case TipElementa.TE_GUMA
                    str = "UPDATE SIS_GUMA SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_GUME = " & _idElementa
                Case TipElementa.TE_KITLAJSNA
                    str = "UPDATE KITLAJSNA SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_KITLAJSNE = " & _idElementa
                Case TipElementa.TE_OKOV
                    str = "UPDATE POJED_DEL SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_POJED_DEL = " & _idElementa & " AND ID_GRP_OK = " & _idGrupeArtikla
                Case TipElementa.TE_STAKLO
                    str = "UPDATE STAKLO SET RADNA_MESTA = '" & VratiNovuSekvencu() & "' WHERE ID_STAKLA = " & _idElementa
            End Select
            Return str
        End Function

        ''' <summary>
        ''' Records the index of every T. For example, "FTFT" gives {1, 3}; any other character
        ''' counts as not assigned.
        ''' </summary>
        Private Sub PopuniListuRadnihMesta()
            For i As Integer = 0 To _sekvenca.Length() - 1
                If _sekvenca.Substring(i, 1) = "T" Then _radnaMesta.Add(i)
            Next
            _radnaMesta.Sort()
        End Sub

        ''' <summary>
        ''' Starts with all F, one per position of the original string, then sets T at each listed
        ''' index. For example, length 4 and {1, 2, 3} give "FTTT". A listed index must be below
        ''' that length, since the array has no slot beyond it.
        ''' </summary>
        Private Function VratiNovuSekvencu() As String
            Dim ArNovaSekvenca As New ArrayList
            For i As Integer = 0 To _sekvenca.Length() - 1
                ArNovaSekvenca.Add("F")
            Next
            For Each radnoMesto As Integer In _radnaMesta
                ArNovaSekvenca(radnoMesto) = "T"
            Next

            Dim str As String = String.Empty
            For i As Integer = 0 To _sekvenca.Length() - 1
                str += ArNovaSekvenca(i)
            Next

            Return str
        End Function

        ''' <summary>
        ''' Flips one station: removes it if present, else adds it. For example, {1, 3} toggled at 2
        ''' becomes {1, 2, 3}, and toggled at 3 becomes {1}.
        ''' </summary>
        Public Sub PromeniStanje(ByVal radnoMesto As Integer)
            Dim indeks As Integer
            Dim stanje As Boolean = True
            ' A negative BinarySearch result means the station is absent.
            indeks = _radnaMesta.BinarySearch(radnoMesto)
            If indeks < 0 Then stanje = False
            If stanje Then
                _radnaMesta.Remove(radnoMesto)
            Else
                _radnaMesta.Add(radnoMesto)
            End If
            _promena = True
            _radnaMesta.Sort()
        End Sub

        ''' <summary>
        ''' Sets a station to a given state instead of flipping it, so a station already in that
        ''' state is left as is. The entry is still flagged as changed.
        ''' </summary>
        Public Sub PromeniStanje(ByVal radnoMesto As Integer, ByVal novaVrednost As Boolean)
            Dim indeks As Integer
            Dim stanje As Boolean = True
            indeks = _radnaMesta.BinarySearch(radnoMesto)
            If indeks < 0 Then stanje = False
            If stanje Then
                If Not novaVrednost Then _radnaMesta.Remove(radnoMesto)
            Else
                If novaVrednost Then _radnaMesta.Add(radnoMesto)
            End If
            _promena = True
            _radnaMesta.Sort()
        End Sub

        ''' <summary>
        ''' True when the station index is in the sorted list; the list box check marks are built
        ''' from this.
        ''' </summary>
        Public Function Pridruzen(ByVal radnoMesto As Integer) As Boolean
            Dim indeks As Integer
            indeks = _radnaMesta.BinarySearch(radnoMesto)
            If indeks < 0 Then Return False Else Return True
        End Function

        ''' <summary>
        ''' Shows the code, adding " - name" only when a name exists. For example, code "A1" with an
        ''' empty name shows just "A1".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _sifraElementa + IIf(_nazivElementa <> String.Empty, " - " & _nazivElementa, String.Empty)
        End Function
    End Class

    Private _strSQL As String
    Private _comm As New ADODB.Command
    Private _recordset As New ADODB.RecordSet

    ''' <summary>
    ''' Pending edits, matched with Equals. They stay here across type and series switches until OK
    ''' writes the entries flagged as changed.
    ''' </summary>
    Private _pridruzivanja As New ArrayList
    ''' <summary>
    ''' -1 means no station to preselect. 0 selects the first list entry. Any other value selects
    ''' the station with that id.
    ''' </summary>
    Private _id_radnog_mesta As Integer = -1
    ''' <summary>
    ''' Alternates between check-all and uncheck-all on each click of the toggle button; True means
    ''' the next click checks.
    ''' </summary>
    Private _toggle As Boolean = True

    ''' <summary>
    ''' Passing False makes the Load handler skip all filling.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opens the form with the given station preselected once the lists are loaded.
    ''' </summary>
    Public Sub New(ByVal id_radnog_mesta As Integer)
        MyBase.New()
        InitializeComponent()
        _id_radnog_mesta = id_radnog_mesta
    End Sub

    ''' <summary>
    ''' Stations are filled before types. Setting the type combo's index reaches the series combo,
    ''' and through it the item list, while no station is selected yet, so items load without check
    ''' marks. Selecting a station afterwards sets the marks.
    ''' </summary>
    Private Sub RadnaMesta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub
        Me.ApplyLocalization(0)

        Call PopuniListuRadnihMesta()
        Call PopuniKomboTipova()

        ' The id 0 case picks the first station. The loop below then looks for a station whose id
        ' is 0.
        If ListBox_radnaMesta.Items.Count > 0 And _id_radnog_mesta = 0 Then
            ListBox_radnaMesta.SelectedIndex = 0
        End If

        If _id_radnog_mesta <> -1 Then
            For Each item As UredjeniPar In ListBox_radnaMesta.Items
                If item.Drugi = _id_radnog_mesta Then
                    ListBox_radnaMesta.SelectedItem = item
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' After a Yes answer, the changed entries are written in one transaction, and any error from
    ''' one UPDATE rolls back all of them. On rollback, Exit Sub leaves the form open with the edits
    ''' kept. Otherwise the form closes whether or not the user agreed.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim result As Integer
        result = MsgBox(deklaracije.Prevedi(1059), MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            MainFrame.DefInstance.conn.Errors.Clear()
            ' Errors are cleared first, so the count checked after each Execute reflects only this
            ' save.
            MainFrame.DefInstance.conn.BeginTrans()

            ' Unchanged entries are skipped. An entry that was toggled and toggled back still has
            ' the flag set and is written again.
            For Each pridruzivanje As PridruzivanjeRadnihMesta In _pridruzivanja
                If Not pridruzivanje._promena Then Continue For
                _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                _comm.CommandText = pridruzivanje.VratiUpdateString()
                _comm.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            Next
            MainFrame.DefInstance.conn.CommitTrans()

            Dim rKod As Short = 0
            Dim poruka As String = String.Empty
            ' Runs only after a commit. The return code and message it fills are not checked here.
            deklaracije.NapraviLockFajl(rKod, poruka)
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the station list with name/id pairs. The form-wide recordset is opened and closed
    ''' within each fill method, because the next fill reuses it.
    ''' </summary>
    Private Sub PopuniListuRadnihMesta()
        ListBox_radnaMesta.Items.Clear()
        _strSQL = "SELECT * FROM RADNA_MESTA"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    ListBox_radnaMesta.Items.Add(New UredjeniPar(CObj(.Fields("NAZIV").Value), Integer.Parse(CStr(.Fields("ID_RADNOG_MESTA").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        _recordset.Close()
    End Sub

    ''' <summary>
    ''' Display texts come from deklaracije.Prevedi. The order here sets the combo order, not the
    ''' enum order.
    ''' </summary>
    Private Sub PopuniKomboTipova()
        ComboBox_Tipovi.Items.Clear()
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(13), CInt(TipElementa.TE_PROFIL)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(16), CInt(TipElementa.TE_OJACANJE)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(19), CInt(TipElementa.TE_DOD_PROFIL)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(17), CInt(TipElementa.TE_STAKLO)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(18), CInt(TipElementa.TE_OKOV)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(15), CInt(TipElementa.TE_KITLAJSNA)))
        ComboBox_Tipovi.Items.Add(New UredjeniPar(deklaracije.Prevedi(14), CInt(TipElementa.TE_GUMA)))
        ' Setting the index raises ComboBox_Tipovi_SelectedIndexChanged, which fills the series
        ' combo for profiles and picks a series.
        ComboBox_Tipovi.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows the series combo and fills it from GRP_PROF, used for every type except glass and
    ''' fittings. It does not pick a series; the type handler does that.
    ''' </summary>
    Private Sub PopuniKomboSerijeProfila()
        Label_serije.Visible = True
        ComboBox_Serije.Visible = True
        ComboBox_Serije.Items.Clear()
        _strSQL = "SELECT * FROM GRP_PROF"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    ComboBox_Serije.Items.Add(New UredjeniPar(CObj(.Fields("IME_GRP_PROF").Value), Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        _recordset.Close()
    End Sub

    ''' <summary>
    ''' Same as the profile series fill, but the combo holds GRP_OK fitting groups, so its ids come
    ''' from another table.
    ''' </summary>
    Private Sub PopuniKomboGrupaOkova()
        Label_serije.Visible = True
        ComboBox_Serije.Visible = True
        ComboBox_Serije.Items.Clear()
        _strSQL = "SELECT * FROM GRP_OK"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    ComboBox_Serije.Items.Add(New UredjeniPar(CObj(.Fields("NAZIV_GRP_OK").Value), Integer.Parse(CStr(.Fields("ID_GRP_OK").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        _recordset.Close()
    End Sub

    ''' <summary>
    ''' Glass has no series, so the combo is hidden and all glass except id 0 is listed at once.
    ''' </summary>
    Private Sub PopuniListuStakala()
        Label_serije.Visible = False
        ComboBox_Serije.Visible = False
        If ComboBox_Tipovi.SelectedIndex < 0 Then Exit Sub
        Dim idRadnogMesta As Integer = -1
        If ListBox_radnaMesta.SelectedIndex >= 0 Then idRadnogMesta = CType(ListBox_radnaMesta.SelectedItem, UredjeniPar).Drugi

        Dim pridruzivanje As PridruzivanjeRadnihMesta
        Dim p_temp As PridruzivanjeRadnihMesta

        ListBox_artikli.Items.Clear()
        ' The handler is detached while check marks are set from code, so loading does not count
        ' as a user toggle.
        RemoveHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked
        _strSQL = "SELECT ID_STAKLA, NAZIV_STAKLA, RADNA_MESTA FROM STAKLO WHERE ID_STAKLA <> 0"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    ' Glass has no group, so every glass takes the group id -1 and a pending edit
                    ' is found whatever the hidden ComboBox_Serije holds. The name goes into the
                    ' code slot, so ToString shows the glass name alone.
                    pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_STAKLO, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_STAKLA").Value), String.Empty, CStr(.Fields("NAZIV_STAKLA").Value), -1)
                    ' If an edit for this item is pending, a copy of it replaces the fresh row.
                    ' The unsaved flags win over the database values.
                    For Each p_temp In _pridruzivanja
                        If pridruzivanje.Equals(p_temp) Then
                            pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                            Exit For
                        End If
                    Next
                    ListBox_artikli.Items.Add(pridruzivanje)
                    ' With no station selected, items keep the default unchecked state.
                    If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                    .MoveNext()
                Loop
            End If
        End With
        _recordset.Close()
        AddHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked
    End Sub

    ''' <summary>
    ''' Re-marks every item for the newly chosen station from the flags each item already holds,
    ''' without reloading from the database.
    ''' </summary>
    Private Sub ListBox_radnaMesta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox_radnaMesta.SelectedIndexChanged
        If ListBox_radnaMesta.SelectedIndex < 0 Then Exit Sub
        Dim idRadnogMesta As Integer = CType(ListBox_radnaMesta.SelectedItem, UredjeniPar).Drugi

        RemoveHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked

        Dim pridruzivanje As PridruzivanjeRadnihMesta
        For i As Integer = 0 To ListBox_artikli.Items.Count - 1
            pridruzivanje = CType(ListBox_artikli.Items(i), PridruzivanjeRadnihMesta)
            ListBox_artikli.SetItemCheckState(i, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
        Next
        AddHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked
    End Sub

    ''' <summary>
    ''' Reloads the items for the chosen type and series. Each branch uses the same pattern: build,
    ''' swap in a pending copy if one exists, add, then mark for the current station. Glass has no
    ''' branch, since PopuniListuStakala fills it.
    ''' </summary>
    Private Sub ComboBox_Serije_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_Serije.SelectedIndexChanged
        If ComboBox_Tipovi.SelectedIndex < 0 Then Exit Sub
        If ComboBox_Serije.SelectedIndex < 0 Then Exit Sub

        Dim idRadnogMesta As Integer = -1
        If ListBox_radnaMesta.SelectedIndex >= 0 Then idRadnogMesta = CType(ListBox_radnaMesta.SelectedItem, UredjeniPar).Drugi

        ListBox_artikli.Items.Clear()
        RemoveHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked

        Dim pridruzivanje As PridruzivanjeRadnihMesta
        Dim p_temp As PridruzivanjeRadnihMesta
        Dim izuzetak As Integer
        Select Case CType(ComboBox_Tipovi.SelectedItem, UredjeniPar).Drugi
            Case TipElementa.TE_PROFIL
                _strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, RADNA_MESTA FROM GL_PROF WHERE "
                _strSQL &= " ID_GRP_PROF = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                ' Three profile types are looked up by name and excluded, together with one fixed
                ' id.
                _strSQL &= " AND ID_TIP_PROF <> " & CStr(deklaracije.VratiTipProfilaLong("V_KUTIJA")) & " AND ID_TIP_PROF <> 2147483647 "
                _strSQL &= " AND ID_TIP_PROF <> " & CStr(deklaracije.VratiTipProfilaLong("V_OKLAGIJA"))
                _strSQL &= " AND ID_TIP_PROF <> " & CStr(deklaracije.VratiTipProfilaLong("V_PODELA"))
                _strSQL &= " ORDER BY SIFRA_GL_PROF"

                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_PROFIL, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_GL_PROF").Value), CStr(.Fields("IME_GL_PROF").Value), CStr(.Fields("SIFRA_GL_PROF").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
            Case TipElementa.TE_DOD_PROFIL
                _strSQL = "SELECT ID_DOD_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, RADNA_MESTA FROM "
                _strSQL &= "DOD_PROF WHERE ID_GRP_PROF = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _strSQL &= " ORDER BY SIFRA_DOD_PROF"

                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_DOD_PROFIL, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_DOD_PROF").Value), CStr(.Fields("NAZIV_DOD_PROF").Value), CStr(.Fields("SIFRA_DOD_PROF").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
            Case TipElementa.TE_GUMA
                _strSQL = "SELECT ID_GUME, NAZIV_GUME, RADNA_MESTA FROM "
                _strSQL &= "SIS_GUMA WHERE ID_GRP_PROF = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _strSQL &= " ORDER BY NAZIV_GUME"

                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_GUMA, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_GUME").Value), String.Empty, CStr(.Fields("NAZIV_GUME").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
            Case TipElementa.TE_KITLAJSNA
                _strSQL = "SELECT ID_KITLAJSNE, NAZIV_KITLAJSNE, RADNA_MESTA FROM KITLAJSNA WHERE ID_GRP_PROF = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _strSQL &= " ORDER BY NAZIV_KITLAJSNE"
                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_KITLAJSNA, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_KITLAJSNE").Value), String.Empty, CStr(.Fields("NAZIV_KITLAJSNE").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
            Case TipElementa.TE_OJACANJE
                ' Reinforcements drop the lowest ID_OJ_PROF in the series. The first query, in
                ' ascending order, reads that id. With no rows, it stays -1.
                izuzetak = -1
                _strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        izuzetak = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
                    End If
                End With
                _recordset.Close()

                _strSQL = "SELECT ID_OJ_PROF, NAZIV_OJ, RADNA_MESTA FROM OJ_PROF WHERE ID_GRP_PROF = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _strSQL &= " AND ID_OJ_PROF <> " & CStr(izuzetak)
                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_OJACANJE, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_OJ_PROF").Value), String.Empty, CStr(.Fields("NAZIV_OJ").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
            Case TipElementa.TE_OKOV
                Dim idVrsteOkova As Integer
                ' Fittings are limited to the kind named 'Zavisni' in the chosen group. If no such
                ' kind exists, idVrsteOkova keeps its default of 0.
                _strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK WHERE NAZIV_VRSTE_OK = 'Zavisni'"
                _strSQL &= " AND ID_GRP_OK = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)

                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        idVrsteOkova = Integer.Parse(CStr(.Fields("ID_VRSTE_OK").Value))
                    End If
                End With
                _recordset.Close()

                _strSQL = "SELECT ID_POJED_DEL, NAZIV_DELA, SIFRA_DELA, RADNA_MESTA FROM POJED_DEL "
                _strSQL &= "WHERE (ID_GRP_OK = " & CStr(CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                _strSQL &= "AND ID_VRSTE_OK = " & CStr(idVrsteOkova) & " ) ORDER BY SIFRA_DELA"

                _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
                With _recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            pridruzivanje = New PridruzivanjeRadnihMesta(TipElementa.TE_OKOV, CStr(.Fields("RADNA_MESTA").Value), CInt(.Fields("ID_POJED_DEL").Value), CStr(.Fields("SIFRA_DELA").Value), CStr(.Fields("NAZIV_DELA").Value), CType(ComboBox_Serije.SelectedItem, UredjeniPar).Drugi)
                            For Each p_temp In _pridruzivanja
                                If pridruzivanje.Equals(p_temp) Then
                                    pridruzivanje = New PridruzivanjeRadnihMesta(p_temp)
                                    Exit For
                                End If
                            Next
                            ListBox_artikli.Items.Add(pridruzivanje)
                            If idRadnogMesta <> -1 Then ListBox_artikli.SetItemCheckState(ListBox_artikli.Items.Count - 1, IIf(pridruzivanje.Pridruzen(idRadnogMesta), CheckState.Checked, CheckState.Unchecked))
                            .MoveNext()
                        Loop
                    End If
                End With
                _recordset.Close()
        End Select
        AddHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked
    End Sub

    ''' <summary>
    ''' Remembers the selected series before refilling, then selects the entry with the same id. For
    ''' example, series 5 chosen under profiles stays 5 under rubber, since both use GRP_PROF. The
    ''' match is by number only, so under fittings a GRP_OK group with id 5 would be picked. If
    ''' nothing matches, the first entry is taken.
    ''' </summary>
    Private Sub ComboBox_Tipovi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Tipovi.SelectedIndexChanged
        If ComboBox_Tipovi.SelectedIndex < 0 Then Exit Sub
        Dim tmp As UredjeniPar = CType(ComboBox_Serije.SelectedItem, UredjeniPar)
        Select Case CType(ComboBox_Tipovi.SelectedItem, UredjeniPar).Drugi
            Case TipElementa.TE_PROFIL
                PopuniKomboSerijeProfila()
            Case TipElementa.TE_OJACANJE
                PopuniKomboSerijeProfila()
            Case TipElementa.TE_STAKLO
                PopuniListuStakala()
            Case TipElementa.TE_OKOV
                PopuniKomboGrupaOkova()
            Case TipElementa.TE_DOD_PROFIL
                PopuniKomboSerijeProfila()
            Case TipElementa.TE_KITLAJSNA
                PopuniKomboSerijeProfila()
            Case TipElementa.TE_GUMA
                PopuniKomboSerijeProfila()
        End Select
        ' Setting the selection raises ComboBox_Serije_SelectedIndexChanged, which loads the
        ' items; the refill's Clear has reset the selection to none, so the event does fire.
        If Not tmp Is Nothing Then
            Dim found As Boolean = False
            For Each p As UredjeniPar In ComboBox_Serije.Items
                If tmp.Drugi = p.Drugi Then
                    ComboBox_Serije.SelectedItem = p
                    found = True
                    Exit For
                End If
            Next
            If Not found Then
                If ComboBox_Serije.Items.Count > 0 Then ComboBox_Serije.SelectedIndex = 0
            End If
        Else
            If ComboBox_Serije.Items.Count > 0 Then ComboBox_Serije.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box changes, so instead of reading e.NewValue this flips the
    ''' station's membership. It acts on the list box's selected item, and does nothing while no
    ''' station is chosen.
    ''' </summary>
    Private Sub ListBox_artikli_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles ListBox_artikli.ItemCheck
        If ListBox_radnaMesta.SelectedIndex < 0 Then Exit Sub
        Dim pridruzivanje As PridruzivanjeRadnihMesta = CType(ListBox_artikli.SelectedItem, PridruzivanjeRadnihMesta)
        pridruzivanje.PromeniStanje(CType(ListBox_radnaMesta.SelectedItem, UredjeniPar).Drugi)
        ' A copy is stored, replacing any older edit of the same item, so later toggles on the
        ' displayed object do not reach the stored one until this runs again.
        Dim indeks As Integer = _pridruzivanja.IndexOf(pridruzivanje)
        If indeks < 0 Then
            _pridruzivanja.Add(New PridruzivanjeRadnihMesta(pridruzivanje))
        Else
            _pridruzivanja(indeks) = New PridruzivanjeRadnihMesta(pridruzivanje)
        End If
    End Sub

    ''' <summary>
    ''' Puts every listed item into the same state for the selected station, checked or unchecked by
    ''' _toggle. Every item gets flagged as changed, so all of them are written on OK.
    ''' </summary>
    Private Sub XButton_toggle_check_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XButton_toggle_check.Click
        If ListBox_radnaMesta.SelectedIndex < 0 Then Exit Sub
        RemoveHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked

        Dim pridruzivanje As PridruzivanjeRadnihMesta
        For i As Integer = 0 To ListBox_artikli.Items.Count - 1
            ' Runs while the handler is detached, so the explicit-value call below is the only
            ' change to each item's flags.
            ListBox_artikli.SetItemCheckState(i, IIf(_toggle, CheckState.Checked, CheckState.Unchecked))
            pridruzivanje = CType(ListBox_artikli.Items(i), PridruzivanjeRadnihMesta)
            pridruzivanje.PromeniStanje(CType(ListBox_radnaMesta.SelectedItem, UredjeniPar).Drugi, _toggle)
            Dim indeks As Integer = _pridruzivanja.IndexOf(pridruzivanje)
            If indeks < 0 Then
                ' Unlike the ItemCheck handler, this stores the displayed object itself, not a
                ' copy, so later changes to it through the list also change the stored entry.
                _pridruzivanja.Add(pridruzivanje)
            Else
                _pridruzivanja(indeks) = pridruzivanje
            End If
        Next
        AddHandler ListBox_artikli.ItemCheck, AddressOf ListBox_artikli_ItemChecked
        ' Flipped after the loop, so the next click does the opposite: check all, then uncheck
        ' all, and so on.
        _toggle = Not _toggle
    End Sub


End Class
