' Lets the user edit the price and discount group of each profile for a chosen profile group and
' colour, reading and writing the tables through the shared ADO connection on
' MainFrame.DefInstance. Load fills the discount-group list first, then the group combo; selecting
' a group fills the colour combo, and selecting a colour calls PopuniListu to fill the profile
' list. Selecting profile rows rebuilds listaZaUpdate, and btn_unesi_Click writes every entry in
' it inside one transaction. The entry mode in _tip_unosa decides whether one row is stepped
' through with seqIndex or several rows are edited at once. The chosen group and colour ids are
' stored per form type in SkladisteOsobinaDijaloga and restored on the next load.
Option Strict Off
Option Explicit On
Friend Class cene_profila
    Inherits LocalizedForm

    ''' <summary>
    ''' When loadForm is False, the Load handler returns before any setup, so the form stays empty
    ''' and is not added to MainFrame.VB7Forms.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' The id_grp_prof passed here is only a preference: PopuniComboGrpProf overwrites it with the
    ''' stored "id_grp_prof" value when one exists, and falls back to the first group when no combo
    ''' item matches.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = True
        Me.id_grp_prof = id_grp_prof
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Dim strSQL As String
    ''' <summary>
    ''' Checked at the top of the Load handler; both constructors set it explicitly.
    ''' </summary>
    Private loadForm As Boolean = True
    Dim unos As String
    Dim counter As Integer
    Dim updateStanje As Boolean
    Dim komandaCom As New ADODB.Command
    Private CeneSet As New ADODB.RecordSet
    Private Cene2Set As New ADODB.RecordSet
    ''' <summary>
    ''' grupeSet is shared by PopuniListu and popuniFlex, so each must Close it before the other can
    ''' Open it again.
    ''' </summary>
    Private grupeSet As New ADODB.RecordSet
    Private GridSet As New ADODB.RecordSet
    Public id_grp_prof As Integer
    Public id_boje As Integer
    Dim tgp As tez_grupe_prof
    ''' <summary>
    ''' Holds one CeneProfila per selected profile row with the current colour id. It is rebuilt on
    ''' each selection change, cleared on colour change, and read by btn_unesi_Click. PopuniListu
    ''' checks whether it is empty to decide whether to auto-select row 0.
    ''' </summary>
    Dim listaZaUpdate As New System.Collections.ArrayList
    ''' <summary>
    ''' Index of the single selected profile row in sequential mode. Up/Down in the price box and
    ''' each save move it with wrap-around.
    ''' </summary>
    Dim seqIndex As Integer
    ''' <summary>
    ''' True only until the first group selection. That lets popuniComboBoje restore the stored
    ''' colour once, and later group changes fall back to the neutral colour.
    ''' </summary>
    Dim prvaInicijalizacijaKomboa As Boolean = True
    ''' <summary>
    ''' Load switches this to TU_SEKVENCIJALNI before any lists are filled, so the initial value is
    ''' overwritten.
    ''' </summary>
    Private _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI

    ''' <summary>
    ''' TU_POJEDINACNI is treated like TU_SEKVENCIJALNI when the price box and discount list are
    ''' filled from the selection. Only TU_VISESTRUKI allows several rows to share one save.
    ''' </summary>
    Private Enum TIP_UNOSA
        TU_POJEDINACNI
        TU_VISESTRUKI
        TU_SEKVENCIJALNI
    End Enum

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
        ' Removes the form from the registry it joined in the Load handler.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub cmbBoja_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBoja.SelectedIndexChanged
        ' Items.Clear on the combo raises this event with index -1; returning here keeps
        ' PopuniListu from reading a missing selection.
        If cmbBoja.SelectedIndex < 0 Then Exit Sub
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_boje", DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi)
        ' Clearing first makes PopuniListu select row 0, because it auto-selects only when this
        ' list is empty.
        listaZaUpdate.Clear()
        PopuniListu()
        If (_tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI) And (lst_profili.Items.Count > 0) Then
            lst_profili.Items(0).Selected = True
            seqIndex = 0
        End If
        XFindBox1.Reevaluate()
    End Sub

    ''' <summary>
    ''' Fills the profile list for the selected group and colour. Subitems are, by position, 0
    ''' profile id, 1 discount group id, 2 code, 3 name, 4 price, 5 discount group name. Columns 0
    ''' and 1 have zero width, and other handlers read subitems 0, 1 and 4 by these positions, so
    ''' the order must not change.
    ''' </summary>
    Public Sub PopuniListu()
        lst_profili.Items.Clear()
        strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.SIFRA_GL_PROF, GL_PROF.IME_GL_PROF, BOJE_PROF_OJ.CENA, RABATNE_GRUPE.NAZIV, BOJE_PROF_OJ.RABATNA_GRUPA "
        strSQL = strSQL & "FROM (GL_PROF INNER JOIN BOJE_PROF_OJ ON GL_PROF.ID_GL_PROF = BOJE_PROF_OJ.ID_GL_PROF) INNER JOIN RABATNE_GRUPE ON BOJE_PROF_OJ.RABATNA_GRUPA "
        ' Both cmbGrp_prof and cmbBoja must have a selected item before this runs; their Drugi
        ' values go into the WHERE clause.
        strSQL = strSQL & "= RABATNE_GRUPE.ID_GRUPE WHERE GL_PROF.ID_GRP_PROF = " & DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND BOJE_PROF_OJ.ID_BOJE =  " & DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND GL_PROF.ID_TIP_PROF <> 2147483647 "
        ' The option buttons split ID_TIP_PROF into ranges: below 256 when opt_dod_prof is
        ' checked, otherwise 1024 and above minus two listed values. A value such as 300 shows in
        ' neither list.
        If opt_dod_prof.Checked Then
            strSQL = strSQL & " AND GL_PROF.ID_TIP_PROF < 256 "
        Else
            strSQL = strSQL & " AND GL_PROF.ID_TIP_PROF >= 1024 " & _
                            " AND GL_PROF.ID_TIP_PROF NOT IN ( 32768, 1073741824 ) "
        End If
        strSQL = strSQL & " ORDER BY GL_PROF.SIFRA_GL_PROF"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Dim stavke(6) As String
                    stavke(0) = .Fields("ID_GL_PROF").Value.ToString
                    stavke(1) = .Fields("RABATNA_GRUPA").Value.ToString
                    stavke(2) = .Fields("SIFRA_GL_PROF").Value.ToString
                    stavke(3) = .Fields("IME_GL_PROF").Value.ToString
                    stavke(4) = .Fields("CENA").Value.ToString
                    stavke(5) = .Fields("NAZIV").Value.ToString
                    Dim itm As New System.Windows.Forms.ListViewItem(stavke)
                    lst_profili.Items.Add(itm)
                    .MoveNext()
                Loop
            End If
        End With
        If lst_profili.Items.Count > 0 Then
            ' After a save listaZaUpdate is still filled, so no row is auto-selected here; the
            ' caller restores the selection itself.
            If listaZaUpdate.Count = 0 Then
                lst_profili.Items(0).Selected = True
            End If
            ' GroupBox1 is enabled only when there are rows to edit.
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
        grupeSet.Close()
    End Sub

    Private Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged
        If cmbGrp_prof.SelectedIndex < 0 Then Exit Sub
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_grp_prof", DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)

        popuniComboBoje(prvaInicijalizacijaKomboa)
        prvaInicijalizacijaKomboa = False
    End Sub

    Private Sub lst_rg_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
        Dim MyColumnWidth As Integer
        ' Each of the four visible columns gets a quarter of the width minus a margin. For
        ' example, a width of 420 gives (420 - 20) / 4 = 100. The Double result is rounded into
        ' the Integer.
        MyColumnWidth = (lst_rg.Width - 20) / 4
        ' Columns are created on the first resize only; later resizes just rewidth them. Column 0
        ' has zero width and holds ID_GRUPE, which other handlers match against.
        If (lst_rg.Columns.Count() = 0) Then
            lst_rg.Columns.Add(Prevedi(616), 0, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(244), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(318), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(618), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(Prevedi(617), 58, HorizontalAlignment.Right)
        End If
        lst_rg.Columns(1).Width = MyColumnWidth
        lst_rg.Columns(2).Width = MyColumnWidth
        lst_rg.Columns(3).Width = MyColumnWidth
        lst_rg.Columns(4).Width = MyColumnWidth
    End Sub

    Private Sub lst_profili_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged
        Dim MyColumnWidth As Integer
        ' For example, a width of 425 gives (425 - 25) / 4 = 100. Columns 0 and 1 stay at zero
        ' width because they carry the ids other handlers read.
        MyColumnWidth = (lst_profili.Width - 25) / 4
        If (lst_profili.Columns.Count() = 0) Then
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(Prevedi(245), MyColumnWidth, HorizontalAlignment.Left)
            lst_profili.Columns.Add(Prevedi(244), MyColumnWidth, HorizontalAlignment.Left)
            lst_profili.Columns.Add(Prevedi(317), MyColumnWidth, HorizontalAlignment.Right)
            lst_profili.Columns.Add(Prevedi(1026), MyColumnWidth, HorizontalAlignment.Left)
        End If
        lst_profili.Columns(2).Width = MyColumnWidth
        lst_profili.Columns(3).Width = MyColumnWidth
        lst_profili.Columns(4).Width = MyColumnWidth
        lst_profili.Columns(5).Width = MyColumnWidth
    End Sub

    Private Sub cene_profila_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Focuses the price box on every activation, so typing and Enter go straight to saving.
        txt_cena.Focus()
    End Sub

    Private Sub cene_profila_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub
        ApplyLocalization(0)
        XFindBox1.BoundGridControl = lst_profili
        txt_cena.Mandatory = True
        MainFrame.VB7Forms.Forms.Add(Me)
        ' Passing True fills only the discount-group list; the profile list cannot be filled yet
        ' because the combos are still empty.
        popuniFlex(True)
        PrevediSpecificnePoruke(TIP_UNOSA.TU_SEKVENCIJALNI)
        ' If this raises CheckedChanged, the colour handler returns at its index guard because
        ' cmbBoja has no items yet.
        opt_dod_prof.Checked = True
        _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
        ' Selecting a group here fires the group handler, then the colour handler, then
        ' PopuniListu, so the profile list is already filled when this returns.
        PopuniComboGrpProf()
        lst_profili.MultiSelect = False
        lst_profili.Enabled = False
        ' Keeps only the first selected row, records it in seqIndex and calls the selection
        ' handler so the price box and discount list show that row.
        If lst_profili.SelectedIndices.Count > 0 Then
            seqIndex = lst_profili.SelectedIndices(0)
            For Each fl As System.Windows.Forms.ListViewItem In lst_profili.Items
                fl.Selected = False
            Next fl
            lst_profili.Items.Item(seqIndex).Selected = True
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' TU_VISESTRUKI gets one set of texts for Frame2, Label1 and label3; every other mode gets the
    ''' second set.
    ''' </summary>
    Private Sub PrevediSpecificnePoruke(ByVal tipUnosa As TIP_UNOSA)
        If tipUnosa = TIP_UNOSA.TU_VISESTRUKI Then
            Frame2.Text = Prevedi(1218)
            Label1.Text = Prevedi(1219)
            label3.Text = Prevedi(1220)
        Else
            Frame2.Text = Prevedi(1221)
            Label1.Text = Prevedi(1222)
            label3.Text = Prevedi(1223)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the discount groups and reselects the row that was selected before, by position.
    ''' Fractions are shown times 100, so a PROCENAT of 0.15 appears as "15". With init False it
    ''' also reloads the profiles and restores their selection for the current mode.
    ''' </summary>
    Public Sub popuniFlex(ByVal init As Boolean)
        Dim stavka As Integer
        ' The previous selection is kept as an index, not an id, so after the reload the same
        ' position is selected.
        If lst_rg.SelectedIndices.Count > 0 Then
            stavka = lst_rg.SelectedIndices(0)
        Else
            stavka = 0
        End If
        lst_rg.Items.Clear()
        strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        counter = 1

        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Dim stavke(6) As String
                    stavke(0) = .Fields("ID_GRUPE").Value.ToString
                    stavke(1) = .Fields("NAZIV").Value.ToString
                    stavke(2) = (.Fields("PROCENAT").Value * 100).ToString
                    stavke(3) = (.Fields("DODATAK").Value * 100).ToString
                    stavke(4) = (.Fields("OTPAD").Value * 100).ToString
                    Dim itm As New System.Windows.Forms.ListViewItem(stavke)
                    lst_rg.Items.Add(itm)
                    .MoveNext()
                Loop
            End If
        End With
        grupeSet.Close()

        If lst_rg.Items.Count > 0 Then
            lst_rg.Items.Item(stavka).Selected = True
        End If
        If Not init Then

            ' listaZaUpdate is normally filled at this point, so PopuniListu leaves the selection
            ' to the code below.
            PopuniListu()

            Select Case _tip_unosa
                Case Is = TIP_UNOSA.TU_SEKVENCIJALNI
                    ' Sequential mode reselects the same seqIndex and calls the selection handler,
                    ' which refills the price box from the reloaded data.
                    lst_profili.Items.Item(seqIndex).Selected = True
                    lst_profili.EnsureVisible(seqIndex)
                    lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
                Case Is = TIP_UNOSA.TU_VISESTRUKI
                    ' Each remembered entry is matched to a row by profile id in subitem 0. The
                    ' inner loop stops at the first match, so each entry selects at most one row.
                    For Each foo As deklaracije.CeneProfila In listaZaUpdate
                        For Each fl As System.Windows.Forms.ListViewItem In lst_profili.Items
                            If foo.ID_gl_prof = CInt(fl.SubItems(0).Text) Then
                                fl.Selected = True
                                Exit For
                            End If
                        Next
                    Next
                    If lst_profili.SelectedIndices.Count > 0 Then
                        lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Loads every profile group as a UredjeniPar of name and id, then selects the stored group, or
    ''' id_grp_prof, or the first item. Setting SelectedIndex is what starts the colour and profile
    ''' reloads.
    ''' </summary>
    Public Sub PopuniComboGrpProf()
        cmbGrp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)

        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("IME_GRP_PROF").Value.ToString
                    cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        CeneSet.Close()

        ' With no groups, nothing is selected and the colour and profile lists are never filled.
        If cmbGrp_prof.Items.Count = 0 Then Exit Sub

        Dim o As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType, "id_grp_prof")
        If Not o Is Nothing Then
            id_grp_prof = CInt(o)
        End If

        Dim found As Boolean = False

        For i As Integer = 0 To cmbGrp_prof.Items.Count - 1
            If DirectCast(cmbGrp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                cmbGrp_prof.SelectedIndex = i
                found = True
                Exit For
            End If
        Next
        If Not found Then cmbGrp_prof.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads the colours linked to the selected group and remembers the colour flagged NEUTRAL = 1;
    ''' if several are flagged, the last one read wins. The parameter shadows the field of the same
    ''' name, and only the caller clears the field.
    ''' </summary>
    Private Sub popuniComboBoje(ByVal prvaInicijalizacijaKomboa As Boolean)
        cmbBoja.Items.Clear()
        Dim id_neutral As Integer = -1
        strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, GRP_PROF_BOJE.NEUTRAL, BOJE.IME_BOJE FROM GRP_PROF_BOJE "
        strSQL = strSQL & "INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = "
        strSQL = strSQL & "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
        Cene2Set.Open(strSQL, MainFrame.DefInstance.conn)
        With Cene2Set
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    unos = .Fields("IME_BOJE").Value.ToString
                    cmbBoja.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_boje").Value))))
                    If CInt(.Fields("NEUTRAL").Value) = 1 Then id_neutral = CInt(.Fields("ID_BOJE").Value)
                    .MoveNext()
                Loop
            End If
        End With
        Cene2Set.Close()
        If cmbBoja.Items.Count = 0 Then Exit Sub
        Dim o As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType, "id_boje")
        ' If no colour matches id_boje, the first colour is selected.
        If (Not o Is Nothing) And prvaInicijalizacijaKomboa Then
            ' The stored colour is used only on the first call. Later group changes use
            ' id_neutral, and when the group has no neutral colour, -1 matches nothing and the
            ' fallback below picks the first item.
            id_boje = CInt(o)
        Else
            id_boje = id_neutral
        End If
        Dim found As Boolean = False

        For i As Integer = 0 To cmbBoja.Items.Count - 1
            If DirectCast(cmbBoja.Items(i), UredjeniPar).Drugi = id_boje Then
                cmbBoja.SelectedIndex = i
                found = True
                Exit For
            End If
        Next
        If Not found Then cmbBoja.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Both option buttons raise CheckedChanged when either is toggled, so acting only on the one
    ''' that became checked reloads the list once, with the new ID_TIP_PROF range and the same
    ''' colour.
    ''' </summary>
    Private Sub opt_dod_prof_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_dod_prof.CheckedChanged
        If eventSender.Checked Then
            cmbBoja_SelectedIndexChanged(cmbBoja, New System.EventArgs)
            XFindBox1.MasterReset()
        End If
    End Sub

    Private Sub opt_dod_rol_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt_dod_rol.CheckedChanged
        If eventSender.Checked Then
            cmbBoja_SelectedIndexChanged(cmbBoja, New System.EventArgs)
            XFindBox1.MasterReset()
        End If
    End Sub

    ''' <summary>
    ''' Multiple mode enables the list and lets the user pick several rows; one save then applies to
    ''' all of them.
    ''' </summary>
    Private Sub rd_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_VISESTRUKI
            lst_profili.MultiSelect = True
            lst_profili.Enabled = True
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    ''' <summary>
    ''' Sequential mode disables the list, so rows change only through Up/Down in the price box or
    ''' by saving. One row is kept selected: the first already selected, or row 0.
    ''' </summary>
    Private Sub rd_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
            lst_profili.MultiSelect = False
            lst_profili.Enabled = False
            If lst_profili.SelectedIndices.Count > 0 Then
                seqIndex = lst_profili.SelectedIndices(0)
                For Each fl As System.Windows.Forms.ListViewItem In lst_profili.Items
                    fl.Selected = False
                Next fl
                lst_profili.Items.Item(seqIndex).Selected = True
                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
            ElseIf lst_profili.Items.Count > 0 Then
                seqIndex = 0
                lst_profili.Items.Item(seqIndex).Selected = True
                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
            End If
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    ''' <summary>
    ''' Bound to txt_cena.KeyDown. Enter saves. Outside multiple mode, Down and Up move seqIndex
    ''' with wrap-around: with 5 rows, Down from 4 goes to 0 and Up from 0 goes to 4.
    ''' </summary>
    Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn_unesi_Click(Me, New System.EventArgs)
            e.Handled = True
        End If
        If e.KeyCode = Keys.Down And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items.Item(seqIndex).Selected = False
            If seqIndex = lst_profili.Items.Count - 1 Then
                seqIndex = 0
            Else
                seqIndex += 1
            End If
            lst_profili.Items.Item(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items.Item(seqIndex).Selected = False
            If seqIndex = 0 Then
                seqIndex = lst_profili.Items.Count - 1
            Else
                seqIndex -= 1
            End If
            lst_profili.Items.Item(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds listaZaUpdate from every selected row, using the current colour. With one relevant
    ''' row, the price box and discount list show that row's values. With several rows in multiple
    ''' mode, both are cleared, so a save keeps each row's own price and group unless the user
    ''' enters new ones.
    ''' </summary>
    Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
        If lst_profili.SelectedIndices.Count > 0 Then
            listaZaUpdate = New System.Collections.ArrayList
            Dim cena As Double = 0.0
            Dim id_rg As Integer = 0
            Dim id_prof As Integer = 0
            ' With Option Strict Off, subitem texts are converted to Double and Integer using the
            ' current culture, the same culture used when PopuniListu formatted them.
            For Each item As Integer In lst_profili.SelectedIndices
                cena = lst_profili.Items(item).SubItems(4).Text
                id_rg = lst_profili.Items(item).SubItems(1).Text
                id_prof = lst_profili.Items(item).SubItems(0).Text
                listaZaUpdate.Add(New deklaracije.CeneProfila(id_prof, DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi, cena, id_rg))
            Next
            If _tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                txt_cena.Text = CStr(CDbl(lst_profili.Items.Item(lst_profili.SelectedIndices(0)).SubItems(4).Text))
                For Each lst As System.Windows.Forms.ListViewItem In lst_rg.Items
                    ' Matches discount column 0 (ID_GRUPE) against the profile row's hidden
                    ' subitem 1 (RABATNA_GRUPA).
                    If lst.SubItems(0).Text = lst_profili.SelectedItems.Item(0).SubItems(1).Text Then
                        lst.Selected = True
                        lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                        Exit For
                    End If
                Next
            End If
            If _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                If lst_profili.SelectedIndices.Count > 1 Then
                    txt_cena.Text = String.Empty
                    For Each itm As System.Windows.Forms.ListViewItem In lst_rg.SelectedItems
                        itm.Selected = False
                    Next
                Else
                    txt_cena.Text = CStr(CDbl(lst_profili.Items.Item(lst_profili.SelectedIndices(0)).SubItems(4).Text))
                    For Each lst As System.Windows.Forms.ListViewItem In lst_rg.Items
                        If lst.SubItems(0).Text = lst_profili.SelectedItems.Item(0).SubItems(1).Text Then
                            lst.Selected = True
                            lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                            Exit For
                        End If
                    Next
                End If
            End If
            GroupBox1.Enabled = True
            txt_cena.Focus()
            txt_cena.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Applies the price box and the selected discount group to every entry in listaZaUpdate,
    ''' updating BOJE_PROF_OJ by profile and colour id. The transaction commits only if the
    ''' connection's Errors collection is empty. Afterwards the selection is moved or restored
    ''' according to the entry mode.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click
        MainFrame.DefInstance.conn.BeginTrans()

        Dim cena As Double = 0
        Dim idg As Integer = 0

        For Each item As deklaracije.CeneProfila In listaZaUpdate

            ' A numeric box value, for example "12.5", is applied to every entry. An empty or
            ' non-numeric box keeps each entry's own Cena, so several rows can change group
            ' without changing prices.
            If txt_cena.Text <> String.Empty And deklaracije.IsNumeric(txt_cena.Text) Then
                Double.TryParse(txt_cena.Text, cena)
            Else
                cena = item.Cena
            End If

            If lst_rg.SelectedItems.Count > 0 Then
                idg = lst_rg.SelectedItems(0).SubItems(0).Text
            Else
                idg = item.RabatnaGrupa
            End If

            ' Invariant culture makes 12.5 become "12.5" rather than "12,5", so the SQL literal
            ' does not depend on the regional settings.
            strSQL = "UPDATE BOJE_PROF_OJ SET CENA = " & cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL & ", RABATNA_GRUPA = " & idg
            strSQL = strSQL & " WHERE ID_GL_PROF = " & item.ID_gl_prof
            strSQL = strSQL & " AND ID_BOJE = " & item.ID_boje

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            ' This depends only on the box being non-empty, not on the numeric check above.
            If (txt_cena.Text <> String.Empty) Then

                'BRISANJE CENE IZ TEZ_GRUPE_PROF
                strSQL = "DELETE * FROM TEZ_GRUPE_PROF WHERE ID_GL_PROF = " & item.ID_gl_prof
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

            End If

        Next

        ' Commit or rollback is decided from the connection's Errors collection after all commands
        ' have run.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()
            ' The reload keeps the current selection state, because listaZaUpdate is not empty and
            ' PopuniListu skips its auto-select.
            PopuniListu()
        End If

        ' Stays disabled until the selection handler runs again and re-enables it.
        GroupBox1.Enabled = False

        Select Case _tip_unosa
            Case Is = TIP_UNOSA.TU_SEKVENCIJALNI
                ' Moves to the next row with wrap-around, like the Down key. The handler call then
                ' loads that row's price and rebuilds listaZaUpdate for the next save.
                lst_profili.Items.Item(seqIndex).Selected = False
                If seqIndex = lst_profili.Items.Count - 1 Then
                    seqIndex = 0
                Else
                    seqIndex += 1
                End If
                lst_profili.Items.Item(seqIndex).Selected = True
                lst_profili.EnsureVisible(seqIndex)
                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
            Case Is = TIP_UNOSA.TU_VISESTRUKI
                ' Reselects the saved rows by profile id, but only while the colour combo still
                ' shows the colour they were saved with.
                For Each foo As deklaracije.CeneProfila In listaZaUpdate
                    For Each fl As System.Windows.Forms.ListViewItem In lst_profili.Items
                        If foo.ID_gl_prof = CInt(fl.SubItems(0).Text) And foo.ID_boje = DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi Then
                            fl.Selected = True
                            Exit For
                        End If
                    Next
                Next
                If lst_profili.SelectedIndices.Count > 0 Then
                    lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Only a single selected discount group is opened; its id and this form, as PozivnaForma, are
    ''' passed to a modal RG_promena dialog.
    ''' </summary>
    Private Sub lst_rg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
        If lst_rg.SelectedItems.Count <> 1 Then Exit Sub
        Dim rgid As Integer = lst_rg.SelectedItems(0).SubItems(0).Text
        Dim ff As New RG_promena(rgid)
        ff.PozivnaForma = Me
        ff.ShowDialog()
    End Sub
End Class
