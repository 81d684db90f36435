' Sets up the element form on load and opens an editor dialog for whatever kind of element is
' selected in the tree. The load handler binds the search box to the grid, registers the form,
' stores column widths for several layouts and only then fills the tree. The New button branches
' on the kind in izabrano and shows the matching dialog, passing the current profile group or
' hardware group id along with -1. Work places are the one kind added inline: a free id is found,
' the row is inserted and every tracking table's RADNA_MESTA string is updated, all in one
' transaction. Grid selection changes turn the row-action buttons on or off.
Option Strict Off
Option Explicit On

Imports LorroDor.Common.BindingListViewCollection

Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Variables"
#End Region

    Private Sub OpenPROmain2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When loadForm is False the handler returns before anything else, so the search binding,
        ' the VB7Forms registration, the width arrays and the tree are all left unset.
        If Not loadForm Then Return
        ApplyLocalization(0)

        ' Binds the find box to the element grid so that typing in it searches the grid's rows.
        XFindBox1.BoundGridControl = DataGridView_elementi
        ' Adds this form to the main frame's VB7Forms.Forms collection.
        MainFrame.VB7Forms.Forms.Add(Me)

        ' Keeps the grid width as it was at load time in lst_sirina.
        lst_sirina = DataGridView_elementi.Width()
        ' Width values for the different column layouts: mod3 has four columns of 55 and a fifth
        ' of 0, mod2 has two of 120, mod1 a single 240 and mod4 three of 80.
        sirine_kolona_mod3(0) = 55
        sirine_kolona_mod3(1) = 55
        sirine_kolona_mod3(2) = 55
        sirine_kolona_mod3(3) = 55
        sirine_kolona_mod3(4) = 0

        sirine_kolona_mod2(0) = 120
        sirine_kolona_mod2(1) = 120
        sirine_kolona_mod1 = 240

        sirine_kolona_mod4(0) = 80
        sirine_kolona_mod4(1) = 80
        sirine_kolona_mod4(2) = 80
        ' The tree is filled last, after every width array has been set.
        popuniTreeView()
    End Sub

    Private Sub lst_detalji_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Exit Sub
    End Sub

    Private Sub lst_detalji_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter runs the same code as the Change button, with this form as sender and Nothing for
        ' the event arguments.
        If e.KeyCode = Keys.Enter Then btn_promeni_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Although it is named for lst_detalji, this handler is attached to SelectionChanged on
    ''' DataGridView_elementi.
    ''' </summary>
    Private Sub lst_detalji_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_elementi.SelectionChanged
        ' The buttons that act on a row, disabled on every reload, are enabled while a row is selected.
        Dim izabran As Boolean = DataGridView_elementi.SelectedRows.Count > 0
        btn_promeni.Enabled = izabran
        btn_obrisi.Enabled = izabran
        btn_boja.Enabled = izabran
        btn_kopiranje.Enabled = izabran
        btn_sadrzaj.Enabled = izabran
    End Sub

    Private Sub btn_novi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_novi.Click

        ' Several kinds have empty branches (RE_NISTA, RE_PROFILI_PROFILA, RE_PROFILI_ROLETNI,
        ' RE_OKOVI_GRUPA_DELOVA and both colour-assignment kinds), so New does nothing for them.
        ' Apart from work places, no branch refreshes the list after its dialog closes.
        Select Case izabrano

            Case RADNI_ELEMENT.RE_NISTA            'izabrana root komanda

            Case RADNI_ELEMENT.RE_BOJA                     'boja
                Dim boja As boje

                boja = New boje(-1)
                boja.ShowDialog()


            Case RADNI_ELEMENT.RE_SERIJA_PROFILA                     'serija profila
                Dim serija As grupe_profila

                serija = New grupe_profila(-1)
                serija.ShowDialog()

            Case RADNI_ELEMENT.RE_FOLIJE           'folije 
                Dim folija As Folije
                ' Argument order differs between editors: Folije, DoradaPozicija, DoradaRoletne
                ' and RasterOkova take -1 first and the group id second, while most others take
                ' the group id first.
                folija = New Folije(-1, id_radne_grp_prof)
                folija.ShowDialog()

            Case RADNI_ELEMENT.RE_IZVODJENJE_PROFILA
                Dim izvodj As Izvodjenje

                izvodj = New Izvodjenje(id_radne_grp_prof, -1)
                izvodj.ShowDialog()
            Case RADNI_ELEMENT.RE_STAKLO
                Dim staklo As Stakla

                staklo = New Stakla(-1)
                staklo.ShowDialog()

            Case RADNI_ELEMENT.RE_GRUPA_TROSKOVA
                Dim grupa_trosk As RG_promena
                grupa_trosk = New RG_promena(-1)
                grupa_trosk.ShowDialog()

            Case RADNI_ELEMENT.RE_RADNA_MESTA
                Dim RM_promena As RadnoMestoPromena
                ' Once the list holds 30 or more elements, the translated message 1068 is shown
                ' and no dialog opens.
                If Me._elementi.Count >= 30 Then
                    MsgBox(Prevedi(1068))
                    Exit Sub
                End If
                RM_promena = New RadnoMestoPromena
                If RM_promena.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    Dim lst_tag As Integer
                    Dim nizK As ArrayList
                    Dim iI As Integer
                    Dim Temp As String
                    ' lst_tag starts at 0; if every id from 0 to 31 already has a row, the loop
                    ' finds no gap and lst_tag remains 0.
                    lst_tag = 0
                    'pronadji prazno radno_mesto
                    For iI = 0 To 31 Step 1
                        ' Checks one id per query and takes the first id that returns no row. For
                        ' example, with ids 0, 1 and 2 present and 3 absent, the fourth query is
                        ' empty and lst_tag becomes 3. The recordset is closed on both paths so it
                        ' can be opened again on the next pass.
                        strSQL = "SELECT ID_RADNOG_MESTA FROM RADNA_MESTA WHERE ID_RADNOG_MESTA = " & iI
                        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
                        With opmSet
                            If .BOF Or .EOF Then
                                lst_tag = iI
                                opmSet.Close()
                                Exit For
                            End If
                        End With
                        opmSet.Close()
                    Next
                    ' Dodaj novo radno mesto
                    MainFrame.DefInstance.conn.Errors.Clear()
                    ' The connection's error list is cleared just before the transaction, so the
                    ' Errors.Count checks below only count failures from this insert and these
                    ' updates.
                    MainFrame.DefInstance.conn.BeginTrans()
                    ' Single quotes in the name and description are doubled so the text stays
                    ' inside its SQL string literal; the id is inserted as a bare number.
                    strSQL = "INSERT INTO RADNA_MESTA (ID_RADNOG_MESTA, NAZIV, OPIS) VALUES (" & lst_tag & ",'" & Replace(RM_promena.Naziv, "'", "''") & "','" & Replace(RM_promena.Opis, "'", "''") & "')"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    ' If the insert reported an error, the transaction is rolled back and the
                    ' handler exits without touching the list.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    ' dodaj u tabele koje prate radna mesta novi stupac
                    nizK = New ArrayList(7)
                    ' These seven tables each hold a RADNA_MESTA string with one character
                    ' position per work place.
                    nizK.Add("GL_PROF")
                    nizK.Add("DOD_PROF")
                    nizK.Add("STAKLO")
                    nizK.Add("KITLAJSNA")
                    nizK.Add("POJED_DEL")
                    nizK.Add("SIS_GUMA")
                    nizK.Add("OJ_PROF")
                    For Each Temp In nizK
                        ' Writes 'F' into position lst_tag + 1 of each RADNA_MESTA string and
                        ' keeps everything around it. With lst_tag = 3: MID(..., 1, 3) keeps
                        ' characters 1 to 3, 'F' becomes character 4, MID(..., 5, 26) keeps
                        ' characters 5 to 30, so a 30-character string stays 30 long. With lst_tag
                        ' = 0 the first part is empty and 'F' becomes the first character.
                        strSQL = "UPDATE " & Temp & " SET RADNA_MESTA = MID(RADNA_MESTA, 1, 0 + " & lst_tag & ") + 'F' + MID(RADNA_MESTA, 2 + " & lst_tag & ", 29 - " & lst_tag & ")"
                        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()

                        ' An error on any table rolls back the work place insert together with the
                        ' updates already made to the earlier tables.
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then

                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If
                    Next

                    ' The list is reloaded only after a successful commit.
                    MainFrame.DefInstance.conn.CommitTrans()
                    OsveziListuBezKomba()
                End If

            Case RADNI_ELEMENT.RE_TEZINSKA_GRUPA
                Dim tezinska As tez_grupe
                tezinska = New tez_grupe(id_radne_grp_prof, -1)
                tezinska.ShowDialog()


            Case RADNI_ELEMENT.RE_SIROVINA
                Dim novi_gl_prof As Sirovina

                novi_gl_prof = New Sirovina(-1)
                novi_gl_prof.ShowDialog()

            Case RADNI_ELEMENT.RE_GUMA
                Dim guma As gume2
                guma = New gume2(id_radne_grp_prof, -1)
                guma.ShowDialog()


            Case RADNI_ELEMENT.RE_KITLAJSNA
                Dim kitlajsna As kitlajsne2
                ' kitlajsne2 also receives translated text 133 as a third argument.
                kitlajsna = New kitlajsne2(id_radne_grp_prof, -1, Prevedi(133))
                kitlajsna.ShowDialog()


            Case RADNI_ELEMENT.RE_OJACANJE
                Dim ojacanje As ojacanja
                ojacanje = New ojacanja(id_radne_grp_prof, -1)
                ojacanje.ShowDialog()

            Case RADNI_ELEMENT.RE_DOD_PROF_PROFILA
                Dim dod_prof As dod_prof2
                ' The same dod_prof2 dialog is used for profile and shutter additional profiles;
                ' only the third argument differs, 0 here and 1 in the shutter branch.
                dod_prof = New dod_prof2(id_radne_grp_prof, -1, 0)
                dod_prof.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFILI_PROFILA      'glavni profili i ld profili

            Case RADNI_ELEMENT.RE_PROFIL_RAM               'osnovni profili ram
                Dim ram As ramovi
                ram = New ramovi(id_radne_grp_prof, -1)
                ram.ShowDialog()
            Case RADNI_ELEMENT.RE_PROFIL_KRILO                'osnovni profili krilo
                Dim krilo As krila
                krilo = New krila(id_radne_grp_prof, -1)
                krilo.ShowDialog()
            Case RADNI_ELEMENT.RE_PROFIL_STUB
                Dim stub As stubovi
                stub = New stubovi(id_radne_grp_prof, -1)
                stub.ShowDialog()
            Case RADNI_ELEMENT.RE_PROFIL_PRECKICA
                Dim sprosna As Sprosne
                sprosna = New Sprosne(id_radne_grp_prof, -1)
                sprosna.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_LSTUB
                Dim lstub As lstubovi
                lstub = New lstubovi(id_radne_grp_prof, -1)
                lstub.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_SPOJNICA
                Dim spojnica As spojnice
                spojnica = New spojnice(id_radne_grp_prof, -1)
                spojnica.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_PRODUZETAK
                Dim produzetak As produzetak
                produzetak = New produzetak(id_radne_grp_prof, -1)
                produzetak.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_ADAPTER
                Dim adapter As adapteri
                adapter = New adapteri(id_radne_grp_prof, -1)
                adapter.ShowDialog()

            Case RADNI_ELEMENT.RE_OPREMA                        'profili obloge,podkonstrukcija,sipvorac, etc
                Dim ddp_sis As prid_dod_prof_sis
                ' prid_dod_prof_sis gets an empty string and eKoMeZvao.main as its third and
                ' fourth arguments.
                ddp_sis = New prid_dod_prof_sis(id_radne_grp_prof, -1, String.Empty, prid_dod_prof_sis.eKoMeZvao.main)
                ddp_sis.ShowDialog()

            Case RADNI_ELEMENT.RE_OBRADA                       'obrade
                Dim obrada As obrade
                obrada = New obrade(-1)
                obrada.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI            'sistemi kitlajsni
                Dim kitlajsna As Sistemi_kitlajsni
                kitlajsna = New Sistemi_kitlajsni(id_radne_grp_prof, -1)
                kitlajsna.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO   'sistemi stakla
                Dim staklo As sis_staklo
                staklo = New sis_staklo(id_radne_grp_prof, -1)
                staklo.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM     'sistemi ramova
                Dim ram As Sistemi_ram
                ram = New Sistemi_ram(id_radne_grp_prof, -1)
                ram.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO
                Dim krilo As Sistemi_kr
                krilo = New Sistemi_kr(id_radne_grp_prof, -1)
                krilo.ShowDialog()

            Case RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI
                Dim izvodj As Izvodjenje_roletni

                izvodj = New Izvodjenje_roletni(id_radne_grp_prof, -1)
                izvodj.ShowDialog()

            Case RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
                Dim dod_prof As dod_prof2
                dod_prof = New dod_prof2(id_radne_grp_prof, -1, 1)
                dod_prof.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFILI_ROLETNI          'profili roletni

            Case RADNI_ELEMENT.RE_ROLETNA_KUTIJA           'profili roletni i rolnetne komponente
                Dim kutija As kutije
                kutija = New kutije(id_radne_grp_prof, -1)
                kutija.ShowDialog()
            Case RADNI_ELEMENT.RE_ROLETNA_VODJICA
                'grana vodjice
                Dim vodjica As vodjice
                vodjica = New vodjice(id_radne_grp_prof, -1)
                vodjica.ShowDialog()

            Case RADNI_ELEMENT.RE_ROLETNA_LAMELICA
                'grana lamelice
                Dim lamelica As lamelice
                lamelica = New lamelice(id_radne_grp_prof, -1)
                lamelica.ShowDialog()
            Case RADNI_ELEMENT.RE_ROLETNA_SPOJNICA
                Dim spojnica As spojnice_roletni
                spojnica = New spojnice_roletni(id_radne_grp_prof, -1)
                spojnica.ShowDialog()
            Case RADNI_ELEMENT.RE_DORADE_POZICIJE
                Dim pozicija As DoradaPozicija
                pozicija = New DoradaPozicija(-1, id_radne_grp_prof)
                pozicija.ShowDialog()
            Case RADNI_ELEMENT.RE_DORADA_ROLETNE
                Dim dorada As DoradaRoletne
                dorada = New DoradaRoletne(-1, id_radne_grp_prof)
                dorada.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI
                Dim roletne As sis_roletne
                roletne = New sis_roletne(id_radne_grp_prof, -1)
                roletne.ShowDialog()

            Case RADNI_ELEMENT.RE_OKOVI_GRUPA
                Dim novagrpok As nova_grp_ok
                novagrpok = New nova_grp_ok(-1)
                novagrpok.ShowDialog()

            Case RADNI_ELEMENT.RE_OKOVI_POJED_DEO
                Dim pojed_deo As Zavisni_delovi
                ' The hardware branches pass id_radne_grp_ok, not the profile group id.
                pojed_deo = New Zavisni_delovi(id_radne_grp_ok, -1)
                pojed_deo.ShowDialog()

            Case RADNI_ELEMENT.RE_OKOVI_IZVODJENJA
                Dim izvodj_ok As izvodjenja_okova
                izvodj_ok = New izvodjenja_okova(id_radne_grp_ok, -1)
                izvodj_ok.ShowDialog()

            Case RADNI_ELEMENT.RE_OKOVI_GRUPA_DELOVA

            Case RADNI_ELEMENT.RE_OKOVI_VRSTE
                Dim novavrstaok As nova_vrsta_ok
                ' nova_vrsta_ok gets the hardware group id and 0 after -1.
                novavrstaok = New nova_vrsta_ok(-1, id_radne_grp_ok, 0)
                novavrstaok.ShowDialog()
            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_PROFILI

            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI

            Case RADNI_ELEMENT.RE_OKOVI_SETOVI, _
                 RADNI_ELEMENT.RE_OTV_KIP, _
                 RADNI_ELEMENT.RE_OTV_KKIP, _
                     RADNI_ELEMENT.RE_OTV_OD, _
                     RADNI_ELEMENT.RE_OTV_OL, _
                     RADNI_ELEMENT.RE_OTV_ONL, _
                     RADNI_ELEMENT.RE_OTV_OND, _
                     RADNI_ELEMENT.RE_OTV_PKOL, _
                     RADNI_ELEMENT.RE_OTV_PKOD, _
                     RADNI_ELEMENT.RE_OTV_KOL, _
                     RADNI_ELEMENT.RE_OTV_KOD, _
                     RADNI_ELEMENT.RE_OTV_KNL, _
                     RADNI_ELEMENT.RE_OTV_KND, _
                     RADNI_ELEMENT.RE_OTV_HL, _
                     RADNI_ELEMENT.RE_OTV_HD, _
                             RADNI_ELEMENT.RE_OTV_NO, _
                             RADNI_ELEMENT.RE_OTV_PV, _
                             RADNI_ELEMENT.RE_OTV_PH, _
                             RADNI_ELEMENT.RE_OTV_KLV

                Dim set_ok As Setovi_okova
                ' Every set and opening-type kind in this case list shares the Setovi_okova
                ' dialog, which receives the selected kind in izabrano.
                set_ok = New Setovi_okova(izabrano, -1)
                set_ok.ShowDialog()

            Case RADNI_ELEMENT.RE_RASTER_OKOVA
                Dim raster_ok As RasterOkova
                raster_ok = New RasterOkova(-1, id_radne_grp_ok)
                raster_ok.ShowDialog()

            Case RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA
                Dim kriterijumimaster As UserDefinedGrupe
                ' UserDefinedGrupe is given only -1, with no group id.
                kriterijumimaster = New UserDefinedGrupe(-1)
                kriterijumimaster.ShowDialog()

        End Select
    End Sub
End Class
