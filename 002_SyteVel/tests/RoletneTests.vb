''' <summary>
''' The roller shutter screens, opened from the main dialog's tree and buttons.
''' </summary>
Public Class RoletneTests

    ' A series with one colour.
    Private Shared Sub Baza(ParamArray naredbe() As String)
        ' Every test starts from series 1 ('S1') whose only colour is 7; the statements passed in
        ' are appended after these two, so they can refer to series 1 and colour 7.
        Dim osnova As New List(Of String) From {
            "INSERT INTO GRP_PROF (ID_GRP_PROF, IME_GRP_PROF) VALUES (1, 'S1')",
            "INSERT INTO GRP_PROF_BOJE (ID_GRP_PROF, ID_BOJE) VALUES (1, 7)"}
        osnova.AddRange(naredbe)
        NovaBaza(osnova.ToArray())
    End Sub

    ''' <summary>
    ''' Inserts a GL_PROF row by column position: the id, series 1, the given name, the code 'S'
    ''' followed by the id (so 11 gets 'S11'), formula 'VM-10' and the type tip, with fixed values
    ''' elsewhere. The copy test relies on these codes when it lists S11 to S16 in series 2.
    ''' </summary>
    Private Shared Sub Profil(ByVal id As Integer, ByVal tip As Integer, ByVal ime As String)
        Izvrsi("INSERT INTO GL_PROF VALUES (" & id & ", 1, '" & ime & "', 'S" & id & "', 40, 0, 2, 1, 0, 0, 'VM-10', '', '', '', 0, 0, 0, 0, 0, 0, " & tip & ", 0, 0, '', 'F', 0, 0, 0, 0, 0, 0)")
    End Sub

    Private Shared Function Main() As OpenPROmain2
        Return MainFrame.DefInstance.OpenPro
    End Function

    <Fact>
    Public Sub KutijaNewChangeAndEmptyName()
        Baza()
        ' The screen's steps are registered before the click on btn_novi that shows it. The first
        ' btn_promeni press, with every field empty, does not store a row, and only the second
        ' saves.
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_ROLETNA_KUTIJA)
        KadSeOtvori(Of kutije)(Sub(f)
                           f.btn_promeni.PerformClick()
                           f.txt_naziv.Text = "Box"
                           f.txt_sifra.Text = "K1"
                           ' CheckBox_komarnik checked is what the assertion below reads back as
                           ' FALC 1.
                           f.CheckBox_komarnik.Checked = True
                           f.btn_promeni.PerformClick()
                       End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(2, Poruke.Count)
        ' The concatenation packs four columns into one string. "Box|K1|1|1024" holds the name and
        ' code from the second attempt, FALC 1 from the checked box, and type 1024, the same type
        ' Delovi gives the profile named Box.
        Assert.Equal("Box|K1|1|1024", Vrednost("SELECT IME_GL_PROF || '|' || SIFRA_GL_PROF || '|' || CAST(FALC AS INT) || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
        ' The new profile, id 1, is linked to colour 7, the only colour of series 1, without a
        ' colour being chosen on the screen.
        Assert.Equal(7L, Vrednost("SELECT ID_BOJE FROM BOJE_PROF_OJ WHERE ID_GL_PROF = 1"))
        ' The main grid already shows the new row, so the list is refreshed after the save.
        Assert.Equal(1, Main().DataGridView_elementi.Rows.Count)
        Dim ime As String = Nothing
        ' Opened through btn_promeni, the screen loads the stored row. The captured name must
        ' still be "Box" before it is overwritten with "Box2".
        KadSeOtvori(Of kutije)(Sub(f)
                           ime = f.txt_naziv.Text
                           f.txt_naziv.Text = "Box2"
                           f.btn_promeni.PerformClick()
                       End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal("Box", ime)
        Assert.Equal("Box2", Vrednost("SELECT IME_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = 1"))
    End Sub

    <Fact>
    Public Sub VodjicaNewWithCheckedNumbersAndChange()
        Baza()
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_ROLETNA_VODJICA)
        ' The first save is refused for the width "x" and the second for the incomplete formula
        ' "VM-". Only the third, with "VM-20" and opt_2, is stored, since the single stored row
        ' carries VM-20.
        KadSeOtvori(Of vodjice)(Sub(f)
                            f.txt_naziv.Text = "Guide"
                            f.txt_sifra.Text = "V1"
                            f.txt_formula.Text = "VM-20"
                            f.txt_sirina.Text = "x"
                            f.txt_falc.Text = "5"
                            f.txt_debljina.Text = "2"
                            f.btn_promeni.PerformClick()
                            f.txt_sirina.Text = "40"
                            f.txt_formula.Text = "VM-"
                            f.btn_promeni.PerformClick()
                            f.txt_formula.Text = "VM-20"
                            ' With opt_2 the type becomes 4096, the type Delovi gives "Middle
                            ' guide"; opt_1 on the change below gives 2048, the type of "Guide".
                            f.opt_2.Checked = True
                            f.btn_promeni.PerformClick()
                        End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(3, Poruke.Count)
        ' The expected text holds width 40, FALC 5 and thickness 2 cast to integers, then formula
        ' VM-20 from NA and type 4096.
        Assert.Equal("Guide|V1|40|5|2|VM-20|4096", Vrednost("SELECT IME_GL_PROF || '|' || SIFRA_GL_PROF || '|' || CAST(SIR_GL_PROF AS INT) || '|' || CAST(FALC AS INT) || '|' || CAST(DEB_GL_PROF AS INT) || '|' || NA || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
        ' Exactly one colour row is written for the new profile, and series 1 has one colour.
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM BOJE_PROF_OJ WHERE ID_GL_PROF = 1"))
        KadSeOtvori(Of vodjice)(Sub(f)
                            f.opt_1.Checked = True
                            f.txt_sirina.Text = "45"
                            f.btn_promeni.PerformClick()
                        End Sub)
        Klik(Main().btn_promeni)
        ' The change rewrites the type as well as the width: with opt_1 the same row now reads
        ' 2048, and the width is 45.
        Assert.Equal("45|2048", Vrednost("SELECT CAST(SIR_GL_PROF AS INT) || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
    End Sub

    <Fact>
    Public Sub LamelicaNewAndChange()
        Baza()
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_ROLETNA_LAMELICA)
        ' The width "y" is refused; the second save adds width 37 with opt_1 checked.
        KadSeOtvori(Of lamelice)(Sub(f)
                             f.txt_naziv.Text = "Slat"
                             f.txt_sifra.Text = "L1"
                             f.txt_formula.Text = "SM/2"
                             f.txt_sirina.Text = "y"
                             f.btn_promeni.PerformClick()
                             f.txt_sirina.Text = "37"
                             f.opt_1.Checked = True
                             f.btn_promeni.PerformClick()
                         End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(2, Poruke.Count)
        ' With opt_1 the type becomes 16384, the type Delovi gives "First slat".
        Assert.Equal("Slat|37|SM/2|16384", Vrednost("SELECT IME_GL_PROF || '|' || CAST(SIR_GL_PROF AS INT) || '|' || NA || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
        ' Switching to opt_2 on the change gives 8192, the type of "Slat", and the width typed
        ' earlier is kept.
        KadSeOtvori(Of lamelice)(Sub(f)
                             f.opt_2.Checked = True
                             f.txt_naziv.Text = "Slat2"
                             f.btn_promeni.PerformClick()
                         End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal("Slat2|8192", Vrednost("SELECT IME_GL_PROF || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
    End Sub

    <Fact>
    Public Sub SpojnicaNewAndChange()
        Baza()
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_ROLETNA_SPOJNICA)
        ' "VM+" is refused, and "VM+2" is stored in NA with type 65536, the type Delovi gives
        ' "Joint".
        KadSeOtvori(Of spojnice_roletni)(Sub(f)
                                     f.txt_naziv.Text = "Joint"
                                     f.txt_sifra.Text = "J1"
                                     f.txt_formula.Text = "VM+"
                                     f.btn_promeni.PerformClick()
                                     f.txt_formula.Text = "VM+2"
                                     f.btn_promeni.PerformClick()
                                 End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(2, Poruke.Count)
        Assert.Equal("Joint|J1|VM+2|65536", Vrednost("SELECT IME_GL_PROF || '|' || SIFRA_GL_PROF || '|' || NA || '|' || ID_TIP_PROF FROM GL_PROF").ToString())
        ' Only the code changes; the assertion reads it back from the single GL_PROF row.
        KadSeOtvori(Of spojnice_roletni)(Sub(f)
                                     f.txt_sifra.Text = "J2"
                                     f.btn_promeni.PerformClick()
                                 End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal("J2", Vrednost("SELECT SIFRA_GL_PROF FROM GL_PROF"))
    End Sub

    <Fact>
    Public Sub IzvodjenjeNewWithSameColoursAndChange()
        ' Series 1 gets a second colour, 8, plus rubber 5 in colour 8 and system 3.
        ' IZVODJENJA_SISTEMA later shows the new variant linked to system 3.
        Baza("INSERT INTO BOJE (ID_BOJE, IME_BOJE) VALUES (7, 'White')", "INSERT INTO BOJE (ID_BOJE, IME_BOJE) VALUES (8, 'Brown')",
             "INSERT INTO GRP_PROF_BOJE (ID_GRP_PROF, ID_BOJE) VALUES (1, 8)", "INSERT INTO SIS_GUMA (ID_GUME, NAZIV_GUME, ID_GRP_PROF) VALUES (5, 'G', 1)",
             "INSERT INTO BOJE_GUMA (ID_GUME, ID_BOJE) VALUES (5, 8)", "INSERT INTO SIS_ROLETNE (ID_SIS_ROLETNE, ID_GRP_PROF, IME_SIS_ROLETNE) VALUES (3, 1, 'R')")
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI)
        KadSeOtvori(Of Izvodjenje_roletni)(Sub(f)
                                       ' An empty first btn_unesi is refused. With chk_sve_iste
                                       ' checked, choosing Brown in the first colour box sets
                                       ' colour 8 for every part. Setting Odgovor to Yes answers
                                       ' the question the save asks.
                                       f.btn_unesi.PerformClick()
                                       f.txt_naziv.Text = "Brown"
                                       f.chk_sve_iste.Checked = True
                                       f._cmb_boje_0.SelectedIndex = f._cmb_boje_0.FindStringExact("Brown")
                                       Odgovor = DialogResult.Yes
                                       f.btn_unesi.PerformClick()
                                   End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(2, Poruke.Count)
        ' All eleven colour columns read 8, so the one choice made with chk_sve_iste set reached
        ' every part.
        Assert.Equal("Brown|1|8|8|8|8|8|8|8|8|8|8|8", Vrednost("SELECT NAZIV || '|' || ID_GRP_PROF || '|' || ID_BOJE_LAMELICE || '|' || ID_BOJE_PRVE_LAMELICE || '|' || ID_BOJE_GUME || '|' || ID_BOJE_KUTIJE_SPOLJA || '|' || ID_BOJE_KUTIJE_IZNUTRA || '|' || ID_BOJE_KUTIJE_GORE || '|' || ID_BOJE_KUTIJE_DOLE || '|' || ID_BOJE_SPOJNICE || '|' || ID_BOJE_VODJICE_KRAJEVA || '|' || ID_BOJE_VODJICE_PODELA || '|' || ID_BOJE_DRUGE_LAMELICE FROM IZVODJENJA_ROLETNE").ToString())
        ' Variant 1 is linked to system 3 with TIP_SISTEMA 3.
        Assert.Equal("1|3|3", Vrednost("SELECT ID_IZVODJENJA || '|' || ID_SISTEMA || '|' || TIP_SISTEMA FROM IZVODJENJA_SISTEMA").ToString())
        KadSeOtvori(Of Izvodjenje_roletni)(Sub(f)
                                       ' Only the fifth colour box (index 4) changes to White. The
                                       ' assertion shows that it drives ID_BOJE_LAMELICE, now 7,
                                       ' while the rubber colour stays 8.
                                       f._cmb_boje_4.SelectedIndex = f._cmb_boje_4.FindStringExact("White")
                                       f.btn_unesi.PerformClick()
                                   End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal("Brown|7|8", Vrednost("SELECT NAZIV || '|' || ID_BOJE_LAMELICE || '|' || ID_BOJE_GUME FROM IZVODJENJA_ROLETNE").ToString())
    End Sub

    <Fact>
    Public Sub DoradaNewChangeAndClientPrices()
        ' Two clients, 4 and 5, give the price screen two rows. Equipment 9 is what index 0 of
        ' ComboBox_opreme selects, as the stored ID_OPREME 9 shows.
        Baza("INSERT INTO KLIJENTI (ID_KLIJENTA, FIRMA, IME, PREZIME) VALUES (4, 'F', 'I', 'P')", "INSERT INTO KLIJENTI (ID_KLIJENTA, FIRMA, IME, PREZIME) VALUES (5, 'G', 'J', 'Q')",
             "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF) VALUES (9, 'Motor', 1)")
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_DORADA_ROLETNE)
        KadSeOtvori(Of DoradaRoletne)(Sub(f)
                                  ' The empty first press and the press made before any equipment
                                  ' is chosen store nothing. Only the third press writes the
                                  ' single row read below.
                                  f.ButtonOK.PerformClick()
                                  f.TextBox_naziv.Text = "Paint"
                                  f.TextBox_sifra.Text = "D1"
                                  f.TextBox_cena.Text = "2.5"
                                  f.TextBox_formula.Text = "SM*2"
                                  f.XCheckBox_pridruzivanje_opreme.Checked = True
                                  f.ButtonOK.PerformClick()
                                  f.ComboBox_opreme.SelectedIndex = 0
                                  f.ComboBox_jed_mere.SelectedIndex = 1
                                  f.ButtonOK.PerformClick()
                              End Sub)
        Klik(Main().btn_novi)
        Assert.Equal(2, Poruke.Count)
        ' The row holds id 1, series 1, formula SM*2, price 2.5 and equipment 9. PODELA is 0
        ' because CheckBox_podela was left unchecked.
        Assert.Equal("1|Paint|D1|1|SM*2|2.5|9|0", Vrednost("SELECT ID_DORADE || '|' || NAZIV || '|' || SIFRA || '|' || ID_GRP_PROF || '|' || FORMULA || '|' || CENA || '|' || ID_OPREME || '|' || PODELA FROM DORADE_ROLETNE").ToString())
        Assert.Equal(1, Main().DataGridView_elementi.Rows.Count)
        ' The price screen is shown from Button_cene on DoradaRoletne, so its steps are registered
        ' first. Row 1 of lst_cene is client 5, as the stored ID_KLIJENTA shows. "x" is refused,
        ' and "3,5" is stored as 3.5.
        KadSeOtvori(Of CeneDoradaRoletni)(Sub(f)
                                      f.lst_cene.Items(1).Selected = True
                                      f.TextBox_cena.Text = "x"
                                      f.button_cena.PerformClick()
                                      f.TextBox_cena.Text = "3,5"
                                      f.button_cena.PerformClick()
                                      f.ButtonOK.PerformClick()
                                  End Sub)
        KadSeOtvori(Of DoradaRoletne)(Sub(f)
                                  f.Button_cene.PerformClick()
                                  ' Unchecking the equipment box stores ID_OPREME -1, and checking
                                  ' CheckBox_podela stores PODELA 1.
                                  f.XCheckBox_pridruzivanje_opreme.Checked = False
                                  f.CheckBox_podela.Checked = True
                                  f.ButtonOK.PerformClick()
                              End Sub)
        Klik(Main().btn_promeni)
        ' The count rises from 2 to 3 over this round, in which the price "x" is the step that is
        ' refused.
        Assert.Equal(3, Poruke.Count)
        Assert.Equal("5|3.5", Vrednost("SELECT ID_KLIJENTA || '|' || CENA FROM CENE_DORADA_ROLETNI WHERE ID_DORADE = 1").ToString())
        Assert.Equal("-1|1", Vrednost("SELECT ID_OPREME || '|' || PODELA FROM DORADE_ROLETNE").ToString())
        ' Where the comma is the decimal separator, 4,5 is four and a half.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        ' The Finally block restores InvariantCulture even if a step throws, so later tests do not
        ' run under de-DE.
        Try
            KadSeOtvori(Of CeneDoradaRoletni)(Sub(f)
                                          f.lst_cene.Items(1).Selected = True
                                          f.TextBox_cena.Text = "4,5"
                                          f.button_cena.PerformClick()
                                          f.ButtonOK.PerformClick()
                                      End Sub)
            KadSeOtvori(Of DoradaRoletne)(Sub(f) f.Button_cene.PerformClick())
            Klik(Main().btn_promeni)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        End Try
        ' Under de-DE, "4,5" is read as four and a half and stored with a dot as 4.5, replacing
        ' 3.5 for client 5.
        Assert.Equal("5|4.5", Vrednost("SELECT ID_KLIJENTA || '|' || CENA FROM CENE_DORADA_ROLETNI WHERE ID_DORADE = 1").ToString())
    End Sub

    <Fact>
    Public Sub KonverzijaSavesTheSeriesChoice()
        ' Variant 2 is linked to system 3 of series 1, and equipment 9 has ID_VRSTE 2. No
        ' equipment with ID_VRSTE 1 exists yet.
        Baza("INSERT INTO IZVODJENJA_ROLETNE (ID_IZVODJENJA, NAZIV, ID_GRP_PROF) VALUES (2, 'I', 1)", "INSERT INTO SIS_ROLETNE (ID_SIS_ROLETNE, ID_GRP_PROF, IME_SIS_ROLETNE) VALUES (3, 1, 'R')",
             "INSERT INTO IZVODJENJA_SISTEMA VALUES (2, 3, 3)", "INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF, ID_VRSTE) VALUES (9, 'Motor', 1, 2)")
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONVERZIJA_ROLETNE)
        KadSeOtvori(Of konverzija_roletne)(Sub(f)
                                       ' XBtn_OK stores nothing while no equipment with ID_VRSTE 1
                                       ' exists, as the zero count below shows.
                                       f.XBtn_OK.PerformClick()
                                       f.XBt_Cancel.PerformClick()
                                   End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM ROLETNE_ZA_KONVERZIJU"))
        ' Equipment 10 with ID_VRSTE 1 is what the later save puts in ID_KOMARNIK.
        Izvrsi("INSERT INTO OPREME (ID_OPREME, NAZIV_OPREME, ID_GRP_PROF, ID_VRSTE) VALUES (10, 'Net', 1, 1)")
        Odgovor = DialogResult.Yes
        ' Saved twice: the second replaces the first.
        For i As Integer = 1 To 2
            KadSeOtvori(Of konverzija_roletne)(Sub(f) f.XBtn_OK.PerformClick())
            Klik(Main().btn_promeni)
        Next
        ' GROUP_CONCAT over the one remaining row gives series 1, system 3, variant 2, equipment 9
        ' in ID_KURBLA, ID_MOTOR and ID_GURTNA, and 10 in ID_KOMARNIK.
        Assert.Equal("1|3|2|9|9|9|10", Vrednost("SELECT GROUP_CONCAT(ID_GRP_PROF || '|' || ID_SIS_ROLETNE || '|' || ID_IZVODJENJA || '|' || ID_KURBLA || '|' || ID_MOTOR || '|' || ID_GURTNA || '|' || ID_KOMARNIK) FROM ROLETNE_ZA_KONVERZIJU").ToString())
        Assert.Equal(5, Poruke.Count)
    End Sub

    ' The parts that a shutter system is made of, in series 1.
    Private Shared Sub Delovi()
        ' Profiles 11 to 16 get codes S11 to S16 and the same types the single-part tests above
        ' store. The new system picks each of them up in its matching column.
        Profil(11, 1024, "Box") : Profil(12, 65536, "Joint") : Profil(13, 16384, "First slat") : Profil(14, 8192, "Slat") : Profil(15, 2048, "Guide") : Profil(16, 4096, "Middle guide")
        ' Additional profile 20 of series 1 is what prid_dod_prof_rol offers at index 0, and unit
        ' 0 gets the symbol 'm'.
        Izvrsi("INSERT INTO DOD_PROF (ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, NAMENA) VALUES (20, 1, 'Cover', 'C', 0, 1)")
        Izvrsi("INSERT INTO JED_MERE (SIMBOL_1000, ID_JED_MERE) VALUES ('m', 0)")
    End Sub

    ' A shutter system made with the system screen (its empty name is refused first).
    Private Shared Sub NoviSistem()
        ' Odgovor is set to Yes before the screen opens, so questions during the saves are
        ' answered Yes. The first btn_promeni, with no name, is refused.
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI)
        Odgovor = DialogResult.Yes
        KadSeOtvori(Of sis_roletne)(Sub(f)
                                f.btn_promeni.PerformClick()
                                f.txt_naziv.Text = "Roll"
                                f.txt_kut_visina.Text = "200"
                                f.txt_sirina_poklopca.Text = "30"
                                f.txt_max_visina.Text = "3000"
                                f.txt_debljina_kutije.Text = "250"
                                f.txt_formula_kom.Text = "VM/40"
                                f.cmb_kut_poklopac.SelectedIndex = 1
                                f.btn_promeni.PerformClick()
                            End Sub)
        Klik(Main().btn_novi)
    End Sub

    <Fact>
    Public Sub SistemNewChangeAndItsAdditionalProfiles()
        Baza()
        Delovi()
        NoviSistem()
        Assert.Equal(2, Poruke.Count)
        ' System 1 takes the new virtual profiles 17 (box), 18 (division) and 19
        ' (ID_VIRT_OKLAGIJE) and uses 11 on all four box sides. It also takes 12 as joint, 14 and
        ' 13 as slat and first slat, and 15 and 16 as end and middle guides, following the types
        ' set in Delovi.
        Assert.Equal("1|1|Roll|17|18|11|11|11|11|19|12|14|13|15|16", Vrednost("SELECT ID_SIS_ROLETNE || '|' || ID_GRP_PROF || '|' || IME_SIS_ROLETNE || '|' || ID_VIRT_KUTIJE || '|' || ID_VIRT_PODELE || '|' || ID_KUT_GO || '|' || ID_KUT_DO || '|' || ID_KUT_LE || '|' || ID_KUT_DE || '|' || ID_VIRT_OKLAGIJE || '|' || ID_SPOJNICE || '|' || ID_LAMELICE || '|' || ID_PRVE_LAMELICE || '|' || ID_VODJICE_KRAJEVA || '|' || ID_VODJICE_STUBA FROM SIS_ROLETNE").ToString())
        ' Saving the system created three GL_PROF rows after 16. In id order they are V_KUTIJA
        ' (256), V_PODELA (512) and V_OKLAGIJA (32768), which are 17, 18 and 19 above.
        Assert.Equal("V_KUTIJA 256,V_PODELA 512,V_OKLAGIJA 32768", Vrednost("SELECT GROUP_CONCAT(SIFRA_GL_PROF || ' ' || ID_TIP_PROF) FROM (SELECT * FROM GL_PROF WHERE ID_GL_PROF > 16 ORDER BY ID_GL_PROF)").ToString())
        ' "VM/" is refused. "VM/2" is added and then removed with btnLevo. Setting SelectedIndex
        ' to -1 and back to 0 selects profile 20 afresh, and "VM/3" is added.
        KadSeOtvori(Of prid_dod_prof_rol)(Sub(f)
                                      f.cmb_namena.SelectedIndex = 3
                                      f.lstDostupni.SelectedIndex = 0
                                      f.txtFormula.Text = "VM/"
                                      f.btnDesno.PerformClick()
                                      f.txtFormula.Text = "VM/2"
                                      f.btnDesno.PerformClick()
                                      f.lst_dod_prof.Items(0).Selected = True
                                      f.btnLevo.PerformClick()
                                      f.lstDostupni.SelectedIndex = -1
                                      f.lstDostupni.SelectedIndex = 0
                                      f.txtFormula.Text = "VM/3"
                                      f.btnDesno.PerformClick()
                                      f.btnZavrsi.PerformClick()
                                  End Sub)
        KadSeOtvori(Of sis_roletne)(Sub(f)
                                ' Pozovi calls the screen's sis_roletne_KeyPress handler with
                                ' character code 11. The attachment made after it lands on virtual
                                ' profile 17, as checked below.
                                Pozovi(f, "sis_roletne_KeyPress", f, New KeyPressEventArgs(ChrW(11)))
                                f.txt_naziv.Text = "Roll2"
                                f.btn_promeni.PerformClick()
                            End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal("Roll2", Vrednost("SELECT IME_SIS_ROLETNE FROM SIS_ROLETNE"))
        ' A new system may start as a copy of an existing one.
        KadSeOtvori(Of sis_roletne)(Sub(f)
                                f.lst_konstrukcije.SelectedIndex = 0
                                f.btn_kopiraj.PerformClick()
                                f.txt_naziv.Text = "Roll3"
                                f.btn_promeni.PerformClick()
                            End Sub)
        Klik(Main().btn_novi)
        ' The copy is system 2. It keeps the box height 200, slat 14 and guide 15 of system 1, and
        ' only its name is new.
        Assert.Equal("2|Roll3|200|14|15", Vrednost("SELECT ID_SIS_ROLETNE || '|' || IME_SIS_ROLETNE || '|' || CAST(VISINA_KUT AS INT) || '|' || ID_LAMELICE || '|' || ID_VODJICE_KRAJEVA FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE <> 1").ToString())
        ' The attachment for virtual profile 17 holds additional profile 20, TIP_DOD_EL 6,
        ' VISESTRUKI 10 and the last formula, VM/3. The VISESTRUKI > 3 filter narrows the query to
        ' this row.
        Assert.Equal("20|6|10|VM/3", Vrednost("SELECT ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA FROM PRID_DOD_EL WHERE ID_GL_PROF = 17 AND VISESTRUKI > 3").ToString())
        ' The first attachment of the division, which has none yet, is listed too.
        Dim listano As Integer = -1
        KadSeOtvori(Of prid_dod_prof_rol)(Sub(f)
                                      f.cmb_namena.SelectedIndex = 3
                                      f.lstDostupni.SelectedIndex = 0
                                      f.txtFormula.Text = "VM/4"
                                      f.btnDesno.PerformClick()
                                      listano = f.lst_dod_prof.Items.Count
                                      f.btnZavrsi.PerformClick()
                                  End Sub)
        KadSeOtvori(Of sis_roletne)(Sub(f)
                                ' With code 16 instead of 11, the attachment goes to profile 18,
                                ' the virtual division. It is stored even though sis_roletne is
                                ' then left with btn_odustani.
                                Pozovi(f, "sis_roletne_KeyPress", f, New KeyPressEventArgs(ChrW(16)))
                                f.btn_odustani.PerformClick()
                            End Sub)
        Klik(Main().btn_promeni)
        Assert.Equal(1, listano)
        Assert.Equal("20|6|10|VM/4", Vrednost("SELECT ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA FROM PRID_DOD_EL WHERE ID_GL_PROF = 18").ToString())
    End Sub

    ' A stored division bearing that is no longer in the series' list is asked for again on a change.
    <Fact>
    Public Sub SistemChangeAsksForADivisionBearingNotInTheList()
        ' Message 725 gets the text 'm725' so that the assertion can name it.
        Baza("INSERT INTO MESSAGES_DB VALUES (725, 'm725')")
        Delovi()
        NoviSistem()
        ' Additional profile 21 belongs to series 2, yet row (18, 21, 6, 1, '2') attaches it to
        ' division profile 18 of series 1.
        Izvrsi("INSERT INTO DOD_PROF (ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, JED_MERE, NAMENA) VALUES (21, 2, 'Bearing', 'B', 0, 1)")
        Izvrsi("INSERT INTO PRID_DOD_EL VALUES (18, 21, 6, 1, '2')")
        ' Clearing Poruke leaves only the messages raised by the change below.
        Poruke.Clear()
        KadSeOtvori(Of sis_roletne)(Sub(f)
                                f.txt_naziv.Text = "Roll2"
                                f.btn_promeni.PerformClick()
                            End Sub)
        Klik(Main().btn_promeni)
        ' The change raises only message 725 and is not saved: the name is still Roll.
        Assert.Equal({"m725"}, Poruke)
        Assert.Equal("Roll", Vrednost("SELECT IME_SIS_ROLETNE FROM SIS_ROLETNE"))
    End Sub

    <Fact>
    Public Sub KopiranjeCopiesTheSystemToAnotherSeries()
        ' Series 2 is the copy target. Colour 7 and variant 1, coloured 7 throughout, exist, but
        ' series 2 gets colour 7 only inside the copy steps.
        Baza("INSERT INTO GRP_PROF (ID_GRP_PROF, IME_GRP_PROF) VALUES (2, 'S2')", "INSERT INTO BOJE (ID_BOJE, IME_BOJE) VALUES (7, 'White')",
             "INSERT INTO IZVODJENJA_ROLETNE VALUES (1, 'I', 1, 7, 7, 7, 7, 7, 7, 7, 7, 7, 7, 7)")
        Delovi()
        NoviSistem()
        ' The system's equipment: a crank made of the cover and the guide.
        Izvrsi("INSERT INTO OPREME VALUES (40, 'Crank', 1, 2, 0, 0)")
        Izvrsi("INSERT INTO OPREMA_DOD_EL VALUES (40, 20, 6, 1, 'VM')")
        Izvrsi("INSERT INTO OPREMA_DOD_EL VALUES (40, 15, 0, 2, 'SM')")
        Izvrsi("INSERT INTO SIS_DOD VALUES (1, 4, 40, 1)")
        Poruke.Clear()
        KadSeOtvori(Of kopiranje_roletni)(Sub(f)
                                      f.txt_naziv_nove.Text = ""
                                      f.btn_kopiranje.PerformClick()
                                      f.txt_naziv_nove.Text = "Roll"
                                      f.btn_kopiranje.PerformClick()
                                      ' The empty name on the first press is refused. The colour
                                      ' row for series 2 is added only before the third press,
                                      ' while the screen is still open.
                                      Izvrsi("INSERT INTO GRP_PROF_BOJE (ID_GRP_PROF, ID_BOJE) VALUES (2, 7)")
                                      f.btn_kopiranje.PerformClick()
                                  End Sub)
        Klik(Main().btn_kopiranje)
        Assert.Equal(4, Poruke.Count)
        ' The copy is a new system in series 2 under the same name, Roll.
        Assert.Equal("2|Roll", Vrednost("SELECT ID_GRP_PROF || '|' || IME_SIS_ROLETNE FROM SIS_ROLETNE WHERE ID_SIS_ROLETNE <> 1").ToString())
        ' All nine profiles of system 1 are copied into series 2 with their codes, in the same id
        ' order: S11 to S16 from Delovi and the three virtual ones.
        Assert.Equal("S11,S12,S13,S14,S15,S16,V_KUTIJA,V_PODELA,V_OKLAGIJA", Vrednost("SELECT GROUP_CONCAT(SIFRA_GL_PROF) FROM (SELECT SIFRA_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = 2 ORDER BY ID_GL_PROF)").ToString())
        ' Exactly one attachment row joins a series-2 additional profile to a series-2 profile.
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM PRID_DOD_EL WHERE ID_DOD_EL IN (SELECT ID_DOD_PROF FROM DOD_PROF WHERE ID_GRP_PROF = 2) AND ID_GL_PROF IN (SELECT ID_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = 2)"))
        ' The crank is copied as equipment 41 in series 2.
        Assert.Equal("41|Crank|2", Vrednost("SELECT ID_OPREME || '|' || NAZIV_OPREME || '|' || ID_GRP_PROF FROM OPREME WHERE ID_OPREME <> 40").ToString())
        ' Both elements keep their TIP_DOD_EL and formula, in VISESTRUKI order. The cover, copied
        ' as additional profile 21, comes first and the guide second.
        Assert.Equal("21:6:VM,27:0:SM", Vrednost("SELECT GROUP_CONCAT(ID_DOD_EL || ':' || TIP_DOD_EL || ':' || FORMULA) FROM (SELECT * FROM OPREMA_DOD_EL WHERE ID_OPREME = 41 ORDER BY VISESTRUKI)").ToString())
        ' The new system 2 gets the same SIS_DOD link as system 1: type 4, equipment 41, default
        ' 1.
        Assert.Equal("2|4|41|1", Vrednost("SELECT ID_SISTEMA || '|' || TIP_SISTEMA || '|' || ID_OPREME || '|' || ""DEFAULT"" FROM SIS_DOD WHERE ID_SISTEMA <> 1").ToString())
    End Sub

    <Fact>
    Public Sub RasterPricesAndCodesAreSavedFromTheGrid()
        ' Raster 6 of system 3 has two cells at height 1500. Width 1000 is priced 10 with code A,
        ' and width 2000 is priced 20 with code B.
        Baza("INSERT INTO SIS_ROLETNE (ID_SIS_ROLETNE, ID_GRP_PROF, IME_SIS_ROLETNE) VALUES (3, 1, 'R')", "INSERT INTO RASTER_ROLETNE VALUES (6, 1, 3, 'Raster', '')",
             "INSERT INTO RASTER_ROLETNE_DETALJ VALUES (1, 6, 1000, 1500, 10, 'A')", "INSERT INTO RASTER_ROLETNE_DETALJ VALUES (2, 6, 2000, 1500, 20, 'B')")
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_RASTER_CENA_ROL)
        KadSeOtvori(Of RasteriRoletniDetalj)(Sub(f)
                                         ' Grid row 1 is height 1500, and columns 1 and 2 are
                                         ' widths 1000 and 2000. So cell (1, 2) sets width 2000's
                                         ' price to 25.5, and cell (1, 1) of the code grid sets
                                         ' width 1000's code to A'1.
                                         Upisi(f._grid_cene, 1, 2, "25.5")
                                         f.RadioButton_sifre.Checked = True
                                         Upisi(f._grid_sifre, 1, 1, "A'1")
                                         f.Button_OK.PerformClick()
                                     End Sub)
        Klik(Main().btn_promeni)
        ' Prices come back as reals (10.0), and the code containing a quote is stored exactly as
        ' typed.
        Assert.Equal("1000:10.0:A'1,2000:25.5:B", Vrednost("SELECT GROUP_CONCAT(CAST(SIRINA AS INT) || ':' || CENA || ':' || SIFRA) FROM (SELECT * FROM RASTER_ROLETNE_DETALJ ORDER BY SIRINA)").ToString())
        ' A raster whose width 2000 has no record at height 2500 saves too.
        Izvrsi("INSERT INTO RASTER_ROLETNE VALUES (7, 1, 3, 'Drugi', '')")
        Izvrsi("INSERT INTO RASTER_ROLETNE_DETALJ VALUES (3, 7, 1000, 1500, 5, 'X')") : Izvrsi("INSERT INTO RASTER_ROLETNE_DETALJ VALUES (4, 7, 2000, 1500, 6, 'Y')")
        ' Raster 7 has widths 1000 and 2000 at height 1500 but only width 1000 at height 2500, so
        ' its grid has one cell without a record.
        Izvrsi("INSERT INTO RASTER_ROLETNE_DETALJ VALUES (5, 7, 1000, 2500, 7, 'Z')")
        ' Another node first, so that the list is read again.
        Main().SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_DORADA_ROLETNE)
        ' Cell (2, 1) of the grid for "Drugi" is height 2500 at width 1000, the record with id 5
        ' priced 7.
        Radi(Of RasteriRoletniDetalj)(OpenPROmain2.RADNI_ELEMENT.RE_RASTER_CENA_ROL, "Drugi", "btn_promeni", Sub(f)
                                                                                                      Upisi(f._grid_cene, 2, 1, "8")
                                                                                                      f.Button_OK.PerformClick()
                                                                                                  End Sub)
        ' Ordered by id, the prices are 5, 6 and 8. The edit changed record 5, and the empty cell
        ' at width 2000, height 2500 added no record.
        Assert.Equal("5.0,6.0,8.0", Vrednost("SELECT GROUP_CONCAT(CENA) FROM (SELECT CENA FROM RASTER_ROLETNE_DETALJ WHERE ID_RASTERA = 7 ORDER BY ID_DETALJA)").ToString())
    End Sub

    ' RasteriRoletni has no opener in 002 (its menu item selects the tree node above); shown as an
    ' opener would, it lists the series' rasters by name and deletes the selected one.
    <Fact>
    Public Sub RasterScreenListsTheSeriesRastersAndDeletesOne()
        ' Rasters 6 and 7 belong to series 1 and raster 8 to series 2. The screen opened for
        ' series 1 must list only the first two.
        Baza("INSERT INTO RASTER_ROLETNE VALUES (6, 1, 3, 'Raster', '')", "INSERT INTO RASTER_ROLETNE VALUES (7, 1, 3, 'Drugi', '')",
             "INSERT INTO RASTER_ROLETNE VALUES (8, 2, 3, 'Tudji', '')")
        Odgovor = DialogResult.Yes
        KadSeOtvori(Of RasteriRoletni)(Sub(f)
                                           Assert.Equal(2, f.ListBox_rasteri.Items.Count)
                                           ' Odgovor Yes confirms the delete. What is left is 6
                                           ' and 8, so raster 7 was removed and the series-2
                                           ' raster is untouched.
                                           f.Button_obrisi.PerformClick()
                                       End Sub)
        ' Klik is given an action that shows the screen modally with argument 1.
        Klik(Sub() Call New RasteriRoletni(1).ShowDialog())
        Assert.Equal("6,8", Vrednost("SELECT GROUP_CONCAT(ID_RASTERA) FROM (SELECT ID_RASTERA FROM RASTER_ROLETNE ORDER BY ID_RASTERA)").ToString())
    End Sub

    ' Types into a cell of a grid as a user does: the cell's editor opens, takes the text, and
    ' commits when the focus moves to another cell.
    Private Shared Sub Upisi(ByVal grid As SourceGrid2.Grid, ByVal r As Integer, ByVal c As Integer, ByVal tekst As String)
        grid.SetFocusCell(New SourceGrid2.Position(r, c), True)
        ' The text goes to Controls(0), taken to be the open editor, so this depends on the focus
        ' call above having started the edit.
        grid.Controls(0).Text = tekst
        ' Moving the focus to (0, 0) commits the edit. The tests only edit cells from row 1 and
        ' column 1 onward, so (0, 0) is never the edited cell.
        grid.SetFocusCell(New SourceGrid2.Position(0, 0), True)
    End Sub
End Class
