' Lets the user change the price in BOJE_GUMA and the RABATNA_GRUPA in SIS_GUMA for rows belonging
' to one chosen GRP_PROF and colour. Loading fills the RABATNE_GRUPE list first; filling the group
' combo then sets off a chain in which a group selection fills the colour combo, and a colour
' selection fills the item list. Selecting rows in lst_profili rebuilds listaZaUpdate, and
' btn_unesi_Click writes every entry in that list inside one connection transaction. It then moves
' on to the next row or reselects the same rows, depending on the entry mode. The handlers share
' strSQL, the recordsets, listaZaUpdate and seqIndex, so they rely on being called in this order.
Option Strict Off
Option Explicit On
Friend Class cene_guma
       Inherits LocalizedForm

#Region "Declares"
       ''' <summary>
       ''' Scratch strings reused by every query method; no value in them is needed between calls.
       ''' </summary>
       Dim strSQL, unos As String
       Dim counter As Integer
       Dim updateStanje As Boolean
       ''' <summary>
       ''' One command object serves every UPDATE; each recordset below is opened and closed inside
       ''' a single method, so it is free again when that method returns.
       ''' </summary>
       Dim komandaCom As New ADODB.Command
       Dim CeneSet As New ADODB.RecordSet
       Dim Cene2Set As New ADODB.RecordSet
       ''' <summary>
       ''' Used by both popuniFlex and PopuniListu, so one of them must have closed it before the
       ''' other reopens it.
       ''' </summary>
       Dim grupeSet As New ADODB.RecordSet
       Dim GridSet As New ADODB.RecordSet

       ''' <summary>
       ''' Group to preselect; PopuniComboGrpProf replaces it with the value stored for this form
       ''' type whenever one exists.
       ''' </summary>
       Public id_grp_prof As Integer
       ''' <summary>
       ''' Set in popuniComboBoje to either the stored colour or the group's neutral colour, and
       ''' then used to choose the combo entry.
       ''' </summary>
       Public id_boje As Integer

       Dim tgp As tez_grupe_prof
       ''' <summary>
       ''' Holds one deklaracije.CeneProfila per selected row of lst_profili, built by
       ''' lst_profili_SelectedIndexChanged and consumed by btn_unesi_Click.
       ''' </summary>
       Dim listaZaUpdate As New ArrayList
       ''' <summary>
       ''' Index of the current row in sequential mode; Up, Down and committing move it with
       ''' wrap-around.
       ''' </summary>
       Dim seqIndex As Integer

       ''' <summary>
       ''' When False the Load handler returns at once, so the form stays unfilled and unregistered.
       ''' </summary>
       Dim loadForm As Boolean = True
       ''' <summary>
       ''' True only until the first group selection has filled the colour combo, so the stored
       ''' colour is honoured just once per form.
       ''' </summary>
       Dim prvaInicijalizacijaKomboa As Boolean = True

#End Region

       ''' <summary>
       ''' The selection handler treats TU_POJEDINACNI the same way as TU_SEKVENCIJALNI; only the
       ''' other two values are assigned in this form.
       ''' </summary>
       Private Enum TIP_UNOSA
           TU_POJEDINACNI = 0
           TU_VISESTRUKI = 1
           TU_SEKVENCIJALNI = 2
       End Enum

       ''' <summary>
       ''' Load switches this to sequential before any rows are shown.
       ''' </summary>
       Private _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI


#Region "konstrukotori i destruktori"


       ''' <summary>
       ''' Passing False builds the controls but skips everything the Load handler would fill.
       ''' </summary>
       Sub New(ByVal loadForm As Boolean)

           ' This call is required by the Windows Form Designer.
           InitializeComponent()

           Me.loadForm = loadForm

       End Sub


       ''' <summary>
       ''' The value given here is only a fallback: a group id stored for this form type takes
       ''' precedence in PopuniComboGrpProf.
       ''' </summary>
       Sub New(ByVal id_grp_prof As Integer)

           ' This call is required by the Windows Form Designer.
           InitializeComponent()

           Me.id_grp_prof = id_grp_prof

       End Sub

#End Region


       Private Sub btnZavrsi_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnZavrsi.Click
           ' Undoes the Add done in the Load handler before closing.
           MainFrame.VB7Forms.Forms.Remove(Me)
           Me.Close()
       End Sub

       ''' <summary>
       ''' Stores the chosen colour under this form type, so popuniComboBoje can restore it the next
       ''' time the form is first filled.
       ''' </summary>
       Private Sub cmbBoja_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbBoja.SelectedIndexChanged
           If cmbBoja.SelectedIndex < 0 Then Exit Sub
           Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "id_boje", _
               DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi)
           ' PopuniListu reads both combos, so it only runs once a colour has been chosen.
           PopuniListu()
           ' Drops entries for the previous colour so none of them can be written against the
           ' wrong BOJE_GUMA rows.
           listaZaUpdate = New ArrayList
           'inace je vec selektovan prvi item
           If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI And lst_profili.Items.Count > 0 Then
               ' Calling the handler directly guarantees listaZaUpdate and txt_cena match row 0,
               ' even if setting Selected raised no event.
               lst_profili.Items(0).Selected = True
               seqIndex = 0
               lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
           End If
           XFindBox1.Reevaluate()
       End Sub

       ''' <summary>
       ''' Requires both cmbGrp_prof and cmbBoja to have a selected item. The row text is laid out
       ''' as 0 ID_GUME, 1 RABATNA_GRUPA, 2 NAZIV_GUME, 3 CENA, 4 NAZIV, and other methods read
       ''' SubItems by these positions.
       ''' </summary>
       Public Sub PopuniListu()
           lst_profili.Items.Clear()
           strSQL = " SELECT SIS_GUMA.ID_GUME, SIS_GUMA.NAZIV_GUME, BOJE_GUMA.CENA, "
           strSQL &= "SIS_GUMA.RABATNA_GRUPA, RABATNE_GRUPE.NAZIV FROM (SIS_GUMA INNER "
           strSQL &= "JOIN BOJE_GUMA ON SIS_GUMA.ID_GUME = "
           strSQL &= "BOJE_GUMA.ID_GUME) INNER JOIN RABATNE_GRUPE ON SIS_GUMA.RABATNA_GRUPA = RABATNE_GRUPE.ID_GRUPE " & _
                   "WHERE SIS_GUMA.ID_GRP_PROF" & "=" & _
                   DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi & _
                   " AND BOJE_GUMA.ID_BOJE = " & DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi
           strSQL &= " ORDER BY SIS_GUMA.NAZIV_GUME"
           grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
           With grupeSet
               If Not .BOF And Not .EOF Then
                   .MoveFirst()
                   Dim stavkaLV As ListViewItem
                   Dim pomString() As String
                   Do While Not .EOF
                       ReDim pomString(5)
                       ' Columns 0 and 1 are hidden by zero width in lst_profili_SizeChanged but
                       ' still carry the ids used for updates.
                       pomString(0) = .Fields("ID_GUME").Value.ToString
                       pomString(1) = .Fields("RABATNA_GRUPA").Value.ToString
                       pomString(2) = .Fields("NAZIV_GUME").Value.ToString
                       pomString(3) = .Fields("CENA").Value.ToString
                       pomString(4) = .Fields("NAZIV").Value.ToString
                       stavkaLV = New ListViewItem(pomString)
                       lst_profili.Items.Add(stavkaLV)
                       .MoveNext()
                   Loop
               End If
           End With
           ' Closing frees grupeSet for popuniFlex.
           grupeSet.Close()
       End Sub

       Private Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbGrp_prof.SelectedIndexChanged
           If cmbGrp_prof.SelectedIndex < 0 Then Exit Sub
           Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "id_grp_prof", _
               DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
           ' The flag is passed before it is cleared, so only this first call can take the stored
           ' colour.
           popuniComboBoje(prvaInicijalizacijaKomboa)
           prvaInicijalizacijaKomboa = False
       End Sub

       Private Sub lst_rg_SizeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lst_rg.SizeChanged
           ' Column 0 (ID_GRUPE) stays at width 0; the other four share the width minus 20. With
           ' the result assigned to an Integer, a width of 262 gives 242 / 4 = 60.5, which rounds
           ' to 60.
           Dim kolWidth As Integer = (lst_rg.Width - 20) / 4

           If lst_rg.Columns.Count = 0 Then
               lst_rg.Columns.Add(deklaracije.Prevedi(616), 0, HorizontalAlignment.Right)
               lst_rg.Columns.Add(deklaracije.Prevedi(244), 58, HorizontalAlignment.Right)
               lst_rg.Columns.Add(deklaracije.Prevedi(318), 58, HorizontalAlignment.Right)
               lst_rg.Columns.Add(deklaracije.Prevedi(618), 58, HorizontalAlignment.Right)
               lst_rg.Columns.Add(deklaracije.Prevedi(617), 58, HorizontalAlignment.Right)
           End If
           lst_rg.Columns(1).Width = kolWidth
           lst_rg.Columns(2).Width = kolWidth
           lst_rg.Columns(3).Width = kolWidth
           lst_rg.Columns(4).Width = kolWidth
       End Sub

       Private Sub lst_profili_SizeChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lst_profili.SizeChanged
           ' The two id columns stay hidden and the three visible ones share the width minus 25;
           ' for example, a width of 325 gives 100 each.
           Dim kolWidth As Integer = (lst_profili.Width - 25) / 3

           If lst_profili.Columns.Count = 0 Then
               lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
               lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
               lst_profili.Columns.Add(deklaracije.Prevedi(245), kolWidth, HorizontalAlignment.Left)
               lst_profili.Columns.Add(deklaracije.Prevedi(317), kolWidth, HorizontalAlignment.Right)
               lst_profili.Columns.Add(deklaracije.Prevedi(1026), kolWidth, HorizontalAlignment.Left)
           End If
           lst_profili.Columns(2).Width = kolWidth
           lst_profili.Columns(3).Width = kolWidth
           lst_profili.Columns(4).Width = kolWidth

       End Sub

       Private Sub cene_guma_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
           txt_cena.Focus()
       End Sub

       Private Sub cene_profila_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
           ' The steps below must run in this order: lst_rg must be filled before
           ' PopuniComboGrpProf starts the chain that selects a row and looks up its discount
           ' group in lst_rg.
           If Not loadForm Then Exit Sub

           ApplyLocalization(0)

           txt_cena.Mandatory = True
           MainFrame.VB7Forms.Forms.Add(Me)

           ' Passing True fills only the discount groups; the item list is filled later, by the
           ' colour selection.
           Me.popuniFlex(True)

           'inicijalizuje se na jedan profil
           _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
           ' In sequential mode the list cannot be clicked, so rows are moved through only by Up
           ' and Down in txt_cena or by committing.
           lst_profili.MultiSelect = False
           lst_profili.Enabled = False

           If lst_profili.SelectedIndices.Count > 0 Then
               seqIndex = lst_profili.SelectedIndices.Item(0)
               For Each itm As ListViewItem In lst_profili.Items
                   itm.Selected = False
               Next
               lst_profili.Items(seqIndex).Selected = True
               lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
           End If

           PrevediSpecificnePoruke(_tip_unosa)

           XFindBox1.BoundGridControl = lst_profili

           ' Setting SelectedIndex inside this call raises cmbGrp_prof_SelectedIndexChanged, which
           ' goes on to fill the colours and the item list.
           PopuniComboGrpProf()


       End Sub

       ''' <summary>
       ''' The multiple-entry mode gets one set of captions; the sequential and single modes share
       ''' the other set.
       ''' </summary>
       Private Sub PrevediSpecificnePoruke(ByVal tipUnosa As TIP_UNOSA)
           If tipUnosa = TIP_UNOSA.TU_VISESTRUKI Then
               Frame2.Text = deklaracije.Prevedi(1218)
               Label1.Text = deklaracije.Prevedi(1219)
               label3.Text = deklaracije.Prevedi(1220)
           Else
               Frame2.Text = deklaracije.Prevedi(1221)
               Label1.Text = deklaracije.Prevedi(1222)
               label3.Text = deklaracije.Prevedi(1223)
           End If
       End Sub
       ''' <summary>
       ''' Pass False to also reload lst_profili and restore its selection after the discount groups
       ''' change. The selected lst_rg row is restored by position, not by id.
       ''' </summary>
       Public Sub popuniFlex(ByVal init As Boolean)
           Dim selIndex As Integer = 0
           If lst_rg.SelectedIndices.Count > 0 Then selIndex = lst_rg.SelectedIndices.Item(0)
           lst_rg.Items.Clear()

           strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
           grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
           counter = 1
           With grupeSet
               If Not .BOF And Not .EOF Then
                   .MoveFirst()
                   Dim stavkaLV As ListViewItem
                   Dim pomString() As String
                   Do While Not .EOF
                       ReDim pomString(6)
                       pomString(0) = .Fields("ID_GRUPE").Value.ToString
                       pomString(1) = .Fields("NAZIV").Value.ToString
                       ' Stored fractions are shown as percentages, so a PROCENAT of 0.2 is
                       ' displayed as 20.
                       pomString(2) = (.Fields("PROCENAT").Value * 100).ToString
                       pomString(3) = (.Fields("DODATAK").Value * 100).ToString
                       pomString(4) = (.Fields("OTPAD").Value * 100).ToString
                       stavkaLV = New ListViewItem(pomString)
                       lst_rg.Items.Add(stavkaLV)
                       .MoveNext()
                   Loop
               End If
           End With
           grupeSet.Close()
           If lst_rg.Items.Count > 0 Then lst_rg.Items(selIndex).Selected = True

           If Not init Then
               PopuniListu()
               ' Sequential mode reselects the row at seqIndex and reruns the handler, so txt_cena
               ' and listaZaUpdate reflect the reloaded values.
               If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI AndAlso lst_profili.Items.Count > 0 Then
                   lst_profili.Items(Me.seqIndex).Selected = True
                   lst_profili.EnsureVisible(seqIndex)
                   lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
               ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                   ' Reselects each row whose id is still in listaZaUpdate. For Each keeps the
                   ' list object it started with, so the selection handler replacing listaZaUpdate
                   ' mid-loop does not disturb the iteration.
                   For Each cenap As deklaracije.CeneProfila In listaZaUpdate
                       For Each itm As ListViewItem In lst_profili.Items
                           If cenap.ID_gl_prof = CInt(itm.SubItems(0).Text) Then
                               itm.Selected = True
                               Exit For
                           End If
                       Next
                   Next
                   If lst_profili.SelectedIndices.Count > 0 Then
                       lst_profili.EnsureVisible(lst_profili.SelectedIndices.Item(0))
                   End If
               End If
           End If
       End Sub

       ''' <summary>
       ''' Picks the preselected group in this order: the value stored for this form type, then
       ''' id_grp_prof, then the first item.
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
                       cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                       .MoveNext()
                   Loop
               End If
           End With
           CeneSet.Close()

           ' With no groups nothing is selected, so no colours or items are loaded.
           If cmbGrp_prof.Items.Count = 0 Then Exit Sub

           Dim oid_grp_prof As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "id_grp_prof")
           If Not oid_grp_prof Is Nothing Then
               id_grp_prof = CInt(oid_grp_prof)
           End If

           Dim found As Boolean = False
           For i As Integer = 0 To cmbGrp_prof.Items.Count - 1
               If DirectCast(cmbGrp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                   cmbGrp_prof.SelectedIndex = i
                   found = True
                   Exit For
               End If
           Next

           If Not found Then
               cmbGrp_prof.SelectedIndex = 0
           End If

       End Sub

       ''' <summary>
       ''' Lists the colours linked to the selected group and notes which one is flagged NEUTRAL.
       ''' When several rows are flagged, the last one read wins; when none is, idNeutrala stays -1.
       ''' </summary>
       Private Sub popuniComboBoje(ByVal prvaInicijalizacijaKomboa As Boolean)
           cmbBoja.Items.Clear()
           Dim idNeutrala As Integer = -1
           strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, GRP_PROF_BOJE.NEUTRAL, BOJE.IME_BOJE FROM GRP_PROF_BOJE "
           strSQL &= "INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = "
           strSQL &= "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & DirectCast(Me.cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
           Cene2Set.Open(strSQL, MainFrame.DefInstance.conn)
           With Cene2Set
               If Not .BOF And Not .EOF Then
                   .MoveFirst()
                   Do While Not .EOF
                       unos = .Fields("IME_BOJE").Value.ToString
                       cmbBoja.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_boje").Value)))
                       If CInt(.Fields("NEUTRAL").Value) = 1 Then _
                           idNeutrala = CInt(.Fields("ID_BOJE").Value)
                       .MoveNext()
                   Loop
               End If
           End With
           Cene2Set.Close()

           If Me.cmbBoja.Items.Count = 0 Then Exit Sub

           Dim oid_boje As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "id_boje")
           ' If the chosen colour is not in this group, the first colour is selected.
           If Not oid_boje Is Nothing And prvaInicijalizacijaKomboa Then
               'ako je prvi put u toku ove sesije prosao, osveziopapir uzimaj poslednju boju iz Kes-a,
               'u drugom pogledu cemo zeti neutral.
               id_boje = CInt(oid_boje)
           Else
               ' After the first selection, every group change picks the neutral colour. For
               ' example, if a group has colours 5 (neutral) and 8, switching to it selects 5 even
               ' when 8 was chosen last. When -1 matches no entry, the first colour is taken
               ' instead.
               id_boje = idNeutrala
           End If

           Dim found As Boolean = False
           For j As Integer = 0 To cmbBoja.Items.Count - 1
               If DirectCast(cmbBoja.Items.Item(j), UredjeniPar).Drugi = id_boje Then
                   cmbBoja.SelectedIndex = j
                   found = True
                   Exit For
               End If
           Next
           ' Setting SelectedIndex raises cmbBoja_SelectedIndexChanged, which reloads the item
           ' list.
           If Not found Then cmbBoja.SelectedIndex = 0
       End Sub


       ''' <summary>
       ''' Switching to multiple entry keeps the current selection; listaZaUpdate keeps its entries
       ''' until the selection changes again.
       ''' </summary>
       Private Sub rd_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged

           If CType(sender, RadioButton).Checked Then
               _tip_unosa = TIP_UNOSA.TU_VISESTRUKI

               lst_profili.MultiSelect = True
               lst_profili.Enabled = True
               PrevediSpecificnePoruke(_tip_unosa)
           End If
       End Sub

       ''' <summary>
       ''' Switching to sequential mode reduces the selection to the first selected row, or to row 0
       ''' if nothing is selected, and reruns the handler so listaZaUpdate holds one entry.
       ''' </summary>
       Private Sub rd_3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
           If CType(sender, RadioButton).Checked Then
               _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI

               lst_profili.MultiSelect = False
               lst_profili.Enabled = False

               If lst_profili.SelectedIndices.Count > 0 Then
                   seqIndex = lst_profili.SelectedIndices.Item(0)
                   For Each itm As ListViewItem In lst_profili.Items
                       itm.Selected = False
                   Next
                   lst_profili.Items(seqIndex).Selected = True
                   lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
               Else
                   If lst_profili.Items.Count > 0 Then
                       seqIndex = 0
                       lst_profili.Items(seqIndex).Selected = True
                       lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
                   End If
               End If

               PrevediSpecificnePoruke(_tip_unosa)
           End If
       End Sub

       ''' <summary>
       ''' Enter commits through btn_unesi_Click. Outside multiple-entry mode, Up and Down step
       ''' seqIndex with wrap-around: with 5 rows, Down from 4 goes to 0 and Up from 0 goes to 4.
       ''' </summary>
       Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown

           Select Case e.KeyCode

               Case Keys.Enter
                   btn_unesi_Click(Me, New System.EventArgs)
                   e.Handled = True

               Case Keys.Down
                   If lst_profili.Items.Count = 0 Or _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then Exit Select
                   lst_profili.Items.Item(seqIndex).Selected = False
                   If seqIndex = lst_profili.Items.Count - 1 Then
                       seqIndex = 0
                   Else
                       seqIndex = seqIndex + 1
                   End If
                   lst_profili.Items.Item(seqIndex).Selected = True
                   lst_profili.EnsureVisible(seqIndex)
                   lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)
                   e.Handled = True

               Case Keys.Up
                   If lst_profili.Items.Count = 0 Or _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then Exit Select
                   lst_profili.Items.Item(seqIndex).Selected = False
                   If seqIndex = 0 Then
                       seqIndex = lst_profili.Items.Count - 1
                   Else
                       seqIndex = seqIndex - 1
                   End If
                   lst_profili.Items.Item(seqIndex).Selected = True
                   lst_profili.EnsureVisible(seqIndex)
                   lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)

                   e.Handled = True

           End Select

       End Sub

       ''' <summary>
       ''' Rebuilds listaZaUpdate from every selected row, using the hidden id and discount-group
       ''' columns, the CENA text and the current colour. It then shows the price and highlights the
       ''' matching lst_rg row.
       ''' </summary>
       Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
           If Me.lst_profili.SelectedIndices.Count > 0 Then

               listaZaUpdate = New ArrayList()
               Dim index As Integer
               Dim cena As Double = 0
               Dim rg As Integer = 0
               Dim gp As Integer = 0

               For Each index In lst_profili.SelectedIndices
                   cena = CDbl(lst_profili.Items(index).SubItems(3).Text)
                   rg = CInt(lst_profili.Items(index).SubItems(1).Text)
                   gp = CInt(lst_profili.Items(index).SubItems(0).Text)
                   listaZaUpdate.Add(New deklaracije.CeneProfila(gp, DirectCast(cmbBoja.SelectedItem, UredjeniPar).Drugi, cena, rg))
               Next

               ' In single-row modes the first selected row drives txt_cena and the discount-group
               ' highlight.
               If _tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then

                   'unos vrednosti u text za cenu
                   txt_cena.Text = CDbl(lst_profili.Items(lst_profili.SelectedIndices.Item(0)).SubItems(3).Text)

                   For Each stvariRG As ListViewItem In Me.lst_rg.Items
                       ' Matches the lst_rg id column against hidden column 1 by text, so both
                       ' lists must format the id the same way.
                       If stvariRG.SubItems(0).Text = Me.lst_profili.SelectedItems(0).SubItems(1).Text Then
                           stvariRG.Selected = True

                           Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices(0))

                           Exit For
                       End If
                   Next
               End If

               If _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then

                   ' With several rows selected, blanking the price and clearing the discount
                   ' group makes btn_unesi_Click keep each row's own values for any field left
                   ' untouched.
                   If Me.lst_profili.SelectedIndices.Count > 1 Then
                       txt_cena.Text = String.Empty

                       For Each stvariRG As ListViewItem In Me.lst_rg.SelectedItems
                           stvariRG.Selected = False
                       Next

                   Else
                       'unos vrednosti u text za cenu
                       txt_cena.Text = CDbl(lst_profili.Items(lst_profili.SelectedIndices.Item(0)).SubItems(3).Text)
                       For Each stvariRG As ListViewItem In Me.lst_rg.Items
                           If stvariRG.SubItems(0).Text = Me.lst_profili.SelectedItems(0).SubItems(1).Text Then
                               stvariRG.Selected = True

                               Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices(0))
                               Exit For
                           End If
                       Next
                   End If

               End If

               ' Enables the entry controls; btn_unesi_Click disables them again until the next
               ' selection.
               GroupBox1.Enabled = True
               txt_cena.Focus()
               txt_cena.SelectAll()

           End If


       End Sub


       ''' <summary>
       ''' For each pending entry, uses txt_cena if it is numeric, otherwise that entry's own price.
       ''' It uses the selected lst_rg row if any, otherwise the entry's own group. It then issues
       ''' one UPDATE to BOJE_GUMA and one to SIS_GUMA. For example, with two rows selected, an
       ''' empty price and a group picked, only the group changes.
       ''' </summary>
       Private Sub btn_unesi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click
           'sada se radi batch update svih znaci selektovanih profila
           MainFrame.DefInstance.conn.BeginTrans()

           Dim cena As Double = 0
           Dim rg As Integer = 0

           For Each cenap As deklaracije.CeneProfila In listaZaUpdate

               ' With And, both tests run even when the text is empty.
               If Me.txt_cena.Text <> String.Empty And deklaracije.IsNumeric(Me.txt_cena.Text) Then
                   cena = CDbl(Me.txt_cena.Text)
               Else
                   cena = cenap.Cena
               End If


               If lst_rg.SelectedItems.Count > 0 Then
                   rg = CInt(Me.lst_rg.SelectedItems(0).SubItems(0).Text)
               Else
                   rg = cenap.RabatnaGrupa
               End If

               'komanda za promenu cene za dati profil
               strSQL = "UPDATE BOJE_GUMA SET CENA = " & cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
               strSQL &= " WHERE ID_GUME = " & cenap.ID_gl_prof
               strSQL &= " AND ID_BOJE = " & cenap.ID_boje
               komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

               komandaCom.CommandText = strSQL
               komandaCom.Execute()


               'promena rabatne grupe
               strSQL = "UPDATE SIS_GUMA SET RABATNA_GRUPA = " & rg

               strSQL &= " WHERE ID_GUME = " & cenap.ID_gl_prof

               komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

               komandaCom.CommandText = strSQL
               komandaCom.Execute()


           Next

           ' Commits only when the connection's Errors collection is empty. The list is reloaded
           ' only after a commit, since PopuniListu clears the selection.
           If MainFrame.DefInstance.conn.Errors.Count > 0 Then
               MainFrame.DefInstance.conn.RollbackTrans()
           Else
               MainFrame.DefInstance.conn.CommitTrans()
               'osvezi prikaz
               PopuniListu()
           End If

           GroupBox1.Enabled = False

           ' Sequential mode moves on to the next row with wrap-around, as Down does, so prices
           ' can be entered one after another.
           If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI AndAlso lst_profili.Items.Count > 0 Then
               lst_profili.Items.Item(seqIndex).Selected = False
               If seqIndex = Me.lst_profili.Items.Count - 1 Then
                   seqIndex = 0
               Else
                   seqIndex = seqIndex + 1
               End If
               lst_profili.Items.Item(seqIndex).Selected = True
               lst_profili.EnsureVisible(seqIndex)
               lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs)

           ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
               ' Reselects the rows just written, by id and by the colour still selected in
               ' cmbBoja.
               For Each cenap As deklaracije.CeneProfila In listaZaUpdate
                   For Each itm As ListViewItem In lst_profili.Items
                       If cenap.ID_gl_prof = CInt(itm.SubItems(0).Text) And cenap.ID_boje = DirectCast(Me.cmbBoja.SelectedItem, UredjeniPar).Drugi Then
                           itm.Selected = True
                           Exit For
                       End If
                   Next
               Next
               If lst_profili.SelectedIndices.Count > 0 Then
                   lst_profili.EnsureVisible(lst_profili.SelectedIndices.Item(0))
               End If
           End If

       End Sub

       ''' <summary>
       ''' Works only when exactly one discount group is selected; it opens RG_promena modally for
       ''' that id and passes this form as PozivnaForma.
       ''' </summary>
       Private Sub lst_rg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
           If (lst_rg.SelectedItems.Count <> 1) Then Exit Sub

           Dim id_gr As Integer = CInt(lst_rg.SelectedItems(0).SubItems(0).Text)

           Dim rg_p As New RG_promena(id_gr)
           rg_p.PozivnaForma = Me
           rg_p.ShowDialog()
       End Sub


   End Class
