''' <summary>
''' The main window (MainFrame after the licence check: captions, menus, Exit, Help, History), the
''' main dialog OpenPROmain2 (tree, grid, find box, the buttons on the selected element, the series
''' combo) and the logged user.
''' </summary>
Public Class GlavniTests

    ''' <summary>One element of each kind the tests open, in one profile series and one fittings group.</summary>
    Private Shared ReadOnly Elementi() As String = {
        "INSERT INTO BOJE VALUES (1, 'Bela', 0)",
        "INSERT INTO BOJE VALUES (14, 'Crna', 0)",
        "INSERT INTO GRP_PROF_BOJE (ID_GRP_PROF, ID_BOJE, NEUTRAL) VALUES (1, 1, 1)",
        "INSERT INTO OJ_PROF (ID_OJ_PROF, NAZIV_OJ, ID_GRP_PROF) VALUES (15, 'Oj', 1)",
        "INSERT INTO STAKLO (ID_STAKLA, NAZIV_STAKLA) VALUES (4, 'Float 4')",
        "INSERT INTO GRP_PROF VALUES (1, 'Serija A')",
        "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF, RADNA_MESTA) VALUES (10, 1, 'Ram 70', 'R70', 1, 'F')",
        "INSERT INTO SIS_GUMA (ID_GUME, NAZIV_GUME, ID_GRP_PROF) VALUES (5, 'EPDM', 1)",
        "INSERT INTO DOD_PROF VALUES (7, 1, 'Okapnica', 'D7', 0, 0, 0, 'F', 0, 0, 0, 0)",
        "INSERT INTO SIS_ROLETNE (ID_SIS_ROLETNE, ID_GRP_PROF, IME_SIS_ROLETNE) VALUES (8, 1, 'Rol 1')",
        "INSERT INTO RASTER_ROLETNE (ID_RASTERA, ID_GRP_PROF, NAZIV) VALUES (9, 1, 'Raster R')",
        "INSERT INTO GRP_OK VALUES (2, 'Okovi X', 'OX')",
        "INSERT INTO KLIJENTI VALUES (1, 'Firma', 'Ana', 'A')",
        "INSERT INTO VRSTE_OK (ID_VRSTE_OK, NAZIV_VRSTE_OK, ID_GRP_OK, KLIJENTSKA_VRSTA_OK) VALUES (6, 'Kip', 2, 0)",
        "INSERT INTO TIP_OK VALUES (11, 2, 'Set K', 'KIP')",
        "INSERT INTO RADNA_MESTA VALUES (0, 'Rezanje', 'pila')",
        "INSERT INTO SIROVINE VALUES (12, 'PVC', 'S1')",
        "INSERT INTO USER_DEFINED_GRUPE VALUES (13, 'Kriterijum')"}

    ''' <summary>
    ''' Looked up on each call rather than kept in a field, so each use sees the OpenPro of whatever
    ''' MainFrame is the default instance at that moment.
    ''' </summary>
    Private Shared Function Glavni() As OpenPROmain2
        Return MainFrame.DefInstance.OpenPro
    End Function

    ''' <summary>
    ''' Reads an instance field by name through reflection, public or not. An unknown name makes
    ''' GetField return Nothing, so the GetValue call then fails with a NullReferenceException.
    ''' </summary>
    Private Shared Function Polje(ByVal objekat As Object, ByVal ime As String) As Object
        Return objekat.GetType().GetField(ime, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(objekat)
    End Function

    ''' <summary>
    ''' The dialog of type T that dugme opens: radi works it, then it is closed. While a message box
    ''' of the dialog's Load is open, its turn waits for the next tick.
    ''' </summary>
    Private Shared Function Otvori(Of T As Form)(ByVal dugme As Object, Optional ByVal radi As Action(Of T) = Nothing) As T
        ' Stays Nothing unless the handler reaches the branch that works the dialog; the assertion
        ' after the click depends on that.
        Dim otvoren As T = Nothing
        ' Declared before it is assigned so the lambda can hand itself back to KadSeOtvori and be
        ' tried again on a later tick.
        Dim radnja As Action(Of T) = Nothing
        radnja = Sub(f)
                     ' Matches a visible open form by its runtime type name. While such a box is
                     ' up, the dialog is left alone and the handler requeues itself.
                     If Application.OpenForms.Cast(Of Form).Any(Function(p) p.Visible AndAlso p.GetType().Name = "MessageBoxForm") Then
                         KadSeOtvori(radnja)
                     Else
                         otvoren = f
                         If radi IsNot Nothing Then radi(f)
                         ' Closed only if still visible, because radi may already have closed the
                         ' dialog through one of its own buttons.
                         If f.Visible Then f.Close()
                     End If
                 End Sub
        ' Registered before the click, since the click is what shows the dialog.
        KadSeOtvori(radnja)
        Klik(dugme)
        ' Fails with the dialog type's name when no dialog of type T was worked during the click.
        Assert.True(otvoren IsNot Nothing, GetType(T).Name)
        Return otvoren
    End Function

    ''' <summary>The button dugme, clicked on the first element of node re, opens the dialog T.</summary>
    Private Shared Sub Otvara(Of T As Form)(ByVal re As RE, ByVal dugme As String)
        ' Selecting the node fills the grid with that kind's elements. Rows(0) then requires at
        ' least one row, or it throws ArgumentOutOfRangeException.
        Glavni().SelektujTreeNode(re)
        Glavni().DataGridView_elementi.Rows(0).Selected = True
        ' The button is found by its name among the main dialog's controls, so dugme must match a
        ' control name exactly.
        Otvori(Of T)(Kontrola(Of Button)(Glavni(), dugme))
    End Sub

    <Fact>
    Public Sub CaptionsComeFromTheActiveLanguage()
        ' Only the new language 2 stays active. Message 22 gets a text in the new SRPSKI column;
        ' message 8 gets an empty one.
        NovaBaza("ALTER TABLE MESSAGES_DB ADD COLUMN SRPSKI VARCHAR(255)",
                 "UPDATE LANGUAGUES SET ACTIVE = 0",
                 "INSERT INTO LANGUAGUES VALUES (2, 'SRPSKI', 1)",
                 "INSERT INTO MESSAGES_DB VALUES (22, 'Colours', 'Boje')",
                 "INSERT INTO MESSAGES_DB VALUES (8, 'Frame systems', '')")
        ' The menu captions of Load (Prevedi of each menu's id) and the tree's nodes.
        Assert.Equal("Boje", Prevedi(22))
        ' An empty text in the active language's column still yields the English text.
        Assert.Equal("Frame systems", Prevedi(8))
        ' The tree's first node carries message 22 in the active language.
        Assert.Equal("Boje", Glavni().TreeView1.Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub MenusAndTreeNodesListTheirElements()
        NovaBaza(Elementi)
        Dim mf As MainFrame = MainFrame.DefInstance
        ' Each case pairs a menu item with the kind of node it must select and the text expected
        ' in the first cell of the grid's first row. A Nothing item means the node is selected in
        ' the tree directly; a Nothing text means the grid must be empty.
        Dim slucajevi() As Tuple(Of MenuItem, RE, String) = {
            Tuple.Create(mf._tb_elementi_items_11, RE.RE_STAKLO, "Float 4"),
            Tuple.Create(mf._tb_elementi_items_7, RE.RE_PROFILI_PROFILA, "R70"),
            Tuple.Create(mf._tb_elementi_items_8, RE.RE_GUMA, "EPDM"),
            Tuple.Create(mf._tb_elementi_items_13, RE.RE_DOD_PROF_PROFILA, "D7"),
            Tuple.Create(mf._tb_elementi_items_5, RE.RE_KONSTRUKCIJA_ROLETNI, "Rol 1"),
            Tuple.Create(mf._tb_elementi_items_12, RE.RE_OKOVI_GRUPA, "Okovi X"),
            Tuple.Create(mf._tb_elementi_items_RadnaMesta, RE.RE_RADNA_MESTA, "Rezanje"),
            Tuple.Create(mf.MenuItem_raster_cena_roletni, RE.RE_RASTER_CENA_ROL, "Raster R"),
            Tuple.Create(mf._tb_elementi_items_1, RE.RE_KONSTRUKCIJA_RAM, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_2, RE.RE_KONSTRUKCIJA_KRILO, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_3, RE.RE_KONSTRUKCIJA_STAKLO, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_4, RE.RE_KONSTRUKCIJA_KITLASJNI, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_9, RE.RE_KITLAJSNA, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_10, RE.RE_OJACANJE, CStr(Nothing)),
            Tuple.Create(mf._tb_elementi_items_15, RE.RE_IZVODJENJE_PROFILA, CStr(Nothing)),
            Tuple.Create(mf._tb_cene_items_9, RE.RE_GRUPA_TROSKOVA, CStr(Nothing)),
            Tuple.Create(mf._tb_cene_items_tg, RE.RE_TEZINSKA_GRUPA, CStr(Nothing)),
            Tuple.Create(mf.MenuItem_raster_cena_pozicija, RE.RE_RASTER_CENA_POZICIJE, CStr(Nothing)),
            Tuple.Create(mf._tb_boje_items_folije, RE.RE_FOLIJE, CStr(Nothing)),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_BOJA, "Bela"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_SERIJA_PROFILA, "Serija A"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_PROFIL_RAM, "R70"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_OKOVI_VRSTE, "Kip"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_OTV_KIP, "Set K"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_SIROVINA, "PVC"),
            Tuple.Create(CType(Nothing, MenuItem), RE.RE_KRITERIJUMI_GRUPISANJA, "Kriterijum")}
        For Each s In slucajevi
            If s.Item1 Is Nothing Then Glavni().SelektujTreeNode(s.Item2) Else s.Item1.PerformClick()
            ' The selected node's Tag holds its RE kind.
            Assert.Equal(s.Item2, CType(Glavni().TreeView1.SelectedNode.Tag, RE))
            Dim grid As DataGridView = Glavni().DataGridView_elementi
            ' Both sides carry the kind's name, so a failed case names itself. For RE_STAKLO both
            ' sides read "RE_STAKLO Float 4"; an empty grid compares as Nothing.
            Assert.Equal(s.Item2.ToString() & " " & s.Item3, s.Item2.ToString() & " " & If(grid.RowCount = 0, Nothing, CStr(grid.Rows(0).Cells(0).Value)))
        Next
        ' None of the lists above raised a message.
        Assert.Empty(Poruke)
        ' A list that fails on a row without a text (a workplace's description, a profile's code)
        ' leaves the lists shown after it working.
        Izvrsi("INSERT INTO RADNA_MESTA VALUES (1, 'Busenje', NULL)")
        ' From here on, one workplace has a NULL description and every profile has a NULL code.
        Izvrsi("UPDATE GL_PROF SET SIFRA_GL_PROF = NULL")
        ' Each list with a NULL text is shown before the glass list, and the glass list must still
        ' show its row.
        For Each vrsta As RE In {RE.RE_RADNA_MESTA, RE.RE_PROFIL_RAM}
            Glavni().SelektujTreeNode(vrsta)
            Glavni().SelektujTreeNode(RE.RE_STAKLO)
            Dim grid As DataGridView = Glavni().DataGridView_elementi
            Assert.Equal(vrsta.ToString() & " Float 4", vrsta.ToString() & " " & If(grid.RowCount = 0, Nothing, CStr(grid.Rows(0).Cells(0).Value)))
        Next
    End Sub

    <Fact>
    Public Sub FindBoxSelectsAndNewChangeOpenTheDialogOfTheKind()
        NovaBaza(Elementi)
        Dim g As OpenPROmain2 = Glavni()
        ' The colours list holds Bela (1) and Crna (14).
        g.SelektujTreeNode(RE.RE_BOJA)
        ' The buttons on the element follow the grid's selection.
        Assert.True(g.btn_promeni.Enabled AndAlso g.btn_obrisi.Enabled)
        ' With no row selected, both Change and Delete turn off.
        g.DataGridView_elementi.ClearSelection()
        Assert.False(g.btn_promeni.Enabled OrElse g.btn_obrisi.Enabled)
        ' The find text selects the second row, Crna, as the id 14 that Change opens next shows.
        Kontrola(Of TextBox)(g, "xTextBox_value").Text = "RN"
        Assert.True(g.DataGridView_elementi.Rows(1).Selected AndAlso g.btn_promeni.Enabled)
        ' New opens the colour dialog with id -1; Change opens it with the selected colour's id.
        Assert.Equal(-1, Otvori(Of boje)(g.btn_novi).id_boje)
        Assert.Equal(14, Otvori(Of boje)(g.btn_promeni).id_boje)
        Dim dvoklik As Integer
        KadSeOtvori(Of boje)(Sub(f)
                                 dvoklik = f.id_boje
                                 f.Close()
                             End Sub)
        ' Pozovi calls the protected OnDoubleClick by name. A double click opens the same dialog
        ' as Change.
        Pozovi(g.DataGridView_elementi, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(14, dvoklik)
        Otvara(Of ramovi)(RE.RE_PROFIL_RAM, "btn_novi")
        Otvara(Of nova_vrsta_ok)(RE.RE_OKOVI_VRSTE, "btn_novi")
    End Sub

    <Fact>
    Public Sub ColourCopyAndContentOpenTheDialogsOfTheKind()
        NovaBaza(Elementi)
        ' The same button opens a different dialog for each node kind. For example, btn_boja gives
        ' cene_ojacanja on a frame profile and KlijentskeVrsteOkova on a fittings kind.
        Otvara(Of cene_ojacanja)(RE.RE_PROFIL_RAM, "btn_boja")
        Otvara(Of KlijentskeVrsteOkova)(RE.RE_OKOVI_VRSTE, "btn_boja")
        Otvara(Of kopiranje_grp_prof)(RE.RE_SERIJA_PROFILA, "btn_kopiranje")
        Otvara(Of kopiranje_grp_ok)(RE.RE_OKOVI_GRUPA, "btn_kopiranje")
        Otvara(Of dod_prof2)(RE.RE_DOD_PROF_PROFILA, "btn_kopiranje")
        Otvara(Of kopiranje_roletni)(RE.RE_KONSTRUKCIJA_ROLETNI, "btn_kopiranje")
        Otvara(Of Kopiranje_vrsta_ok)(RE.RE_OKOVI_VRSTE, "btn_kopiranje")
        Otvara(Of kopiranje_set_ok)(RE.RE_OTV_KIP, "btn_kopiranje")
        Otvara(Of RadnaMestaPridruzivanje)(RE.RE_RADNA_MESTA, "btn_sadrzaj")
        Otvara(Of PridruzivanjeKriterijumaGrupisanja)(RE.RE_KRITERIJUMI_GRUPISANJA, "btn_sadrzaj")
        Otvara(Of PridruzivanjeSirovina)(RE.RE_SIROVINA, "btn_sadrzaj")
        Otvara(Of DoradeRaster)(RE.RE_RASTER_CENA_ROL, "btn_sadrzaj")
        Otvara(Of Nezavisni_delovi)(RE.RE_OKOVI_VRSTE, "btn_sadrzaj")
    End Sub

    <Fact>
    Public Sub SeriesComboFollowsTheKindAndFeedsThePriceMenus()
        ' Adds series 20 with its own frame profile R80 beside series 1.
        NovaBaza(Elementi.Concat({"INSERT INTO GRP_PROF VALUES (20, 'Serija B')",
                                  "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF) VALUES (21, 20, 'Ram 80', 'R80', 1)"}).ToArray())
        Dim g As OpenPROmain2 = Glavni()
        g.SelektujTreeNode(RE.RE_PROFIL_RAM)
        Assert.True(g.cmb_grp_prof.Visible)
        ' One item for each of the two series.
        Assert.Equal(2, g.cmb_grp_prof.Items.Count)
        ' The combo's items are UredjeniPar pairs whose Drugi holds the series id.
        g.cmb_grp_prof.SelectedItem = g.cmb_grp_prof.Items.Cast(Of UredjeniPar).Single(Function(p) p.Drugi = 20)
        Assert.Equal("R80", g.DataGridView_elementi.Rows(0).Cells(0).Value)
        ' The price screens remember the series last chosen in them; a start remembers none.
        CType(Polje(Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca, "_osobine"), IDictionary).Clear()
        ' With nothing remembered, the price screen takes series 20, the one chosen in the main
        ' dialog.
        Assert.Equal(20, Polje(Otvori(Of cene_profila)(MainFrame.DefInstance._tb_cene_items_1), "id_grp_prof"))
        ' Another kind of the series keeps the series; fittings kinds list the fittings groups.
        g.SelektujTreeNode(RE.RE_GUMA)
        ' Rubber seals belong to a series too, so the combo keeps Serija B.
        Assert.Equal("Serija B", g.cmb_grp_prof.Text)
        g.SelektujTreeNode(RE.RE_OKOVI_VRSTE)
        ' For fittings kinds the same combo lists fittings groups instead, here Okovi X.
        Assert.Equal("Okovi X", g.cmb_grp_prof.Text)
        g.SelektujTreeNode(RE.RE_BOJA)
        ' Colours belong to no series, so the combo is hidden.
        Assert.False(g.cmb_grp_prof.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindowAndItsDatabase()
        NovaBaza()
        Dim mf As MainFrame = MainFrame.DefInstance
        ' Exit disposes the main window and leaves its connection at Nothing.
        mf._tb_program_items_7.PerformClick()
        Assert.True(mf.IsDisposed)
        Assert.Null(mf.conn)
    End Sub

    <Fact>
    Public Sub HelpShowsTheProgramAndTheManual()
        NovaBaza()
        Dim tekstovi() As String = Nothing
        ' The captions are copied inside the callback because Otvori closes the dialog right
        ' after.
        Otvori(Of frmAbout)(MainFrame.DefInstance._tb_pomoc_items_1,
                            Sub(f) tekstovi = {f.lbl_naziv.Text, f.lbl_verzija.Text, f.lbl_copyright.Text, f.lbl_kompanija.Text})
        Assert.Equal("SyteVel", tekstovi(0))
        ' Only the ending of the version label is fixed.
        Assert.EndsWith(" 1.0.0", tekstovi(1))
        Assert.Equal({"SyteVel", "SyteVel"}, tekstovi.Skip(2))
        ' The manual is started through the shell's "start", which is no program of its own.
        MainFrame.DefInstance._tb_pomoc_items_2.PerformClick()
        ' Starting the manual without its file shows this single message.
        Assert.Equal({"File not found in application path"}, Poruke)
    End Sub

    <Fact>
    Public Sub HistoryShowsWhatTheSessionDeletedAndIsDeleted()
        ' Message 229 gives the "Glass " prefix of the history line, and 826 gives the
        ' empty-history text.
        NovaBaza(Elementi.Concat({"INSERT INTO MESSAGES_DB VALUES (229, 'Glass ')", "INSERT INTO MESSAGES_DB VALUES (826, 'No history')"}).ToArray())
        ' A session is found by its start time, to the second: an earlier test's session must not share it.
        Threading.Thread.Sleep(1000)
        nestoJePromenjeno = False
        Glavni().SelektujTreeNode(RE.RE_STAKLO)
        ' Odgovor answers the delete question: Cancel keeps the glass row and OK deletes it.
        Odgovor = DialogResult.Cancel
        Klik(Glavni().btn_obrisi)
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM STAKLO"))
        Odgovor = DialogResult.OK
        Klik(Glavni().btn_obrisi)
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM STAKLO"))
        ' After the delete, the grid is refreshed to no rows.
        Assert.Equal(0, Glavni().DataGridView_elementi.RowCount)
        ' The newest session is shown, and Yes deletes the history.
        Dim sesija As Boolean, red() As String = Nothing
        ' Yes answers the question that the history's delete button asks.
        Odgovor = DialogResult.Yes
        Otvori(Of Istorija)(MainFrame.DefInstance._tb_program_items_4,
                            Sub(f)
                                ' The newest session is the last entry of the date combo.
                                sesija = f.cmb_datum.SelectedIndex = f.cmb_datum.Items.Count - 1
                                ' Each line becomes "kind|text", for example "BRISANJE |Glass
                                ' Float 4", built from message 229 and the deleted glass name.
                                red = f.lst_istorija.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(0).Text & "|" & i.SubItems(1).Text).ToArray()
                                f.btn_izbrisi.PerformClick()
                                f.btn_zatvori.PerformClick()
                            End Sub)
        Assert.True(sesija)
        Assert.Contains("BRISANJE |Glass Float 4", red)
        ' Deleting the history leaves history.dat in the start folder at zero bytes.
        Assert.Equal(0L, FileLen(Application.StartupPath & "\history.dat"))
        ' An empty history is only announced.
        Poruke.Clear()
        ' With the file empty, the menu item only shows message 826 and opens no window.
        Klik(MainFrame.DefInstance._tb_program_items_4)
        Assert.Equal({"No history"}, Poruke)
    End Sub

    <Fact>
    Public Sub StatusBarNamesTheLoggedUser()
        ' User id 7 is named ana; message 1523 supplies the label text "User".
        NovaBaza("INSERT INTO KORISNICI VALUES ('ana', 7)", "INSERT INTO MESSAGES_DB VALUES (1523, 'User')")
        Dim mf As MainFrame = MainFrame.DefInstance
        Try
            MainFrame.loggedUserID = 7
            ' Called by name through Pozovi, because the method cannot be reached directly from
            ' here.
            Pozovi(mf, "InicijalizacijaKorisnika")
            ' The name is followed by a space in the second label.
            Assert.Equal("User: |ana ", mf.ToolStripStatusLabel1.Text & "|" & mf.ToolStripStatusLabel2.Text)
            ' An unknown user keeps the label's width with spaces.
            MainFrame.loggedUserID = 8
            Pozovi(mf, "InicijalizacijaKorisnika")
            ' Ten spaces stand in for an unknown user's name.
            Assert.Equal("          ", mf.ToolStripStatusLabel2.Text)
        Finally
            ' loggedUserID is shared, so it goes back to -1 even when an assertion fails, keeping
            ' other tests from seeing user 7 or 8.
            MainFrame.loggedUserID = -1
        End Try
    End Sub
End Class
