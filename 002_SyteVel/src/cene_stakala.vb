' Lets the user set the price and rebate group of glass records (STAKLO) and shows the rebate
' groups (RABATNE_GRUPE) they can be assigned to. Load fills the group list with popuniFlex, then
' the glass list with PopuniListu. Selecting glass rows builds listaZaUpdate, and btn_unesi_Click
' writes one UPDATE per entry inside one transaction, then reloads and reselects. In multiple mode
' the user selects many rows and applies one value. In sequential mode the glass list is disabled,
' and Up, Down and Enter in txt_cena walk seqIndex through the rows, wrapping at both ends.
Partial Friend Class cene_stakala
	Inherits LocalizedForm
    ''' <summary>
    ''' strSQL is shared by every query method and rebuilt from scratch before each use.
    ''' </summary>
    Dim strSQL, unos As String
    Dim counter As Integer
    Dim updateStanje As Boolean
    Dim komandaCom As New ADODB.Command
	Dim CeneSet, Cene2Set As New ADODB.RecordSet
	''' <summary>
	''' PopuniListu and popuniFlex both open and close this one recordset, so neither may be called
	''' while the other still has it open.
	''' </summary>
	Dim grupeSet As New ADODB.RecordSet
Dim GridSet As New ADODB.RecordSet
	Public id_grp_prof, id_boje As Integer
	Dim tgp As tez_grupe_prof
	''' <summary>
	''' Holds one CeneProfila per glass row selected at the time of the last selection change, with
	''' that row's shown price and group, which btn_unesi_Click uses as per-row fallbacks.
	''' </summary>
	Private listaZaUpdate As New ArrayList
    ''' <summary>
    ''' Row index in lst_profili of the current row in sequential mode.
    ''' </summary>
    Private seqIndex As Integer

    ''' <summary>
    ''' When False, the Load handler returns before doing any setup.
    ''' </summary>
    Dim loadForm As Boolean = True
    Private Enum TIP_UNOSA
        TU_POJEDINACNI
        TU_VISESTRUKI
        TU_SEKVENCIJALNI
    End Enum
    Dim _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills lst_profili with subitems 0 = glass ID, 1 = rebate group ID, 2 = name, 3 = price, 4 =
    ''' group name; other methods read subitems by these indexes.
    ''' </summary>
    Sub PopuniListu()
        lst_profili.Items.Clear()
        strSQL = "SELECT STAKLO.ID_STAKLA, STAKLO.NAZIV_STAKLA, STAKLO.CENA, RABATNE_GRUPE.NAZIV, STAKLO.RABATNA_GRUPA "
        strSQL = strSQL & "FROM STAKLO INNER JOIN RABATNE_GRUPE ON STAKLO.RABATNA_GRUPA "
        ' The inner join drops glass whose group has no RABATNE_GRUPE row, and ID 0 is excluded
        ' explicitly.
        strSQL = strSQL & "= RABATNE_GRUPE.ID_GRUPE WHERE STAKLO.ID_STAKLA <> 0 "
        strSQL = strSQL & " ORDER BY STAKLO.NAZIV_STAKLA"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF

                    ' The array has seven slots, but only 0 to 4 are filled, matching the five
                    ' columns.
                    Dim s(6) As String
                    s(0) = .Fields("ID_STAKLA").Value.ToString
                    s(1) = .Fields("RABATNA_GRUPA").Value.ToString
                    s(2) = .Fields("NAZIV_STAKLA").Value.ToString
                    s(3) = .Fields("CENA").Value.ToString
                    s(4) = .Fields("NAZIV").Value.ToString
                    Dim item As New ListViewItem(s)
                    lst_profili.Items.Add(item)
                    .MoveNext()
                Loop
            End If
        End With
        grupeSet.Close()
        If lst_profili.Items.Count > 0 Then
            ' The first row is auto-selected only while listaZaUpdate is empty; after a save, the
            ' callers restore the selection themselves.
            If listaZaUpdate.Count = 0 Then
                lst_profili.Items(0).Selected = True
            End If
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub lst_rg_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
        With lst_rg
            Dim avgWidth As Integer
            ' Integer assignment rounds the Double quotient, e.g. a width of 420 gives (420 - 20)
            ' / 4 = 100 for each visible column.
            avgWidth = (.Width - 20) / 4
            If .Columns.Count = 0 Then
                ' Column 0 has zero width and holds the group ID that other methods match against.
                .Columns.Add(Prevedi(616), 0, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(244), 58, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(318), 58, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(618), 58, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(617), 58, HorizontalAlignment.Right)
            End If

            .Columns(1).Width = avgWidth
            .Columns(2).Width = avgWidth
            .Columns(3).Width = avgWidth
            .Columns(4).Width = avgWidth
        End With
    End Sub

    Private Sub lst_profili_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged
        With lst_profili
            Dim avgWidth As Integer
            ' A width of 325 gives 100 per visible column; the first two zero-width columns hide
            ' the glass ID and group ID.
            avgWidth = (.Width - 25) / 3
            If .Columns.Count = 0 Then
                .Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
                .Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(245), avgWidth, HorizontalAlignment.Left)
                .Columns.Add(Prevedi(317), avgWidth, HorizontalAlignment.Right)
                .Columns.Add(Prevedi(1026), avgWidth, HorizontalAlignment.Left)
            End If

            .Columns(2).Width = avgWidth
            .Columns(3).Width = avgWidth
            .Columns(4).Width = avgWidth

        End With


    End Sub

    Private Sub cene_stakala_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Every activation puts the cursor in the price box so typing goes straight there.
        txt_cena.Focus()
    End Sub

    Private Sub cene_celika_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub
        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        XFindBox1.BoundGridControl = lst_profili
        ' Groups are loaded first, and init = True stops popuniFlex from reloading the glass list,
        ' because PopuniListu follows.
        popuniFlex(True)
        PopuniListu()
        PrevediSpecificnePoruke(_tip_unosa)
    End Sub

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
    ''' Reloads the rebate groups and reselects by position, not by ID; with init False it also
    ''' reloads the glass list and restores the glass selection for the current mode.
    ''' </summary>
    Sub popuniFlex(ByVal init As Boolean)
        Dim defIndex As Integer = 0
        If lst_rg.SelectedIndices.Count > 0 Then
            defIndex = lst_rg.SelectedIndices(0)
        End If

        lst_rg.Items.Clear()
        strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        counter = 1
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Dim s(6) As String
                    s(0) = .Fields("ID_GRUPE").Value.ToString
                    s(1) = .Fields("NAZIV").Value.ToString
                    ' Stored fractions are shown times 100, e.g. 0.15 becomes "15".
                    s(2) = (.Fields("PROCENAT").Value * 100).ToString
                    s(3) = (.Fields("DODATAK").Value * 100).ToString
                    s(4) = (.Fields("OTPAD").Value * 100).ToString
                    Dim item As New ListViewItem(s)
                    lst_rg.Items.Add(item)
                    .MoveNext()
                Loop
            End If
        End With
        grupeSet.Close()

        If lst_rg.Items.Count > 0 Then
            lst_rg.Items(defIndex).Selected = True
        End If

        If Not init Then
            PopuniListu()
            ' Reselecting seqIndex and rerunning the selection handler refills txt_cena and the
            ' matching group from the reloaded row.
            If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                lst_profili.Items(seqIndex).Selected = True
                lst_profili.EnsureVisible(seqIndex)
                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
            ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' Rows are reselected by glass ID. If the selection handler replaces listaZaUpdate
                ' meanwhile, For Each still walks the list it started with.
                For Each rgp As deklaracije.CeneProfila In listaZaUpdate
                    For Each lvi As ListViewItem In lst_profili.Items
                        If rgp.ID_gl_prof = CInt(lvi.SubItems(0).Text) Then
                            lvi.Selected = True
                            Exit For
                        End If
                    Next
                Next
                If lst_profili.SelectedIndices.Count > 0 Then
                    lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
                End If
            End If

        End If
    End Sub

    Private Sub rd_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged
        ' Multiple mode: the glass list accepts several selected rows and stays usable.
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_VISESTRUKI
            lst_profili.MultiSelect = True
            lst_profili.Enabled = True
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub rd_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
        ' Sequential mode disables the list, so rows change only through the keys in txt_cena. The
        ' selection collapses to the first selected row, or to row 0 if none is selected, and that
        ' index becomes seqIndex.
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
            lst_profili.MultiSelect = False
            lst_profili.Enabled = False
            If lst_profili.SelectedIndices.Count > 0 Then
                seqIndex = lst_profili.SelectedIndices(0)
                For Each itm As ListViewItem In lst_profili.Items
                    itm.Selected = False
                Next
                lst_profili.Items(seqIndex).Selected = True
                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
            Else
                If lst_profili.Items.Count > 0 Then
                    seqIndex = 0
                    lst_profili.Items(seqIndex).Selected = True
                    lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
                End If
            End If
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown
        ' Enter saves the current entry; Handled keeps the text box from also processing the key.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            btn_unesi_Click(Me, New EventArgs())
            e.Handled = True
        End If
        ' Down and Up wrap around: with 5 rows, Down from index 4 goes to 0 and Up from 0 goes to
        ' 4.
        If e.KeyCode = Windows.Forms.Keys.Down And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = lst_profili.Items.Count - 1 Then
                seqIndex = 0
            Else
                seqIndex = seqIndex + 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
            e.Handled = True
        End If
        If e.KeyCode = Windows.Forms.Keys.Up And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = 0 Then
                seqIndex = lst_profili.Items.Count - 1
            Else
                seqIndex = seqIndex - 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds listaZaUpdate from every selected row, passing -1 as the second constructor
    ''' argument, then syncs txt_cena and the lst_rg selection with the chosen rows.
    ''' </summary>
    Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
        If lst_profili.SelectedIndices.Count > 0 Then
            listaZaUpdate = New ArrayList
            Dim cena As Double = 0D
            Dim rabatna_grupa As Integer = 0
            Dim id_g_prof As Integer = 0
            For Each i As Integer In lst_profili.SelectedIndices
                cena = CDbl(lst_profili.Items(i).SubItems(3).Text)
                rabatna_grupa = CInt(lst_profili.Items(i).SubItems(1).Text)
                id_g_prof = CInt(lst_profili.Items(i).SubItems(0).Text)
                listaZaUpdate.Add(New deklaracije.CeneProfila(id_g_prof, -1, cena, rabatna_grupa))
            Next

            If _tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                ' In single-row modes, the price box gets the first selected row's price and
                ' lst_rg selects the group whose hidden ID equals that row's hidden group ID.
                txt_cena.Text = CDbl(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(3).Text)
                For Each itm As ListViewItem In lst_rg.Items
                    If itm.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then
                        itm.Selected = True
                        lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                        Exit For
                    End If
                Next

            End If
            If _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                If lst_profili.SelectedIndices.Count > 1 Then
                    ' With several rows selected, the price is cleared and no group stays
                    ' selected, so a save falls back to each row's own price and group unless the
                    ' user sets them.
                    txt_cena.Text = String.Empty
                    For Each itm As ListViewItem In lst_rg.SelectedItems
                        itm.Selected = False
                    Next
                Else
                    txt_cena.Text = CDbl(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(3).Text)
                    For Each itm As ListViewItem In lst_rg.Items
                        If itm.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then
                            itm.Selected = True
                            lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                            Exit For
                        End If
                    Next
                End If

            End If
            ' The group box is re-enabled here after btn_unesi_Click disabled it.
            GroupBox1.Enabled = True
            txt_cena.Focus()
            txt_cena.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' For each entry, the price comes from txt_cena when it is non-empty and numeric, otherwise
    ''' from the entry; the group comes from the first selected lst_rg row, otherwise from the
    ''' entry. E.g. rows priced 10 and 12, txt_cena "15", no group selected: both get CENA 15 and
    ''' keep their groups.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click

        MainFrame.DefInstance.conn.BeginTrans()
        Dim cena As Double = 0D
        Dim rabatna_grupa As Integer = 0
        For Each cp As deklaracije.CeneProfila In listaZaUpdate
            If txt_cena.Text <> String.Empty And IsNumeric(txt_cena.Text) Then           ' baratam, ali na primitivan nacin.
                cena = CDbl(txt_cena.Text)
            Else
                cena = cp.Cena
            End If
            If lst_rg.SelectedItems.Count > 0 Then
                rabatna_grupa = CInt(lst_rg.SelectedItems(0).SubItems(0).Text)
            Else
                rabatna_grupa = cp.RabatnaGrupa
            End If
            ' Invariant culture keeps "." as the decimal separator in the SQL whatever the locale,
            ' so 12,5 is written as 12.5.
            strSQL = "UPDATE STAKLO SET CENA = " & cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL & ", RABATNA_GRUPA = " & rabatna_grupa
            strSQL = strSQL & " WHERE ID_STAKLA = " & cp.ID_gl_prof

            ' One command object is reused, and its connection is reassigned before every
            ' statement.
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
        Next

        ' The outcome is decided by the connection's Errors collection; only a commit reloads the
        ' glass list.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()
            PopuniListu()
        End If
        GroupBox1.Enabled = False

        ' Sequential mode advances to the next row, wrapping from the last to 0, and reruns the
        ' selection handler, so repeated Enter walks the list.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = lst_profili.Items.Count - 1 Then
                seqIndex = 0
            Else
                seqIndex = seqIndex + 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
        ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
            ' Multiple mode reselects the saved rows by ID in the reloaded list and scrolls to the
            ' first one.
            For Each rgp As deklaracije.CeneProfila In listaZaUpdate
                For Each lvi As ListViewItem In lst_profili.Items
                    If rgp.ID_gl_prof = CInt(lvi.SubItems(0).Text) Then
                        lvi.Selected = True
                        Exit For
                    End If
                Next
            Next
            If lst_profili.SelectedIndices.Count > 0 Then
                lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
            End If
        End If
    End Sub

    Private Sub lst_rg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
        ' Opens RG_promena only when exactly one group is selected, passing its ID and this form
        ' as PozivnaForma.
        If lst_rg.SelectedItems.Count <> 1 Then Exit Sub
        Dim rg As Integer = CInt(lst_rg.SelectedItems(0).SubItems(0).Text)
        Dim rgp As New RG_promena(rg)
        rgp.PozivnaForma = Me
        rgp.Show()
    End Sub

End Class
