''' <summary>
''' Glazing bars, additional profiles, gaskets, deleting reinforcements and profiles, material kinds,
''' raw materials of profiles and the codes of a fittings part per series and colour.
''' </summary>
Public Class ProfiliOstaloTests

    ''' <summary>
    ''' A series 1 with colours Bela (1) and Crna (2), "no colour" 0 and every message (its text
    ''' "m" and its id).
    ''' </summary>
    Private Shared Sub Baza(ParamArray naredbe() As String)
        ' Runs before the test's own statements, so those can add rows that point at series 1 and
        ' colours 0 to 2. Only Bela and Crna are linked to the series, not Nema. The recursive
        ' query fills MESSAGES_DB with ids 1 to 1600, each with the text "m" followed by its id,
        ' so a recorded message box text maps straight back to its id.
        NovaBaza({"INSERT INTO GRP_PROF VALUES (1, 'Serija')",
                  "INSERT INTO BOJE VALUES (0, 'Nema', 0), (1, 'Bela', 0), (2, 'Crna', 0)",
                  "INSERT INTO GRP_PROF_BOJE (ID_GRP_PROF, ID_BOJE) VALUES (1, 1), (1, 2)",
                  "INSERT INTO MESSAGES_DB WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 1600) SELECT i, 'm' || i FROM n"}.Concat(naredbe).ToArray())
    End Sub

    ''' <summary>
    ''' The id fills both the first column and the code 'S' plus id, so Profil(7, 32, "Preckica")
    ''' stores code S7 and name Preckica, which the windows show as "S7 - Preckica". The type goes
    ''' into its own column, and the remaining values are the same for every profile made here.
    ''' </summary>
    Private Shared Function Profil(ByVal id As Integer, ByVal tip As Integer, ByVal naziv As String) As String
        Return String.Format("INSERT INTO GL_PROF VALUES ({0}, 1, '{2}', 'S{0}', 5, 5, 5, 5, 5, 5, 'VM', 'VM', 'VM', 'VM', 5, 5, 5, 5, 5, 5, {1}, 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)", id, tip, naziv)
    End Function

    ''' <summary>
    ''' Poruke holds every message box text since the last NovaBaza, in the order shown and across
    ''' all Radi calls of a test. Poruke_(368, 366, 110) therefore passes only for exactly
    ''' "m368|m366|m110", and Poruke_() with no ids passes only when no message box appeared.
    ''' </summary>
    Private Shared Sub Poruke_(ParamArray id() As Integer)
        Assert.Equal(String.Join("|", id.Select(Function(i) "m" & i)), String.Join("|", Poruke))
    End Sub

    <Fact>
    Public Sub GlazingBarsNewChangeDelete()
        ' Profile 8 starts with a SIS_SPR row and profile 7 with none, so the new record is made
        ' for 7 and the later delete removes 8's.
        Baza(Profil(7, 32, "Preckica"), Profil(8, 32, "Druga"), "INSERT INTO SIS_SPR VALUES (8, 1, 2, 2, 2, 2, 1)")
        Radi(Of Sprosne)(RE.RE_PROFIL_PRECKICA, Nothing, "btn_novi",
                         Sub(f)
                             ' Clicked before any profile is chosen. Whatever message box this
                             ' raises is answered OK and recorded, and the order is checked by
                             ' Poruke_ at the end.
                             f.btn_promeni.PerformClick()
                             ' Picks the profile that already has a record before the one that is
                             ' finally saved.
                             f.cmb_profil.SelectedIndex = f.cmb_profil.FindStringExact("S8 - Druga")
                             ' These indexes stay in the combos after S7 is picked, so POV_DE,
                             ' POV_LE and POV_DO are saved from them. In this test index 2 is
                             ' stored as 3 and index 1 as 2.
                             For Each c As ComboBox In {f.gore, f.dole, f.levo, f.desno}
                                 c.SelectedIndex = 2
                             Next
                             f.btn_promeni.PerformClick()
                             f.cmb_profil.SelectedIndex = f.cmb_profil.FindStringExact("S7 - Preckica")
                             f.gore.SelectedIndex = 1
                             ' radio_nedeli is stored as DELI_STAKLO 0, and radio_deli later as 1.
                             f.radio_nedeli.Checked = True
                             f.btn_promeni.PerformClick()
                         End Sub)
        Assert.Equal("7|0|3|3|2|3|1", Vrednost("SELECT ID_GL_PROF || '|' || DELI_STAKLO || '|' || POV_DE || '|' || POV_LE || '|' || POV_GO || '|' || POV_DO || '|' || ID_GRP_PROF FROM SIS_SPR WHERE ID_GL_PROF = 7"))
        ' Opening S7 again must load POV_GO 2 back as index 1 in the gore combo.
        Radi(Of Sprosne)(RE.RE_PROFIL_PRECKICA, "S7", "btn_promeni",
                         Sub(f)
                             Assert.Equal(1, f.gore.SelectedIndex)
                             f.dole.SelectedIndex = 1
                             f.radio_deli.Checked = True
                             f.btn_promeni.PerformClick()
                         End Sub)
        ' No window is worked; the deletion's message box gets the default OK answer.
        Radi(Of Form)(RE.RE_PROFIL_PRECKICA, "S8", "btn_obrisi")
        Poruke_(256, 765, 766, 765, 767, 116)
        ' GROUP_CONCAT covers the whole table, so this checks both that only 7's row is left and
        ' that POV_DO changed from 3 to 2.
        Assert.Equal("7|1|3|3|2|2|1", Vrednost("SELECT GROUP_CONCAT(ID_GL_PROF || '|' || DELI_STAKLO || '|' || POV_DE || '|' || POV_LE || '|' || POV_GO || '|' || POV_DO || '|' || ID_GRP_PROF) FROM SIS_SPR"))
    End Sub

    <Fact>
    Public Sub AdditionalProfileNewWithItsColours()
        ' A single unit row makes index 0 valid in ComboBox_jed_mere.
        Baza("INSERT INTO JED_MERE VALUES ('mm', 0)")
        ' Yes answers every message box of this window, including the ones raised before the
        ' fields are filled.
        Odgovor = DialogResult.Yes
        Radi(Of dod_prof2)(RE.RE_DOD_PROF_PROFILA, Nothing, "btn_novi",
                           Sub(f)
                               f.btn_zavrsi.PerformClick()
                               f.txtNaziv.Text = "Lajsna"
                               f.txtSifra.Text = "L1"
                               f.ComboBox_jed_mere.SelectedIndex = 0
                               ' The default colour is the series' first linked colour; Nema is
                               ' not offered because the series has no link to it.
                               Assert.Equal("Bela", f.cmb_boje.Text)
                               f.btn_dodaj_boju.PerformClick()
                               f.lst_def_boje.SelectedIndex = f.lst_def_boje.FindStringExact("Bela")
                               ' Crna is joined to the defined colour Bela through btn_pridruzi.
                               f.lst_pri_boje.SetSelected(f.lst_pri_boje.FindStringExact("Crna"), True)
                               f.btn_pridruzi.PerformClick()
                               f.btn_zavrsi.PerformClick()
                           End Sub)
        Poruke_(367, 368)
        Assert.Equal("1|Lajsna|L1|0|0", Vrednost("SELECT ID_DOD_PROF || '|' || NAZIV_DOD_PROF || '|' || SIFRA_DOD_PROF || '|' || NAMENA || '|' || ID_ULOGA FROM DOD_PROF WHERE ID_GRP_PROF = 1"))
        ' Both Bela and Crna end up as rows of the new profile, each with ID_SPEC_BOJE 1.
        Assert.Equal("1|1;2|1", Vrednost("SELECT GROUP_CONCAT(ID_BOJE || '|' || ID_SPEC_BOJE, ';') FROM (SELECT * FROM BOJE_DOD_PROF WHERE ID_DOD_PROF = 1 ORDER BY ID_BOJE)"))
    End Sub

    <Fact>
    Public Sub AdditionalProfileCopiedChangedAndDeleted()
        ' Profile 3 has two colours (Bela priced 5) and uses in PRID_DOD_EL, OPREMA_DOD_EL and
        ' UD_DOD_PROF. The delete at the end must remove those uses.
        Baza("INSERT INTO JED_MERE VALUES ('mm', 0)",
             "INSERT INTO DOD_PROF VALUES (3, 1, 'Stara', 'S3', 0, 0, 0, '', 0, 0, 2, 0)",
             "INSERT INTO BOJE_DOD_PROF VALUES (3, 1, 5, 1), (3, 2, 0, 1)",
             "INSERT INTO PRID_DOD_EL VALUES (7, 3, 6, 1, 'VM'), (7, 3, 0, 1, 'VM')",
             "INSERT INTO OPREMA_DOD_EL VALUES (1, 3, 6, 1, 'VM')",
             "INSERT INTO UD_DOD_PROF VALUES (1, 3)")
        Odgovor = DialogResult.Yes
        Radi(Of dod_prof2)(RE.RE_DOD_PROF_PROFILA, "S3", "btn_kopiranje",
                           Sub(f)
                               Assert.Equal("Stara", f.txtNaziv.Text)
                               f.txtSifra.Text = "S4"
                               f.btn_zavrsi.PerformClick()
                           End Sub)
        ' The copy gets id 4, the next after 3, and keeps ID_ULOGA 2 and each colour's
        ' ID_SPEC_BOJE. Both of its prices are 0.0, although the source's Bela costs 5.
        Assert.Equal("4|Stara|2;1|0.0|1;2|0.0|1", Vrednost("SELECT ID_DOD_PROF || '|' || NAZIV_DOD_PROF || '|' || ID_ULOGA || (SELECT ';' || GROUP_CONCAT(ID_BOJE || '|' || CENA || '|' || ID_SPEC_BOJE, ';') FROM BOJE_DOD_PROF WHERE ID_DOD_PROF = 4) FROM DOD_PROF WHERE SIFRA_DOD_PROF = 'S4'"))
        ' S3 is still the source, since the copy was saved as S4.
        Radi(Of dod_prof2)(RE.RE_DOD_PROF_PROFILA, "S3", "btn_promeni",
                           Sub(f)
                               f.txtNaziv.Text = "Nova"
                               f.lst_def_boje.SelectedIndex = f.lst_def_boje.FindStringExact("Bela")
                               f.btn_obrisi.PerformClick()
                               f.lst_def_boje.SelectedIndex = f.lst_def_boje.FindStringExact("Nema")
                               f.btn_obrisi.PerformClick()
                               f.btn_zavrsi.PerformClick()
                           End Sub)
        ' Both colour rows stay with their prices 5.0 and 0.0, and after the two deletions their
        ' ID_SPEC_BOJE is 0.
        Assert.Equal("Nova;1|5.0|0;2|0.0|0", Vrednost("SELECT NAZIV_DOD_PROF || (SELECT ';' || GROUP_CONCAT(ID_BOJE || '|' || CENA || '|' || ID_SPEC_BOJE, ';') FROM BOJE_DOD_PROF WHERE ID_DOD_PROF = 3) FROM DOD_PROF WHERE ID_DOD_PROF = 3"))
        ' OK is enough to confirm the delete; this window is not worked.
        Odgovor = DialogResult.OK
        Radi(Of Form)(RE.RE_DOD_PROF_PROFILA, "S3", "btn_obrisi")
        Poruke_(368, 366, 110)
        ' Of profile 3's two PRID_DOD_EL rows, only the one with type 0 survives, giving a total
        ' of 1. Every other use is gone along with DOD_PROF row 3.
        Assert.Equal("0|0|0|0|1", Vrednost("SELECT (SELECT COUNT(*) FROM DOD_PROF WHERE ID_DOD_PROF = 3) || '|' || (SELECT COUNT(*) FROM PRID_DOD_EL WHERE TIP_DOD_EL = 6) || '|' || (SELECT COUNT(*) FROM OPREMA_DOD_EL) || '|' || (SELECT COUNT(*) FROM UD_DOD_PROF) || '|' || (SELECT COUNT(*) FROM PRID_DOD_EL)"))
    End Sub

    <Fact>
    Public Sub GasketsNeedAColourAndKeepTheirPrices()
        ' Gasket 5 starts with Bela priced 2.5, which the change must keep.
        Baza("INSERT INTO SIS_GUMA VALUES (5, 'Guma', 1, 0, '', '')", "INSERT INTO BOJE_GUMA VALUES (5, 1, 2.5, -1)")
        Odgovor = DialogResult.Yes
        Radi(Of gume2)(RE.RE_GUMA, Nothing, "btn_novi",
                       Sub(f)
                           f.txt_naziv.Text = "Nova"
                           ' Closing with a name but no colour yet.
                           f.btn_zatvori.PerformClick()
                           Assert.Equal("Bela", f.cmb_boja.Text)
                           f.btn_dodaj.PerformClick()
                           f.btn_zatvori.PerformClick()
                       End Sub)
        ' The new gasket gets id 6 in series 1, with one colour, Bela at price 0.0.
        Assert.Equal("6|Nova|1;1|0.0", Vrednost("SELECT ID_GUME || '|' || NAZIV_GUME || '|' || ID_GRP_PROF || (SELECT ';' || GROUP_CONCAT(ID_BOJE || '|' || CENA, ';') FROM BOJE_GUMA WHERE ID_GUME = 6) FROM SIS_GUMA WHERE ID_GUME = 6"))
        Radi(Of gume2)(RE.RE_GUMA, "Guma", "btn_promeni",
                       Sub(f)
                           ' An empty name is tried first; the window keeps working afterwards, so
                           ' the close is not done.
                           f.txt_naziv.Text = ""
                           f.btn_zatvori.PerformClick()
                           f.txt_naziv.Text = "Guma 2"
                           f.btn_obrisi.PerformClick()
                           ' After btn_obrisi the colour combo offers Crna.
                           Assert.Equal("Crna", f.cmb_boja.Text)
                           f.btn_dodaj.PerformClick()
                           f.btn_zatvori.PerformClick()
                       End Sub)
        ' Five message boxes over both windows, each answered Yes.
        Poruke_(870, 386, 385, 383, 1059)
        ' Bela keeps its 2.5 and the added Crna starts at 0.0, ordered by colour id.
        Assert.Equal("Guma 2;1|2.5;2|0.0", Vrednost("SELECT NAZIV_GUME || (SELECT ';' || GROUP_CONCAT(ID_BOJE || '|' || CENA, ';') FROM (SELECT * FROM BOJE_GUMA WHERE ID_GUME = 5 ORDER BY ID_BOJE)) FROM SIS_GUMA WHERE ID_GUME = 5"))
    End Sub

    <Fact>
    Public Sub DeletingAReinforcementReplacesOrClearsItInTheSeries()
        ' Profile 9 is moved to series 2. OJ_PROF 5 has a different value in the column where the
        ' others have 1. Profile 7 uses Celik (3) and Jace (4), and profile 9 uses only Celik.
        Baza(Profil(7, 1, "Ram"), Profil(9, 1, "Drugi"), "UPDATE GL_PROF SET ID_GRP_PROF = 2 WHERE ID_GL_PROF = 9",
             "INSERT INTO OJ_PROF VALUES (2, 'Osnovno', 'VM', 0, 0, 1, 0, '', '', 0), (3, 'Celik', 'VM', 0, 0, 1, 0, '', '', 0), (4, 'Jace', 'VM', 0, 0, 1, 0, '', '', 0), (5, 'Tude', 'VM', 0, 0, 2, 0, '', '', 0)",
             "INSERT INTO BOJE_PROF_OJ (ID_GL_PROF, SIR_ID_OJ1, SIR_ID_OJ2, VIS_ID_OJ3) VALUES (7, 3, 4, 3), (9, 3, 3, 3)",
             "INSERT INTO PRID_DOD_EL VALUES (7, 3, 2, 1, 'VM'), (7, 3, 0, 1, 'VM')",
             "INSERT INTO OPREMA_DOD_EL VALUES (1, 3, 2, 1, 'VM')")
        Odgovor = DialogResult.Yes
        Radi(Of brisanje_ojacanja)(RE.RE_OJACANJE, "Celik", "btn_obrisi",
                                   Sub(f)
                                       ' Only Jace is offered as the replacement, so Celik itself,
                                       ' Osnovno and Tude are all left out.
                                       Assert.Equal("Jace", f.cmb_ojacanja.Text)
                                       Assert.Equal(1, f.cmb_ojacanja.Items.Count)
                                       f.optZameni.Checked = True
                                       f.btnObrisi.PerformClick()
                                   End Sub)
        ' Profile 7's three Celik and Jace fields all become Jace (4). Profile 9, which is in the
        ' other series, keeps 3|3|3.
        Assert.Equal("4|4|4;3|3|3", Vrednost("SELECT GROUP_CONCAT(SIR_ID_OJ1 || '|' || SIR_ID_OJ2 || '|' || VIS_ID_OJ3, ';') FROM BOJE_PROF_OJ"))
        ' Without optZameni, Jace's uses are cleared instead of replaced.
        Radi(Of brisanje_ojacanja)(RE.RE_OJACANJE, "Jace", "btn_obrisi", Sub(f) f.btnObrisi.PerformClick())
        ' One message per deletion, both answered Yes.
        Poruke_(311, 311)
        Assert.Equal("0|0|0;3|3|3", Vrednost("SELECT GROUP_CONCAT(SIR_ID_OJ1 || '|' || SIR_ID_OJ2 || '|' || VIS_ID_OJ3, ';') FROM BOJE_PROF_OJ"))
        ' Celik and Jace are gone from OJ_PROF, and so are the PRID_DOD_EL and OPREMA_DOD_EL rows
        ' of type 2 that pointed at Celik.
        Assert.Equal("2,5|0|0", Vrednost("SELECT (SELECT GROUP_CONCAT(ID_OJ_PROF) FROM OJ_PROF) || '|' || (SELECT COUNT(*) FROM PRID_DOD_EL WHERE TIP_DOD_EL = 2) || '|' || (SELECT COUNT(*) FROM OPREMA_DOD_EL)"))
    End Sub

    <Fact>
    Public Sub DeletingAProfileDropsWhatUsesIt()
        ' Profile 7 is used as an owner and as an element in PRID_DOD_EL, and appears in
        ' OPREMA_DOD_EL, UD_GL_PROF, SIROVINE_PROFILA and SIS_RAM 4. Profile 8 is used by
        ' SIS_KRILO 4.
        Baza(Profil(7, 1, "Ram"), Profil(8, 1, "Drugi"),
             "INSERT INTO PRID_DOD_EL VALUES (7, 5, 4, 1, 'VM'), (8, 7, 0, 1, 'VM'), (8, 5, 4, 1, 'VM')",
             "INSERT INTO OPREMA_DOD_EL VALUES (1, 7, 0, 1, 'VM')",
             "INSERT INTO UD_GL_PROF VALUES (1, 7)",
             "INSERT INTO SIROVINE_PROFILA VALUES (7, 1, 1, 0)",
             "INSERT INTO SIS_RAM (ID_SIS_RAM, ID_GRP_PROF, PROF_GO) VALUES (4, 1, 7)",
             "INSERT INTO SIS_KRILO (ID_SIS_KRILO, ID_GRP_PROF, PROF_LS) VALUES (4, 1, 8)",
             "INSERT INTO IZVODJENJA_SISTEMA VALUES (1, 4, 0), (1, 4, 1)",
             "INSERT INTO SIS_DOD VALUES (4, 0, 1, 0), (4, 1, 1, 0)")
        ' With no window, the confirmation gets the default OK.
        Radi(Of Form)(RE.RE_PROFIL_RAM, "S7", "btn_obrisi")
        Poruke_(114)
        ' Only PRID_DOD_EL row (8, 5) survives, because the rows with 7 in either position go.
        ' Rows with TIP_SISTEMA 0 go together with SIS_RAM 4, and those with 1 stay.
        Assert.Equal("8|8,5|0|0|0|1|1|1", Vrednost("SELECT (SELECT GROUP_CONCAT(ID_GL_PROF) FROM GL_PROF) || '|' || (SELECT GROUP_CONCAT(ID_GL_PROF || ',' || ID_DOD_EL, '|') FROM PRID_DOD_EL) || '|' || (SELECT COUNT(*) FROM OPREMA_DOD_EL) || '|' || (SELECT COUNT(*) FROM UD_GL_PROF) || '|' || (SELECT COUNT(*) FROM SIROVINE_PROFILA) || '|' || (SELECT GROUP_CONCAT(TIP_SISTEMA) FROM IZVODJENJA_SISTEMA) || '|' || (SELECT GROUP_CONCAT(TIP_SISTEMA) FROM SIS_DOD) || '|' || (SELECT COUNT(*) FROM SIS_RAM)"))
    End Sub

    <Fact>
    Public Sub MaterialKindsAreAssignedToProfilesAndBeads()
        Baza(Profil(7, 1, "Ram"), "INSERT INTO KITLAJSNA VALUES (4, 'Lajsna', 1, '', '', 0, 0)",
             "INSERT INTO DOD_PROF VALUES (3, 1, 'Dodatni', 'D3', 0, 0, 0, '', 0, 0, 0, 0)")
        ' Registered before the click because this window is opened from a toolbar item rather
        ' than through Radi.
        KadSeOtvori(Of ProfiliVrsteMaterijala)(Sub(f)
                                                   Assert.Equal("S7", f.ListView_profili.Items(0).Text)
                                                   f.ListView_profili.Items(0).Selected = True
                                                   f.ListBox_vrste_mat.SelectedIndex = 2
                                                   f.XButton_pridruzi.PerformClick()
                                                   ' The column shows the text of message 1272, so the
                                                   ' material kind names in this list come from
                                                   ' MESSAGES_DB.
                                                   Assert.Equal("m1272", f.ListView_profili.Items(0).SubItems(2).Text)
                                                   ' Each radio button reloads the list with another
                                                   ' kind of element, so item 0 is selected again each
                                                   ' time.
                                                   f.XRadioButton_tip_kitlajsne.Checked = True
                                                   f.ListView_profili.Items(0).Selected = True
                                                   f.ListBox_vrste_mat.SelectedIndex = 3
                                                   f.XButton_pridruzi.PerformClick()
                                                   f.XRadioButton_tip_dod_profili.Checked = True
                                                   f.ListView_profili.Items(0).Selected = True
                                                   f.ListBox_vrste_mat.SelectedIndex = 4
                                                   f.XButton_pridruzi.PerformClick()
                                                   ' Set inside the window because the OK confirmation
                                                   ' comes after the assignments, which are expected to
                                                   ' raise no message box.
                                                   Odgovor = DialogResult.Yes
                                                   f.XButtonOK.PerformClick()
                                               End Sub)
        ' The menu item goes through the Object overload of Klik, so the window opened meanwhile
        ' is disposed and any failure inside it is thrown here.
        Klik(MainFrame.DefInstance._tb_elementi_items_vrste_materijala)
        Poruke_(1269)
        ' Here each list index chosen (2, 3 and 4) matches the stored ID_VRSTA_MATERIJALA.
        Assert.Equal("2|3|4", Vrednost("SELECT (SELECT ID_VRSTA_MATERIJALA FROM GL_PROF) || '|' || (SELECT ID_VRSTA_MATERIJALA FROM KITLAJSNA) || '|' || (SELECT ID_VRSTA_MATERIJALA FROM DOD_PROF)"))
    End Sub

    <Fact>
    Public Sub MaterialKindsOpenOnASeriesWithNoElements()
        Baza()
        ' The -1 start makes the assert fail if the window never opened or its action never ran.
        Dim redova As Integer = -1
        KadSeOtvori(Of ProfiliVrsteMaterijala)(Sub(f) redova = f.ListView_profili.VirtualListSize)
        Klik(MainFrame.DefInstance._tb_elementi_items_vrste_materijala)
        Assert.Equal(0, redova)
    End Sub

    <Fact>
    Public Sub RawMaterialsAreAssignedAndRemoved()
        ' Profile 8 already has Aluminij; profile 7 has no material.
        Baza(Profil(7, 1, "Ram"), Profil(8, 1, "Drugi"), "INSERT INTO SIROVINE VALUES (1, 'Aluminij', 'A'), (2, 'Celik', 'C')",
             "INSERT INTO SIROVINE_PROFILA VALUES (8, 1, 1.5, 3)")
        Radi(Of PridruzivanjeSirovina)(RE.RE_SIROVINA, "Aluminij", "btn_sadrzaj",
                                       Sub(f)
                                           Dim lista As ListView = f.ListView_elementi
                                           ' The list shows the series' profiles, including S7,
                                           ' which has no material.
                                           Assert.Equal("S7|S8", String.Join("|", Enumerable.Range(0, lista.VirtualListSize).Select(Function(i) lista.Items(i).Text)))
                                           lista.Items(0).Selected = True
                                           ' No ratio is given yet, so this assignment is refused
                                           ' with message 870.
                                           f.XButton_pridruzi.PerformClick()
                                           f.ListBox_sirovine.SelectedIndex = 1
                                           ' A ratio that does not parse is refused like an empty one.
                                           f.XTextBox_odnos.Text = "-2"
                                           f.XTextBox_procenat_otpada.Text = "5"
                                           f.XButton_pridruzi.PerformClick()
                                           ' After the refused ratio, S7's material column is
                                           ' still empty.
                                           Assert.Equal("", lista.Items(0).SubItems(2).Text)
                                           f.XTextBox_odnos.Text = "2"
                                           f.XButton_pridruzi.PerformClick()
                                           lista.Items(0).Selected = False
                                           lista.Items(1).Selected = True
                                           ' Removes S8's Aluminij, which must delete its stored
                                           ' row on OK.
                                           f.XButton_razdruzi.PerformClick()
                                           Odgovor = DialogResult.Yes
                                           f.XButtonOK.PerformClick()
                                       End Sub)
        ' Two refusals (870) and the OK confirmation (1350).
        Poruke_(870, 870, 1350)
        ' Only S7's new row is left, with ratio 2 and waste 5.
        Assert.Equal("7|2|2.0|5.0", Vrednost("SELECT GROUP_CONCAT(ID_GL_PROF || '|' || ID_SIROVINE || '|' || ODNOS || '|' || PROCENAT_OTPADA, ';') FROM SIROVINE_PROFILA"))
        ' A change to one of a profile's two materials leaves the other; a material changed and then
        ' removed takes its stored row with it.
        Baza(Profil(8, 1, "Drugi"), Profil(9, 1, "Treci"), "INSERT INTO SIROVINE VALUES (1, 'Aluminij', 'A'), (2, 'Celik', 'C')",
             "INSERT INTO SIROVINE_PROFILA VALUES (8, 1, 1.5, 3), (8, 2, 1, 0), (9, 1, 1, 0)")
        Radi(Of PridruzivanjeSirovina)(RE.RE_SIROVINA, "Aluminij", "btn_sadrzaj",
                                       Sub(f)
                                           Dim lista As ListView = f.ListView_elementi
                                           ' Rows are one per profile and material pair, so S8
                                           ' appears twice. A row is found by its code plus its
                                           ' material name.
                                           Dim red As Func(Of String, Integer) = Function(s) Enumerable.Range(0, lista.VirtualListSize).First(Function(i) lista.Items(i).Text & " " & lista.Items(i).SubItems(2).Text = s)
                                           lista.Items(red("S8 Aluminij")).Selected = True
                                           f.XTextBox_odnos.Text = "2"
                                           f.XTextBox_procenat_otpada.Text = "5"
                                           f.XButton_pridruzi.PerformClick()
                                           ' Cleared so that the next assignment touches only S9's
                                           ' row.
                                           lista.SelectedIndices.Clear()
                                           lista.Items(red("S9 Aluminij")).Selected = True
                                           f.ListBox_sirovine.SelectedIndex = 1
                                           f.XButton_pridruzi.PerformClick()
                                           ' The row found here is the one just changed from
                                           ' Aluminij to Celik; removing it must remove its stored
                                           ' row too.
                                           lista.Items(red("S9 Celik")).Selected = True
                                           f.XButton_razdruzi.PerformClick()
                                           Odgovor = DialogResult.Yes
                                           f.XButtonOK.PerformClick()
                                       End Sub)
        ' S9 has no rows left. S8's Aluminij took the new values, and Celik stayed as it was.
        Assert.Equal("8|1|2.0|5.0;8|2|1.0|0.0", Vrednost("SELECT GROUP_CONCAT(ID_GL_PROF || '|' || ID_SIROVINE || '|' || ODNOS || '|' || PROCENAT_OTPADA, ';') FROM (SELECT * FROM SIROVINE_PROFILA ORDER BY ID_GL_PROF, ID_SIROVINE)"))
    End Sub

    <Fact>
    Public Sub PartCodesAreSavedPerSeriesAndColour()
        ' Part 21 has codes for series 1 in both colours and for series 2 in Bela only.
        Baza("INSERT INTO GRP_PROF VALUES (2, 'Zadnja')",
             "INSERT INTO GRP_OK VALUES (2, 'Okovi X', 'OX')",
             "INSERT INTO VRSTE_OK VALUES (5, 'Zavisni', 0, 2, 0, '')",
             "INSERT INTO POJED_DEL VALUES (21, 2, 'Vijak', 'V21', 0, 0, 5, 1, '', '')",
             "INSERT INTO OKOVI_SIFRE VALUES (1, 2, 21, 1, 'V21B', 0, 0, ''), (1, 2, 21, 2, 'V21C', 0, 0, ''), (2, 2, 21, 1, 'V21B', 0, 0, '')")
        Radi(Of Zavisni_delovi)(RE.RE_OKOVI_POJED_DEO, "V21", "btn_promeni",
                                Sub(f)
                                    f.btn_odustani_unos.PerformClick()
                                    f.lst_zav_del.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(1).Text = "V21").Selected = True
                                    ' Registered inside the outer window's action, since this
                                    ' window opens from there; Klik's nesting disposes it and
                                    ' passes its failures on.
                                    KadSeOtvori(Of delovi_profili_sifre)(Sub(d)
                                                                             Dim grid As DataGridView = d.DataGridView_sifre
                                                                             ' Rows list series, colour and code, in the order
                                                                             ' the rows appear here.
                                                                             Assert.Equal("Serija Bela V21B|Serija Crna V21C|Zadnja Bela V21B", String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & " " & r.Cells(1).Value & " " & r.Cells(2).Value)))
                                                                             ' Column 2 of row 0 is the code for Serija and Bela,
                                                                             ' the only one changed.
                                                                             grid.CurrentCell = grid(2, 0)
                                                                             grid.BeginEdit(True)
                                                                             grid.EditingControl.Text = "NOVA"
                                                                             grid.EndEdit()
                                                                             d.btn_zatvori.PerformClick()
                                                                         End Sub)
                                    f.btn_ok_pr.PerformClick()
                                End Sub)
        ' Only series 1, colour 1 takes NOVA; the other two codes stay as they were.
        Assert.Equal("1|1|NOVA;1|2|V21C;2|1|V21B", Vrednost("SELECT GROUP_CONCAT(ID_GRP_PROF || '|' || ID_BOJE || '|' || SIFRA_DELA, ';') FROM (SELECT * FROM OKOVI_SIFRE ORDER BY ID_GRP_PROF, ID_BOJE)"))
    End Sub
End Class
