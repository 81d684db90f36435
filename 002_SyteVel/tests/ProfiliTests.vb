''' <summary>
''' The profile screens (ProfiliBazna and the screens built on it), gaskets, glazing beads,
''' reinforcements, glass and the screens they open.
''' </summary>
Public Class ProfiliTests

    ''' <summary>
    ''' A series 1 with gasket 5 and the messages M256 (fields not filled), M619/M620 (save?).
    ''' </summary>
    Private Shared Sub Serija(ParamArray naredbe() As String)
        NovaBaza({"INSERT INTO GRP_PROF VALUES (1, 'Serija')",
                  "INSERT INTO SIS_GUMA (ID_GUME, NAZIV_GUME, ID_GRP_PROF) VALUES (5, 'Guma', 1)",
                  "INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (256, 'M256'), (619, 'M619'), (620, 'M620')"}.Concat(naredbe).ToArray())
    End Sub

    ''' <summary>
    ''' Builds one GL_PROF insert with group 1, the name quoted unescaped in the third column, the
    ''' code "S" plus the id, and tip as the type value after the six formula and size fields;
    ''' Profil(7, 1, "Stari") gives profile 7 with code S7 and type 1, which the list later shows as
    ''' "S7 - Stari".
    ''' </summary>
    Private Shared Function Profil(ByVal id As Integer, ByVal tip As Integer, ByVal naziv As String) As String
        Return String.Format("INSERT INTO GL_PROF VALUES ({0}, 1, '{2}', 'S{0}', 5, 5, 5, 5, 5, 5, 'VM', 'VM', 'VM', 'VM', 5, 5, 5, 5, 5, 5, {1}, 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)", id, tip, naziv)
    End Function

    ''' <summary>
    ''' Fills every empty text box of a profile screen: a name, a code, formulas and numbers.
    ''' </summary>
    Private Shared Sub PopuniProfil(ByVal c As Control)
        ' Walks every child control and recurses into it below, so boxes nested inside group boxes
        ' or panels are filled too.
        For Each k As Control In c.Controls
            ' The four formula boxes are overwritten even when they already hold text, always with
            ' "VM - 10", the KO value the tests read back after a new profile is saved.
            If {"txt_KO", "txt_UP", "txt_NA", "txt_PR"}.Contains(k.Name) Then
                k.Text = "VM - 10"
            ElseIf TypeOf k Is TextBox AndAlso k.Text = "" AndAlso k.Name <> "txt_putanjaSlike" Then
                ' The name becomes "Novi" and the code "N1", and every remaining box gets "5",
                ' which serves both numeric fields and formula fields.
                k.Text = If(k.Name = "txt_naziv", "Novi", If(k.Name = "txt_sifra", "N1", "5"))
            End If
            PopuniProfil(k)
        Next
    End Sub

    ''' <summary>
    ''' A profile screen T saves a new profile of its kind (bit) and changes one shown in its list.
    ''' </summary>
    Private Shared Sub NoviIPromena(Of T As Form)(ByVal re As OpenPROmain2.RADNI_ELEMENT, ByVal bit As Integer)
        ' Profile 7 of the same kind exists before the screen opens, so the new profile takes id 8
        ' and there is an entry "Stari" to pick for the second pass.
        Serija(Profil(7, bit, "Stari"))
        ' The first pass starts from btn_novi with no entry named, fills the whole screen and
        ' saves it with btn_promeni.
        Radi(Of T)(re, Nothing, "btn_novi", Sub(f)
                                             PopuniProfil(f)
                                             Klikni(f, "btn_promeni")
                                         End Sub)
        ' The count is one after the first save and two after the second, so each successful save
        ' adds exactly one message.
        Assert.Equal(1, Poruke.Count)
        ' Group 1 comes from Serija, the type equals bit and KO is the formula written by
        ' PopuniProfil; for frames the expected row reads "Novi|N1|1|1|VM - 10".
        Assert.Equal("Novi|N1|1|" & bit & "|VM - 10", Vrednost("SELECT IME_GL_PROF || '|' || SIFRA_GL_PROF || '|' || ID_GRP_PROF || '|' || ID_TIP_PROF || '|' || KO FROM GL_PROF WHERE ID_GL_PROF = 8"))
        ' The second pass opens the existing "Stari" entry, whose stored name must already be
        ' shown before it is changed.
        Radi(Of T)(re, "Stari", "btn_promeni", Sub(f)
                                               Assert.Equal("Stari", Kontrola(Of TextBox)(f, "txt_naziv").Text)
                                               Kontrola(Of TextBox)(f, "txt_naziv").Text = "Promenjen"
                                               Klikni(f, "btn_promeni")
                                           End Sub)
        Assert.Equal(2, Poruke.Count)
        ' Only the name was edited, so the code S7 set by Profil and the type bit are expected
        ' unchanged.
        Assert.Equal("Promenjen|S7|" & bit, Vrednost("SELECT IME_GL_PROF || '|' || SIFRA_GL_PROF || '|' || ID_TIP_PROF FROM GL_PROF WHERE ID_GL_PROF = 7"))
    End Sub

    <Fact>
    Public Sub Frames()
        ' Each screen saves the type value passed here: 1 for frames, and 2, 4, 8, 16, 64 and 128
        ' for the kinds below, one bit each.
        NoviIPromena(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, 1)
    End Sub

    <Fact>
    Public Sub Sashes()
        NoviIPromena(Of krila)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_KRILO, 2)
    End Sub

    <Fact>
    Public Sub Mullions()
        NoviIPromena(Of stubovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_STUB, 4)
    End Sub

    <Fact>
    Public Sub SashMullions()
        NoviIPromena(Of lstubovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_LSTUB, 8)
    End Sub

    <Fact>
    Public Sub Couplings()
        NoviIPromena(Of spojnice)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_SPOJNICA, 16)
    End Sub

    <Fact>
    Public Sub Adapters()
        NoviIPromena(Of adapteri)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_ADAPTER, 64)
    End Sub

    <Fact>
    Public Sub Extensions()
        NoviIPromena(Of produzetak)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_PRODUZETAK, 128)
    End Sub
    <Fact>
    Public Sub CopyingAProfileTakesItsDataAndAdditionalProfiles()
        ' Profile 7 has one additional element: element 5, type 4, multiplicity 2, formula "VM /
        ' 2".
        Serija(Profil(7, 1, "Stari"), "INSERT INTO PRID_DOD_EL VALUES (7, 5, 4, 2, 'VM / 2')")
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, Nothing, "btn_novi",
                        Sub(f)
                            Dim lista As ListBox = Kontrola(Of ListBox)(f, "lst_profili")
                            ' List entries show the code, a dash and the name.
                            Assert.Equal("S7 - Stari", lista.Items(0).ToString())
                            lista.SelectedIndex = 0
                            Klikni(f, "btn_kopiraj")
                            ' Copying clears the name, so PopuniProfil fills it with "Novi" and
                            ' the saved copy gets a name distinct from the source.
                            Assert.Equal("", Kontrola(Of TextBox)(f, "txt_naziv").Text)
                            PopuniProfil(f)
                            ' PopuniProfil has just overwritten KO with "VM - 10", so it is set
                            ' back to "VM", the value the check expects.
                            Kontrola(Of TextBox)(f, "txt_KO").Text = "VM"
                            Klikni(f, "btn_promeni")
                        End Sub)
        ' The copy takes the next id, 8, and its thickness is read back as the real 5.0.
        Assert.Equal("Novi|5.0|VM", Vrednost("SELECT IME_GL_PROF || '|' || DEB_GL_PROF || '|' || KO FROM GL_PROF WHERE ID_GL_PROF = 8"))
        ' The additional element row moves with the copy unchanged: element, type, multiplicity 2
        ' and formula are all repeated for profile 8.
        Assert.Equal("5|4|2|VM / 2", Vrednost("SELECT ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA FROM PRID_DOD_EL WHERE ID_GL_PROF = 8"))
    End Sub

    <Fact>
    Public Sub ProfileIsSavedOnlyWithAcceptedFormulasAndNumbers()
        ' No profile exists, so any save would appear as a GL_PROF row.
        Serija()
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, Nothing, "btn_novi",
                        Sub(f)
                            PopuniProfil(f)
                            ' Three separate saves are tried, each with one bad input: an
                            ' unbalanced bracket, an unknown name in a formula, and a thickness
                            ' that is not a number.
                            Kontrola(Of TextBox)(f, "txt_UP").Text = "(VM - 10"
                            Klikni(f, "btn_promeni")
                            Kontrola(Of TextBox)(f, "txt_UP").Text = "VM - XY"
                            Klikni(f, "btn_promeni")
                            Kontrola(Of TextBox)(f, "txt_UP").Text = "VM"
                            Kontrola(Of TextBox)(f, "txt_debljina").Text = "x"
                            Klikni(f, "btn_promeni")
                        End Sub)
        ' Each refusal gives M256 and no other message is recorded, not even a save prompt.
        Assert.Equal("M256|M256|M256", String.Join("|", Poruke))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM GL_PROF"))
    End Sub

    <Fact>
    Public Sub UncheckingGlazingBarDropsItsDivisions()
        ' Type 33 is the frame bit 1 plus 32, and the SIS_SPR row holds divisions belonging to
        ' profile 7.
        Serija(Profil(7, 33, "Stari"), "INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (261, 'M261')",
               "INSERT INTO SIS_SPR VALUES (7, 1, 0, 0, 0, 0, 1)")
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, "Stari", "btn_promeni",
                        Sub(f)
                            ' The check box is toggled by raising its OnClick directly, which runs
                            ' the screen's click handling.
                            Pozovi(Kontrola(Of CheckBox)(f, "chk_preckica"), "OnClick", EventArgs.Empty)
                            Klikni(f, "btn_promeni")
                        End Sub)
        ' M261 comes with unchecking, then M620 with the save.
        Assert.Equal("M261|M620", String.Join("|", Poruke))
        ' Removing bit 32 from 33 leaves the frame type 1.
        Assert.Equal(1L, Vrednost("SELECT ID_TIP_PROF FROM GL_PROF"))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM SIS_SPR"))
    End Sub

    <Fact>
    Public Sub LegendPutsANameIntoTheFormula()
        Serija()
        ' The handler for Legenda is set up before the profile screen runs, because the key press
        ' in the formula box below is what brings Legenda up.
        KadSeOtvori(Of Legenda)(Sub(f)
                                    Dim lista As ListView = Kontrola(Of ListView)(f, "lst_profili")
                                    ' Picking the entry "SM" and pressing btn_unesi hands that
                                    ' name back to the formula box.
                                    lista.Items.Cast(Of ListViewItem).First(Function(s) s.Text = "SM").Selected = True
                                    Klikni(f, "btn_unesi")
                                End Sub)
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, Nothing, "btn_novi",
                        Sub(f)
                            PopuniProfil(f)
                            Dim ko As TextBox = Kontrola(Of TextBox)(f, "txt_KO")
                            ko.Text = "VM + "
                            ' After the key press the chosen name is appended to the existing "VM
                            ' + ", which the saved KO reads back as "VM + SM".
                            Pozovi(ko, "OnKeyPress", New KeyPressEventArgs(ChrW(12)))
                            Klikni(f, "btn_promeni")
                        End Sub)
        Assert.Equal("VM + SM", Vrednost("SELECT KO FROM GL_PROF"))
    End Sub

    <Fact>
    Public Sub PictureIsChosenAmongTheStoredOnes()
        Serija(Profil(7, 1, "Stari"))
        ' Stored pictures live next to the database file named by OPP_DB, under SlikeElemenata and
        ' then Profili.
        Dim dir As String = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("OPP_DB")), "SlikeElemenata", "Profili")
        IO.Directory.CreateDirectory(dir)
        ' An empty file is enough, since only its name is saved.
        IO.File.WriteAllBytes(IO.Path.Combine(dir, "ram.png"), {})
        KadSeOtvori(Of SlikeElemenata)(Sub(f)
                                           ' OK is pressed once before any choice; the test then
                                           ' switches to existing pictures and picks ram.png by
                                           ' name from the FileInfo entries, so other files in the
                                           ' folder do not matter.
                                           Klikni(f, "Button_OK")
                                           CType(Kontrola(Of Control)(f, "opt_postojeca"), RadioButton).Checked = True
                                           Dim lista As ListBox = Kontrola(Of ListBox)(f, "lst_bitmap")
                                           lista.SelectedIndex = lista.Items.Cast(Of IO.FileInfo).ToList().FindIndex(Function(x) x.Name = "ram.png")
                                           Klikni(f, "Button_OK")
                                           ' The picture form is closed explicitly after the
                                           ' choice is confirmed.
                                           f.Close()
                                       End Sub)
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, "Stari", "btn_promeni",
                        Sub(f)
                            Klikni(f, "btn_fileDialog")
                            Klikni(f, "btn_promeni")
                        End Sub)
        Assert.Equal(2, Poruke.Count)
        ' The profile keeps only the file name, not the full path.
        Assert.Equal("ram.png", Vrednost("SELECT PUTANJA_SLIKE FROM GL_PROF"))
    End Sub

    <Fact>
    Public Sub AdditionalProfilesAreAssignedRemovedAndCopied()
        ' Profile 9 already has one additional element, "SM" with multiplicity 1; it is the source
        ' for the copy later.
        Serija(Profil(7, 1, "Stari"), Profil(9, 1, "Drugi"), "INSERT INTO PRID_DOD_EL VALUES (9, 5, 4, 1, 'SM')",
               "INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (590, 'M590'), (223, 'Profili'), (332, 'Ojacanja'), (221, 'Gume'), (980, 'Dodatni')")
        KadSeOtvori(Of prid_dod_prof)(Sub(f)
                                          ' With index 1 of cmb_namena chosen, the available list
                                          ' offers gasket 5 "Guma".
                                          CType(Kontrola(Of ComboBox)(f, "cmb_namena"), ComboBox).SelectedIndex = 1
                                          Dim dostupni As ListBox = Kontrola(Of ListBox)(f, "lstDostupni")
                                          Assert.Equal("Guma", dostupni.Items(0).ToString())
                                          dostupni.SelectedIndex = 0
                                          Dim formula As TextBox = Kontrola(Of TextBox)(f, "txtFormula")
                                          ' The incomplete formula "VM +" adds no row; the
                                          ' accepted "VM / 2" adds multiplicity 1, and adding the
                                          ' same element again with "SM" gives multiplicity 2.
                                          formula.Text = "VM +"
                                          Klikni(f, "btnDesno")
                                          formula.Text = "VM / 2"
                                          Klikni(f, "btnDesno")
                                          dostupni.SelectedIndex = 0
                                          formula.Text = "SM"
                                          Klikni(f, "btnDesno")
                                          ' Each btnDesno writes its row straight away, so the
                                          ' table can be checked while the screen is still open.
                                          Assert.Equal("7|5|4|1|VM / 2;7|5|4|2|SM", Vrednost("SELECT GROUP_CONCAT(ID_GL_PROF || '|' || ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA, ';') FROM PRID_DOD_EL WHERE ID_GL_PROF = 7"))
                                          Dim grid As ListView = Kontrola(Of ListView)(f, "lst_dod_prof")
                                          grid.Items(0).Selected = True
                                          ' Removing the selected first grid row leaves only the
                                          ' "SM" row.
                                          Klikni(f, "btnLevo")
                                          Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM PRID_DOD_EL WHERE ID_GL_PROF = 7"))
                                          Dim profili As ListBox = Kontrola(Of ListBox)(f, "lstProfili")
                                          ' Copying from S9 replaces profile 7's rows with those
                                          ' of profile 9 instead of adding to them.
                                          profili.SelectedIndex = profili.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString() = "S9 - Drugi")
                                          Klikni(f, "btnKopiraj")
                                          Klikni(f, "btnZavrsi")
                                      End Sub)
        ' The same screen is reached from the frame screen's btnPridruzivanje on profile "Stari".
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, "Stari", "btn_promeni", Sub(f) Klikni(f, "btnPridruzivanje"))
        ' M590 is the only message recorded over the whole session.
        Assert.Equal("M590", String.Join("|", Poruke))
        ' After the copy, profile 7 holds just profile 9's row with multiplicity 1; its own "SM"
        ' row with multiplicity 2 is gone.
        Assert.Equal("5|4|1|SM", Vrednost("SELECT GROUP_CONCAT(ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA, ';') FROM PRID_DOD_EL WHERE ID_GL_PROF = 7"))
        ' An available element picked after a grid row is added beside that row, not in its place.
        KadSeOtvori(Of prid_dod_prof)(Sub(f)
                                          CType(Kontrola(Of ComboBox)(f, "cmb_namena"), ComboBox).SelectedIndex = 1
                                          Kontrola(Of ListView)(f, "lst_dod_prof").Items(0).Selected = True
                                          Kontrola(Of ListBox)(f, "lstDostupni").SelectedIndex = 0
                                          Kontrola(Of TextBox)(f, "txtFormula").Text = "VM"
                                          Klikni(f, "btnDesno")
                                          Klikni(f, "btnZavrsi")
                                      End Sub)
        Radi(Of ramovi)(OpenPROmain2.RADNI_ELEMENT.RE_PROFIL_RAM, "Stari", "btn_promeni", Sub(f) Klikni(f, "btnPridruzivanje"))
        ' The new "VM" row gets multiplicity 2 and the existing "SM" row keeps 1, and ordering by
        ' VISESTRUKI gives a fixed order for the concatenation.
        Assert.Equal("5|4|1|SM;5|4|2|VM", Vrednost("SELECT GROUP_CONCAT(ID_DOD_EL || '|' || TIP_DOD_EL || '|' || VISESTRUKI || '|' || FORMULA, ';') FROM (SELECT * FROM PRID_DOD_EL WHERE ID_GL_PROF = 7 ORDER BY VISESTRUKI)"))
    End Sub
    <Fact>
    Public Sub ReinforcementsNeedAnAcceptedFormula()
        ' Reinforcements 2 and 3 exist, so the new one takes id 4.
        Serija("INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (439, 'M439')",
               "INSERT INTO OJ_PROF VALUES (2, 'Osnovno', 'VM', 0, 0, 1, 0, '', '', 0), (3, 'Celik', 'VM', 0, 0, 1, 0, '', '', 0)")
        Radi(Of ojacanja)(OpenPROmain2.RADNI_ELEMENT.RE_OJACANJE, Nothing, "btn_novi",
                          Sub(f)
                              Kontrola(Of TextBox)(f, "txt_naziv").Text = "Novo"
                              ' "VM -" is refused with M439, the first message; "VM - 20" is then
                              ' saved.
                              Kontrola(Of TextBox)(f, "txt_formula").Text = "VM -"
                              Klikni(f, "btn_promeni")
                              Kontrola(Of TextBox)(f, "txt_formula").Text = "VM - 20"
                              Klikni(f, "btn_promeni")
                          End Sub)
        Radi(Of ojacanja)(OpenPROmain2.RADNI_ELEMENT.RE_OJACANJE, "Celik", "btn_promeni",
                          Sub(f)
                              Assert.Equal("Celik", Kontrola(Of TextBox)(f, "txt_naziv").Text)
                              Kontrola(Of TextBox)(f, "txt_formula").Text = "SM / 2"
                              Klikni(f, "btn_promeni")
                          End Sub)
        Assert.Equal("M439", Poruke(0))
        ' Three messages: the refusal plus one for each of the two successful saves.
        Assert.Equal(3, Poruke.Count)
        ' The filter on ids above 2 leaves out "Osnovno", so only the changed row 3 and the new
        ' row 4 are compared.
        Assert.Equal("3|Celik|SM / 2;4|Novo|VM - 20", Vrednost("SELECT GROUP_CONCAT(ID_OJ_PROF || '|' || NAZIV_OJ || '|' || FOR_OJ, ';') FROM OJ_PROF WHERE ID_OJ_PROF > 2"))
    End Sub

    <Fact>
    Public Sub GlazingBeadsNeedAName()
        Serija("INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (367, 'M367')")
        Radi(Of kitlajsne2)(OpenPROmain2.RADNI_ELEMENT.RE_KITLAJSNA, Nothing, "btn_novi",
                            Sub(f)
                                ' Closing with an empty name gives M367 and saves nothing; the
                                ' dialog answer is then set to Yes and the name filled before
                                ' closing again.
                                Klikni(f, "btn_zatvori")
                                Odgovor = DialogResult.Yes
                                Kontrola(Of TextBox)(f, "txt_naziv").Text = "Lajsna"
                                Klikni(f, "btn_zatvori")
                            End Sub)
        Assert.Equal("M367", Poruke(0))
        ' The first glazing bead takes id 1 and is placed in series 1 from Serija.
        Assert.Equal("1|Lajsna|1", Vrednost("SELECT ID_KITLAJSNE || '|' || NAZIV_KITLAJSNE || '|' || ID_GRP_PROF FROM KITLAJSNA"))
    End Sub

    <Fact>
    Public Sub NewGlazingBeadKeepsItsChosenPicture()
        Serija()
        ' Glazing bead pictures use their own Kitlajsne folder beside the database.
        Dim dir As String = IO.Path.Combine(IO.Path.GetDirectoryName(Environment.GetEnvironmentVariable("OPP_DB")), "SlikeElemenata", "Kitlajsne")
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllBytes(IO.Path.Combine(dir, "lajsna.png"), {})
        KadSeOtvori(Of SlikeElemenata)(Sub(f)
                                           CType(Kontrola(Of Control)(f, "opt_postojeca"), RadioButton).Checked = True
                                           Kontrola(Of ListBox)(f, "lst_bitmap").SelectedIndex = 0
                                           Klikni(f, "Button_OK")
                                       End Sub)
        ' The answer is set before the screen opens, because closing asks whether to save.
        Odgovor = DialogResult.Yes
        Radi(Of kitlajsne2)(OpenPROmain2.RADNI_ELEMENT.RE_KITLAJSNA, Nothing, "btn_novi",
                            Sub(f)
                                Kontrola(Of TextBox)(f, "txt_naziv").Text = "Lajsna"
                                Klikni(f, "btn_fileDialog")
                                Klikni(f, "btn_zatvori")
                            End Sub)
        ' The picture chosen before the first save is kept on the new bead.
        Assert.Equal("lajsna.png", Vrednost("SELECT PUTANJA_SLIKE FROM KITLAJSNA"))
    End Sub

    <Fact>
    Public Sub GlassNewAndChanged()
        ' Glass 3 "Float" exists, so the new glass takes id 4.
        Serija("INSERT INTO STAKLO VALUES (3, 'Float', 4, 10, 0, 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0)")
        Radi(Of Stakla)(OpenPROmain2.RADNI_ELEMENT.RE_STAKLO, Nothing, "btn_novi",
                        Sub(f)
                            Kontrola(Of TextBox)(f, "txt_naziv_stakla").Text = "Termo"
                            ' Thickness "x" is refused with M256 before the value is corrected to
                            ' 24.
                            Kontrola(Of TextBox)(f, "txt_debljina").Text = "x"
                            Kontrola(Of TextBox)(f, "txt_cena").Text = "12.5"
                            Klikni(f, "btn_promeni")
                            ' A refused save leaves the dialog open.
                            Assert.Equal(DialogResult.None, f.DialogResult)
                            Kontrola(Of TextBox)(f, "txt_debljina").Text = "24"
                            Klikni(f, "btn_promeni")
                        End Sub)
        Radi(Of Stakla)(OpenPROmain2.RADNI_ELEMENT.RE_STAKLO, "Float", "btn_promeni",
                        Sub(f)
                            Assert.Equal("Float", Kontrola(Of TextBox)(f, "txt_naziv_stakla").Text)
                            Kontrola(Of TextBox)(f, "txt_cena").Text = "11"
                            Klikni(f, "btn_promeni")
                        End Sub)
        Assert.Equal("M256", Poruke(0))
        ' Thickness and price are read back as reals, and only the price of "Float" changed.
        Assert.Equal("Float|4.0|11.0;Termo|24.0|12.5", Vrednost("SELECT GROUP_CONCAT(NAZIV_STAKLA || '|' || DEBLJINA_STAKLA || '|' || CENA, ';') FROM STAKLO"))
        ' The new glass takes the next id after the highest.
        Assert.Equal(4L, Vrednost("SELECT ID_STAKLA FROM STAKLO WHERE NAZIV_STAKLA = 'Termo'"))
    End Sub
End Class
