' Edits the price and discount group of additional profiles, per colour, within a chosen profile
' group. Load fills the discount-group list, switches to sequential mode and fills the group
' combo; selecting a group fills the colour combo, and selecting a colour runs PopuniListu to list
' the profiles. Selecting profile rows rebuilds listaZaUpdate, and btn_unesi writes one price
' update and one discount-group update per entry inside a single transaction, then reloads and
' restores the selection. The entry mode (_tip_unosa), seqIndex and listaZaUpdate are shared by
' every handler. The last group and colour are remembered per form type through
' SkladisteOsobinaDijaloga.
Option Strict Off
Option Explicit On

Imports SyteVel.Osobine_dijaloga

Friend Class cene_dod_profila
    Inherits LocalizedForm
    ''' <summary>
    ''' Shared SQL buffer that every query and update method overwrites right before using it.
    ''' </summary>
    Dim strSQL As String
    Dim unos As String
    Dim counter As Integer
    Dim updateStanje As Boolean
    ''' <summary>
    ''' Reused for every UPDATE in btn_unesi; its active connection is set again before each
    ''' Execute.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' The recordsets are reused across methods; grupeSet serves both PopuniListu and popuniFlex,
    ''' so each method closes it before the other can open it again.
    ''' </summary>
    Dim CeneSet As New ADODB.RecordSet
    Dim Cene2Set As New ADODB.RecordSet
    Dim grupeSet As New ADODB.RecordSet
    Dim GridSet As New ADODB.RecordSet
    ''' <summary>
    ''' Group to preselect in PopuniComboGrpProf; a value remembered in SkladisteOsobinaDijaloga
    ''' replaces it there.
    ''' </summary>
    Public id_grp_prof As Integer
    ''' <summary>
    ''' Colour to preselect, chosen in popuniComboBoje from the remembered value or the group's
    ''' neutral colour.
    ''' </summary>
    Public id_boje As Integer
    Dim tgp As tez_grupe_prof
    ''' <summary>
    ''' Holds one CeneProfila per selected profile row, with its id, the current colour id, price
    ''' and discount group. It is rebuilt on every selection change and emptied on a colour change;
    ''' btn_unesi saves each entry.
    ''' </summary>
    Dim listaZaUpdate As New System.Collections.ArrayList
    ''' <summary>
    ''' Index of the single active row in sequential mode; arrow keys and saving move it with
    ''' wrap-around.
    ''' </summary>
    Dim seqIndex As Integer
    ''' <summary>
    ''' When False, the Load handler returns at once, so nothing is localized, registered or loaded.
    ''' </summary>
    Dim loadForm As Boolean = True
    ''' <summary>
    ''' True only until the first group change, so the remembered colour is restored once; later
    ''' group changes fall back to the neutral colour.
    ''' </summary>
    Dim prvaInicijalizacijaKomboa As Boolean = True

    ''' <summary>
    ''' TU_VISESTRUKI applies one price and group to many rows, while TU_SEKVENCIJALNI walks the
    ''' rows one at a time. TU_POJEDINACNI is treated like sequential in the selection handler and
    ''' captions.
    ''' </summary>
    Private Enum TIP_UNOSA
        TU_POJEDINACNI
        TU_VISESTRUKI
        TU_SEKVENCIJALNI
    End Enum

    ''' <summary>
    ''' Load switches this default to TU_SEKVENCIJALNI before any data is shown.
    ''' </summary>
    Private _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI

    ''' <summary>
    ''' Passing False builds the controls but leaves the form empty, because Load exits early.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' Keeps loadForm True, so Load runs fully; a remembered group still overrides this id.
    ''' </summary>
    Sub New(ByVal id_grp_prof As Integer)
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
    End Sub


    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
        ' Undoes the registration that Load made in VB7Forms before the form closes.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub cmbBoja_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBoja.SelectedIndexChanged
        ' Items.Clear in popuniComboBoje raises this event with index -1, and this guard ignores
        ' it.
        If cmbBoja.SelectedIndex < 0 Then
            Exit Sub
        End If

        SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_boje", CType(cmbBoja.SelectedItem, UredjeniPar).Drugi)


        ' An empty list makes PopuniListu select the first row itself, because it only does that
        ' when listaZaUpdate is empty.
        Me.listaZaUpdate = New System.Collections.ArrayList
        PopuniListu()

        ' In sequential mode the walk restarts at row 0, and the handler is called directly so
        ' txt_cena and lst_rg show that row.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI And lst_profili.Items.Count > 0 Then
            lst_profili.Items(0).Selected = True
            seqIndex = 0
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
        End If

        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Needs a selected item in both cmbBoja and cmbGrp_prof, since both SelectedItem values are
    ''' dereferenced to build the filter.
    ''' </summary>
    Public Sub PopuniListu()
        Dim lvw_it As System.Windows.Forms.ListViewItem
        lst_profili.Items.Clear()

        strSQL = "SELECT DOD_PROF.ID_DOD_PROF, DOD_PROF.SIFRA_DOD_PROF, DOD_PROF.NAZIV_DOD_PROF, "
        strSQL &= "BOJE_DOD_PROF.CENA, DOD_PROF.RABATNA_GRUPA, RABATNE_GRUPE.NAZIV "
        strSQL &= "FROM (DOD_PROF INNER JOIN BOJE_DOD_PROF ON " & _
                  "DOD_PROF.ID_DOD_PROF = BOJE_DOD_PROF.ID_DOD_PROF) INNER JOIN RABATNE_GRUPE ON RABATNE_GRUPE.ID_GRUPE = DOD_PROF.RABATNA_GRUPA "
        strSQL &= "WHERE BOJE_DOD_PROF.ID_BOJE=" & CStr(CType(cmbBoja.SelectedItem, UredjeniPar).Drugi)
        strSQL &= " AND DOD_PROF.ID_GRP_PROF="
        strSQL &= CStr(CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi) & " ORDER BY DOD_PROF.SIFRA_DOD_PROF"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With grupeSet
            ' On an empty result the loop is skipped, because Do…Loop Until would otherwise read
            ' fields before testing EOF.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' The array has seven slots but only 0–5 are filled. Slots 0 and 1 carry the
                    ' profile id and discount-group id into the zero-width columns that the
                    ' selection and save code read back.
                    Dim temp_string(6) As String
                    temp_string(0) = .Fields("ID_DOD_PROF").Value.ToString
                    temp_string(1) = .Fields("RABATNA_GRUPA").Value.ToString
                    temp_string(2) = .Fields("SIFRA_DOD_PROF").Value.ToString
                    temp_string(3) = .Fields("NAZIV_DOD_PROF").Value.ToString
                    temp_string(4) = .Fields("CENA").Value.ToString
                    temp_string(5) = .Fields("NAZIV").Value.ToString
                    lvw_it = New ListViewItem(temp_string)
                    lst_profili.Items.Add(lvw_it)
                    .MoveNext()


                Loop Until .EOF

            End If
        End With
        grupeSet.Close()

        ' After a save in multiple mode listaZaUpdate is not empty, so the caller restores the
        ' selection instead of this code. An empty list disables the editing group box.
        If lst_profili.Items.Count > 0 Then
            If listaZaUpdate.Count = 0 Then
                lst_profili.Items(0).Selected = True
            End If
            Me.GroupBox1.Enabled = True
        Else
            Me.GroupBox1.Enabled = False
        End If

    End Sub

    Private Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged
        If cmbGrp_prof.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' Remembers the group for this form type so PopuniComboGrpProf can restore it next time.
        SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_grp_prof", CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
        ' Setting the colour's SelectedIndex inside popuniComboBoje raises
        ' cmbBoja_SelectedIndexChanged, which loads the profile list.
        popuniComboBoje(prvaInicijalizacijaKomboa)
        prvaInicijalizacijaKomboa = False
    End Sub

    
    Private Sub lst_rg_SizeChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
        ' VB "/" divides as floating point and the result is rounded into an Integer. Example:
        ' width 420 gives 400/4 = 100, and width 422 gives 100.5, which rounds to 100 (banker's
        ' rounding).
        Dim kolona_w As Integer = (lst_rg.Width - 20) / 4

        ' Columns are created only on the first resize. Column 0 has zero width and holds
        ' ID_GRUPE, which the save and double-click code read back.
        If lst_rg.Columns.Count = 0 Then
            lst_rg.Columns.Add(Prevedi(616), 0, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(244), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(318), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(618), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(617), 58, HorizontalAlignment.Right)
        End If

        lst_rg.Columns(1).Width = kolona_w
        lst_rg.Columns(2).Width = kolona_w
        lst_rg.Columns(3).Width = kolona_w
        lst_rg.Columns(4).Width = kolona_w

    End Sub

    Private Sub lst_profili_SizeChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged
        ' Same sizing as lst_rg with a 25-pixel margin; width 425 gives 100 per visible column.
        Dim kolona_w As Integer = (lst_profili.Width - 25) / 4

        If lst_profili.Columns.Count = 0 Then
            ' The two hidden columns hold the profile id and discount-group id, matching slots 0
            ' and 1 filled in PopuniListu.
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(Prevedi(245), kolona_w, HorizontalAlignment.Left) 'sifra
            lst_profili.Columns.Add(Prevedi(244), kolona_w, HorizontalAlignment.Left) 'naziv
            lst_profili.Columns.Add(Prevedi(317), kolona_w, HorizontalAlignment.Right) 'cena
            lst_profili.Columns.Add(Prevedi(1026), kolona_w, HorizontalAlignment.Left) 'Rabatna grupa

        End If

        lst_profili.Columns(2).Width = kolona_w
        lst_profili.Columns(3).Width = kolona_w
        lst_profili.Columns(4).Width = kolona_w
        lst_profili.Columns(5).Width = kolona_w
    End Sub

    Private Sub cene_dod_profila_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Keeps keyboard entry in the price box, where Enter and the arrow keys drive the
        ' sequential walk.
        txt_cena.Focus()
    End Sub

    Private Sub cene_profila_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If
        ApplyLocalization(0)
        Me.txt_cena.Mandatory = True
        MainFrame.VB7Forms.Forms.Add(Me)
        ' Called with True, so only the discount-group list loads; the profile list is filled
        ' later by the combo chain.
        popuniFlex(True)
        ' Sequential mode is set before PopuniComboGrpProf runs, so the colour handler then
        ' selects row 0 and loads its values.
        _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
        Me.lst_profili.MultiSelect = False
        Me.lst_profili.Enabled = False
        ' Any selection present is collapsed to its first row.
        If Me.lst_profili.SelectedIndices.Count > 0 Then
            seqIndex = Me.lst_profili.SelectedIndices(0)
            For Each lvwItem As ListViewItem In Me.lst_profili.Items
                lvwItem.Selected = False
            Next
            Me.lst_profili.Items(seqIndex).Selected = True
            Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
        End If
        PrevediSpecificnePoruke(_tip_unosa)
        Me.XFindBox1.BoundGridControl = Me.lst_profili

        ' Runs last. Selecting a group starts the chain group → colours → PopuniListu.
        PopuniComboGrpProf()
    End Sub

    Private Sub PrevediSpecificnePoruke(ByVal tipUnosa As TIP_UNOSA)
        ' TU_POJEDINACNI and TU_SEKVENCIJALNI share the single-profile captions in the Else
        ' branch.
        If tipUnosa = TIP_UNOSA.TU_VISESTRUKI Then
            Me.Frame2.Text = Prevedi(1218) 'listaProfila
            Me.Label1.Text = Prevedi(1219) 'cena  
            Me.label3.Text = Prevedi(1220) 'RabatneGrupe   
        Else
            Me.Frame2.Text = Prevedi(1221) 'profil  
            Me.Label1.Text = Prevedi(1222) 'cenaProfila   
            Me.label3.Text = Prevedi(1223) 'RabatnaGrupaProfila   
        End If
    End Sub

    ''' <summary>
    ''' With init True only lst_rg is refilled. With False the profile list is also reloaded and its
    ''' selection restored according to the entry mode.
    ''' </summary>
    Sub popuniFlex(ByVal init As Boolean)
        'this procedure fills the Flex box with the R.G. table
        Dim lvw_it As System.Windows.Forms.ListViewItem
        ' Keeps the same discount-group row selected across the reload; with no prior selection
        ' the first row is chosen.
        Dim previouslySelectedItemIndex As Integer = 0

        If Me.lst_rg.SelectedIndices.Count > 0 Then
            previouslySelectedItemIndex = Me.lst_rg.SelectedIndices(0)
        End If

        lst_rg.Items.Clear()
        strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        counter = 1
        'popunjavanje list vieww kontrole
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Dim temp_string(6) As String
                    temp_string(0) = .Fields("ID_GRUPE").Value.ToString
                    temp_string(1) = .Fields("NAZIV").Value.ToString
                    ' Stored fractions are shown as percentages; for example 0.15 is shown as 15.
                    temp_string(2) = (.Fields("PROCENAT").Value * 100).ToString
                    temp_string(3) = (.Fields("DODATAK").Value * 100).ToString
                    temp_string(4) = (.Fields("OTPAD").Value * 100).ToString
                    lvw_it = New ListViewItem(temp_string)
                    lst_rg.Items.Add(lvw_it)

                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        grupeSet.Close()

        If Me.lst_rg.Items.Count > 0 Then
            Me.lst_rg.Items(previouslySelectedItemIndex).Selected = True
        End If

        ' PopuniListu does not auto-select when listaZaUpdate is not empty, so the selection is
        ' put back here.
        If Not init Then
            Me.PopuniListu()

            If Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                Me.lst_profili.Items(Me.seqIndex).Selected = True
                Me.lst_profili.EnsureVisible(Me.seqIndex)
                Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
            ElseIf Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' Reselects every row whose id is still in listaZaUpdate; Exit For stops at the
                ' first matching row.
                For Each ce As deklaracije.CeneProfila In Me.listaZaUpdate
                    For Each lvwItem As ListViewItem In Me.lst_profili.Items
                        If ce.ID_gl_prof = CInt(lvwItem.SubItems(0).Text) Then
                            lvwItem.Selected = True
                            Exit For
                        End If
                    Next
                Next

                If Me.lst_profili.SelectedIndices.Count > 0 Then
                    Me.lst_profili.EnsureVisible(Me.lst_profili.SelectedIndices(0))
                End If
            End If
        End If
    End Sub

    Sub PopuniComboGrpProf()
        'Ovo popunjuje combo grupa profila
        Me.cmbGrp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        'ovde puni grupacije
        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString
                    Me.cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()

                Loop Until .EOF
            End If
        End With

        CeneSet.Close()

        ' With no groups, no colour or profile data is loaded at all.
        If cmbGrp_prof.Items.Count = 0 Then
            Exit Sub
        End If

        ' A remembered group wins over the constructor's id. For example, constructor 5 with a
        ' stored 7 selects group 7.
        Dim set_value As Object = SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType, "id_grp_prof")
        If set_value IsNot Nothing Then
            id_grp_prof = CInt(set_value)
        End If

        Dim nadjen As Boolean = False
        For i As Integer = 0 To cmbGrp_prof.Items.Count - 1
            If CType(cmbGrp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                cmbGrp_prof.SelectedIndex = i
                nadjen = True
                Exit For
            End If
        Next

        If Not nadjen Then
            ' Selecting the fallback raises cmbGrp_prof_SelectedIndexChanged just as a match
            ' would.
            Me.cmbGrp_prof.SelectedIndex = 0
        End If
    End Sub

    Private Sub popuniComboBoje(ByVal prvaInicijalizacijaKomboa As Boolean)
        Me.cmbBoja.Items.Clear()
        ' -1 stands for "no neutral colour". If neither the stored nor the neutral colour is
        ' found, the first colour is selected.
        Dim neutralniIDBoje As Integer = -1
        strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, GRP_PROF_BOJE.NEUTRAL, BOJE.IME_BOJE FROM GRP_PROF_BOJE "
        strSQL &= "INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = "
        strSQL &= "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
        Cene2Set.Open(strSQL, MainFrame.DefInstance.conn)

        With Cene2Set
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_BOJE").Value.ToString
                    cmbBoja.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_boje").Value))))

                    ' If several rows have NEUTRAL = 1, the last one read becomes the neutral
                    ' colour.
                    If CInt(.Fields("NEUTRAL").Value) = 1 Then
                        neutralniIDBoje = CInt(.Fields("ID_BOJE").Value)
                    End If

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Cene2Set.Close()
        If cmbBoja.Items.Count = 0 Then
            Exit Sub
        End If

        Dim set_value As Object = SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType, "id_boje")

        ' The remembered colour is used only on the first fill. For example, stored 12 is selected
        ' at start-up, but a later group change uses the neutral id.
        If set_value IsNot Nothing And prvaInicijalizacijaKomboa Then
            id_boje = CInt(set_value)
        Else
            id_boje = neutralniIDBoje
        End If

        Dim nadjen As Boolean = False
        For i As Integer = 0 To cmbBoja.Items.Count - 1
            If CType(cmbBoja.Items(i), UredjeniPar).Drugi = id_boje Then
                cmbBoja.SelectedIndex = i
                nadjen = True
                Exit For
            End If
        Next
        If Not nadjen Then cmbBoja.SelectedIndex = 0

    End Sub

    Private Sub rd_2_CheckedChanged(sender As Object, e As EventArgs) Handles rd_2.CheckedChanged
        ' The current selection is kept. listaZaUpdate is only rebuilt when the user changes the
        ' selection.
        If CType(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_VISESTRUKI
            Me.lst_profili.MultiSelect = True
            Me.lst_profili.Enabled = True
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub rd_3_CheckedChanged(sender As Object, e As EventArgs) Handles rd_3.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
            Me.lst_profili.MultiSelect = False
            Me.lst_profili.Enabled = False
            ' Collapses a multiple selection to its first selected row, or starts at row 0 when
            ' nothing is selected; both paths reload the price and group.
            If Me.lst_profili.SelectedIndices.Count > 0 Then
                seqIndex = Me.lst_profili.SelectedIndices(0)
                For Each lvwItem As ListViewItem In Me.lst_profili.Items
                    lvwItem.Selected = False
                Next
                Me.lst_profili.Items(seqIndex).Selected = True
                Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
            ElseIf Me.lst_profili.Items.Count > 0 Then
                seqIndex = 0
                Me.lst_profili.Items(seqIndex).Selected = True
                Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
            End If
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub cene_profila_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown
        ' Enter saves exactly as the buttons do, and Handled keeps the text box from processing
        ' the key.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            btn_unesi_Click(Me, New System.EventArgs())
            e.Handled = True
        End If

        ' The arrow keys wrap around the list; with 5 rows, Down from index 4 goes to 0 and Up
        ' from 0 goes to 4.
        If e.KeyCode = System.Windows.Forms.Keys.Down And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            Me.lst_profili.Items(seqIndex).Selected = False

            If Me.seqIndex = Me.lst_profili.Items.Count - 1 Then
                Me.seqIndex = 0
            Else
                Me.seqIndex += 1
            End If
            Me.lst_profili.Items(seqIndex).Selected = True
            Me.lst_profili.EnsureVisible(Me.seqIndex)
            Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
            e.Handled = True
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Up And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            Me.lst_profili.Items(seqIndex).Selected = False

            If Me.seqIndex = 0 Then
                Me.seqIndex = Me.lst_profili.Items.Count - 1
            Else
                Me.seqIndex -= 1
            End If
            Me.lst_profili.Items(seqIndex).Selected = True
            Me.lst_profili.EnsureVisible(Me.seqIndex)
            Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)
            e.Handled = True
        End If

    End Sub

    Private Sub lst_profili_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles lst_profili.SelectedIndexChanged
        ' Rebuilds listaZaUpdate from the hidden id (SubItems 0), discount group (1) and price (4)
        ' of each selected row, all paired with the current colour. The text is converted
        ' implicitly because Option Strict is Off.
        If Me.lst_profili.SelectedIndices.Count > 0 Then
            Me.listaZaUpdate = New System.Collections.ArrayList
            Dim cena As Double = 0
            Dim rg As Integer = 0
            Dim id_prof As Integer = 0

            For Each idx As Integer In Me.lst_profili.SelectedIndices
                cena = Me.lst_profili.Items(idx).SubItems(4).Text
                rg = Me.lst_profili.Items(idx).SubItems(1).Text
                id_prof = Me.lst_profili.Items(idx).SubItems(0).Text
                Me.listaZaUpdate.Add(New deklaracije.CeneProfila(id_prof, CType(Me.cmbBoja.SelectedItem, UredjeniPar).Drugi, cena, rg))
            Next

            ' With a single active row, its price is put in the box and the lst_rg row whose
            ' hidden id equals the row's discount group is selected.
            If Me._tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                Me.txt_cena.Text = CStr(CDbl(Me.lst_profili.Items(Me.lst_profili.SelectedIndices(0)).SubItems(4).Text))
                For Each lvItem As ListViewItem In Me.lst_rg.Items
                    If lvItem.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then
                        lvItem.Selected = True
                        Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices(0))
                        Exit For
                    End If
                Next
            End If

            If Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' With several rows selected the price box and discount-group selection are
                ' cleared. btn_unesi then keeps each row's own price and group unless the user
                ' enters new ones.
                If Me.lst_profili.SelectedIndices.Count > 1 Then
                    Me.txt_cena.Text = String.Empty
                    For Each lvItem2 As ListViewItem In Me.lst_rg.SelectedItems
                        lvItem2.Selected = False
                    Next
                Else
                    Me.txt_cena.Text = CStr(CDbl(Me.lst_profili.Items(Me.lst_profili.SelectedIndices(0)).SubItems(4).Text))
                    For Each lvItem As ListViewItem In Me.lst_rg.Items
                        If lvItem.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then
                            lvItem.Selected = True
                            Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices(0))
                            Exit For
                        End If
                    Next
                End If

            End If

            Me.GroupBox1.Enabled = True
            ' Selecting the text lets typing replace the shown price.
            Me.txt_cena.Focus()
            Me.txt_cena.SelectAll()
        End If
    End Sub

    Private Sub btn_unesi_Click(sender As Object, e As EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click
        ' All updates for the entries share one transaction on the main connection.
        MainFrame.DefInstance.conn.BeginTrans()
        Dim cena As Double = 0
        Dim rg As Integer = 0
        For Each ce As deklaracije.CeneProfila In Me.listaZaUpdate
            ' A non-empty numeric entry replaces every entry's price; otherwise each entry keeps
            ' its own.
            If Me.txt_cena.Text <> String.Empty And deklaracije.IsNumeric(Me.txt_cena.Text) Then
                cena = CDbl(Me.txt_cena.Text)
            Else
                cena = ce.Cena
            End If

            ' A selected discount group applies to all entries; otherwise each keeps its own.
            If Me.lst_rg.SelectedItems.Count > 0 Then
                rg = CInt(Me.lst_rg.SelectedItems(0).SubItems(0).Text)
            Else
                rg = ce.RabatnaGrupa
            End If

            ' Invariant culture writes a point as the decimal separator. For example, 12,5 typed
            ' under a comma culture becomes 12.5 in the SQL.
            Me.strSQL = "UPDATE BOJE_DOD_PROF SET CENA = " & cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.strSQL &= " WHERE ID_DOD_PROF = " & CStr(ce.ID_gl_prof)
            Me.strSQL &= " AND ID_BOJE = " & CStr(ce.ID_boje)
            Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            Me.komandaCom.CommandText = Me.strSQL
            Me.komandaCom.Execute()

            ' The discount group is stored per profile in DOD_PROF, so it applies to that profile
            ' in every colour, unlike the price, which is per colour.
            Me.strSQL = "UPDATE DOD_PROF SET RABATNA_GRUPA = " & CStr(rg)
            Me.strSQL &= " WHERE ID_DOD_PROF = " & CStr(ce.ID_gl_prof)
            Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            Me.komandaCom.CommandText = Me.strSQL
            Me.komandaCom.Execute()
        Next

        ' The list is reloaded only after a commit; after a rollback the old rows stay displayed.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()
            Me.PopuniListu()
        End If

        ' Re-enabled by the selection handler once a row is selected again.
        Me.GroupBox1.Enabled = False

        ' Moves on to the next row with wrap-around; with 3 rows, seqIndex 2 becomes 0 and that
        ' row's values load.
        If Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
            Me.lst_profili.Items(Me.seqIndex).Selected = False

            If Me.seqIndex = Me.lst_profili.Items.Count - 1 Then
                Me.seqIndex = 0
            Else
                Me.seqIndex += 1
            End If
            Me.lst_profili.Items(Me.seqIndex).Selected = True
            Me.lst_profili.EnsureVisible(Me.seqIndex)
            Me.lst_profili_SelectedIndexChanged(Me.lst_profili, New System.EventArgs)

        ElseIf Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
            ' Reselects the saved rows after the reload, matching both the profile id and the
            ' current colour.
            For Each ce As deklaracije.CeneProfila In Me.listaZaUpdate
                For Each lvwItem As ListViewItem In Me.lst_profili.Items
                    If ce.ID_gl_prof = CInt(lvwItem.SubItems(0).Text) And ce.ID_boje = CType(Me.cmbBoja.SelectedItem, UredjeniPar).Drugi Then
                        lvwItem.Selected = True
                        Exit For
                    End If
                Next
            Next

            If Me.lst_profili.SelectedIndices.Count > 0 Then
                Me.lst_profili.EnsureVisible(Me.lst_profili.SelectedIndices(0))
            End If
        End If
    End Sub

    Private Sub lst_rg_DoubleClick(sender As Object, e As EventArgs) Handles lst_rg.DoubleClick
        ' Acts only when exactly one discount group is selected; its hidden id and this form are
        ' handed to RG_promena.
        If Me.lst_rg.SelectedItems.Count <> 1 Then
            Exit Sub
        End If
        Dim selektovanoID As Integer = CInt(Me.lst_rg.SelectedItems(0).SubItems(0).Text)
        Dim f As RG_promena = New RG_promena(selektovanoID)
        f.PozivnaForma = Me
        f.Show()
    End Sub
End Class
