''' <summary>
''' The fittings screens (groups, kinds, variants, parts, machining, client kinds, copies, sets and
''' the raster), opened from the main dialog's tree and buttons as the program opens them.
''' </summary>
Public Class OkoviTests

    ''' <summary>A fittings group 2 with its "Zavisni" kind 5, a kind 6 with an independent part 20 and a set 11.</summary>
    Private Shared ReadOnly Grupa() As String = {
        "INSERT INTO GRP_OK VALUES (2, 'Okovi X', 'OX')",
        "INSERT INTO VRSTE_OK VALUES (5, 'Zavisni', 0, 2, 0, '')",
        "INSERT INTO VRSTE_OK VALUES (6, 'Kip', 1, 2, 0, '')",
        "INSERT INTO POJED_DEL VALUES (20, 2, 'Kip', 'K20', 0, 0, 6, 0, '', '')",
        "INSERT INTO POJED_DEL VALUES (21, 2, 'Vijak', 'V21', 0, 0, 5, 0, '', '')",
        "INSERT INTO ZAV_NEZ_DEL VALUES (2, 20, 21, 4)",
        "INSERT INTO TIP_OK VALUES (11, 2, 'Set K', 'KIP')",
        "INSERT INTO SET_OK VALUES (11, 0, 20, 2, 6)",
        "INSERT INTO KLIJENTI VALUES (-1, 'Svi', '', '')",
        "INSERT INTO KLIJENTI VALUES (3, 'Firma', '', '')",
        "INSERT INTO MESSAGES_DB WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 1600) SELECT i, 'm' || i FROM n"}

    ''' <summary>Colours 1 and 14 of part 20, part 21 without colour, and a default variant 30 "Bijelo".</summary>
    Private Shared ReadOnly Boje() As String = Grupa.Concat({
        "INSERT INTO GRP_PROF VALUES (1, 'Serija A')",
        "INSERT INTO BOJE VALUES (1, 'Bela', 0)",
        "INSERT INTO BOJE VALUES (14, 'Crna', 0)",
        "INSERT INTO GRP_OK_BOJE VALUES (2, 1, 'B')",
        "INSERT INTO GRP_OK_BOJE VALUES (2, 14, 'C')",
        "INSERT INTO OKOVI_SIFRE VALUES (1, 2, 20, 1, 'K20B', 0, 0, '')",
        "INSERT INTO OKOVI_SIFRE VALUES (1, 2, 20, 14, 'K20C', 0, 0, '')",
        "INSERT INTO OKOVI_SIFRE VALUES (1, 2, 21, 0, 'V21', 0, 0, '')",
        "INSERT INTO IZVODJENJA_OK VALUES (30, 'Bijelo', 2, 1)",
        "INSERT INTO IZVODJENJA_OK_DETALJI VALUES (30, 2, 20, 1)",
        "INSERT INTO IZVODJENJA_OK_DETALJI VALUES (30, 2, 21, 0)"}).ToArray()

    ''' <summary>
    ''' The same lookup as in the main-window tests: each call reads the current default MainFrame.
    ''' </summary>
    Private Shared Function Glavni() As OpenPROmain2
        Return MainFrame.DefInstance.OpenPro
    End Function

    ''' <summary>
    ''' Node re of the main dialog's tree, its row named red selected, the button dugme clicked:
    ''' the dialog T it opens is worked by radi (questions answered Yes) and closed.
    ''' </summary>
    Private Shared Sub Radi(Of T As Form)(ByVal re As RE, ByVal red As String, ByVal dugme As Button, ByVal radi As Action(Of T))
        ' Selecting the node fills the grid. Each row is then selected or deselected by comparing
        ' its first cell with red, so a red matching no row leaves nothing selected, as the
        ' new-element calls need.
        Glavni().SelektujTreeNode(re)
        For Each r As DataGridViewRow In Glavni().DataGridView_elementi.Rows
            r.Selected = CStr(r.Cells(0).Value) = red
        Next
        Dim otvoren As Boolean = False
        Dim greska As Exception = Nothing
        ' Every question the dialog asks while it is open is answered Yes.
        Odgovor = DialogResult.Yes
        ' Whatever radi throws is caught inside the callback, so the dialog is still closed and
        ' the click can return.
        KadSeOtvori(Of T)(Sub(f)
                              otvoren = True
                              Try
                                  radi(f)
                              Catch ex As Exception
                                  greska = ex
                              End Try
                              If f.Visible Then f.Close()
                          End Sub)
        ' The dialog opens during this click, and the callback above runs while it does.
        dugme.PerformClick()
        Assert.True(otvoren, GetType(T).Name)
        ' Rethrown here, outside the dialog's callback, so the test fails with the original
        ' exception kept as the inner one.
        If greska IsNot Nothing Then Throw New Exception(greska.Message, greska)
    End Sub

    ''' <summary>The messages shown since the last call were these, in order (each text is "m" and its id).</summary>
    Private Shared Sub Poruke_(ParamArray id() As Integer)
        ' Each id becomes "m" and its id, matching the rows "m1" to "m1600" that Grupa puts into
        ' MESSAGES_DB. Clearing afterwards makes the next call check only newer messages.
        Assert.Equal(id.Select(Function(i) "m" & i), Poruke)
        Poruke.Clear()
    End Sub

    <Fact>
    Public Sub NewGroupAndRename()
        NovaBaza(Grupa)
        ' The first Enter has no name and the second saves "Nova"; messages 559 and 560, checked
        ' next, come from this dialog in that order.
        Radi(Of nova_grp_ok)(RE.RE_OKOVI_GRUPA, Nothing, Glavni().btn_novi, Sub(f)
                                                                          f.btn_unesi.PerformClick()
                                                                          f.txt_naziv.Text = "Nova"
                                                                          f.btn_unesi.PerformClick()
                                                                      End Sub)
        Poruke_(559, 560)
        ' The new group takes id 3, one above group 2.
        Assert.Equal("Nova", Vrednost("SELECT NAZIV_GRP_OK FROM GRP_OK WHERE ID_GRP_OK = 3"))
        ' Creating a group also creates a "Zavisni" kind for it. That kind takes id 7, above kinds
        ' 5 and 6 of group 2, so kind ids do not restart per group.
        Assert.Equal("Zavisni", Vrednost("SELECT NAZIV_VRSTE_OK FROM VRSTE_OK WHERE ID_VRSTE_OK = 7 AND ID_GRP_OK = 3"))
        ' The new group also gets a colour row for colour 0.
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM GRP_OK_BOJE WHERE ID_GRP_OK = 3 AND ID_BOJE = 0"))
        ' The main dialog's working fittings group becomes the new group.
        Assert.Equal(3, Glavni().id_radne_grp_ok)
        Radi(Of nova_grp_ok)(RE.RE_OKOVI_GRUPA, "Okovi X", Glavni().btn_promeni, Sub(f)
                                                                            Assert.Equal("Okovi X", f.txt_naziv.Text)
                                                                            ' A code containing an apostrophe must be stored
                                                                            ' exactly as typed.
                                                                            f.txt_sifra.Text = "O'Y"
                                                                            f.btn_unesi.PerformClick()
                                                                        End Sub)
        Assert.Equal("O'Y", Vrednost("SELECT SIFRA_GRP_OK FROM GRP_OK WHERE ID_GRP_OK = 2"))
        ' The connection recorded no errors during the whole test.
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub NewKindAndChange()
        NovaBaza(Grupa)
        ' Three Enters in turn: one without a name, one with the unbalanced formula "(VM - 25",
        ' and one with a valid formula and the VM height option. They give messages 572, 590 and
        ' 573.
        Radi(Of nova_vrsta_ok)(RE.RE_OKOVI_VRSTE, Nothing, Glavni().btn_novi, Sub(f)
                                                                            f.btn_unesi.PerformClick()
                                                                            f.txt_naziv.Text = "Ručica"
                                                                            f.txtFormula.Text = "(VM - 25"
                                                                            f.btn_unesi.PerformClick()
                                                                            f.txtFormula.Text = "VM - 500"
                                                                            f.rd_visina_VM.Checked = True
                                                                            f.btn_unesi.PerformClick()
                                                                        End Sub)
        Poruke_(572, 590, 573)
        ' The VM height option stores PROMENA_VELICINE 3. The kind lands in working group 2 with
        ' its formula as the condition.
        Assert.Equal("Ručica|3|2|VM - 500", Vrednost("SELECT NAZIV_VRSTE_OK || '|' || PROMENA_VELICINE || '|' || ID_GRP_OK || '|' || USLOV_POJAVLJIVANJA FROM VRSTE_OK WHERE ID_VRSTE_OK = 7"))
        ' The new kind also gets a client row for client 3 pointing at itself. Client -1 gets no
        ' such row.
        Assert.Equal("3|7", Vrednost("SELECT GROUP_CONCAT(ID_KLIJENTA || '|' || ID_VRSTE_OK_KLIJENT) FROM VRSTE_OK_KLIJENTI WHERE ID_VRSTE_OK_DEFAULT = 7"))
        Radi(Of nova_vrsta_ok)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_promeni, Sub(f)
                                                                              Assert.Equal("Kip", f.txt_naziv.Text)
                                                                              ' Kind 6 was inserted with PROMENA_VELICINE 1, which
                                                                              ' shows as the plain height option.
                                                                              Assert.True(f.rd_visina.Checked)
                                                                              f.txt_naziv.Text = "Kip 2"
                                                                              f.rd_sirina_VM.Checked = True
                                                                              f.btn_unesi.PerformClick()
                                                                          End Sub)
        ' The VM width option stores 2.
        Assert.Equal("Kip 2|2", Vrednost("SELECT NAZIV_VRSTE_OK || '|' || PROMENA_VELICINE FROM VRSTE_OK WHERE ID_VRSTE_OK = 6"))
        ' Renaming kind 6 renames its independent part 20 as well.
        Assert.Equal("Kip 2", Vrednost("SELECT NAZIV_DELA FROM POJED_DEL WHERE ID_POJED_DEL = 20"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub CopyGroupKindAndSet()
        NovaBaza(Grupa)
        ' The first copy has no new name and is refused; the second, named "Kopija", is saved.
        Radi(Of kopiranje_grp_ok)(RE.RE_OKOVI_GRUPA, "Okovi X", Glavni().btn_kopiranje, Sub(f)
                                                                                   Assert.Equal("Okovi X", f.txt_orig_serija.Text)
                                                                                   f.btn_kopiranje.PerformClick()
                                                                                   f.txt_naziv.Text = "Kopija"
                                                                                   f.btn_kopiranje.PerformClick()
                                                                               End Sub)
        ' The copy becomes group 3 and keeps the original code OX.
        Assert.Equal("Kopija|OX", Vrednost("SELECT NAZIV_GRP_OK || '|' || SIFRA_GRP_OK FROM GRP_OK WHERE ID_GRP_OK = 3"))
        ' The kinds are copied under new ids: Zavisni 5 becomes 7 and Kip 6 becomes 8, as the part
        ' rows below show.
        Assert.Equal("7,8", Vrednost("SELECT GROUP_CONCAT(ID_VRSTE_OK) FROM VRSTE_OK WHERE ID_GRP_OK = 3"))
        ' The parts keep their ids 20 and 21 in the new group but point at the copied kinds.
        Assert.Equal("20|8,21|7", Vrednost("SELECT GROUP_CONCAT(ID_POJED_DEL || '|' || ID_VRSTE_OK) FROM POJED_DEL WHERE ID_GRP_OK = 3"))
        ' The set is copied as type 12 on kind 8.
        Assert.Equal("12|8", Vrednost("SELECT ID_TIP_OK || '|' || ID_VRSTE_OK FROM SET_OK WHERE ID_GRP_OK = 3"))
        ' The copied dependency keeps its quantity of 4.
        Assert.Equal(4L, Vrednost("SELECT KOMADA FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = 3"))
        ' The kind copy acts on the working group, which is set back to 2, the group holding Kip.
        Glavni().id_radne_grp_ok = 2
        Radi(Of Kopiranje_vrsta_ok)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_kopiranje, Sub(f)
                                                                                     ' The kinds list of the copy dialog holds one kind.
                                                                                     Assert.Equal(1, f.lst_vrste_okova.Items.Count)
                                                                                     f.txt_naziv.Text = "Kip B"
                                                                                     f.btn_kopiranje.PerformClick()
                                                                                 End Sub)
        ' The copied kind takes id 9 and keeps kind 6's PROMENA_VELICINE of 1 in group 2.
        Assert.Equal("Kip B|1|2", Vrednost("SELECT NAZIV_VRSTE_OK || '|' || PROMENA_VELICINE || '|' || ID_GRP_OK FROM VRSTE_OK WHERE ID_VRSTE_OK = 9"))
        ' The copy gets a new independent part 22 named after it.
        Assert.Equal("22|Kip B", Vrednost("SELECT ID_POJED_DEL || '|' || NAZIV_DELA FROM POJED_DEL WHERE ID_VRSTE_OK = 9"))
        ' Part 21's dependency, with 4 pieces, is repeated for the new part.
        Assert.Equal("22|21|4", Vrednost("SELECT ID_NEZ_DELA || '|' || ID_ZAV_DELA || '|' || KOMADA FROM ZAV_NEZ_DEL WHERE ID_GRP_OK = 2 AND ID_NEZ_DELA = 22"))
        ' The existing name "Set K" is refused first; "Set L" is then saved as type 13 with the
        ' same symbol.
        Radi(Of kopiranje_set_ok)(RE.RE_OTV_KIP, "Set K", Glavni().btn_kopiranje, Sub(f)
                                                                               f.txt_naziv.Text = "Set K"
                                                                               f.btn_kopiranje.PerformClick()
                                                                               f.txt_naziv.Text = "Set L"
                                                                               f.btn_kopiranje.PerformClick()
                                                                           End Sub)
        Assert.Equal("Set L|KIP|2", Vrednost("SELECT NAZIV_TIP || '|' || ID_SIMBOL || '|' || ID_GRP_OK FROM TIP_OK WHERE ID_TIP_OK = 13"))
        ' The new set's row uses the same part 20 and kind 6 as set 11.
        Assert.Equal("20|6", Vrednost("SELECT ID_NEZ_DELA || '|' || ID_VRSTE_OK FROM SET_OK WHERE ID_TIP_OK = 13"))
        ' All messages of the three copy dialogs, in the order they were shown.
        Poruke_(446, 447, 458, 505, 1422)
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub NewSetAndChange()
        NovaBaza(Grupa)
        ' On the O(L) opening node, a new set's symbol comes from the node, so its combo is
        ' disabled. The nameless Enter gives message 256.
        Radi(Of Setovi_okova)(RE.RE_OTV_OL, Nothing, Glavni().btn_novi, Sub(f)
                                                                      Assert.False(f.cmb_simbol.Enabled)
                                                                      f.btn_unesi.PerformClick()
                                                                      f.txt_naziv.Text = "Set O"
                                                                      f.btn_unesi.PerformClick()
                                                                  End Sub)
        Poruke_(256)
        ' The set takes type 12 and the node's symbol O(L).
        Assert.Equal("Set O|O(L)|2", Vrednost("SELECT NAZIV_TIP || '|' || ID_SIMBOL || '|' || ID_GRP_OK FROM TIP_OK WHERE ID_TIP_OK = 12"))
        ' The sets node only groups the opening nodes: a set is changed from its opening's node.
        Radi(Of Setovi_okova)(RE.RE_OTV_KIP, "Set K", Glavni().btn_promeni, Sub(f)
                                                                          ' The changed set shows its stored symbol KIP.
                                                                          Assert.Equal("KIP", f.cmb_simbol.Text)
                                                                          f.txt_naziv.Text = "Set K'"
                                                                          f.btn_unesi.PerformClick()
                                                                      End Sub)
        Assert.Equal("Set K'|KIP", Vrednost("SELECT NAZIV_TIP || '|' || ID_SIMBOL FROM TIP_OK WHERE ID_TIP_OK = 11"))
    End Sub

    <Fact>
    Public Sub VariantsNewChangeDelete()
        NovaBaza(Boje)
        ' This creates variant 31 "Crno" with part 20 in Crna. It then marks 31 as default and
        ' sets the chosen colour Bela on all parts, then opens it again and cancels. A new variant
        ' then leaves the colour combo empty because no part is selected.
        Radi(Of izvodjenja_okova)(RE.RE_OKOVI_IZVODJENJA, Nothing, Glavni().btn_novi, Sub(f)
                                                                                     f.btn_novi.PerformClick()
                                                                                     f.btn_unesi.PerformClick()
                                                                                     f.lst_izvodjenje.Items(0).Selected = True
                                                                                     Pozovi(f.lst_izvodjenje, "OnClick", EventArgs.Empty)
                                                                                     f.cmb_boje.SelectedIndex = f.cmb_boje.FindStringExact("Crna")
                                                                                     f.btn_unesi.PerformClick()
                                                                                     f.txt_naziv.Text = "Crno"
                                                                                     f.btn_unesi.PerformClick()
                                                                                     f.lst_izvodjenja.SelectedIndex = 1
                                                                                     f.btn_promeni.PerformClick()
                                                                                     f.XCheckBox_podrazumevano.Checked = True
                                                                                     f.lst_izvodjenje.Items(0).Selected = True
                                                                                     Pozovi(f.lst_izvodjenje, "OnClick", EventArgs.Empty)
                                                                                     f.cmb_boje.SelectedIndex = f.cmb_boje.FindStringExact("Bela")
                                                                                     f.btn_sve_isto.PerformClick()
                                                                                     f.btn_unesi.PerformClick()
                                                                                     f.lst_izvodjenja.SelectedIndex = 1
                                                                                     f.btn_promeni.PerformClick()
                                                                                     f.lst_izvodjenje.Items(0).Selected = True
                                                                                     Pozovi(f.lst_izvodjenje, "OnClick", EventArgs.Empty)
                                                                                     f.btn_odustani.PerformClick()
                                                                                     f.btn_novi.PerformClick()
                                                                                     Assert.Empty(f.cmb_boje.Items)
                                                                                 End Sub)
        Poruke_(419, 420, 421, 418, 422)
        ' Marking Crno as default clears Bijelo's flag, so the group keeps a single default.
        Assert.Equal("30|Bijelo|0,31|Crno|1", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA || '|' || NAZIV_IZVODJENJA || '|' || PODRAZUMEVANO) FROM IZVODJENJA_OK WHERE ID_GRP_OK = 2"))
        ' After "all the same" with Bela, part 20 holds colour 1. Part 21 has only a colour-0
        ' code, so it keeps 0.
        Assert.Equal("20|1,21|0", Vrednost("SELECT GROUP_CONCAT(ID_POJED_DEL || '|' || ID_BOJE) FROM (SELECT * FROM IZVODJENJA_OK_DETALJI WHERE ID_IZVODJENJA = 31 ORDER BY ID_POJED_DEL)"))
        Radi(Of izvodjenja_okova)(RE.RE_OKOVI_IZVODJENJA, "Crno", Glavni().btn_promeni, Sub(f)
                                                                                         ' The list's text shows the chosen variant in square
                                                                                         ' brackets.
                                                                                         Assert.Equal("[ Crno ]", f.lst_izvodjenja.Text)
                                                                                         f.btn_obrisi.PerformClick()
                                                                                     End Sub)
        Poruke_(107)
        ' Deleting 31 leaves only 30, and 30 is the default again.
        Assert.Equal("30|1", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA || '|' || PODRAZUMEVANO) FROM IZVODJENJA_OK"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub DependentPartsNewChangeDelete()
        NovaBaza(Boje)
        ' A nameless Enter comes first, then a height range from 900 down to 500 that is refused.
        ' Then 500 to 900 is saved with colour Crna, and the codes dialog that Enter opens is
        ' closed at once. Messages 820, 850 and 821 come in that order.
        Radi(Of Zavisni_delovi)(RE.RE_OKOVI_POJED_DEO, Nothing, Glavni().btn_novi, Sub(f)
                                                                                  f.btn_unesi.PerformClick()
                                                                                  f.txt_naziv.Text = "Šraf"
                                                                                  f.txt_sifra.Text = "S1"
                                                                                  f.rd_pog_meh.Checked = True
                                                                                  f.txt_od.Text = "900"
                                                                                  f.txt_do.Text = "500"
                                                                                  f.btn_unesi.PerformClick()
                                                                                  f.txt_od.Text = "500"
                                                                                  f.txt_do.Text = "900"
                                                                                  f.chk_ima_boju.Checked = True
                                                                                  f.lst_boje.SetSelected(f.lst_boje.FindStringExact("Crna"), True)
                                                                                  ' Registered before the Enter that opens the codes
                                                                                  ' dialog.
                                                                                  KadSeOtvori(Of delovi_profili_sifre)(Sub(d) d.Close())
                                                                                  f.btn_unesi.PerformClick()
                                                                                  f.btn_zatvori.PerformClick()
                                                                              End Sub)
        Poruke_(820, 850, 821)
        ' The part takes id 22 in group 2 and goes into the Zavisni kind 5.
        Assert.Equal("Šraf|S1|5", Vrednost("SELECT NAZIV_DELA || '|' || SIFRA_DELA || '|' || ID_VRSTE_OK FROM POJED_DEL WHERE ID_POJED_DEL = 22 AND ID_GRP_OK = 2"))
        ' The heights are stored as real numbers, smallest first.
        Assert.Equal("500.0|900.0", Vrednost("SELECT MIN_VISINA || '|' || MAX_VISINA FROM POG_MEH WHERE ID_POJED_DEL = 22"))
        ' There is one code row for each chosen colour, in series 1, carrying the part's code.
        Assert.Equal("1|14|S1", Vrednost("SELECT GROUP_CONCAT(ID_GRP_PROF || '|' || ID_BOJE || '|' || SIFRA_DELA) FROM OKOVI_SIFRE WHERE ID_POJED_DEL = 22"))
        Radi(Of Zavisni_delovi)(RE.RE_OKOVI_POJED_DEO, "S1", Glavni().btn_promeni, Sub(f)
                                                                                  Assert.Equal("Šraf", f.txt_naziv.Text)
                                                                                  ' The find box's refilter at Load leaves the list without a selection: the part is clicked.
                                                                                  f.lst_zav_del.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "S1").Selected = True
                                                                                  ' The part switches to a handle with drawing type 2
                                                                                  ' and no colour.
                                                                                  f.rd_rucica.Checked = True
                                                                                  f.cmb_crtanje_rucice.SelectedIndex = 2
                                                                                  f.chk_nema_boju.Checked = True
                                                                                  KadSeOtvori(Of delovi_profili_sifre)(Sub(d) d.Close())
                                                                                  f.btn_unesi.PerformClick()
                                                                                  f.lst_zav_del.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "V21").Selected = True
                                                                                  f.btn_brisanje_dela.PerformClick()
                                                                              End Sub)
        Poruke_(818)
        ' The handle row holds type 2, and the POG_MEH rows are gone, so the part no longer keeps
        ' its earlier height range.
        Assert.Equal("2|0", Vrednost("SELECT TIP_RUCICE || '|' || (SELECT COUNT(*) FROM POG_MEH) FROM RUCICE WHERE ID_POJED_DEL = 22"))
        ' Without colour, a single code row with colour 0 remains.
        Assert.Equal("0", Vrednost("SELECT GROUP_CONCAT(ID_BOJE) FROM OKOVI_SIFRE WHERE ID_POJED_DEL = 22"))
        ' Default variant 30 holds part 22 with colour 0.
        Assert.Equal("30|0", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA || '|' || ID_BOJE) FROM IZVODJENJA_OK_DETALJI WHERE ID_POJED_DEL = 22"))
        ' Deleting V21 removes both the part and its dependency row.
        Assert.Equal(0L, Vrednost("SELECT (SELECT COUNT(*) FROM POJED_DEL WHERE ID_POJED_DEL = 21) + (SELECT COUNT(*) FROM ZAV_NEZ_DEL)"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub IndependentPartsRasterAssignDeleteAndMachining()
        ' Dependent part 19 lists first; the list is then sorted by id downwards, so part 21 shows on top.
        NovaBaza(Grupa.Concat({"INSERT INTO POJED_DEL VALUES (19, 2, 'Zica', 'A19', 0, 0, 5, 0, '', '')",
                               "INSERT INTO OBRADE VALUES (40, 'Bušenje', 'B', 0)",
                               "INSERT INTO FORMULE_OBRADA VALUES (40, 1, 'VM / 2')",
                               "INSERT INTO FORMULE_OBRADA VALUES (40, 2, 'SM / 2')"}).ToArray())
        ' New part 22 gets attached dependency 21 with one piece. Part 20 is then deleted; message
        ' 1059 comes from this run.
        Radi(Of Nezavisni_delovi)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_sadrzaj, Sub(f)
                                                                                    f.btn_novi_deo.PerformClick()
                                                                                    ' Row 1 holds the new part 22, as the dependency
                                                                                    ' saved below shows.
                                                                                    f.DataGridView_nez_delovi.CurrentCell = f.DataGridView_nez_delovi(0, 1)
                                                                                    ' Two header clicks sort the list by id, then the
                                                                                    ' other way; per the comment above, item 0 is then
                                                                                    ' part 21.
                                                                                    Pozovi(f.lst_zav_delovi, "OnColumnClick", New ColumnClickEventArgs(0))
                                                                                    Pozovi(f.lst_zav_delovi, "OnColumnClick", New ColumnClickEventArgs(0))
                                                                                    f.lst_zav_delovi.Items(0).Selected = True
                                                                                    f.btn_nadesno.PerformClick()
                                                                                    f.DataGridView_nez_delovi.CurrentCell = f.DataGridView_nez_delovi(0, 0)
                                                                                    ' Row 0 is part 20. Deleting it also removes its set
                                                                                    ' row, as the assertion after the dialog checks.
                                                                                    f.btn_brisanje_dela.PerformClick()
                                                                                    f.btn_zatvori.PerformClick()
                                                                                End Sub)
        Poruke_(1059)
        ' A new part starts with price 1.0, discount group 1, the screen's kind 6 and
        ' VEZAN_ZA_GRP_PROF -1.
        Assert.Equal("22|Kip|1.0|1|6|-1", Vrednost("SELECT GROUP_CONCAT(ID_POJED_DEL || '|' || NAZIV_DELA || '|' || CENA_DELA || '|' || RABATNA_GRUPA || '|' || ID_VRSTE_OK || '|' || VEZAN_ZA_GRP_PROF) FROM POJED_DEL WHERE ID_VRSTE_OK = 6"))
        Assert.Equal("22|21|1", Vrednost("SELECT GROUP_CONCAT(ID_NEZ_DELA || '|' || ID_ZAV_DELA || '|' || KOMADA) FROM ZAV_NEZ_DEL"))
        ' The new part joins set 11 with dimension 1.0.
        Assert.Equal("11|1.0|6", Vrednost("SELECT ID_TIP_OK || '|' || DIMENZIJA || '|' || ID_VRSTE_OK FROM SET_OK WHERE ID_NEZ_DELA = 22"))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM SET_OK WHERE ID_NEZ_DELA = 20"))
        Dim pridruzene As Integer
        Radi(Of Nezavisni_delovi)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_sadrzaj, Sub(f)
                                                                                    f.DataGridView_nez_delovi.CurrentCell = f.DataGridView_nez_delovi(0, 0)
                                                                                    ' The count is read between the moves: both formulas
                                                                                    ' of machining 40 are attached. Moving one back
                                                                                    ' still leaves machining 40 joined to part 22 in
                                                                                    ' group 2, as the single OKOVI_OBRADE row shows.
                                                                                    KadSeOtvori(Of okovi_obrade)(Sub(o)
                                                                                                                     o.btn_nadesnoF.PerformClick()
                                                                                                                     o.btn_nadesnoF.PerformClick()
                                                                                                                     pridruzene = o.lst_pridruzene_formule.Items.Count
                                                                                                                     o.btn_nalevoF.PerformClick()
                                                                                                                     o.btn_zatvori.PerformClick()
                                                                                                                 End Sub)
                                                                                    f.btn_obrade.PerformClick()
                                                                                    f.ButtonCancel.PerformClick()
                                                                                End Sub)
        Assert.Equal(2, pridruzene)
        Assert.Equal("2|22|40", Vrednost("SELECT GROUP_CONCAT(ID_GRP_OK || '|' || ID_NEZ_DELA || '|' || ID_OBRADE) FROM OKOVI_OBRADE"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub FirstIndependentPartOfAnEmptyGroupGetsId1()
        ' Keeps the group, kinds, set type and clients but drops every part, dependency and set
        ' row. "_DEL VALUES" matches both POJED_DEL and ZAV_NEZ_DEL.
        NovaBaza(Grupa.Where(Function(s) Not s.Contains("_DEL VALUES") AndAlso Not s.Contains("SET_OK")).ToArray())
        Radi(Of Nezavisni_delovi)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_sadrzaj, Sub(f)
                                                                                    f.btn_novi_deo.PerformClick()
                                                                                    f.btn_zatvori.PerformClick()
                                                                                End Sub)
        ' A second opening only closes the screen and adds no part.
        Radi(Of Nezavisni_delovi)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_sadrzaj, Sub(f) f.btn_zatvori.PerformClick())
        ' Each of the two openings accounts for one message 1059.
        Poruke_(1059, 1059)
        ' The first part of a group with no parts takes id 1, and it stays the only one.
        Assert.Equal("1", Vrednost("SELECT GROUP_CONCAT(ID_POJED_DEL) FROM POJED_DEL WHERE ID_GRP_OK = 2"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub MachiningFormulaCheckTakesOneExpressionALine()
        ' Each line must be a complete expression in VM and SM; a trailing operator or an empty
        ' text fails.
        Assert.True(ProveraFormuleObradeOkova("VM / 2 - 12" & vbCrLf & "(SM - 30) * 2"))
        Assert.False(ProveraFormuleObradeOkova("VM / 2 -"))
        Assert.False(ProveraFormuleObradeOkova(""))
    End Sub

    <Fact>
    Public Sub ClientKindsAssignChangeAndRelease()
        ' Client 3 starts mapped from kind 6 to kind 6 in group 2.
        NovaBaza(Grupa.Concat({"INSERT INTO VRSTE_OK_KLIJENTI VALUES (3, 6, 2, 6)"}).ToArray())
        Dim naziv As String = Nothing
        ' Assigning the first available kind creates client kind 7, a flagged copy of Kip.
        ' Changing it opens the kind dialog with its name locked, and that dialog is cancelled.
        Radi(Of KlijentskeVrsteOkova)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_boja, Sub(f)
                                                                                     f.ListBox_dostupne_vrste.SelectedIndex = 0
                                                                                     f.btn_pridruzi.PerformClick()
                                                                                     f.ListBox_pridruzene_vrste.SelectedIndex = 0
                                                                                     KadSeOtvori(Of nova_vrsta_ok)(Sub(v)
                                                                                                                      naziv = v.txt_naziv.Text & v.txt_naziv.Enabled
                                                                                                                      v.btn_odustani.PerformClick()
                                                                                                                  End Sub)
                                                                                     f.XButton_promena.PerformClick()
                                                                                 End Sub)
        ' The name text followed by the name box's Enabled value.
        Assert.Equal("KipFalse", naziv)
        Assert.Equal("Kip|1|2", Vrednost("SELECT NAZIV_VRSTE_OK || '|' || KLIJENTSKA_VRSTA_OK || '|' || ID_GRP_OK FROM VRSTE_OK WHERE ID_VRSTE_OK = 7"))
        ' The client kind gets its own independent part 22, named Kip.
        Assert.Equal("22|7", Vrednost("SELECT ID_POJED_DEL || '|' || ID_VRSTE_OK FROM POJED_DEL WHERE NAZIV_DELA = 'Kip' AND ID_POJED_DEL <> 20"))
        ' Part 22 receives a copy of part 20's dependency on part 21 with 4 pieces.
        Assert.Equal("20|21|4,22|21|4", Vrednost("SELECT GROUP_CONCAT(ID_NEZ_DELA || '|' || ID_ZAV_DELA || '|' || KOMADA) FROM ZAV_NEZ_DEL"))
        ' Client 3 now maps to the client kind 7.
        Assert.Equal(7L, Vrednost("SELECT ID_VRSTE_OK_KLIJENT FROM VRSTE_OK_KLIJENTI WHERE ID_KLIJENTA = 3"))
        ' Releasing the assigned kind and confirming puts client 3 back on kind 6. It also deletes
        ' kind 7 and the dependency of its part.
        Radi(Of KlijentskeVrsteOkova)(RE.RE_OKOVI_VRSTE, "Kip", Glavni().btn_boja, Sub(f)
                                                                                     f.ListBox_pridruzene_vrste.SelectedIndex = 0
                                                                                     f.btn_razdruzi.PerformClick()
                                                                                     f.XButtonOK.PerformClick()
                                                                                 End Sub)
        Assert.Equal("6|0", Vrednost("SELECT ID_VRSTE_OK_KLIJENT || '|' || (SELECT COUNT(*) FROM VRSTE_OK WHERE ID_VRSTE_OK = 7) FROM VRSTE_OK_KLIJENTI WHERE ID_KLIJENTA = 3"))
        Assert.Equal("20|21|4", Vrednost("SELECT GROUP_CONCAT(ID_NEZ_DELA || '|' || ID_ZAV_DELA || '|' || KOMADA) FROM ZAV_NEZ_DEL"))
        ' The whole assign, change and release showed no message.
        Assert.Empty(Poruke)
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub

    <Fact>
    Public Sub NewRasterWithAPriceEditedInTheGrid()
        NovaBaza(Grupa)
        ' A logged user is set only for the raster dialog and put back to -1 after it.
        MainFrame.loggedUserID = 1
        Dim tip As String = Nothing
        ' OK before any raster, creating without sizes and the width "abc" each leave a message.
        ' Widths 500 to 700 in steps of 100 and a height of 800 then build a grid of three prices.
        Radi(Of RasterOkova)(RE.RE_RASTER_OKOVA, Nothing, Glavni().btn_novi, Sub(f)
                                                                                f.ButtonOK.PerformClick()
                                                                                f.Button_kreiraj_raster.PerformClick()
                                                                                f.Radio_sir_pojed.Checked = True
                                                                                f.TextBox_sir_donja.Text = "abc"
                                                                                f.Button_sir_unesi.PerformClick()
                                                                                f.Radio_sir_inteval.Checked = True
                                                                                f.TextBox_sir_donja.Text = "500"
                                                                                f.TextBox_sir_korak.Text = "100"
                                                                                f.TextBox_sir_gornja.Text = "700"
                                                                                f.Button_sir_unesi.PerformClick()
                                                                                f.Radio_vis_pojed.Checked = True
                                                                                f.TextBox_vis_donja.Text = "800"
                                                                                f.Button_vis_unesi.PerformClick()
                                                                                f.ComboBox_tip_ok.SelectedIndex = 0
                                                                                tip = f.ComboBox_tip_ok.Text
                                                                                f.Button_kreiraj_raster.PerformClick()
                                                                                ' Focusing cell (1, 2) opens its editor, the grid's
                                                                                ' first control. Moving focus to another cell
                                                                                ' commits 12.5 for width 600, since column 1 is
                                                                                ' width 500.
                                                                                f.grid_cene.SetFocusCell(New SourceGrid2.Position(1, 2), True)
                                                                                f.grid_cene.Controls(0).Text = "12.5"
                                                                                f.grid_cene.SetFocusCell(New SourceGrid2.Position(1, 1), True)
                                                                                f.ButtonOK.PerformClick()
                                                                            End Sub)
        MainFrame.loggedUserID = -1
        Assert.Equal("Set K", tip)
        ' The five messages of the walk above, in order; 1258 is shown on a successful OK, as each
        ' later save shows again.
        Poruke_(1351, 1264, 1259, 1524, 1258)
        ' The raster is named from the group and the set: "Okovi X - Set K".
        Assert.Equal("1|2|11|Okovi X - Set K", Vrednost("SELECT ID_RASTERA || '|' || ID_GRP_OK || '|' || ID_TIP_OK || '|' || NAZIV FROM RASTER_OKOVA"))
        ' There is one row per width and height, coded "name WxH", with price 0.0 unless edited.
        ' Only 600x800 carries 12.5.
        Assert.Equal("500.0x800.0=0.0|Okovi X - Set K 500x800,600.0x800.0=12.5|Okovi X - Set K 600x800,700.0x800.0=0.0|Okovi X - Set K 700x800", Vrednost("SELECT GROUP_CONCAT(FALCNA_SIRINA || 'x' || FALCNA_VISINA || '=' || CENA || '|' || SIFRA) FROM RASTER_OKOVA_DETALJ WHERE ID_RASTERA = 1"))
        ' A price typed just before switching to the codes view is saved as a price.
        Radi(Of RasterOkova)(RE.RE_RASTER_OKOVA, "Okovi X - Set K", Glavni().btn_promeni, Sub(f)
                                                                                          f.grid_cene.SetFocusCell(New SourceGrid2.Position(1, 1), True)
                                                                                          f.grid_cene.Controls(0).Text = "3"
                                                                                          ' Switching to the codes view commits the open price
                                                                                          ' edit before OK.
                                                                                          f.RadioButton_sifre.Checked = True
                                                                                          f.ButtonOK.PerformClick()
                                                                                      End Sub)
        Poruke_(1258)
        Assert.Equal("3.0|Okovi X - Set K 500x800", Vrednost("SELECT CENA || '|' || SIFRA FROM RASTER_OKOVA_DETALJ WHERE FALCNA_SIRINA = 500"))
        ' A width added after the grid was built needs the grid built again before saving.
        Radi(Of RasterOkova)(RE.RE_RASTER_OKOVA, "Okovi X - Set K", Glavni().btn_promeni, Sub(f)
                                                                                          f.Radio_sir_pojed.Checked = True
                                                                                          f.TextBox_sir_donja.Text = "800"
                                                                                          f.Button_sir_unesi.PerformClick()
                                                                                          f.ButtonOK.PerformClick()
                                                                                      End Sub)
        ' Only message 1351 is shown, and the three detail rows stay as they were.
        Poruke_(1351)
        Assert.Equal(3L, Vrednost("SELECT COUNT(*) FROM RASTER_OKOVA_DETALJ"))
        Assert.Empty(MainFrame.DefInstance.conn.Errors)
    End Sub
End Class
