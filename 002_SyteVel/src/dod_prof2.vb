''' <summary>
''' Form for creating, copying or editing an additional profile that belongs to a group profile
''' (DOD_PROF), including how each of its colours is assigned to a special colour (BOJE_DOD_PROF).
''' The constructors set stanje and the ids; Load then builds the in-memory colour map
''' _pridruzivanje_boja before popunikontrole fills the controls from it. The button handlers change
''' only that map and refill the lists. btn_zavrsi writes the header row and every (special colour,
''' colour) pair inside one ADO transaction, rolling back as soon as the connection's Errors
''' collection is non-empty. Every query goes through the shared DodProfSet recordset, so each Open
''' must be matched by a Close before the next one.
''' </summary>
Friend Class dod_prof2
	Inherits LocalizedForm

    ''' <summary>
    ''' Colour as shown in the lists: equality goes by _id only, and ToString gives the name, so
    ''' list boxes and combos display the colour name.
    ''' </summary>
    Private Structure dbBoja
        Public _id As Integer
        Public _naziv As String

        Public Sub New(ByVal id As Integer, ByVal naziv As String)
            _id = id
            _naziv = naziv
        End Sub

        Public Overrides Function ToString() As String
            Return _naziv
        End Function

        ''' <summary>
        ''' A cast failure is swallowed and leaves id at -1, so comparing with a non-dbBoja gives
        ''' False; a colour whose own _id is -1 also never compares equal, even to itself.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim id As Integer = -1

            Try
                Dim d_obj As dbBoja = CType(obj, dbBoja)
                id = d_obj._id
            Catch

            End Try

            If id = -1 Then
                Return False

            ElseIf id = _id Then
                Return True
            End If

            Return False
        End Function

    End Structure

	Dim strSQL As String
	Dim unos As String
    Dim komandaCom As New ADODB.Command
    Dim DodProfSet As New ADODB.RecordSet
    Dim KomboSet As New ADODB.RecordSet
    ''' <summary>
    ''' Chosen by the constructors: sk_novo for a new profile, sk_promena for editing, sk_kopiranje
    ''' for a copy; it picks the loading branch, the localization set and the save path.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    Public KoMeZvao As Integer
    Public id_dod_prof, id_grp_prof As Integer

    ''' <summary>
    ''' When False, Load returns at once, so no data is read and no controls are filled.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Leaves stanje at sk_nedefinisano and the ids at 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_dod_prof As Integer, ByVal koMeZvao As Integer)
        InitializeComponent()
		Me.id_grp_prof = id_grp_prof
		Me.id_dod_prof = id_dod_prof
        Me.KoMeZvao = koMeZvao
		' An id_dod_prof of -1 means no existing profile, so the form is in new mode; any other id
		' opens that profile for editing.
		stanje = IIf(id_dod_prof = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
	End Sub

	''' <summary>
	''' Copy constructor: KoMeZvao is always 0 here, so a copy is localized with set 1 and saved
	''' with NAMENA 0; passing False for zaKopiranje gives plain edit mode instead.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_dod_prof As Integer, ByVal koMeZvao As Integer, ByVal zaKopiranje As Boolean)
		InitializeComponent()
		Me.id_grp_prof = id_grp_prof
		Me.id_dod_prof = id_dod_prof
		Me.KoMeZvao = 0
		stanje = IIf(zaKopiranje = True, StanjeKontrole.sk_kopiranje, StanjeKontrole.sk_promena)
	End Sub

    ''' <summary>
    ''' Colour with ID_BOJE 0; its list in _pridruzivanje_boja holds the colours that have no other
    ''' special colour.
    ''' </summary>
    Private _nema_boje As dbBoja

    ''' <summary>
    ''' Colour 0 of BOJE stands for "no colour". With dodajKljuc it also becomes a key of
    ''' _pridruzivanje_boja, so the series colours can be listed under it.
    ''' </summary>
    Private Sub InicijalizacijaNemaBoje(ByVal dodajKljuc As Boolean)
        ' If BOJE has no row 0, _nema_boje keeps its default value (id 0, no name).
        KomboSet.Open("SELECT IME_BOJE FROM BOJE WHERE ID_BOJE = 0", MainFrame.DefInstance.conn)
        If Not KomboSet.EOF Then _nema_boje = New dbBoja(0, KomboSet.Fields("IME_BOJE").Value.ToString())
        KomboSet.Close()
        If dodajKljuc Then _pridruzivanje_boja.Add(_nema_boje, New List(Of dbBoja))
    End Sub

    ''' <summary>
    ''' Map from special colour (key) to the colours assigned to it. Keys with a non-empty list are
    ''' "defined" and fill lst_def_boje; keys with an empty list are free and fill cmb_boje; all
    ''' keys fill lst_pri_boje.
    ''' </summary>
    Private _pridruzivanje_boja As Dictionary(Of dbBoja, List(Of dbBoja))

    Private Sub InicijalizacijaPridruzivanjaBoja()
        If _pridruzivanje_boja Is Nothing Then
            _pridruzivanje_boja = New Dictionary(Of dbBoja, List(Of dbBoja))
        End If

        ' The map is rebuilt from the database on every call, so earlier in-memory changes are
        ' discarded.
        If _pridruzivanje_boja.Count > 0 Then
            _pridruzivanje_boja.Clear()
        End If

        ' A new profile has no BOJE_DOD_PROF rows yet, so every series colour of the group starts
        ' under "no colour". Example: series colours 5 and 7 give 0->[5,7], 5->[], 7->[].
        If stanje = StanjeKontrole.sk_novo Then
            InicijalizacijaNemaBoje(True)

            strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, BOJE.IME_BOJE FROM GRP_PROF_BOJE INNER JOIN BOJE ON "
            strSQL += String.Format("(GRP_PROF_BOJE.ID_BOJE = BOJE.ID_BOJE) WHERE GRP_PROF_BOJE.ID_GRP_PROF = {0} AND BOJE.ID_BOJE <> 0", id_grp_prof)
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do
                        If Not IsDBNull(.Fields("ID_BOJE").Value) Then
                            Dim id As Integer = Integer.Parse(.Fields("ID_BOJE").Value)
                            Dim imeboje As String = .Fields("IME_BOJE").Value.ToString()
                            Dim d_boja As dbBoja = New dbBoja(id, imeboje)

                            ' _nema_boje was made a key just above by
                            ' InicijalizacijaNemaBoje(True), so this lookup needs that call to run
                            ' first.
                            _pridruzivanje_boja(_nema_boje).Add(d_boja)
                            If Not d_boja.Equals(_nema_boje) Then
                                _pridruzivanje_boja.Add(d_boja, New List(Of dbBoja))
                            End If
                        End If
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With

            DodProfSet.Close()

        Else

            ' Edit and copy: first every series colour of the group becomes an empty key, then the
            ' saved assignments of the existing profile are put in their lists.
            strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, BOJE.IME_BOJE FROM GRP_PROF_BOJE INNER JOIN BOJE "
            strSQL += String.Format("ON (GRP_PROF_BOJE.ID_BOJE = BOJE.ID_BOJE) WHERE GRP_PROF_BOJE.ID_GRP_PROF = {0}", id_grp_prof)
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    Do
                        If Not IsDBNull(.Fields("ID_BOJE").Value) Then
                            Dim id As Integer = Integer.Parse(.Fields("ID_BOJE").Value)
                            Dim imeboje As String = .Fields("IME_BOJE").Value.ToString()
                            Dim d_boja As dbBoja = New dbBoja(id, imeboje)

                            ' Without the ID_BOJE <> 0 filter, colour 0 can arrive here as a key
                            ' when it is in the group series.
                            _pridruzivanje_boja.Add(d_boja, New List(Of dbBoja))
                        End If
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With

            DodProfSet.Close()

            ' Each row pairs a colour (ID_BOJE) with its special colour (ID_SPEC_BOJE), read from
            ' the profile being edited or copied.
            strSQL = "SELECT BOJE_DOD_PROF.ID_BOJE, BOJE.IME_BOJE, BOJE_DOD_PROF.ID_SPEC_BOJE, BOJE_1.IME_BOJE as IME_SPEC_BOJE "
            strSQL += "FROM BOJE AS BOJE_1 INNER JOIN (BOJE_DOD_PROF INNER JOIN BOJE ON BOJE_DOD_PROF.ID_BOJE = BOJE.ID_BOJE) "
            strSQL += String.Format("ON BOJE_1.ID_BOJE = BOJE_DOD_PROF.ID_SPEC_BOJE WHERE BOJE_DOD_PROF.ID_DOD_PROF = {0}", id_dod_prof)
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        Dim idb As Integer = Integer.Parse(.Fields("ID_BOJE").Value)
                        Dim ib As String = .Fields("IME_BOJE").Value.ToString()

                        Dim ids As Integer = Integer.Parse(.Fields("ID_SPEC_BOJE").Value)
                        Dim isb As String = .Fields("IME_SPEC_BOJE").Value.ToString()

                        Dim boja As dbBoja = New dbBoja(idb, ib)
                        Dim boja_s As dbBoja = New dbBoja(ids, isb)

                        ' A special colour missing from the group series still becomes a key here,
                        ' so its saved assignments are not lost.
                        If _pridruzivanje_boja.ContainsKey(boja_s) = False Then
                            _pridruzivanje_boja.Add(boja_s, New List(Of dbBoja))
                        End If

                        ' Example: rows (5,5) and (7,0) give 5->[5] and 0->[7].
                        _pridruzivanje_boja(boja_s).Add(boja)

                        .MoveNext()
                    Loop Until .EOF
                End If
            End With

            DodProfSet.Close()

            ' _nema_boje must hold the name read from BOJE, not the default value, for the
            ' ContainsKey test to match a key that carries the real name. Adding the key only when
            ' it is absent keeps the Add from meeting a duplicate.
            InicijalizacijaNemaBoje(False)

            If _pridruzivanje_boja.ContainsKey(_nema_boje) = False Then
                InicijalizacijaNemaBoje(True)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves one colour under another. Example with 0-&gt;[5,7], 5-&gt;[], calling (5,5): 5 is
    ''' taken out of 0's list, then (5 being the target) out of every other list, then added to its
    ''' own, giving 0-&gt;[7], 5-&gt;[5].
    ''' </summary>
    Private Sub PridruziBojuBoji(ByVal boja_kojoj_pridruzujemo As dbBoja, ByVal boja_koju_pridruzujemo As dbBoja)
        ' A colour may appear in only one list, so it is first removed from wherever it was,
        ' including the target's own list.
        For Each d_boja As dbBoja In _pridruzivanje_boja.Keys
            If _pridruzivanje_boja(d_boja).Contains(boja_koju_pridruzujemo) Then
                _pridruzivanje_boja(d_boja).Remove(boja_koju_pridruzujemo)
            End If
        Next d_boja

        ' The target becomes a defined colour itself, so it cannot stay assigned under another
        ' key; its own list is left alone.
        For Each d_boja As dbBoja In _pridruzivanje_boja.Keys
            If d_boja.Equals(boja_kojoj_pridruzujemo) = False Then
                If _pridruzivanje_boja(d_boja).Contains(boja_kojoj_pridruzujemo) Then
                    _pridruzivanje_boja(d_boja).Remove(boja_kojoj_pridruzujemo)
                End If
            End If
        Next d_boja
        ' The key is added after both loops because the dictionary cannot gain keys while its Keys
        ' are being enumerated.
        If _pridruzivanje_boja.ContainsKey(boja_kojoj_pridruzujemo) = False Then
            _pridruzivanje_boja.Add(boja_kojoj_pridruzujemo, New List(Of dbBoja))
        End If

        _pridruzivanje_boja(boja_kojoj_pridruzujemo).Add(boja_koju_pridruzujemo)
    End Sub

    ''' <summary>
    ''' Unassigning does not return the colour to "no colour": it becomes its own special colour.
    ''' Example: with 5-&gt;[5,7], (5,7) gives 5-&gt;[5], 7-&gt;[7].
    ''' </summary>
    Private Sub RazdruziBoju(ByVal boja_od_koje_razdruzujemo As dbBoja, ByVal boja_koju_razdruzujemo As dbBoja)
        If _pridruzivanje_boja(boja_od_koje_razdruzujemo).Contains(boja_koju_razdruzujemo) = True Then
            PridruziBojuBoji(boja_koju_razdruzujemo, boja_koju_razdruzujemo)
        End If
    End Sub

    ''' <summary>
    ''' Returns the live list, not a copy, or Nothing for an unknown key.
    ''' </summary>
    Private Function VratiPridruzeneBoje(ByVal b As dbBoja) As List(Of dbBoja)
        If _pridruzivanje_boja.ContainsKey(b) = True Then
            Return _pridruzivanje_boja(b)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Defined colours are the keys with at least one assigned colour; the order follows the
    ''' dictionary's keys.
    ''' </summary>
    Private Function VratiDefinisaneBoje() As List(Of dbBoja)
        Dim l_returnValue As List(Of dbBoja) = New List(Of dbBoja)

        For Each b As dbBoja In _pridruzivanje_boja.Keys
            If _pridruzivanje_boja(b).Count <> 0 Then
                l_returnValue.Add(b)
            End If
        Next b

        Return l_returnValue
    End Function

    ''' <summary>
    ''' Free colours are the keys with an empty list; they are what btn_dodaj_boju can turn into
    ''' defined colours.
    ''' </summary>
    Private Function VratiNepridruzeneBoje() As List(Of dbBoja)
        Dim l_returnValue As List(Of dbBoja) = New List(Of dbBoja)

        For Each b As dbBoja In _pridruzivanje_boja.Keys
            If _pridruzivanje_boja(b).Count = 0 Then
                l_returnValue.Add(b)
            End If
        Next b

        Return l_returnValue
    End Function

    ''' <summary>
    ''' Each unit appears under its localized name with its ID_JED_MERE as Drugi, which
    ''' popunikontrole and the save paths match against JED_MERE.
    ''' </summary>
    Private Sub PopuniListuJedinicaMera()
        ComboBox_jed_mere.Items.Clear()
        strSQL = "SELECT * FROM JED_MERE"
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        Dim ID_JEDINICE As Integer

        With DodProfSet
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                Do
                    ID_JEDINICE = 0
                    ' On an unparsable id, TryParse leaves ID_JEDINICE at 0.
                    Int32.TryParse(.Fields("ID_JED_MERE").Value, ID_JEDINICE)
                    ComboBox_jed_mere.Items.Add(New UredjeniPar(deklaracije.VratiLokalizacijuJedMere(ID_JEDINICE), ID_JEDINICE))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        DodProfSet.Close()
    End Sub

	''' <summary>
	''' Must run after InicijalizacijaPridruzivanjaBoja, because the three colour lists are built
	''' from _pridruzivanje_boja.
	''' </summary>
	Private Sub popunikontrole()
		Dim brzakctr As Integer

		strSQL = "SELECT * FROM GRP_PROF"
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString()
                    cmbGrp_prof.Items.Add(New UredjeniPar(unos, Int32.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        DodProfSet.Close()

        ' Selects the group of id_grp_prof; when no item matches, nothing is selected.
        For brzakctr = 0 To cmbGrp_prof.Items.Count - 1
            If CType(cmbGrp_prof.Items(brzakctr), UredjeniPar).Drugi = Me.id_grp_prof Then cmbGrp_prof.SelectedIndex = brzakctr
        Next brzakctr

        'POPUNJAVANJE KONTROLA VEZANIH ZA PRIDRUZIVANJE BOJA
        'PRVO SE BRISU SADRZAJI KONTROLA

        cmb_boje.Items.Clear()

        'POPUNJAVANJE LISTE ZA PRIDRUZENE BOJE
        popuniListuPridruzenihBoja()

        'POPUNJAVANJE COMBO I LISTE ZA BOJE GLAVNOG PROFILA
        popuniKomboBoje()

        ' The list of defined colours is filled after the combo, and lst_pri_boje first of all,
        ' because lst_def_boje_SelectedIndexChanged looks up items in lst_pri_boje.
        PopuniListuDefinisanihBoja()

        'POPUNJAVANJE COMBO CONTROLA ZA MERE

        PopuniListuJedinicaMera()


        ' The roles must be in the combo before the saved ID_ULOGA, or the default index 0, can be
        ' selected.
        PopuniKomboUloga()

        'AKO SE RADI O IZMENI OTVORENOG PROFILA 
        'VADE SE NJEGOVI PODACI IZ BAZE I TO SE SMESTA U EDIT BOX-OVE

        If stanje = StanjeKontrole.sk_promena Or stanje = StanjeKontrole.sk_kopiranje Then

            ' The group cannot change for an existing or copied profile, since its colours come
            ' from that group's series.
            cmbGrp_prof.Enabled = False

            strSQL = "SELECT * FROM DOD_PROF WHERE ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_DOD_PROF = " & id_dod_prof

            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txtNaziv.Text = .Fields("NAZIV_DOD_PROF").Value.ToString()
                    txtSifra.Text = .Fields("SIFRA_DOD_PROF").Value.ToString()
                    ' Any non-zero value is read as checked; a DBNull or non-numeric value makes
                    ' Integer.Parse throw.
                    CheckBox_pslastifikacija.Checked = IIf(Integer.Parse(.Fields("PLASTIFIKACIJA").Value) = 0, False, True)
                    CheckBox_foliranje.Checked = IIf(Integer.Parse(.Fields("FOLIJA").Value) = 0, False, True)

                    Dim id_jed_mere As Integer = 0
                    ' When JED_MERE is empty or unparsable, id 0 is used; if no unit has Drugi 0,
                    ' no unit is selected and the save check in btn_zavrsi stops the save.
                    Int32.TryParse(.Fields("JED_MERE").Value, id_jed_mere)

                    For Each jedinica_mere As UredjeniPar In ComboBox_jed_mere.Items
                        If jedinica_mere.Drugi = id_jed_mere Then
                            ComboBox_jed_mere.SelectedItem = jedinica_mere
                            Exit For
                        End If
                    Next jedinica_mere

                    'Učitavanje uloge
                    For Each uloga As UredjeniPar In ComboBox_uloga.Items
                        ' The role item whose Drugi equals ID_ULOGA (0 to 10, see
                        ' PopuniKomboUloga) is selected.
                        If uloga.Drugi = CInt(.Fields("ID_ULOGA").Value) Then
                            ComboBox_uloga.SelectedItem = uloga
                            Exit For
                        End If
                    Next uloga
                End If
            End With
            DodProfSet.Close()
        Else
            ' A new profile starts with the role whose Drugi is 0.
            cmbGrp_prof.Enabled = True
            ComboBox_uloga.SelectedIndex = 0
        End If
    End Sub

    Private Sub btn_cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_cancel.Click
		'****FORM NE SME BITI USNIMLJENA KOLEKCIJA
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub btn_dodaj_boju_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_dodaj_boju.Click

        ' With nothing chosen in the combo there is no free colour to promote.
        If cmb_boje.SelectedIndex < 0 Then Exit Sub

        Dim boja_za_pridruziti As dbBoja = CType(cmb_boje.SelectedItem, dbBoja)

        ' Assigning a colour to itself turns it from free into defined: it leaves the combo and
        ' appears in lst_def_boje.
        PridruziBojuBoji(boja_za_pridruziti, boja_za_pridruziti)

        PopuniListuDefinisanihBoja()
        popuniKomboBoje()

        ' Both lists were refilled, so any leftover selection in lst_pri_boje no longer matches
        ' the selected defined colour.
        DeselektujPridruzeneBoje()

    End Sub

	''' <summary>
	''' Unlike the other buttons, this one also disables itself when pressed with nothing selected
	''' in lst_def_boje.
	''' </summary>
	Private Sub btn_obrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_obrisi.Click
        If lst_def_boje.SelectedIndex < 0 Then
            btn_obrisi.Enabled = False
            Exit Sub
        End If

        Dim boja_za_obrisati As dbBoja = CType(lst_def_boje.SelectedItem, dbBoja)

        ' The "no colour" entry cannot be removed, because it is where the colours of removed
        ' entries go.
        If boja_za_obrisati._id = 0 Then
            MsgBox(Prevedi(366))
        Else
            Dim l_selected As dbBoja = CType(lst_def_boje.SelectedItem, dbBoja)
            ' Example: with 0->[7], 5->[5,9], removing 5 gives 0->[7,5,9], 5->[]; 5 then returns
            ' to the combo as a free colour.
            _pridruzivanje_boja(_nema_boje).AddRange(_pridruzivanje_boja(l_selected))

            _pridruzivanje_boja(l_selected).RemoveRange(0, _pridruzivanje_boja(l_selected).Count)

            PopuniListuDefinisanihBoja()
            popuniKomboBoje()

            DeselektujPridruzeneBoje()
        End If
    End Sub

    ''' <summary>
    ''' Makes the selection in lst_pri_boje the full assignment of the selected defined colour.
    ''' Selected items are moved under it; unselected items that were under it become their own
    ''' special colour through RazdruziBoju.
    ''' </summary>
    Private Sub btn_pridruzi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_pridruzi.Click

        If lst_def_boje.SelectedIndex < 0 Then Exit Sub

        Dim boja_kojoj_pridruzujemo As dbBoja = CType(lst_def_boje.SelectedItem, dbBoja)

        For brojac As Integer = 0 To lst_pri_boje.Items.Count - 1

            Dim trenutna_pridruzena_boja As dbBoja = CType(lst_pri_boje.Items(brojac), dbBoja)

            ' The defined colour itself is handled like any other item; if it is selected,
            ' PridruziBojuBoji(x, x) keeps it in its own list.
            If lst_pri_boje.GetSelected(brojac) = True Then
                PridruziBojuBoji(boja_kojoj_pridruzujemo, trenutna_pridruzena_boja)
            Else
                RazdruziBoju(boja_kojoj_pridruzujemo, trenutna_pridruzena_boja)
            End If
        Next brojac

        PopuniListuDefinisanihBoja()
        popuniKomboBoje()
        DeselektujPridruzeneBoje()
    End Sub

    ''' <summary>
    ''' Saves the profile and its colour assignments in one transaction, then closes the form.
    ''' </summary>
    Private Sub btn_zavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zavrsi.Click

        ' Name, code and unit are required; the role always has a selection, because
        ' popunikontrole sets one.
        If txtNaziv.Text = "" Or txtSifra.Text = "" Or IsNothing(ComboBox_jed_mere.SelectedItem) Then
            MsgBox(Prevedi(367))
            Exit Sub
        End If

        Dim maxIDDodProf As Integer = 0

        Select Case stanje
            ' New and copied profiles both get a new row, so a copy never changes the source
            ' profile.
            Case StanjeKontrole.sk_novo, StanjeKontrole.sk_kopiranje

                If MsgBox(Prevedi(368), vbYesNo) = vbNo Then Exit Sub

                'ODREDJIVANJE ID-JA NOVOG DODATNOG PROFILA
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                ' The new id is MAX(ID_DOD_PROF) + 1, read inside the transaction; an empty table
                ' gives MAX null, so maxIDDodProf stays 0 and the first id is 1.
                strSQL = "SELECT MAX(ID_DOD_PROF) As MAXIMALAN FROM DOD_PROF"
                DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

                With DodProfSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        If Not IsDBNull(.Fields("MAXIMALAN").Value) Then
                            maxIDDodProf = Integer.Parse(.Fields("MAXIMALAN").Value)
                        End If
                    End If
                End With

                DodProfSet.Close()

                ' conn.Errors was cleared before BeginTrans, so any entry here comes from this
                ' save.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                'UPISIVANJE DODATNOG PROFILA
                strSQL = "INSERT INTO DOD_PROF VALUES ( " & maxIDDodProf + 1 & ", " & id_grp_prof & _
                ",'" & Replace(txtNaziv.Text, "'", "''") & "', '" & Replace(txtSifra.Text, "'", "''") & "', "
                strSQL = strSQL & CType(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi & ", 0, "
                ' NAMENA is 0 when KoMeZvao is 0 and 1 otherwise; the edit path uses the same
                ' rule.
                If Me.KoMeZvao = 0 Then
                    strSQL = strSQL + "0, "
                Else
                    strSQL = strSQL + "1, "
                End If
                strSQL = strSQL & "'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', "
                strSQL += IIf(CheckBox_pslastifikacija.Checked, 1, 0) & ", "
                strSQL += IIf(CheckBox_foliranje.Checked = True, 1, 0) & ", "
                ' The VALUES list is positional, so its order must match the column order of
                ' DOD_PROF.
                strSQL += CType(ComboBox_uloga.SelectedItem, UredjeniPar).Drugi & ", 0 )"

                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                'UPISIVANJE BOJA DODATNOG PROFILA
                For Each boja_gp As dbBoja In _pridruzivanje_boja.Keys

                    ' One row per (special colour, colour) pair, with price 0. Example: 0->[7],
                    ' 5->[5] inserts (new id, 7, 0, 0) and (new id, 5, 0, 5); free keys with empty
                    ' lists insert nothing.
                    For Each boje_dp As dbBoja In _pridruzivanje_boja(boja_gp)

                        strSQL = "INSERT INTO BOJE_DOD_PROF ( ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE ) "
                        strSQL += String.Format("VALUES ({0}, {1}, 0, {2})", maxIDDodProf + 1, boje_dp._id, boja_gp._id)

                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    Next boje_dp
                Next boja_gp

                ' OpenPro is reselected only after the commit, so it reads the saved rows.
                MainFrame.DefInstance.conn.CommitTrans()
                MainFrame.DefInstance.OpenPro.SelektujKombo()

                NapraviLockFajl(0, Prevedi(219) + " " + txtNaziv.Text + " - " + txtSifra.Text)

                'UNLOAD
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()

            ' Edit mode: the header row is updated and the existing colour rows are re-pointed.
            Case Else
                'SLUCAJ IZMENE PODATAKA O DODATNOM PROFILU
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                'AZURIRANJE DODATNOG PROFILA
                strSQL = "UPDATE DOD_PROF SET NAZIV_DOD_PROF = '" & Replace(txtNaziv.Text, "'", "''") & "', "
                strSQL = strSQL & "SIFRA_DOD_PROF = '" & Replace(txtSifra.Text, "'", "''") & "', "
                strSQL = strSQL & "JED_MERE = " & CType(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi & ", "
                If Me.KoMeZvao = 0 Then
                    strSQL = strSQL & "NAMENA = 0 "
                Else
                    strSQL = strSQL & "NAMENA = 1 "
                End If

                strSQL += ", PLASTIFIKACIJA = " & IIf(CheckBox_pslastifikacija.Checked = True, 1, 0)

                strSQL += ", FOLIJA = " & IIf(CheckBox_foliranje.Checked = True, 1, 0)

                strSQL = strSQL & ", ID_ULOGA = " & CType(ComboBox_uloga.SelectedItem, UredjeniPar).Drugi
                strSQL = strSQL & " WHERE ID_DOD_PROF = " & id_dod_prof
                strSQL = strSQL & " AND ID_GRP_PROF = " & id_grp_prof
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                Dim ukolikoImaBoja As Boolean = False

                ' Finds colour rows of this profile where colour 0 has a non-zero special colour;
                ' when any exist, the user must confirm before the save goes on.
                strSQL = "SELECT ID_DOD_PROF FROM BOJE_DOD_PROF WHERE ID_BOJE = 0 AND "
                strSQL = strSQL & "ID_SPEC_BOJE <> 0 AND ID_DOD_PROF = " & id_dod_prof
                DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

                With DodProfSet
                    If (Not .BOF And Not .EOF) Then
                        ukolikoImaBoja = True
                    End If
                End With

                DodProfSet.Close()
                ' Answering No rolls back the header update done above, so nothing is saved.
                If ukolikoImaBoja Then
                    If MsgBox(Prevedi(369), vbYesNo) = vbNo Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If

                'AZURIRANJE TABELE DODATNI PROFIL - BOJE
                For Each boja_gp As dbBoja In _pridruzivanje_boja.Keys

                    For Each boje_dp As dbBoja In _pridruzivanje_boja(boja_gp)
                        ' Only the special colour of existing rows changes, matched by profile and
                        ' colour. A pair that has no row in BOJE_DOD_PROF updates nothing, and no
                        ' row is inserted or deleted on this path.
                        strSQL = String.Format("UPDATE BOJE_DOD_PROF SET ID_SPEC_BOJE = {0} WHERE ID_DOD_PROF = {1} AND ID_BOJE = {2}", _
                            boja_gp._id, id_dod_prof, boje_dp._id)

                        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    Next boje_dp
                Next boja_gp

                MainFrame.DefInstance.conn.CommitTrans()

                MainFrame.DefInstance.OpenPro.SelektujKombo()
                NapraviLockFajl(1, Prevedi(219) + " " + txtNaziv.Text + " - " + txtSifra.Text)

                'UNLOAD
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
        End Select

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub


    ''' <summary>
    ''' Keeps btn_dodaj_boju usable only while the combo has a selection.
    ''' </summary>
    Private Sub cmb_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_boje.SelectedIndexChanged
        If cmb_boje.SelectedIndex < 0 Then
            btn_dodaj_boju.Enabled = False
        Else
            btn_dodaj_boju.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the chosen defined colour's assignment in lst_pri_boje, so btn_pridruzi starts from
    ''' the saved state.
    ''' </summary>
    Private Sub lst_def_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_def_boje.SelectedIndexChanged
        If lst_def_boje.SelectedIndex < 0 Then Exit Sub

        btn_obrisi.Enabled = True

        Dim definisana_boja As dbBoja = New dbBoja
        definisana_boja = CType(lst_def_boje.SelectedItem, dbBoja)

        ' The whole selection is cleared first, so items from the colour chosen earlier do not
        ' stay selected.
        For br As Integer = 0 To lst_pri_boje.Items.Count - 1
            lst_pri_boje.SetSelected(br, False)
        Next br

        ' The colour comes from lst_def_boje, which holds only keys of the map, so this lookup
        ' finds it.
        For Each pridruzena_boja As dbBoja In _pridruzivanje_boja(definisana_boja)
            For br As Integer = 0 To lst_pri_boje.Items.Count - 1
                Dim pb As dbBoja = CType(lst_pri_boje.Items(br), dbBoja)
                If pb.Equals(pridruzena_boja) Then
                    lst_pri_boje.SetSelected(br, True)
                End If
            Next br
        Next pridruzena_boja

    End Sub

    ''' <summary>
    ''' Clears every selection in the multi-select list of assigned colours.
    ''' </summary>
    Private Sub DeselektujPridruzeneBoje()
        For brojac As Integer = 0 To lst_pri_boje.Items.Count - 1
            lst_pri_boje.SetSelected(brojac, False)
        Next brojac
    End Sub

    ''' <summary>
    ''' Rebuilt from the map after every change, so the list always shows the current defined
    ''' colours.
    ''' </summary>
    Private Sub PopuniListuDefinisanihBoja()
        lst_def_boje.ClearItems()

        For Each b As dbBoja In VratiDefinisaneBoje()
            lst_def_boje.AddItem(b)
        Next b

        ' With a single defined colour there is nothing to move colours to, so btn_pridruzi is
        ' disabled.
        If lst_def_boje.Items.Count = 1 Then
            btn_pridruzi.Enabled = False
        Else
            btn_pridruzi.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After a refill the first free colour is preselected, which also fires
    ''' cmb_boje_SelectedIndexChanged.
    ''' </summary>
    Private Sub popuniKomboBoje()
        cmb_boje.Items.Clear()

        For Each b As dbBoja In VratiNepridruzeneBoje()
            cmb_boje.Items.Add(b)
        Next b

        ' With no free colours left, no item is selected.
        If cmb_boje.Items.Count > 0 Then cmb_boje.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows every key of the map, defined or free; it is filled once in popunikontrole, so it
    ''' keeps the key order of that moment.
    ''' </summary>
    Private Sub popuniListuPridruzenihBoja()
        lst_pri_boje.Items.Clear()
        For Each b As dbBoja In _pridruzivanje_boja.Keys
            Me.lst_pri_boje.Items.Add(b)
        Next b
    End Sub

    ''' <summary>
    ''' Order matters: the map must be built before popunikontrole, which fills the lists from it.
    ''' </summary>
    Private Sub dod_prof2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.loadForm Then
            Exit Sub
        End If

        ' The localization set comes from stanje and KoMeZvao: 1 or 2 for new/copy, 4 or 3 for
        ' edit.
        If (stanje = StanjeKontrole.sk_novo Or stanje = StanjeKontrole.sk_kopiranje) Then
            If (Me.KoMeZvao = 0) Then
                Me.ApplyLocalization(1)
            Else
                Me.ApplyLocalization(2)
            End If
        Else
            If (Me.KoMeZvao = 0) Then
                Me.ApplyLocalization(4)
            Else
                Me.ApplyLocalization(3)
            End If
        End If

        ' Cancel and both save paths remove the form from the same collection.
        MainFrame.VB7Forms.Forms.Add(Me)

        'FORMA SE SLUZI I KAO MODUL ZA NOVI UNOS DODATNOG PROFILA NAD VEC 
        'NAPRAVLJENIM CENOVNIKOM GLAVNOG PROFILA

        If stanje <> StanjeKontrole.sk_novo Then
            txtNaziv.SelectAll()
        End If

        InicijalizacijaPridruzivanjaBoja()
        popunikontrole()

        ' The colour combo is marked mandatory only when a new row is created.
        cmb_boje.Mandatory = (stanje = StanjeKontrole.sk_novo Or stanje = StanjeKontrole.sk_kopiranje)
    End Sub

    ''' <summary>
    ''' In one transaction, for each additional profile of each group, adds a BOJE_DOD_PROF row
    ''' (price 0, special colour 0) for each series colour of its group that the profile lacks.
    ''' </summary>
    Private Sub ProveraIntegritetaPodataka()
        Dim Profili As New Dictionary(Of Integer, List(Of Integer))

        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF"

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                Do
                    Profili.Add(CType(.Fields("ID_GRP_PROF").Value, Integer), New List(Of Integer))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        DodProfSet.Close()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        ' All group ids are read first, so DodProfSet is free for the per-group queries.
        For Each id As Integer In Profili.Keys
            strSQL = String.Format("SELECT ID_DOD_PROF FROM DOD_PROF WHERE ID_GRP_PROF = {0}", id)
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

            With DodProfSet
                If (Not .BOF And Not .EOF) Then
                    .MoveFirst()
                    Do
                        Profili(id).Add(CType(.Fields("ID_DOD_PROF").Value, Integer))
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With

            DodProfSet.Close()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            For Each id_dod_prof In Profili(id)
                strSQL = "INSERT INTO BOJE_DOD_PROF (ID_DOD_PROF, ID_BOJE, CENA, ID_SPEC_BOJE) "
                ' The NOT IN subquery skips colours the profile already has, so running this again
                ' adds nothing new.
                strSQL += String.Format("SELECT {0}, ID_BOJE, 0, 0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = {1} AND ID_BOJE NOT IN ( SELECT DISTINCT ID_BOJE FROM BOJE_DOD_PROF WHERE ID_DOD_PROF = {2} )", id_dod_prof, id, id_dod_prof)
                komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            Next id_dod_prof
        Next id

        MainFrame.DefInstance.conn.CommitTrans()

    End Sub

    ''' <summary>
    ''' Eleven fixed roles with ids 0 to 10; their labels come from Prevedi, and their ids are what
    ''' is stored in ID_ULOGA.
    ''' </summary>
    Private Sub PopuniKomboUloga()
        ComboBox_uloga.Items.Clear()

        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1309), 0))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1310), 1))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1311), 2))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1312), 3))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1313), 4))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1314), 5))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1315), 6))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1316), 7))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1317), 8))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1318), 9))
        ComboBox_uloga.Items.Add(New UredjeniPar(Prevedi(1361), 10))
    End Sub

End Class
