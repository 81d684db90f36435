' Lists KITLAJSNA rows for one GRP_PROF group and one BOJE color, and writes a new CENA and
' RABATNA_GRUPA to BOJE_KITLAJSNA for the rows the user selects. On load, popuniFlex fills lst_rg
' from RABATNE_GRUPE and PopuniComboGrpProf selects a group. That selection fills the color combo,
' and the color selection calls PopuniListu to fill lst_profili. Each change of selection in
' lst_profili rebuilds listaZaUpdate, which btn_unesi_Click writes inside one transaction.
' _tip_unosa decides whether one row is stepped through with arrow keys and advanced after each
' save, or several rows are updated together.
Option Strict Off
Option Explicit On
Imports ADODB
Friend Class cene_kitlajsni
	Inherits LocalizedForm
	''' <summary>
	''' Shared query text; every method that runs a query overwrites it before use.
	''' </summary>
	Dim strSQL As String
	Dim unos As String
	Dim counter As Integer
  Dim updateStanje As Boolean
  ''' <summary>
  ''' TU_POJEDINACNI and TU_SEKVENCIJALNI behave alike when a row is selected, both loading that
  ''' row's values into the editors; only TU_VISESTRUKI allows several rows at once.
  ''' </summary>
  Private Enum TIP_UNOSA
    TU_POJEDINACNI
    TU_VISESTRUKI
    TU_SEKVENCIJALNI
  End Enum
  Dim komandaCom As New ADODB.Command
  ''' <summary>
  ''' Each recordset is opened and closed inside a single method, so the next call can open it
  ''' again.
  ''' </summary>
  Dim CeneSet As New Recordset
  Dim Cene2Set As New Recordset
  ''' <summary>
  ''' grupeSet is shared by PopuniListu and popuniFlex, so neither may be called while the other
  ''' still has it open.
  ''' </summary>
  Dim grupeSet As New Recordset
  Dim GridSet As New Recordset
  ''' <summary>
  ''' Default group id, set by the second constructor; PopuniComboGrpProf replaces it with the
  ''' stored dialog value when one exists.
  ''' </summary>
  Public id_grp_prof As Integer
  Public id_boje As Integer
  Dim tgp As tez_grupe_prof
  ''' <summary>
  ''' Holds one deklaracije.CeneProfila per selected lst_profili row. It is rebuilt on every
  ''' selection change and emptied on a color change; btn_unesi_Click updates exactly these rows.
  ''' </summary>
  Dim listaZaUpdate As New ArrayList
  ''' <summary>
  ''' Index of the current row in sequential mode; the arrow keys and saving move it and wrap it at
  ''' both ends.
  ''' </summary>
  Dim seqIndex As Integer
  ''' <summary>
  ''' When False, the Load handler returns at once: no localization, no registration with MainFrame
  ''' and no data loading.
  ''' </summary>
  Dim loadForm As Boolean = True
  ''' <summary>
  ''' True only until the first group selection, so the stored color id is used for the first color
  ''' fill only; later group changes start on the neutral color.
  ''' </summary>
  Dim prvaInicijalizacijaKomboa As Boolean = True

  Dim _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI

  ''' <summary>
  ''' Passing False gives a form whose Load handler does nothing.
  ''' </summary>
  Public Sub New(ByVal loadForm As Boolean)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    Me.loadForm = loadForm
  End Sub

  ''' <summary>
  ''' The given group becomes the preferred one in PopuniComboGrpProf unless a stored id overrides
  ''' it.
  ''' </summary>
  Public Sub New(ByVal id_grp_prof As Integer)
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    Me.id_grp_prof = id_grp_prof
  End Sub
	Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
    ' Undoes the Add done in the Load handler.
    MainFrame.VB7Forms.Forms.Remove(Me)
    Me.Close()
	End Sub
	Private Sub cmbBoja_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBoja.SelectedIndexChanged
		' Clearing the combo in popuniComboBoje raises this event with index -1.
		If Me.cmbBoja.SelectedIndex < 0 Then Exit Sub

    Dim sk As Osobine_dijaloga.SkladisteOsobinaDijaloga = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca
    sk.PostaviOsobinu(Me.GetType(), "id_boje", _
      CType(cmbBoja.SelectedItem, UredjeniPar).Drugi)
    ' Emptying the pending list first lets PopuniListu select the first row, since it only does
    ' that when nothing is pending.
    Me.listaZaUpdate = New ArrayList()
    PopuniListu()
    seqIndex = 0
    ' Sequential mode restarts at the top of the new list and loads that row explicitly.
    If Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI And _
      Me.lst_profili.Items.Count > 0 Then
      Me.lst_profili.Items(0).Selected = True
      seqIndex = 0
      lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
    End If
    XFindBox1.Reevaluate()

	End Sub
  ''' <summary>
  ''' Column order in each item must match lst_profili_SizeChanged: ID_KITLAJSNE and RABATNA_GRUPA
  ''' sit in the two zero-width columns, then the name, CENA and the group NAZIV. Both combos must
  ''' have a selected item. The inner join leaves out rows whose RABATNA_GRUPA has no RABATNE_GRUPE
  ''' row.
  ''' </summary>
  Public Sub PopuniListu()
    lst_profili.Items.Clear()
    strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, KITLAJSNA.NAZIV_KITLAJSNE, "
    strSQL = strSQL & "BOJE_KITLAJSNA.CENA, BOJE_KITLAJSNA.RABATNA_GRUPA, RABATNE_GRUPE.NAZIV "
    strSQL = strSQL & "FROM (KITLAJSNA INNER JOIN BOJE_KITLAJSNA ON "
    strSQL = strSQL & "KITLAJSNA.ID_KITLAJSNE = BOJE_KITLAJSNA.ID_KITLAJSNE) INNER JOIN RABATNE_GRUPE ON RABATNE_GRUPE.ID_GRUPE = BOJE_KITLAJSNA.RABATNA_GRUPA "
    strSQL = strSQL & "WHERE BOJE_KITLAJSNA.ID_BOJE=" & CType(cmbBoja.SelectedItem, UredjeniPar).Drugi
    strSQL = strSQL & " AND KITLAJSNA.ID_GRP_PROF="
    strSQL = strSQL & CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi & " ORDER BY KITLAJSNA.NAZIV_KITLAJSNE"
    grupeSet.Open(strSQL, MainFrame.DefInstance.conn)

    With grupeSet
      If Not .BOF And Not .EOF Then
        .MoveFirst()
        Dim tmp As String
        Do
          Dim sub_stavke(5) As String
          sub_stavke(0) = .Fields("ID_KITLAJSNE").Value.ToString
          tmp = .Fields("RABATNA_GRUPA").Value.ToString
          sub_stavke(1) = tmp
          sub_stavke(2) = .Fields("NAZIV_KITLAJSNE").Value.ToString
          tmp = .Fields("CENA").Value.ToString
          sub_stavke(3) = tmp
          sub_stavke(4) = .Fields("NAZIV").Value.ToString
          Dim lvi As New ListViewItem(sub_stavke)
          lst_profili.Items.Add(lvi)
          .MoveNext()
        Loop Until .EOF
      End If
    End With
    grupeSet.Close()


    If Me.lst_profili.Items.Count > 0 Then
      ' After a save the pending list is not empty, so the caller reselects the rows itself
      ' instead.
      If listaZaUpdate.Count = 0 Then
        Me.lst_profili.Items(0).Selected = True
      End If
      ' The editing group stays disabled while there is nothing to edit.
      Me.GroupBox1.Enabled = True
    Else
      Me.GroupBox1.Enabled = False
    End If

  End Sub
  Private Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged

		If Me.cmbGrp_prof.SelectedIndex < 0 Then Exit Sub
    Dim sk As Osobine_dijaloga.SkladisteOsobinaDijaloga = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca
    sk.PostaviOsobinu(Me.GetType(), "id_grp_prof", _
      CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)

    ' The flag is passed and then cleared, so only this first call may restore the stored color.
    popuniComboBoje(Me.prvaInicijalizacijaKomboa)
    Me.prvaInicijalizacijaKomboa = False

	End Sub

  Private Sub lst_rg_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
    ' The four visible columns share the width less 20, converted to Integer with rounding. For
    ' example, a width of 262 gives 242/4 = 60.5, which rounds to 60.
    Dim columnWidth As Integer = ((Me.lst_rg.Width - 20) / 4)

    If Me.lst_rg.Columns.Count = 0 Then
      ' Columns are created on the first resize. Column 0, at width 0, holds ID_GRUPE, which
      ' lst_profili_SelectedIndexChanged and btn_unesi_Click compare against and read back.
      Me.lst_rg.Columns.Add(Prevedi(616), 0, HorizontalAlignment.Right)
      Me.lst_rg.Columns.Add(Prevedi(244), 58, HorizontalAlignment.Right)
      Me.lst_rg.Columns.Add(Prevedi(318), 58, HorizontalAlignment.Right)
      Me.lst_rg.Columns.Add(Prevedi(618), 58, HorizontalAlignment.Right)
      Me.lst_rg.Columns.Add(Prevedi(617), 58, HorizontalAlignment.Right)
    End If

    Me.lst_rg.Columns(1).Width = columnWidth
    Me.lst_rg.Columns(2).Width = columnWidth
    Me.lst_rg.Columns(3).Width = columnWidth
    Me.lst_rg.Columns(4).Width = columnWidth

  End Sub
  Private Sub lst_profili_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged

    ' Three visible columns share the width less 25. For example, a width of 325 gives 100 each.
    Dim columnWidth As Integer = ((Me.lst_profili.Width - 25) / 3)

    If Me.lst_profili.Columns.Count = 0 Then
      ' The two hidden columns carry ID_KITLAJSNE and RABATNA_GRUPA for
      ' lst_profili_SelectedIndexChanged.
      Me.lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
      Me.lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
      Me.lst_profili.Columns.Add(Prevedi(245), columnWidth, HorizontalAlignment.Left)
      Me.lst_profili.Columns.Add(Prevedi(317), columnWidth, HorizontalAlignment.Right)
      Me.lst_profili.Columns.Add(Prevedi(1026), columnWidth, HorizontalAlignment.Left)
    End If

    Me.lst_profili.Columns(2).Width = columnWidth
    Me.lst_profili.Columns(3).Width = columnWidth
    Me.lst_profili.Columns(4).Width = columnWidth

  End Sub
  Private Sub cene_kitlajsni_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    ' Keeps typing in the value box, where Enter and the arrow keys are handled.
    txt_cena.Focus()
  End Sub

  Private Sub cene_profila_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		If loadForm = False Then Exit Sub

    Me.ApplyLocalization(0)

    Me.txt_cena.Mandatory = True

    ' Registers the form; btnZavrsi_Click removes it again.
    MainFrame.VB7Forms.Forms.Add(Me)
    ' True loads only lst_rg; lst_profili cannot be filled yet because the combos are still empty.
    popuniFlex(True)

    ' Sequential mode disables the list, so rows are chosen only through the arrow keys in
    ' txt_cena.
    Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
    Me.lst_profili.MultiSelect = False
    Me.lst_profili.Enabled = False

    If Me.lst_profili.SelectedIndices.Count() > 0 Then
      Me.seqIndex = Me.lst_profili.SelectedIndices.Item(0)

      For Each lvi As ListViewItem In Me.lst_profili.Items
        lvi.Selected = False
      Next

      Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
      lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
    End If

    PrevediSpecificnePoruke(Me._tip_unosa)
    ' The find box is bound before PopuniComboGrpProf triggers the first list fill.
    XFindBox1.BoundGridControl = Me.lst_profili

    ' Setting the group index starts the chain: cmbGrp_prof_SelectedIndexChanged, then
    ' popuniComboBoje, then cmbBoja_SelectedIndexChanged, then PopuniListu.
    PopuniComboGrpProf()
	End Sub
  ''' <summary>
  ''' The single-row modes share one set of captions; TU_VISESTRUKI has its own.
  ''' </summary>
  Private Sub PrevediSpecificnePoruke(ByVal tipUnosa As TIP_UNOSA)
    If tipUnosa = TIP_UNOSA.TU_VISESTRUKI Then
      Me.Frame2.Text = Prevedi(1218)
      Me.Label1.Text = Prevedi(1219)
      Me.label3.Text = Prevedi(1220)
    Else
      Me.Frame2.Text = Prevedi(1221)
      Me.Label1.Text = Prevedi(1222)
      Me.label3.Text = Prevedi(1223)
    End If
  End Sub
  ''' <summary>
  ''' Reloads lst_rg while keeping the selected position. The fraction columns are shown multiplied
  ''' by 100, so a PROCENAT of 0.15 displays as 15.
  ''' </summary>
  Public Sub popuniFlex(ByVal init As Boolean)
    Dim rb_defaultni_index As Integer = 0
    If Me.lst_rg.SelectedIndices.Count > 0 Then
      rb_defaultni_index = Me.lst_rg.SelectedIndices.Item(0)
    End If
    lst_rg.Items.Clear()

    strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
    grupeSet.Open(strSQL, MainFrame.DefInstance.conn)

    counter = 1
    With grupeSet
      If Not .BOF And Not .EOF Then
        .MoveFirst()
        Do

          Dim sub_stavke(6) As String
          Dim tmp As String

          sub_stavke(0) = .Fields("ID_GRUPE").Value.ToString
          tmp = .Fields("NAZIV").Value.ToString
          sub_stavke(1) = tmp
          tmp = (.Fields("PROCENAT").Value * 100).ToString
          sub_stavke(2) = tmp
          tmp = (.Fields("DODATAK").Value * 100).ToString
          sub_stavke(3) = tmp
          tmp = (.Fields("OTPAD").Value * 100).ToString
          sub_stavke(4) = tmp

          Dim lvi As New ListViewItem(sub_stavke)
          lst_rg.Items.Add(lvi)
          .MoveNext()
        Loop Until .EOF
      End If
    End With

    grupeSet.Close()
    If lst_rg.Items.Count > 0 Then
      lst_rg.Items(rb_defaultni_index).Selected = True
    End If

    ' With init False, lst_profili is also reloaded and the rows that were being edited are
    ' selected again. PopuniListu does not select them itself, because listaZaUpdate is not empty
    ' at this point.
    If Not init Then
      PopuniListu()

      Dim promenjeni As deklaracije.CeneProfila

      If Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
        Me.lst_profili.Items(seqIndex).Selected = True
        Me.lst_profili.EnsureVisible(seqIndex)
        lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())

      ElseIf Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then

        ' For Each keeps enumerating the list object read at loop start, even if the selection
        ' handler assigns a new listaZaUpdate while it runs.
        For Each promenjeni In listaZaUpdate
          For Each lvi_profila As ListViewItem In lst_profili.Items
            If promenjeni.ID_gl_prof = CInt(lvi_profila.SubItems(0).Text) Then

              lvi_profila.Selected = True
              Exit For
            End If
          Next
        Next
        If Me.lst_profili.SelectedIndices.Count > 0 Then
          Me.lst_profili.EnsureVisible(Me.lst_profili.SelectedIndices.Item(0))
        End If
      End If

    End If

  End Sub
  ''' <summary>
  ''' Fills the combo with UredjeniPar entries. It selects the stored id, otherwise id_grp_prof, and
  ''' falls back to the first entry when neither is present. Example: constructor value 7 and stored
  ''' value 3 selects group 3 if it is listed.
  ''' </summary>
  Public Sub PopuniComboGrpProf()
    cmbGrp_prof.Items.Clear()

    strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
    CeneSet.Open(strSQL, MainFrame.DefInstance.conn)

    With CeneSet
      If Not .BOF And Not .EOF Then
        .MoveFirst()
        Do
          Dim tmp As String
          tmp = .Fields("IME_GRP_PROF").Value.ToString
          unos = tmp
          cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
          .MoveNext()
        Loop Until .EOF
      End If
    End With

    CeneSet.Close()

    ' With no groups, nothing is selected, so the color combo and lst_profili stay empty.
    If cmbGrp_prof.Items.Count = 0 Then Exit Sub
    Dim skladiste As Osobine_dijaloga.SkladisteOsobinaDijaloga = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca
    Dim defId As Object = skladiste.VratiOsobinu(Me.GetType(), "id_grp_prof")
    If Not defId Is Nothing Then
      id_grp_prof = CInt(defId)
    End If

    Dim defIdPronadjen As Boolean = False
    For i As Integer = 0 To cmbGrp_prof.Items.Count - 1
      If CType(cmbGrp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
        cmbGrp_prof.SelectedIndex = i
        defIdPronadjen = True
        Exit For
      End If
    Next
    If Not defIdPronadjen Then
      cmbGrp_prof.SelectedIndex = 0
    End If

  End Sub
  ''' <summary>
  ''' The neutral color starts at -1. If several rows have NEUTRAL = 1, the last one read wins. If
  ''' none does, no entry matches and the first color is selected.
  ''' </summary>
  Private Sub popuniComboBoje(ByVal prvaInicijalizacijaKomboa As Boolean)
    cmbBoja.Items.Clear()

    ' setovanje default vrednosti na neutral
    Dim id_boje_neutral As Integer = -1
    strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, GRP_PROF_BOJE.NEUTRAL, BOJE.IME_BOJE FROM GRP_PROF_BOJE "
    strSQL = strSQL & "INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = "
    strSQL = strSQL & "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & CType(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
    Cene2Set.Open(strSQL, MainFrame.DefInstance.conn)

    With Cene2Set
      If Not .BOF And Not .EOF Then
        .MoveFirst()
        Do
          Dim tmp As String
          tmp = .Fields("IME_BOJE").Value.ToString
          unos = tmp
          Me.cmbBoja.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_boje").Value))))
          If CInt(.Fields("NEUTRAL").Value) = 1 Then id_boje_neutral = CInt(.Fields("ID_BOJE").Value)
          .MoveNext()
        Loop Until .EOF
      End If
    End With

    Cene2Set.Close()

    If cmbBoja.Items.Count = 0 Then Exit Sub

    Dim skladiste As Osobine_dijaloga.SkladisteOsobinaDijaloga = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca
    Dim defId As Object = skladiste.VratiOsobinu(Me.GetType(), "id_boje")
    ' The stored color is honoured only on the first fill; every later group change goes to the
    ' neutral color.
    If Not (defId Is Nothing) And prvaInicijalizacijaKomboa Then
      id_boje = CInt(defId)
    Else
      id_boje = id_boje_neutral
    End If


    Dim defIdPronadjen As Boolean = False
    For i As Integer = 0 To cmbBoja.Items.Count - 1
      If CType(cmbBoja.Items(i), UredjeniPar).Drugi = id_boje Then
        cmbBoja.SelectedIndex = i
        defIdPronadjen = True
        Exit For
      End If
    Next
    If Not defIdPronadjen Then
      cmbBoja.SelectedIndex = 0
    End If

  End Sub
  ''' <summary>
  ''' Multi mode enables free multi-selection and keeps the current selection as it is.
  ''' </summary>
  Private Sub rd_2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged
    Dim rb As RadioButton = CType(sender, RadioButton)

    If rb.Checked Then
      Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI
      Me.lst_profili.MultiSelect = True
      Me.lst_profili.Enabled = True
      PrevediSpecificnePoruke(Me._tip_unosa)
    End If
  End Sub

  Private Sub rd_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
    Dim rb As RadioButton = CType(sender, RadioButton)

    If rb.Checked Then
      Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
      Me.lst_profili.MultiSelect = False
      Me.lst_profili.Enabled = False

      ' Only the first selected row is kept. The other rows are cleared and the handler is called
      ' so listaZaUpdate shrinks to that row.
      If Me.lst_profili.SelectedIndices.Count() > 0 Then
        Me.seqIndex = Me.lst_profili.SelectedIndices.Item(0)

        For Each lvi As ListViewItem In Me.lst_profili.Items
          lvi.Selected = False
        Next

        Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
        lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())

      ElseIf Me.lst_profili.Items.Count > 0 Then
        Me.seqIndex = 0
        Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
        lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
      End If
      PrevediSpecificnePoruke(Me._tip_unosa)
    End If
  End Sub

  ''' <summary>
  ''' Enter saves. Up and Down move seqIndex with wraparound: with 5 rows, Down from 4 goes to 0 and
  ''' Up from 0 goes to 4. Setting Handled stops the key from acting in the text box. The arrow keys
  ''' work in every mode except TU_VISESTRUKI.
  ''' </summary>
  Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txt_cena.KeyDown
    If e.KeyCode = Keys.Enter Then
      btn_unesi_Click(Me, New System.EventArgs())
      e.Handled = True
    End If

    If e.KeyCode = Keys.Down And Me._tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = False
      If Me.seqIndex = Me.lst_profili.Items.Count() - 1 Then
        Me.seqIndex = 0
      Else
        Me.seqIndex = Me.seqIndex + 1
      End If
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
      Me.lst_profili.EnsureVisible(Me.seqIndex)
      lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
      e.Handled = True
    End If


    If e.KeyCode = Keys.Up And Me._tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = False
      If Me.seqIndex = 0 Then
        Me.seqIndex = Me.lst_profili.Items.Count() - 1
      Else
        Me.seqIndex = Me.seqIndex - 1
      End If
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
      Me.lst_profili.EnsureVisible(Me.seqIndex)
      lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
      e.Handled = True
    End If
  End Sub

  Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
    ' Deselecting raises this event with no selection; the pending list is left as it is in that
    ' case.
    If Me.lst_profili.SelectedIndices.Count <= 0 Then
      Exit Sub
    End If

    Me.listaZaUpdate = New ArrayList()
    Dim celaCena As Double = 0
    Dim rg As Integer = 0
    Dim celID As Integer = 0

    ' Reads the hidden ID and RABATNA_GRUPA columns and the CENA column. Option Strict Off
    ' converts the text implicitly using the current culture. The color id comes from the color
    ' combo.
    For Each index As Integer In Me.lst_profili.SelectedIndices
      celaCena = Me.lst_profili.Items(index).SubItems(3).Text
      rg = Me.lst_profili.Items(index).SubItems(1).Text
      celID = Me.lst_profili.Items(index).SubItems(0).Text
      Me.listaZaUpdate.Add(New deklaracije.CeneProfila(celID, CType(cmbBoja.SelectedItem, UredjeniPar).Drugi, celaCena, rg))
    Next

    ' Loads the first selected row's CENA and selects the lst_rg row whose hidden ID equals the
    ' row's RABATNA_GRUPA.
    If Me._tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _
      Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then

      Me.txt_cena.Text = CStr(CDbl(Me.lst_profili.Items(Me.lst_profili.SelectedIndices.Item(0)).SubItems(3).Text))

      For Each lvi1 As ListViewItem In lst_rg.Items
        If lvi1.SubItems.Item(0).Text = Me.lst_profili.SelectedItems.Item(0).SubItems.Item(1).Text Then
          lvi1.Selected = True
          Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices.Item(0))
          Exit For
        End If

      Next lvi1
    End If

    If Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
      ' With several rows, the editors are cleared so that a save keeps each row's own values
      ' unless the user enters new ones.
      If Me.lst_profili.SelectedIndices.Count > 1 Then
        Me.txt_cena.Text = String.Empty

        For Each lvi1 As ListViewItem In Me.lst_rg.SelectedItems
          lvi1.Selected = False
        Next

      Else
        Me.txt_cena.Text = CStr(CDbl(Me.lst_profili.Items(Me.lst_profili.SelectedIndices.Item(0)).SubItems(3).Text))

        For Each lvi As ListViewItem In lst_rg.Items
          If lvi.SubItems.Item(0).Text = Me.lst_profili.SelectedItems.Item(0).SubItems.Item(1).Text Then
            lvi.Selected = True
            Me.lst_rg.EnsureVisible(Me.lst_rg.SelectedIndices.Item(0))
            Exit For
          End If
        Next lvi
      End If
    End If

    Me.GroupBox1.Enabled = True
    Me.txt_cena.Focus()
    Me.txt_cena.SelectAll()
  End Sub

  ''' <summary>
  ''' Each pending row gets txt_cena only if it is non-empty and numeric, otherwise its own CENA. It
  ''' gets the selected lst_rg ID, otherwise its own group. Example: two rows, blank value and the
  ''' lst_rg row with ID 3 selected: both keep CENA and get RABATNA_GRUPA 3.
  ''' </summary>
  Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click
    MainFrame.DefInstance.conn.BeginTrans()

    Dim newVal As Double = 0
    Dim newRG As Integer = 0

    For Each lvi_profila As deklaracije.CeneProfila In Me.listaZaUpdate
      If Not (Me.txt_cena.Text = String.Empty) And IsNumeric(Me.txt_cena.Text) Then
        newVal = Me.txt_cena.Text
      Else
        newVal = lvi_profila.Cena
      End If

      If Me.lst_rg.SelectedItems.Count > 0 Then
        newRG = Me.lst_rg.SelectedItems.Item(0).SubItems(0).Text
      Else
        newRG = lvi_profila.RabatnaGrupa
      End If

      ' Invariant formatting puts a period in the SQL, so 12,5 entered under a comma culture is
      ' written as 12.5.
      strSQL = "UPDATE BOJE_KITLAJSNA SET CENA = " & newVal.ToString(System.Globalization.CultureInfo.InvariantCulture)
      strSQL = strSQL & ", RABATNA_GRUPA = " & CStr(newRG)
      strSQL = strSQL & " WHERE ID_KITLAJSNE = " & CStr(lvi_profila.ID_gl_prof)
      strSQL = strSQL & " AND ID_BOJE = " & CStr(lvi_profila.ID_boje)

      komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
      komandaCom.CommandText = strSQL
      komandaCom.Execute()
    Next lvi_profila

    ' The connection's Errors collection decides between rollback and commit; the list is reloaded
    ' only after a commit.
    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
      MainFrame.DefInstance.conn.RollbackTrans()
    Else
      MainFrame.DefInstance.conn.CommitTrans()
      Me.PopuniListu()
    End If

    ' Re-enabled by the next selection through lst_profili_SelectedIndexChanged.
    Me.GroupBox1.Enabled = False

    ' Sequential mode moves to the next row after a save, wrapping to the top just as Down does.
    If Me._tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = False
      If Me.seqIndex = Me.lst_profili.Items.Count() - 1 Then
        Me.seqIndex = 0
      Else
        Me.seqIndex = Me.seqIndex + 1
      End If
      Me.lst_profili.Items.Item(Me.seqIndex).Selected = True
      Me.lst_profili.EnsureVisible(Me.seqIndex)
      lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())

    ElseIf Me._tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
      Dim promenjeni As deklaracije.CeneProfila
      For Each promenjeni In listaZaUpdate
        For Each lvi_profila As ListViewItem In Me.lst_profili.Items
          ' The rows just saved are selected again, matched by id and by the current color.
          If promenjeni.ID_gl_prof = CInt(lvi_profila.SubItems(0).Text) _
            And promenjeni.ID_boje = CType(Me.cmbBoja.SelectedItem, UredjeniPar).Drugi Then
            ' jer bi mogla sebi da menja cenu...
            lvi_profila.Selected = True
            Exit For
          End If
        Next
      Next

      If Me.lst_profili.SelectedIndices.Count > 0 Then
        Me.lst_profili.EnsureVisible(Me.lst_profili.SelectedIndices.Item(0))
      End If

    End If

  End Sub

  Private Sub lst_rg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
    ' Needs exactly one selected group row; its hidden ID is passed on.
    If Me.lst_rg.SelectedItems.Count <> 1 Then Exit Sub

    Dim id_rg As Integer = CInt(Me.lst_rg.SelectedItems(0).SubItems(0).Text)

    Dim rgp As New RG_promena(id_rg)
    ' The dialog is given this form as PozivnaForma and shown modally.
    rgp.PozivnaForma = Me
    rgp.ShowDialog()

  End Sub

End Class
