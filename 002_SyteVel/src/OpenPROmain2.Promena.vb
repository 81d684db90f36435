' Handles the buttons that act on the row selected in DataGridView_elementi, which runs in virtual
' mode over _elementi. Each handler takes the index from SelectedRows(0), reads that item's ID
' (and sometimes its first text) from _elementi, and switches on izabrano to choose which dialog
' to open modally. id_radne_grp_prof and id_radne_grp_ok carry the current profile series or
' fittings group into those dialogs as context. A double-click on the grid goes through the same
' path as the change button. Work places are the one kind saved here: their dialog returns the new
' texts, and the handler writes them with a parameterised ADO command before refreshing the list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Image
Imports SourceGrid2
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports LorroDor.Common.BindingListViewCollection
Partial Public Class OpenPROmain2
    Inherits LocalizedForm

#Region "Promena radnog elementa"

    ''' <summary>
    ''' Opens the edit dialog for the selected item's kind. Nothing happens when no row is selected.
    ''' Kinds without a branch do nothing, such as RE_NISTA, RE_PROFILI_PROFILA and
    ''' RE_PROFILI_ROLETNI. Only the work-place branch refreshes the list afterwards.
    ''' </summary>
    Private Sub btn_promeni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promeni.Click
        If DataGridView_elementi.SelectedRows.Count = 0 Then GoTo ExitSub
        ' Because the grid is virtual, the row index is the position in _elementi and serves
        ' directly as the list index in every branch below.
        Dim indeks As Integer = Me.DataGridView_elementi.SelectedRows(0).Index
        Select Case izabrano
            Case RADNI_ELEMENT.RE_NISTA

            Case RADNI_ELEMENT.RE_BOJA

                Dim x As New boje(_elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_FOLIJE

                ' The current profile series goes in beside the item ID, so the dialog works
                ' within the series chosen earlier.
                Dim x As New Folije(_elementi(indeks).ID, Me.id_radne_grp_prof)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_GRUPA_TROSKOVA

                Dim x As New RG_promena(_elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_SIROVINA

                Dim x As New Sirovina(_elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_RADNA_MESTA

                ' The current name and description come from the item's columns 0 and 1, and its
                ' ID selects the database row to update.
                Dim naziv_radnog_mesta, opis_radnog_mesta As String
                Dim broj_radnog_mesta As Integer
                naziv_radnog_mesta = Me._elementi(indeks).GetData(0)
                opis_radnog_mesta = Me._elementi(indeks).GetData(1)
                broj_radnog_mesta = Me._elementi(indeks).ID

                Dim radnomesto As New RadnoMestoPromena(naziv_radnog_mesta, opis_radnog_mesta)
                If radnomesto.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Name and description fill the two ? placeholders in the order the parameters
                    ' are appended below, so quotes in the text need no escaping; the ID is joined
                    ' into the text as an integer.
                    Me.strSQL = "UPDATE RADNA_MESTA SET NAZIV = ?, OPIS = ? WHERE ID_RADNOG_MESTA = " & broj_radnog_mesta
                    ' komandaCom is a field reused across calls, so its connection and text are
                    ' set again on each use.
                    Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    Me.komandaCom.CommandText = Me.strSQL
                    ' Parameters left over from an earlier use would be bound first and shift the
                    ' placeholders. Deleting index 0 until the count is zero empties the
                    ' collection.
                    Do While Me.komandaCom.Parameters.Count > 0
                        Me.komandaCom.Parameters.Delete(0)
                    Loop
                    ' The size is the text length plus one, so a 5-character name gets size 6 and
                    ' an empty name gets 1 rather than 0. Appending "" turns a Nothing value into
                    ' an empty string.
                    Me.komandaCom.Parameters.Append(Me.komandaCom.CreateParameter("NAZIV", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(radnomesto.Naziv) + 1, radnomesto.Naziv & ""))
                    Me.komandaCom.Parameters.Append(Me.komandaCom.CreateParameter("OPIS", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(radnomesto.Opis) + 1, radnomesto.Opis & ""))
                    Me.komandaCom.Execute()
                    ' Clearing again after Execute leaves the shared command with no parameters
                    ' for its next user.
                    Do While Me.komandaCom.Parameters.Count > 0
                        Me.komandaCom.Parameters.Delete(0)
                    Loop
                End If

                ' Runs whether or not the dialog returned OK.
                OsveziListuBezKomba()

            Case RADNI_ELEMENT.RE_SERIJA_PROFILA
                ' Editing a series also makes it the current series, so every later dialog that
                ' takes id_radne_grp_prof works on it, even after this dialog closes.
                Me.id_radne_grp_prof = Me._elementi(indeks).ID
                Dim x As New grupe_profila(Me.id_radne_grp_prof)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_IZVODJENJE_PROFILA

                Dim x As New Izvodjenje(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_STAKLO
                Dim x As New Stakla(Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONVERZIJA_SERIJE
                Dim x As New konverzija_sistema(Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONVERZIJA_ROLETNE

                Dim x As New konverzija_roletne(Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_TEZINSKA_GRUPA
                Dim x As New tez_grupe(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_GUMA
                Dim x As New gume2(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KITLAJSNA
                ' Besides the series and the item, this dialog receives the text that Prevedi
                ' returns for 144.
                Dim x As New kitlajsne2(Me.id_radne_grp_prof, Me._elementi(indeks).ID, Prevedi(144))
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_OJACANJE
                Dim x As New ojacanja(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_DOD_PROF_PROFILA
                ' dod_prof2 serves both profile and shutter additional profiles. Its third
                ' argument is 0 here and 1 in the RE_DOD_PROF_ROLETNI branch, and the copy handler
                ' adds True as a fourth.
                Dim x As New dod_prof2(Me.id_radne_grp_prof, Me._elementi(indeks).ID, 0)
                x.ShowDialog()
            ' The generic profile list has no edit dialog here. Each specific profile kind below
            ' has its own.
            Case RADNI_ELEMENT.RE_PROFILI_PROFILA

            Case RADNI_ELEMENT.RE_PROFIL_RAM
                Dim x As New ramovi(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_KRILO

                Dim x As New krila(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_STUB

                Dim x As New stubovi(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_PRECKICA
                Dim x As New Sprosne(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_LSTUB
                Dim x As New lstubovi(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_SPOJNICA
                Dim x As New spojnice(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_PRODUZETAK
                Dim x As New produzetak(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFIL_ADAPTER
                Dim x As New adapteri(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_OPREMA
                ' Also passes the item's first text and eKoMeZvao.main, which tells
                ' prid_dod_prof_sis that the main form is the caller.
                Dim x As New prid_dod_prof_sis(Me.id_radne_grp_prof, Me._elementi(indeks).ID, Me._elementi(indeks).GetData(0), prid_dod_prof_sis.eKoMeZvao.main)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_OBRADA
                Dim x As New obrade(Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI
                Dim x As New Sistemi_kitlajsni(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO
                Dim x As New sis_staklo(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM
                Dim x As New Sistemi_ram(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO
                Dim x As New Sistemi_kr(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_IZVODJENJE_ROLETNI
                Dim x As New Izvodjenje_roletni(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
                Dim x As New dod_prof2(Me.id_radne_grp_prof, Me._elementi(indeks).ID, 1)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PROFILI_ROLETNI

            Case RADNI_ELEMENT.RE_ROLETNA_KUTIJA
                Dim x As New kutije(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_ROLETNA_VODJICA

                Dim x As New vodjice(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_ROLETNA_LAMELICA

                Dim x As New lamelice(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_ROLETNA_SPOJNICA

                Dim x As New spojnice_roletni(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_DORADE_POZICIJE
                Dim x As New DoradaPozicija(Me._elementi(indeks).ID, _
                                            Me.id_radne_grp_prof)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_RASTER_CENA_POZICIJE

                Dim _raster_id_poz As Integer = Me._elementi(indeks).ID
                Dim x As New RasteriPozicijaDetalj(_raster_id_poz)

                x.ShowDialog()

            Case RADNI_ELEMENT.RE_DORADA_ROLETNE
                Dim x As New DoradaRoletne(Me._elementi(indeks).ID, Me.id_radne_grp_prof)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_RASTER_CENA_ROL
                Dim _raster_id_rol As Integer = Me._elementi(indeks).ID
                Dim x As New RasteriRoletniDetalj(_raster_id_rol)

                x.ShowDialog()

            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI

                Dim x As New sis_roletne(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_GRUPA
                Dim x As New nova_grp_ok(Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_POJED_DEO
                ' Fittings kinds pass id_radne_grp_ok, the current fittings group, in the place
                ' where profile kinds pass the series.
                Dim x As New Zavisni_delovi(Me.id_radne_grp_ok, Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_IZVODJENJA
                Dim x As New izvodjenja_okova(Me.id_radne_grp_ok, Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_GRUPA_DELOVA
                ' The same -1 third argument is used when btn_sadrzaj opens Nezavisni_delovi for a
                ' fittings kind.
                Dim x As New Nezavisni_delovi(Me.id_radne_grp_ok, Me._elementi(indeks).ID, -1)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_VRSTE
                Dim x As New nova_vrsta_ok(Me._elementi(indeks).ID, Me.id_radne_grp_ok, 0)
                x.ShowDialog()
            ' The set kind and every opening type share one dialog. izabrano itself is passed, so
            ' Setovi_okova can tell which of these kinds it was opened for.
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

                Dim x As New Setovi_okova(Me.izabrano, Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_RASTER_OKOVA
                Dim x As New RasterOkova(Me._elementi(indeks).ID, Me.id_radne_grp_ok)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_PROFILI
                ' These two colour assignments take the whole current series or group and ignore
                ' the selected row, although a row must still be selected to reach them.
                Dim x As New boje_grp_prof(Me.id_radne_grp_prof)
                x.ShowDialog()

            Case RADNI_ELEMENT.RE_PRIDRUZIVANJE_BOJE_OKOVI
                Dim x As New boje_grp_ok(Me.id_radne_grp_ok)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA
                Dim x As New UserDefinedGrupe(Me._elementi(indeks).ID)
                x.ShowDialog()
            Case Else

        End Select

' Target of the early exit taken when no row is selected.
ExitSub:
    End Sub

#End Region

#Region "Detalji radnog elementa"

    ''' <summary>
    ''' A double-click acts exactly like the change button. Me and Nothing are passed as sender and
    ''' e, and btn_promeni_Click reads neither.
    ''' </summary>
    Private Sub lst_detalji_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_elementi.DoubleClick
        btn_promeni_Click(Me, Nothing)
    End Sub
#End Region

#Region "Prikaz, boja, kopiranje i sadrzaj radnog elementa"

    ''' <summary>
    ''' The grid runs in virtual mode: row i shows _elementi(i), its columns the item's texts in order.
    ''' </summary>
    Private Sub DataGridView_elementi_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles DataGridView_elementi.CellValueNeeded
        ' Rows at or past the end of _elementi get no value instead of raising an out-of-range
        ' error.
        If e.RowIndex < _elementi.Count Then e.Value = _elementi(e.RowIndex).GetData(e.ColumnIndex)
    End Sub

    ''' <summary>
    ''' Profiles (caption 72): the profile in a colour of its series, with its reinforcements.
    ''' Fittings kinds (caption 1355): the client kinds made from the selected kind.
    ''' </summary>
    Private Sub btn_boja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_boja.Click
        ' A selected row is required. Kinds not listed below do nothing.
        If DataGridView_elementi.SelectedRows.Count = 0 Then Exit Sub
        Dim indeks As Integer = Me.DataGridView_elementi.SelectedRows(0).Index
        Select Case izabrano
            Case RADNI_ELEMENT.RE_PROFILI_PROFILA, RADNI_ELEMENT.RE_PROFIL_RAM, RADNI_ELEMENT.RE_PROFIL_KRILO, RADNI_ELEMENT.RE_PROFIL_STUB, _
                RADNI_ELEMENT.RE_PROFIL_LSTUB, RADNI_ELEMENT.RE_PROFIL_SPOJNICA, RADNI_ELEMENT.RE_PROFIL_PRODUZETAK, RADNI_ELEMENT.RE_PROFIL_ADAPTER, _
                RADNI_ELEMENT.RE_PROFILI_ROLETNI, RADNI_ELEMENT.RE_ROLETNA_KUTIJA, RADNI_ELEMENT.RE_ROLETNA_VODJICA, RADNI_ELEMENT.RE_ROLETNA_LAMELICA, _
                RADNI_ELEMENT.RE_ROLETNA_SPOJNICA
                ' Every profile and shutter-part kind opens the same dialog, keyed by the current
                ' series and the item ID.
                Dim x As New cene_ojacanja(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_VRSTE
                Dim x As New KlijentskeVrsteOkova(Me.id_radne_grp_ok, Me._elementi(indeks).ID)
                x.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the selected item through a dialog specific to its kind. Series and fittings groups
    ''' also pass their first text, as the name of the source. Kinds without a branch, including
    ''' every kind with an edit dialog but no copy, do nothing.
    ''' </summary>
    Private Sub btn_kopiranje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_kopiranje.Click
        If DataGridView_elementi.SelectedRows.Count = 0 Then Exit Sub
        Dim indeks As Integer = Me.DataGridView_elementi.SelectedRows(0).Index
        Select Case izabrano
            Case RADNI_ELEMENT.RE_SERIJA_PROFILA
                Dim x As New kopiranje_grp_prof(Me._elementi(indeks).ID, Me._elementi(indeks).GetData(0))
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_GRUPA
                Dim x As New kopiranje_grp_ok(Me._elementi(indeks).ID, Me._elementi(indeks).GetData(0))
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_DOD_PROF_PROFILA
                Dim x As New dod_prof2(Me.id_radne_grp_prof, Me._elementi(indeks).ID, 0, True)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_DOD_PROF_ROLETNI
                Dim x As New dod_prof2(Me.id_radne_grp_prof, Me._elementi(indeks).ID, 1, True)
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI
                ' Shutter constructions also pass the text currently selected in the combo, taken
                ' from SelektovaniTekstUKombu at click time.
                Dim x As New kopiranje_roletni(Me.id_radne_grp_prof, SelektovaniTekstUKombu(), Me._elementi(indeks).ID, Me._elementi(indeks).GetData(0))
                x.ShowDialog()
            Case RADNI_ELEMENT.RE_OKOVI_VRSTE
                Dim x As New Kopiranje_vrsta_ok(Me.id_radne_grp_ok, Me._elementi(indeks).ID)
                x.ShowDialog()
                ' Only the fittings kind and set branches call SelektujKombo after the dialog
                ' closes; the other copy branches leave the combo as it was.
                SelektujKombo()
            Case RADNI_ELEMENT.RE_OKOVI_SETOVI, RADNI_ELEMENT.RE_OTV_KIP, RADNI_ELEMENT.RE_OTV_KKIP, RADNI_ELEMENT.RE_OTV_OD, _
                RADNI_ELEMENT.RE_OTV_OL, RADNI_ELEMENT.RE_OTV_ONL, RADNI_ELEMENT.RE_OTV_OND, RADNI_ELEMENT.RE_OTV_PKOL, _
                RADNI_ELEMENT.RE_OTV_PKOD, RADNI_ELEMENT.RE_OTV_KOL, RADNI_ELEMENT.RE_OTV_KOD, RADNI_ELEMENT.RE_OTV_KNL, _
                RADNI_ELEMENT.RE_OTV_KND, RADNI_ELEMENT.RE_OTV_HL, RADNI_ELEMENT.RE_OTV_HD, RADNI_ELEMENT.RE_OTV_NO, _
                RADNI_ELEMENT.RE_OTV_PV, RADNI_ELEMENT.RE_OTV_PH, RADNI_ELEMENT.RE_OTV_KLV
                Dim x As New kopiranje_set_ok(Me.id_radne_grp_ok, Me._elementi(indeks).GetData(0), Me._elementi(indeks).ID)
                x.ShowDialog()
                SelektujKombo()
        End Select
    End Sub

    ''' <summary>
    ''' The content of a kind: the element assignments of the work places (caption 1060, as the
    ''' menu item), of the grouping criteria (1282) and of the raw materials (1347), the finishes of
    ''' a shutter price raster (1117, as the menu item) and the parts of a fittings kind (1007).
    ''' </summary>
    Private Sub btn_sadrzaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sadrzaj.Click
        ' The three assignment dialogs need no selected row, so they open before the selection
        ' check, with this form as owner.
        Select Case izabrano
            Case RADNI_ELEMENT.RE_RADNA_MESTA
                Dim x As New RadnaMestaPridruzivanje()
                x.ShowDialog(Me)
            Case RADNI_ELEMENT.RE_KRITERIJUMI_GRUPISANJA
                Dim x As New PridruzivanjeKriterijumaGrupisanja()
                x.ShowDialog(Me)
            Case RADNI_ELEMENT.RE_SIROVINA
                Dim x As New PridruzivanjeSirovina()
                x.ShowDialog(Me)
        End Select
        ' The kinds below need the selected item's ID. For the three kinds above, the second
        ' Select matches nothing, so leaving here when no row is selected changes no outcome.
        If DataGridView_elementi.SelectedRows.Count = 0 Then Exit Sub
        Dim indeks As Integer = Me.DataGridView_elementi.SelectedRows(0).Index
        Select Case izabrano
            Case RADNI_ELEMENT.RE_RASTER_CENA_ROL
                ' The shutter price raster's finishes are shown within the current profile series,
                ' keyed by the raster item's ID.
                Dim x As New DoradeRaster(Me.id_radne_grp_prof, Me._elementi(indeks).ID)
                x.ShowDialog(Me)
            Case RADNI_ELEMENT.RE_OKOVI_VRSTE
                ' Opens the same parts dialog as the RE_OKOVI_GRUPA_DELOVA edit branch, here with
                ' the selected fittings kind's ID. Unlike the branches above, it is opened without
                ' an owner.
                Dim x As New Nezavisni_delovi(Me.id_radne_grp_ok, Me._elementi(indeks).ID, -1)
                x.ShowDialog()
        End Select
    End Sub
#End Region

End Class
