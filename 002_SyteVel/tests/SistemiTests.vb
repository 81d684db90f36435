''' <summary>
''' The window and door systems: frame and sash systems, glazing beads, equipment, additional
''' profiles, converting systems, machining and its grouping.
''' </summary>
Public Class SistemiTests
    ''' <summary>
    ''' Series 1, named 'S1', is inserted by column position.
    ''' </summary>
    Private Const Serija As String = "INSERT INTO GRP_PROF VALUES (1, 'S1')"

    Private Shared Sub Baza(ParamArray naredbe() As String)
        ' Messages 256, 590, 598, 745, 843, 886 and 1212 get the text 'M' plus their number. Tests
        ' can then filter Poruke by the 'M' prefix and assert exactly which of these appeared, and
        ' in what order. Each test's own statements run after these rows.
        NovaBaza({"INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (256, 'M256'), (590, 'M590'), (598, 'M598'), (745, 'M745'), (843, 'M843'), (886, 'M886'), (1212, 'M1212')"}.Concat(naredbe).ToArray())
    End Sub

    ''' <summary>
    ''' Selects the tree node, finds the named button on the main dialog and clicks it. That click
    ''' shows the screen whose steps were registered beforehand.
    ''' </summary>
    Private Shared Sub Otvori(ByVal re As OpenPROmain2.RADNI_ELEMENT, ByVal dugme As String)
        MainFrame.DefInstance.OpenPro.SelektujTreeNode(re)
        Klik(Kontrola(Of Control)(MainFrame.DefInstance.OpenPro, dugme))
    End Sub

    Private Shared Sub Tekst(ByVal f As Form, ByVal ime As String, ByVal vrednost As String)
        Kontrola(Of Control)(f, ime).Text = vrednost
    End Sub

    ''' <summary>
    ''' Sets lists and combo boxes alike by index; any other control type fails the CType
    ''' conversion.
    ''' </summary>
    Private Shared Sub Izaberi(ByVal f As Form, ByVal ime As String, ByVal indeks As Integer)
        Dim c As Control = Kontrola(Of Control)(f, ime)
        If TypeOf c Is ListBox Then CType(c, ListBox).SelectedIndex = indeks Else CType(c, ComboBox).SelectedIndex = indeks
    End Sub

    <Fact>
    Public Sub MachiningNewChangeAndDelete()
        ' Operations 3 and 5 exist. The assertion shows that 5 is the one deleted and that both
        ' remaining rows have NACIN_MERENJA 1.
        Baza("INSERT INTO OBRADE VALUES (3, 'Glodanje', 'G1', 0)", "INSERT INTO OBRADE VALUES (5, 'Secenje', 'S', 0)")
        KadSeOtvori(Of obrade)(Sub(f)
                            Odgovor = DialogResult.Yes
                            ' The screen opens with the first operation selected, shown as name,
                            ' dash, code.
                            Assert.Equal("Glodanje - G1", Kontrola(Of ListBox)(f, "lst_obrade").SelectedItem.ToString())
                            Tekst(f, "txt_naziv_obrade", "Glodanje 2")
                            ' rd_merenje1 gives NACIN_MERENJA 1, and the operation created next
                            ' keeps that value too.
                            CType(Kontrola(Of Control)(f, "rd_merenje1"), RadioButton).Checked = True
                            Klikni(f, "btn_promena_podataka")
                            Tekst(f, "txt_naziv_obrade", "Busenje")
                            ' The code B'2 contains a quote and is read back unchanged.
                            Tekst(f, "txt_sifra_obrade", "B'2")
                            Klikni(f, "btn_nova_obrada")
                            Izaberi(f, "lst_obrade", 1)
                            Klikni(f, "btn_brisanje_obrade")
                        End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OBRADA, "btn_promeni")
        Assert.Equal("Glodanje 2|G1|1;Busenje|B'2|1", Vrednost("SELECT GROUP_CONCAT(NAZIV_OBRADE || '|' || SIFRA_OBRADE || '|' || NACIN_MERENJA, ';') FROM OBRADE"))
    End Sub

    <Fact>
    Public Sub MachiningNeedsANameAndAnAnswerYes()
        Baza()
        ' The first btn_nova_obrada, with no name, is refused. The second is answered No and
        ' stores nothing, so the table stays empty.
        KadSeOtvori(Of obrade)(Sub(f)
                            Klikni(f, "btn_nova_obrada")
                            Odgovor = DialogResult.No
                            Tekst(f, "txt_naziv_obrade", "Busenje")
                            Klikni(f, "btn_nova_obrada")
                        End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OBRADA, "btn_novi")
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM OBRADE"))
        Assert.Equal(2, Poruke.Count)
    End Sub

    <Fact>
    Public Sub MachiningFormulasAreSavedOnlyWhenTheCheckAcceptsThem()
        ' Operation 3 has formulas 1 (VM/2) and 2 (SM/2).
        Baza("INSERT INTO OBRADE VALUES (3, 'Glodanje', 'G1', 0)", "INSERT INTO FORMULE_OBRADA VALUES (3, 1, 'VM/2')", "INSERT INTO FORMULE_OBRADA VALUES (3, 2, 'SM/2')")
        KadSeOtvori(Of obrade)(Sub(f)
                            Odgovor = DialogResult.Yes
                            ' The unbalanced "(VM - 25" fails the formula check both as a new
                            ' formula and as a change, which accounts for the two M843 messages.
                            Tekst(f, "rch_formula", "(VM - 25")
                            Klikni(f, "btn_nova_formula")
                            Klikni(f, "btn_promena_podataka_formule")
                            Tekst(f, "rch_formula", "VM - 25")
                            ' The corrected text is added as formula 3, the next number after 1
                            ' and 2.
                            Klikni(f, "btn_nova_formula")
                            ' Index 0 is formula 1, changed to VM - 30. Index 1 is formula 2,
                            ' which is deleted, leaving formulas 1 and 3.
                            Izaberi(f, "lst_formule", 0)
                            Tekst(f, "rch_formula", "VM - 30")
                            Klikni(f, "btn_promena_podataka_formule")
                            Izaberi(f, "lst_formule", 1)
                            Klikni(f, "btn_brisanje_formule")
                        End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OBRADA, "btn_promeni")
        Assert.Equal("1 VM - 30;3 VM - 25", Vrednost("SELECT GROUP_CONCAT(ID_FORMULE || ' ' || FORMULA, ';') FROM FORMULE_OBRADA WHERE ID_OBRADE = 3"))
        Assert.Equal({"M843", "M843"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
    End Sub

    <Fact>
    Public Sub MachiningOpenedAsNewAddsNoFormulaWithoutASelectedOperation()
        Baza("INSERT INTO OBRADE VALUES (3, 'Glodanje', 'G1', 0)")
        KadSeOtvori(Of obrade)(Sub(f)
                            Odgovor = DialogResult.Yes
                            ' After operation 3 is selected and Busenje is created on this screen
                            ' (opened with btn_novi), the formula is added nowhere. The empty
                            ' FORMULE_OBRADA shows that neither operation gets it.
                            Izaberi(f, "lst_obrade", 0)
                            Tekst(f, "txt_naziv_obrade", "Busenje")
                            Klikni(f, "btn_nova_obrada")
                            Tekst(f, "rch_formula", "VM - 25")
                            Klikni(f, "btn_nova_formula")
                        End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OBRADA, "btn_novi")
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM FORMULE_OBRADA"))
    End Sub

    <Fact>
    Public Sub MachiningGroupsNewChangeDefaultAssignAndDelete()
        ' Group 7 'Stara' already exists, so the new group gets id 8.
        Baza("INSERT INTO OBRADE VALUES (3, 'Glodanje', 'G1', 0)", "INSERT INTO FORMULE_OBRADA VALUES (3, 1, 'VM/2')", "INSERT INTO FORMULE_OBRADA VALUES (3, 2, 'SM/2')",
             "INSERT INTO NEZ_OBRADE VALUES (7, 'Stara', 0)")
        KadSeOtvori(Of grupisanje_obrada)(Sub(f)
                                       Odgovor = DialogResult.Yes
                                       ' The empty name is refused with M886, the only 'M' message
                                       ' in this test.
                                       Tekst(f, "txt_naziv", "")
                                       Klikni(f, "btn_nova_grp_obrada")
                                       Tekst(f, "txt_naziv", "Okovi")
                                       Klikni(f, "btn_nova_grp_obrada")
                                       ' Index 1 of lst_grp_obrade is the new group, made the
                                       ' default here. Index 0 is Stara, deleted at the end.
                                       Izaberi(f, "lst_grp_obrade", 1)
                                       Klikni(f, "btn_podrazumevana")
                                       Izaberi(f, "lst_grp_obrade", 1)
                                       Izaberi(f, "lst_dostupne_formule", 1)
                                       ' Two btnUnesi presses empty lst_dostupne_formule, so both
                                       ' formulas of operation 3 are assigned. Removing index 0 of
                                       ' lst_pridruzene leaves only formula 1.
                                       Klikni(f, "btnUnesi")
                                       Klikni(f, "btnUnesi")
                                       Assert.Equal(0, Kontrola(Of ListBox)(f, "lst_dostupne_formule").Items.Count)
                                       Izaberi(f, "lst_pridruzene", 0)
                                       Klikni(f, "btnIzbaci")
                                       Tekst(f, "txt_naziv", "Okovi 2")
                                       Klikni(f, "btn_promena_podataka")
                                       Izaberi(f, "lst_grp_obrade", 0)
                                       Klikni(f, "btn_brisanje_grp_obrade")
                                   End Sub)
        ' grupisanje_obrada is shown from btn_grupisanje_obrada on obrade, so its steps are
        ' registered before those of obrade. Both are registered before the click that opens
        ' obrade.
        KadSeOtvori(Of obrade)(Sub(f) Klikni(f, "btn_grupisanje_obrada"))
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OBRADA, "btn_novi")
        ' Only group 8 remains, renamed and marked as the default.
        Assert.Equal("8 Okovi 2 1", Vrednost("SELECT GROUP_CONCAT(ID_NEZ_OBR || ' ' || NAZIV || ' ' || ""DEFAULT"") FROM NEZ_OBRADE"))
        Assert.Equal("8 3 1", Vrednost("SELECT GROUP_CONCAT(ID_NEZ_OBR || ' ' || ID_OBRADE || ' ' || ID_FORMULE) FROM ZAV_NEZ_OBRADE"))
        Assert.Equal({"M886"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
    End Sub

    <Fact>
    Public Sub GroupingCriteriaAreAssignedAndRemoved()
        ' Profile 10 starts in criterion 1, and additional profile 20 starts in criteria 1 and 2.
        Baza(Serija, "INSERT INTO USER_DEFINED_GRUPE VALUES (1, 'A')", "INSERT INTO USER_DEFINED_GRUPE VALUES (2, 'B')",
             "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF) VALUES (10, 1, 'Ram', 'R1', 1)", "INSERT INTO UD_GL_PROF VALUES (1, 10)",
             "INSERT INTO DOD_PROF (ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, NAMENA) VALUES (20, 1, 'Lajsna', 'L', 0)", "INSERT INTO UD_DOD_PROF VALUES (1, 20)", "INSERT INTO UD_DOD_PROF VALUES (2, 20)")
        KadSeOtvori(Of PridruzivanjeKriterijumaGrupisanja)(Sub(f)
                                                        Odgovor = DialogResult.Yes
                                                        Dim profili As ListView = Kontrola(Of ListView)(f, "ListView_profili")
                                                        Dim kriterijumi As ListBox = Kontrola(Of ListBox)(f, "ListBox_krit_grp")
                                                        ' The profile list is virtual; its size of 1 is the
                                                        ' series' one profile.
                                                        Assert.Equal(1, profili.VirtualListSize)
                                                        profili.SelectedIndices.Add(0)
                                                        ' Index 1 is criterion B (2). After the assignment,
                                                        ' profile 10 ends with criterion 2 only.
                                                        kriterijumi.SetSelected(1, True)
                                                        Klikni(f, "XButton_pridruzi")
                                                        ' Switching to additional profiles and unassigning
                                                        ' criterion index 0 (A) leaves profile 20 in
                                                        ' criterion 2 only.
                                                        CType(Kontrola(Of Control)(f, "XRadioButton_tip_dod_profili"), RadioButton).Checked = True
                                                        profili.SelectedIndices.Add(0)
                                                        kriterijumi.ClearSelected()
                                                        kriterijumi.SetSelected(0, True)
                                                        Klikni(f, "XButton_razdruzi")
                                                        ' Answering No to XButtonOK keeps the screen and its
                                                        ' list, since the first item still reads L. The
                                                        ' following press, answered Yes, is the one after
                                                        ' which the assertions below hold.
                                                        Odgovor = DialogResult.No
                                                        Klikni(f, "XButtonOK")
                                                        Assert.Equal("L", profili.Items(0).Text)
                                                        Odgovor = DialogResult.Yes
                                                        Klikni(f, "XButtonOK")
                                                    End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA, "btn_sadrzaj")
        Assert.Equal("2 10", Vrednost("SELECT GROUP_CONCAT(ID_UD_GRUPE || ' ' || ID_GL_PROF) FROM UD_GL_PROF"))
        Assert.Equal("2 20", Vrednost("SELECT GROUP_CONCAT(ID_UD_GRUPE || ' ' || ID_DOD_PROF) FROM UD_DOD_PROF"))
    End Sub

    <Fact>
    Public Sub NewGlazingBeadSystemNeedsEveryCorner()
        ' Beads 5 and 6 of series 1 are what the four side boxes offer at indices 0 and 1.
        Baza(Serija,
             "INSERT INTO KITLAJSNA (ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF) VALUES (5, 'K5', 1)", "INSERT INTO KITLAJSNA (ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF) VALUES (6, 'K6', 1)")
        KadSeOtvori(Of Sistemi_kitlajsni)(Sub(f)
                                       Tekst(f, "txt_naziv", "Sis")
                                       For Each k As String In {"cmb_gore", "cmb_dole", "cmb_levo"}
                                           Izaberi(f, k, 0)
                                       Next
                                       Izaberi(f, "cmb_desno", 1)
                                       ' Each corner box stores its selected index minus one. For
                                       ' example, go_de at 2 gives GO_DE 1, do_le at 3 gives DO_LE
                                       ' 2, and de_do at 4 gives DE_DO 3.
                                       Izaberi(f, "go_le", 1)
                                       Izaberi(f, "go_de", 2)
                                       Izaberi(f, "do_le", 3)
                                       Izaberi(f, "do_de", 4)
                                       Izaberi(f, "le_do", 2)
                                       Izaberi(f, "de_go", 3)
                                       ' While de_do is unset the save is refused and writes
                                       ' nothing, and M256 is the only 'M' message.
                                       Klikni(f, "cmb_promeni")
                                       Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM SIS_KITLAJSNA"))
                                       Izaberi(f, "de_do", 4)
                                       Klikni(f, "cmb_promeni")
                                   End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI, "btn_novi")
        Assert.Equal({"M256"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        ' The row stores the sides (5, 5, 5, 6), then the eight corner values in the order of the
        ' columns read here.
        Assert.Equal("1 1 Sis 5 5 5 6 1 0 3 2 0 1 2 3", Vrednost("SELECT ID_SIS_KITLAJSNE || ' ' || ID_GRP_PROF || ' ' || NAZIV_SIS_KITLAJSNE || ' ' || ID_GORE || ' ' || ID_DOLE || ' ' || ID_LEVO || ' ' || ID_DESNO || ' ' || GO_DE || ' ' || GO_LE || ' ' || DO_DE || ' ' || DO_LE || ' ' || LE_GO || ' ' || LE_DO || ' ' || DE_GO || ' ' || DE_DO FROM SIS_KITLAJSNA"))
    End Sub

    <Fact>
    Public Sub GlazingBeadSystemIsChanged()
        Baza(Serija, "INSERT INTO KITLAJSNA (ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF) VALUES (5, 'K5', 1)", "INSERT INTO KITLAJSNA (ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF) VALUES (6, 'K6', 1)",
             "INSERT INTO SIS_KITLAJSNA VALUES (4, 1, 'Sis', 5, 5, 5, 6, 1, 0, 3, 2, 0, 1, 2, 3)")
        KadSeOtvori(Of Sistemi_kitlajsni)(Sub(f)
                                       ' Loading reverses the minus-one mapping: the stored DE_DO
                                       ' 3 appears as index 4, and the right side shows bead 6.
                                       Assert.Equal("K6", Kontrola(Of ComboBox)(f, "cmb_desno").Text)
                                       Assert.Equal(4, Kontrola(Of ComboBox)(f, "de_do").SelectedIndex)
                                       Tekst(f, "txt_naziv", "Sis 2")
                                       Izaberi(f, "cmb_gore", 1)
                                       Klikni(f, "cmb_promeni")
                                   End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI, "btn_promeni")
        Assert.Equal("Sis 2 6 5 1 0 3 2 0 1 2 3", Vrednost("SELECT NAZIV_SIS_KITLAJSNE || ' ' || ID_GORE || ' ' || ID_DOLE || ' ' || GO_DE || ' ' || GO_LE || ' ' || DO_DE || ' ' || DO_LE || ' ' || LE_GO || ' ' || LE_DO || ' ' || DE_GO || ' ' || DE_DO FROM SIS_KITLAJSNA"))
        ' LE_GO is set to 2 behind the screen while GO_LE stays 0. Opening the screen and saving
        ' without edits must write both values back as they were read.
        Izvrsi("UPDATE SIS_KITLAJSNA SET LE_GO = 2")
        KadSeOtvori(Of Sistemi_kitlajsni)(Sub(f) Klikni(f, "cmb_promeni"))
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI, "btn_promeni")
        Assert.Equal("0 2", Vrednost("SELECT GO_LE || ' ' || LE_GO FROM SIS_KITLAJSNA"))
    End Sub

    <Fact>
    Public Sub GlazingBeadSystemIsDeletedWithItsOwnEquipment()
        ' SIS_DOD holds two rows for system id 4, with TIP_SISTEMA 3 and 1. The delete may remove
        ' only the type 3 row.
        Baza(Serija, "INSERT INTO KITLAJSNA (ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF) VALUES (5, 'K5', 1)",
             "INSERT INTO SIS_KITLAJSNA VALUES (4, 1, 'Sis', 5, 5, 5, 5, 1, 0, 3, 2, 0, 1, 2, 3)", "INSERT INTO SIS_DOD VALUES (4, 3, 30, 1), (4, 1, 30, 1)")
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI, "btn_obrisi")
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM SIS_KITLAJSNA"))
        Assert.Equal("1", Vrednost("SELECT GROUP_CONCAT(TIP_SISTEMA) FROM SIS_DOD"))
    End Sub

    <Fact>
    Public Sub SystemEquipmentIsAssignedMadeDefaultAndRemoved()
        ' Equipment 30 and 31 belong to series 1 and 32 to series 2, so two items are offered for
        ' frame system 4.
        Baza(Profili.Concat({Ram, "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF) VALUES (30, 'Okapnica', 1)", "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF) VALUES (31, 'Podprozorska', 1)",
             "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF) VALUES (32, 'Tuđa', 2)"}).ToArray())
        KadSeOtvori(Of sis_opreme)(Sub(f)
                                Dim dostupne As ListBox = Kontrola(Of ListBox)(f, "lstDostupne")
                                Assert.Equal(2, dostupne.Items.Count)
                                dostupne.SelectedIndex = 0
                                ' Index 0 is taken twice because each assigned item leaves the
                                ' available list. Brackets appear on the first item assigned.
                                Klikni(f, "btn_unesi")
                                dostupne.SelectedIndex = 0
                                Klikni(f, "btn_unesi")
                                Assert.Equal({"[ Okapnica ]", "Podprozorska"}, Kontrola(Of ListBox)(f, "lstPridruzene").Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
                                Izaberi(f, "lstPridruzene", 1)
                                Klikni(f, "btn_podrazumevana")
                                Izaberi(f, "lstPridruzene", 0)
                                Klikni(f, "btn_izbaci")
                            End Sub)
        ' sis_opreme is shown from btn_dod_prof on the frame screen, so both sets of steps are
        ' registered before the click.
        KadSeOtvori(Of Sistemi_ram)(Sub(f) Klikni(f, "btn_dod_prof"))
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM, "btn_promeni")
        ' Only Podprozorska (31) remains for system 4, TIP_SISTEMA 0, and it is the default.
        Assert.Equal("4 0 31 1", Vrednost("SELECT GROUP_CONCAT(ID_SISTEMA || ' ' || TIP_SISTEMA || ' ' || ID_OPREME || ' ' || ""DEFAULT"") FROM SIS_DOD"))
    End Sub
    ''' <summary>
    ''' A series with two frame profiles (10, 11), a mullion (12) and a sash profile (13), a sash mullion (14), a glass system and
    ''' a variant.
    ''' </summary>
    Private Shared ReadOnly Profili As String() = {Serija,
        "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF, ID_GUME1, ID_GUME2) VALUES (10, 1, 'Ram A', 'RA', 1, 0, 0), (11, 1, 'Ram B', 'RB', 1, 0, 0), (12, 1, 'Stub', 'ST', 4, 0, 0), (13, 1, 'Krilo', 'KR', 2, 0, 0)",
        "INSERT INTO SIS_STAKLO (ID_SIS_STAKLA, NAZIV_SIS_STAKLA, ID_GRP_PROF) VALUES (7, 'Staklo', 1)", "INSERT INTO IZVODJENJA (ID_IZVODJENJA, NAZIV, ID_GRP_PROF, BOJA_GUME_RAMA, BOJA_GUME_KRILA) VALUES (3, 'Bela', 1, 0, 0)",
        "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF, ID_GUME1, ID_GUME2) VALUES (14, 1, 'Lstub', 'LS', 8, 0, 0)"}
    ''' <summary>
    ''' Frame system 4 uses profile 10 on all four sides and 12 as mullion and transom. Its eight
    ''' side ends are 0 and its four mullion and transom ends are 2.
    ''' </summary>
    Private Const Ram As String = "INSERT INTO SIS_RAM VALUES (4, 1, 'Ram', 10, 10, 10, 10, 12, 12, 0, 0, 0, 0, 0, 0, 0, 0, 2, 2, 2, 2)"

    <Fact>
    Public Sub NewFrameSystemFillsCornersAndProfilesAndNeedsAName()
        Baza(Profili)
        KadSeOtvori(Of Sistemi_ram)(Sub(f)
                                 Izaberi(f, "cmb_gore", 1)
                                 ' Choosing the top profile fills the other three sides with it;
                                 ' index 1 is Ram B, shown as code - name.
                                 Assert.Equal("RB - Ram B", Kontrola(Of ComboBox)(f, "cmb_desno").Text)
                                 Izaberi(f, "cmb_stub", 0)
                                 ' Choosing the mullion sets the transom to the same index.
                                 Assert.Equal(0, Kontrola(Of ComboBox)(f, "cmb_precka").SelectedIndex)
                                 Izaberi(f, "go_le", 2)
                                 ' Setting go_le to index 2 moves its pair le_go to index 3. These
                                 ' are saved as POV_GO_LE 1 and POV_LE_GO 2.
                                 Assert.Equal(3, Kontrola(Of ComboBox)(f, "le_go").SelectedIndex)
                                 Izaberi(f, "st_go", 1)
                                 Kontrola(Of ListBox)(f, "lst_stakla").SetSelected(0, True)
                                 Kontrola(Of ListBox)(f, "lst_izvodjenja").SetSelected(0, True)
                                 ' The first save has no name and is refused with M256. The second
                                 ' saves system 1 with glass 7 and variant 3 attached.
                                 Klikni(f, "cmb_promeni")
                                 Tekst(f, "txt_naziv", "Novi ram")
                                 Klikni(f, "cmb_promeni")
                             End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM, "btn_novi")
        Assert.Equal({"M256"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("1 1 Novi ram 11 11 11 11 12 12 1 1 1 1 2 2 2 2 2 2 2 2", Vrednost("SELECT ID_SIS_RAM || ' ' || ID_GRP_PROF || ' ' || IME_SIS_RAM || ' ' || PROF_GO || ' ' || PROF_DO || ' ' || PROF_LE || ' ' || PROF_DE || ' ' || PROF_ST || ' ' || PROF_PR || ' ' || POV_DO_LE || ' ' || POV_DO_DE || ' ' || POV_GO_LE || ' ' || POV_GO_DE || ' ' || POV_LE_DO || ' ' || POV_LE_GO || ' ' || POV_DE_DO || ' ' || POV_DE_GO || ' ' || POV_ST_DO || ' ' || POV_ST_GO || ' ' || POV_PR_LE || ' ' || POV_PR_DE FROM SIS_RAM"))
        Assert.Equal("1 7", Vrednost("SELECT ID_SIS_RAM || ' ' || ID_SIS_STAKLA FROM RAMOVI_STAKLA"))
        ' TIP_SISTEMA 0 marks a frame-system link; the sash test writes 1.
        Assert.Equal("3 1 0", Vrednost("SELECT ID_IZVODJENJA || ' ' || ID_SISTEMA || ' ' || TIP_SISTEMA FROM IZVODJENJA_SISTEMA"))
    End Sub

    <Fact>
    Public Sub FrameSystemIsChangedFromACopyOfAnother()
        ' Frame 4 has glass 7. Frame 5 'Zadnji' uses profile 11, and variant 3 is linked to it.
        Baza(Profili.Concat({Ram, "INSERT INTO SIS_RAM VALUES (5, 1, 'Zadnji', 11, 11, 11, 11, 12, 12, 1, 1, 1, 1, 2, 2, 2, 2, 3, 3, 3, 3)",
                             "INSERT INTO RAMOVI_STAKLA VALUES (4, 7)", "INSERT INTO IZVODJENJA_SISTEMA VALUES (3, 5, 0)"}).ToArray())
        KadSeOtvori(Of Sistemi_ram)(Sub(f)
                                 Assert.Equal("RA - Ram A", Kontrola(Of ComboBox)(f, "cmb_gore").Text)
                                 Assert.True(Kontrola(Of ListBox)(f, "lst_stakla").GetSelected(0))
                                 Dim sistemi As ListView = Kontrola(Of ListView)(f, "lst_sis")
                                 sistemi.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Zadnji").Selected = True
                                 ' The copy takes the profiles and ends from Zadnji but keeps the
                                 ' name Ram. Clearing the glass list before saving removes the
                                 ' RAMOVI_STAKLA row, and variant 3 becomes linked to 4 as well.
                                 Klikni(f, "btnKopiraj")
                                 Kontrola(Of ListBox)(f, "lst_stakla").ClearSelected()
                                 Klikni(f, "cmb_promeni")
                             End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM, "btn_promeni")
        Assert.Equal("Ram 11 11 11 11 12 12 1 1 1 1 2 2 2 2 3 3 3 3", Vrednost("SELECT IME_SIS_RAM || ' ' || PROF_GO || ' ' || PROF_DO || ' ' || PROF_LE || ' ' || PROF_DE || ' ' || PROF_ST || ' ' || PROF_PR || ' ' || POV_DO_LE || ' ' || POV_DO_DE || ' ' || POV_GO_LE || ' ' || POV_GO_DE || ' ' || POV_LE_DO || ' ' || POV_LE_GO || ' ' || POV_DE_DO || ' ' || POV_DE_GO || ' ' || POV_ST_DO || ' ' || POV_ST_GO || ' ' || POV_PR_LE || ' ' || POV_PR_DE FROM SIS_RAM WHERE ID_SIS_RAM = 4"))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM RAMOVI_STAKLA"))
        Assert.Equal("3 5;3 4", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA || ' ' || ID_SISTEMA, ';') FROM IZVODJENJA_SISTEMA"))
    End Sub

    ''' <summary>
    ''' Reads the id, name, six profiles, sash mullion, ten ends and PODIZANJE_DRUGOG_OTVARANJA.
    ''' Tests append a WHERE clause when there are two rows.
    ''' </summary>
    Private Const Krilo As String = "SELECT ID_SIS_KRILO || ' ' || IME_SIS_KRILO || ' ' || PROF_GO || ' ' || PROF_DO || ' ' || PROF_LE || ' ' || PROF_DE || ' ' || PROF_OB1 || ' ' || PROF_OB2 || ' ' || PROF_LS || ' ' || POV_DO_LE || ' ' || POV_DO_DE || ' ' || POV_GO_LE || ' ' || POV_GO_DE || ' ' || POV_LE_DO || ' ' || POV_LE_GO || ' ' || POV_DE_DO || ' ' || POV_DE_GO || ' ' || POV_LS_DO || ' ' || POV_LS_GO || ' ' || PODIZANJE_DRUGOG_OTVARANJA FROM SIS_KRILO"

    <Fact>
    Public Sub NewSashSystemNeedsAGlassAndEveryField()
        Baza(Profili)
        KadSeOtvori(Of Sistemi_kr)(Sub(f)
                                Tekst(f, "txt_naziv", "Krilo")
                                Izaberi(f, "cmb_gore", 0)
                                ' The top choice fills all six profile boxes, down to cmb_ob2.
                                Assert.Equal("KR - Krilo", Kontrola(Of ComboBox)(f, "cmb_ob2").Text)
                                Izaberi(f, "cmb_lstub", 0)
                                Izaberi(f, "go_le", 1)
                                ' Setting lst_go to 2 sets lst_do to 2 as well.
                                Izaberi(f, "lst_go", 2)
                                Assert.Equal(2, Kontrola(Of ComboBox)(f, "lst_do").SelectedIndex)
                                ' Without a glass the save is refused with M745. With glass and
                                ' variant but an empty XTextBox_podizanje2OTV it is refused with
                                ' M256, and 12.5 then saves.
                                Klikni(f, "cmb_promeni")
                                Kontrola(Of ListBox)(f, "lst_stakla").SetSelected(0, True)
                                Kontrola(Of ListBox)(f, "lst_izvodjenja").SetSelected(0, True)
                                Tekst(f, "XTextBox_podizanje2OTV", "")
                                Klikni(f, "cmb_promeni")
                                Tekst(f, "XTextBox_podizanje2OTV", "12.5")
                                Klikni(f, "cmb_promeni")
                            End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO, "btn_novi")
        Assert.Equal({"M745", "M256"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("1 Krilo 13 13 13 13 13 13 14 0 0 0 0 0 0 0 0 3 3 12.5", Vrednost(Krilo))
        Assert.Equal("1 7", Vrednost("SELECT ID_SIS_KRILO || ' ' || ID_SIS_STAKLA FROM KRILA_STAKLA"))
        Assert.Equal("3 1 1", Vrednost("SELECT ID_IZVODJENJA || ' ' || ID_SISTEMA || ' ' || TIP_SISTEMA FROM IZVODJENJA_SISTEMA"))
    End Sub

    <Fact>
    Public Sub SashSystemIsChangedFromACopyOfAnother()
        Baza(Profili.Concat({"INSERT INTO SIS_KRILO VALUES (4, 1, 'Krilo', 13, 13, 13, 13, 13, 13, 14, 0, 0, 0, 0, 0, 0, 0, 0, 2, 2, 0)",
                             "INSERT INTO SIS_KRILO VALUES (5, 1, 'Zadnje', 13, 13, 13, 13, 13, 13, 14, 1, 1, 1, 1, 2, 2, 2, 2, 3, 3, 7)",
                             "INSERT INTO KRILA_STAKLA VALUES (5, 7)"}).ToArray())
        KadSeOtvori(Of Sistemi_kr)(Sub(f)
                                Assert.False(Kontrola(Of ListBox)(f, "lst_stakla").GetSelected(0))
                                ' Column 7 of the system list shows the sash mullion's code, LS.
                                Assert.Equal("LS", Kontrola(Of ListView)(f, "lst_sis").Items(0).SubItems(7).Text)
                                Kontrola(Of ListView)(f, "lst_sis").Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Zadnje").Selected = True
                                ' Copying from Zadnje brings its ends and its glass 7. "x" is
                                ' refused with M256, and 5 is saved as 5.0 in place of the copied
                                ' 7.
                                Klikni(f, "btnKopiraj")
                                Tekst(f, "XTextBox_podizanje2OTV", "x")
                                Klikni(f, "cmb_promeni")
                                Tekst(f, "XTextBox_podizanje2OTV", "5")
                                Klikni(f, "cmb_promeni")
                            End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO, "btn_promeni")
        Assert.Equal({"M256"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("4 Krilo 13 13 13 13 13 13 14 1 1 1 1 2 2 2 2 3 3 5.0", Vrednost(Krilo & " WHERE ID_SIS_KRILO = 4"))
        Assert.Equal("5 7;4 7", Vrednost("SELECT GROUP_CONCAT(ID_SIS_KRILO || ' ' || ID_SIS_STAKLA, ';') FROM KRILA_STAKLA"))
        KadSeOtvori(Of Sistemi_kr)(Sub(f)
                                ' A comma is accepted as the decimal separator: "2,5" is stored as
                                ' 2.5.
                                Tekst(f, "XTextBox_podizanje2OTV", "2,5")
                                Klikni(f, "cmb_promeni")
                            End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO, "btn_promeni")
        Assert.Equal(2.5, Vrednost("SELECT PODIZANJE_DRUGOG_OTVARANJA FROM SIS_KRILO WHERE ID_SIS_KRILO = 4"))
    End Sub

    <Fact>
    Public Sub SeriesConversionIsReplacedWhenEveryChoiceIsMade()
        ' The stored conversion row has every choice except the last, the fixed glass, which is 0.
        Baza(Profili.Concat({Ram, "INSERT INTO SIS_KRILO (ID_SIS_KRILO, ID_GRP_PROF, IME_SIS_KRILO) VALUES (4, 1, 'Krilo')",
                             "INSERT INTO IZVODJENJA_SISTEMA VALUES (3, 4, 0), (3, 4, 1)", "INSERT INTO RAMOVI_STAKLA VALUES (4, 7)", "INSERT INTO KRILA_STAKLA VALUES (4, 7)",
                             "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF) VALUES (15, 1, 'Spojnica', 'SP', 16), (16, 1, 'Adapter', 'AD', 64), (17, 1, 'Produzetak', 'PR', 128)",
                             "INSERT INTO SIS_SPR (ID_GL_PROF, DELI_STAKLO, ID_GRP_PROF) VALUES (12, 1, 1), (14, 0, 1)",
                             "INSERT INTO SISTEMI_ZA_KONVERZIJU VALUES (1, 3, 4, 4, 7, 4, 4, 16, 16, 17, 15, 12, 14, 0)"}).ToArray())
        KadSeOtvori(Of konverzija_sistema)(Sub(f)
                                        Odgovor = DialogResult.Yes
                                        ' ComboBox_precka_krila shows profile 12, the stored
                                        ' choice.
                                        Assert.Equal("ST - Stub", Kontrola(Of ComboBox)(f, "ComboBox_precka_krila").Text)
                                        ' The first XBtn_OK, with no fixed glass chosen, is
                                        ' refused with M1212. After glass 7 is chosen the single
                                        ' row is replaced, with 7 in ID_SIS_STAKLO_FIKS.
                                        Klikni(f, "XBtn_OK")
                                        Izaberi(f, "ComboBox_staklo_fix", 0)
                                        Klikni(f, "XBtn_OK")
                                    End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONVERZIJA_SERIJE, "btn_promeni")
        Assert.Equal({"M1212"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("1 3 4 4 7 4 4 16 16 17 15 12 14 7", Vrednost("SELECT GROUP_CONCAT(ID_GRP_PROF || ' ' || ID_IZVODJENJA || ' ' || ID_SIS_RAM || ' ' || ID_SIS_KRILO || ' ' || ID_SIS_STAKLO || ' ' || ID_SIS_RAM_V || ' ' || ID_SIS_KRILO_V || ' ' || ID_ADAPTER_RAM || ' ' || ID_ADAPTER_KRILO || ' ' || ID_PRODUZETAK || ' ' || ID_SPOJNICA || ' ' || ID_PRECKA_KRILA || ' ' || ID_PRECKA_STAKLA || ' ' || ID_SIS_STAKLO_FIKS, ';') FROM SISTEMI_ZA_KONVERZIJU"))
    End Sub

    ''' <summary>
    ''' Lists each equipment element as equipment, element, type, multiplicity and formula, joined
    ''' by ';'.
    ''' </summary>
    Private Const Elementi As String = "SELECT GROUP_CONCAT(ID_OPREME || ' ' || ID_DOD_EL || ' ' || TIP_DOD_EL || ' ' || VISESTRUKI || ' ' || FORMULA, ';') FROM OPREMA_DOD_EL"

    <Fact>
    Public Sub NewEquipmentNeedsANameAndTakesElementsWhoseFormulaPasses()
        ' Kind 0 is the only equipment kind, so the new equipment gets ID_VRSTE 0.
        Baza(Profili.Concat({"INSERT INTO VRSTA_OPREME VALUES (0, 'V')"}).ToArray())
        KadSeOtvori(Of prid_dod_prof_sis)(Sub(f)
                                       ' Three btn_nova presses leave one OPREME row, id 1, and
                                       ' the nameless press gives M598. "VM + XYZ" is refused with
                                       ' M590, while "VM - 25" adds element 10, index 0 of
                                       ' lstDostupni.
                                       Klikni(f, "btn_nova")
                                       Tekst(f, "txt_naziv", "Okapnica")
                                       Klikni(f, "btn_nova")
                                       Izaberi(f, "lstDostupni", 0)
                                       Tekst(f, "txtFormula", "VM + XYZ")
                                       Klikni(f, "btnDesno")
                                       Tekst(f, "txtFormula", "VM - 25")
                                       Klikni(f, "btnDesno")
                                       Klikni(f, "btn_nova")
                                   End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OPREMA, "btn_novi")
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM OPREME"))
        Assert.Equal({"M598", "M590"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("1 Okapnica 1 0 0 1", Vrednost("SELECT ID_OPREME || ' ' || NAZIV_OPREME || ' ' || ID_GRP_PROF || ' ' || ID_VRSTE || ' ' || TIP_ELEMENTA_ZA_BOJU || ' ' || ULOGA FROM OPREME"))
        Assert.Equal("1 10 0 1 VM - 25", Vrednost(Elementi))
    End Sub

    <Fact>
    Public Sub EquipmentIsCopiedItsFormulasChangedAndRemovedAndRenamed()
        ' Equipment 30 has element 10 with formula VM, and equipment 31 has element 12 with
        ' formula VM/2.
        Baza(Profili.Concat({"INSERT INTO VRSTA_OPREME VALUES (0, 'V'), (1, 'W')", "INSERT INTO OPREME VALUES (30, 'Okapnica', 1, 0, 0, 1), (31, 'Zadnja', 1, 0, 0, 1)",
                             "INSERT INTO OPREMA_DOD_EL VALUES (30, 10, 0, 1, 'VM'), (31, 12, 0, 1, 'VM/2')"}).ToArray())
        KadSeOtvori(Of prid_dod_prof_sis)(Sub(f)
                                       Izaberi(f, "lstProfili", 0)
                                       ' After the copy, the list holds element 12 with VM/2 from
                                       ' equipment 31. Equipment 30 ends without its element 10,
                                       ' so the copy replaced its elements.
                                       Klikni(f, "btnKopiraj")
                                       Izaberi(f, "lstDostupni", 1)
                                       Tekst(f, "txtFormula", "SM")
                                       Klikni(f, "btnDesno")
                                       Dim elementi As ListView = Kontrola(Of ListView)(f, "lst_dod_prof")
                                       ' Column 3 holds the element id, and selecting a row loads
                                       ' its formula into txtFormula.
                                       elementi.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(3).Text = "12").Selected = True
                                       Assert.Equal("VM/2", Kontrola(Of Control)(f, "txtFormula").Text)
                                       ' "(VM" is refused with M590, the only 'M' message, and
                                       ' "VM*2" then changes element 12.
                                       Tekst(f, "txtFormula", "(VM")
                                       Klikni(f, "btnDesno")
                                       Tekst(f, "txtFormula", "VM*2")
                                       Klikni(f, "btnDesno")
                                       ' Element 11, added above with SM, is removed again, so
                                       ' equipment 30 ends with element 12 only.
                                       elementi.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(3).Text = "11").Selected = True
                                       Klikni(f, "btnLevo")
                                       Tekst(f, "txt_naziv", "Okapnica 2")
                                       ' Index 1 of the kind list is kind 1, stored as ID_VRSTE 1
                                       ' together with the new name.
                                       Izaberi(f, "cmb_vrste_oprema", 1)
                                       Klikni(f, "btn_nova")
                                   End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_OPREMA, "btn_promeni")
        Assert.Equal({"M590"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("31 12 0 1 VM/2;30 12 0 1 VM*2", Vrednost(Elementi))
        Assert.Equal("Okapnica 2 1", Vrednost("SELECT NAZIV_OPREME || ' ' || ID_VRSTE FROM OPREME WHERE ID_OPREME = 30"))
    End Sub

    ''' <summary>
    ''' Glass 2, rubber 8 and bead system 4, all in series 1, are what the glass system screen
    ''' offers.
    ''' </summary>
    Private Shared ReadOnly Staklo As String() = {Serija, "INSERT INTO STAKLO (ID_STAKLA, NAZIV_STAKLA) VALUES (2, 'Float 4')", "INSERT INTO SIS_GUMA (ID_GUME, NAZIV_GUME, ID_GRP_PROF) VALUES (8, 'EPDM', 1)",
        "INSERT INTO SIS_KITLAJSNA (ID_SIS_KITLAJSNE, ID_GRP_PROF, NAZIV_SIS_KITLAJSNE) VALUES (4, 1, 'Sis')"}
    Private Const Stakla As String = "SELECT GROUP_CONCAT(ID_SIS_STAKLA || ' ' || NAZIV_SIS_STAKLA || ' ' || ID_STAKLA || ' ' || ID_GRP_PROF || ' ' || ID_KIT_LAJSNE || ' ' || ID_GUME_SPOLJA || ' ' || PREP_GUME_SPOLJA || ' ' || ID_GUME_UNUTRA || ' ' || PREP_GUME_UNUTRA, ';') FROM SIS_STAKLO"

    <Fact>
    Public Sub NewGlassSystemNeedsNumbersForTheOverlaps()
        Baza(Staklo)
        KadSeOtvori(Of sis_staklo)(Sub(f)
                                ' The name contains quotes and is read back as typed.
                                Tekst(f, "txt_naziv", "Staklo 'A'")
                                Izaberi(f, "cmb_staklo", 0)
                                ' Index 1 of cmb_kitlajsna stores 4, while index 0 stores 0, as
                                ' the change test shows.
                                Izaberi(f, "cmb_kitlajsna", 1)
                                Izaberi(f, "cmb_guma_spolja", 0)
                                Izaberi(f, "cmb_guma_unutra", 0)
                                ' The overlap "x" is refused with M256. With "2" the row saves
                                ' overlaps of 2.0 and 1.5.
                                Tekst(f, "txt_prep_gume_spolja", "x")
                                Tekst(f, "txt_prep_gume_unutra", "1.5")
                                Klikni(f, "btn_unesi")
                                Tekst(f, "txt_prep_gume_spolja", "2")
                                Klikni(f, "btn_unesi")
                            End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO, "btn_novi")
        Assert.Equal({"M256"}, Poruke.Where(Function(p) p.StartsWith("M")).ToArray())
        Assert.Equal("1 Staklo 'A' 2 1 4 8 2.0 8 1.5", Vrednost(Stakla))
    End Sub

    <Fact>
    Public Sub GlassSystemIsChanged()
        ' Glass system 6 uses bead system 4 and overlaps 2 and 1.5.
        Baza(Staklo.Concat({"INSERT INTO SIS_STAKLO VALUES (6, 'Staklo', 2, 1, 4, 8, 2, 8, 1.5, 0, 0, 0, 0, 0, 0)"}).ToArray())
        KadSeOtvori(Of sis_staklo)(Sub(f)
                                ' Loading the row selects bead system 4, shown by its name.
                                Assert.Equal("Sis", Kontrola(Of ComboBox)(f, "cmb_kitlajsna").Text)
                                Tekst(f, "txt_naziv", "Staklo 2")
                                Izaberi(f, "cmb_kitlajsna", 0)
                                Tekst(f, "txt_prep_gume_unutra", "3")
                                Klikni(f, "btn_unesi")
                            End Sub)
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO, "btn_promeni")
        ' Index 0 of the bead box gives ID_KIT_LAJSNE 0, the inner overlap becomes 3.0, and
        ' everything else is kept.
        Assert.Equal("6 Staklo 2 2 1 0 8 2.0 8 3.0", Vrednost(Stakla))
    End Sub

    <Fact>
    Public Sub FrameSystemIsDeletedWithItsVariantsAndEquipment()
        ' IZVODJENJA_SISTEMA and SIS_DOD both hold rows for id 4 with TIP_SISTEMA 0 and 1.
        ' Deleting frame 4 must remove only the type 0 rows.
        Baza(Profili.Concat({Ram, "INSERT INTO IZVODJENJA_SISTEMA VALUES (3, 4, 0), (3, 4, 1)", "INSERT INTO SIS_DOD VALUES (4, 0, 30, 1), (4, 1, 30, 1)"}).ToArray())
        Otvori(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM, "btn_obrisi")
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM SIS_RAM"))
        Assert.Equal("1 1", Vrednost("SELECT (SELECT GROUP_CONCAT(TIP_SISTEMA) FROM IZVODJENJA_SISTEMA) || ' ' || (SELECT GROUP_CONCAT(TIP_SISTEMA) FROM SIS_DOD)"))
    End Sub
End Class
