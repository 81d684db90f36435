''' <summary>
''' Edits the price and rebate group of the OJ_PROF rows that belong to one GRP_PROF group, and
''' writes the changes straight to the database over MainFrame.DefInstance.conn. Load fills the
''' rebate-group list through popuniFlex and then the group combo through PopuniComboGrpProf.
''' Selecting a combo entry runs PopuniListu to fill lst_profili. Selecting profile rows builds
''' listaZaUpdate and fills the price and rebate-group inputs. btn_unesi_Click, also reached with
''' Enter in txt_cena, updates every row in listaZaUpdate inside one transaction and reloads the
''' list. In sequential mode, the default after Load, one row at a time is walked by seqIndex; in
''' multiple mode several rows are saved together.
''' </summary>
Friend Class cene_celika
    Inherits LocalizedForm
    ''' <summary>
    ''' Shared by every query method; each one builds its statement here just before opening it.
    ''' </summary>
    Dim strSQL As String   'koristi se za SQL naredbe  
    Dim unos As String
    Dim counter As Integer   'koristi se za brojanje
    Dim updateStanje As Boolean   'koristi se za kontrolu update-a 
    ''' <summary>
    ''' Reused for each UPDATE in btn_unesi_Click; its connection is set again before every Execute.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim CeneSet As New ADODB.RecordSet   'podaci o ceni
    Dim Cene2Set As New ADODB.RecordSet   'podaci o ceni, radi pravljenja kombinacija
    ''' <summary>
    ''' Used in turn by PopuniListu and popuniFlex; each closes it before the next Open, because ADO
    ''' will not reopen an open Recordset.
    ''' </summary>
    Dim grupeSet As New ADODB.RecordSet   'sve rabatne grupe
    Dim GridSet As New ADODB.RecordSet   'RS koji koristimo za gridove
    ''' <summary>
    ''' Group to preselect in the combo; PopuniComboGrpProf replaces it with the group last stored
    ''' for this dialog when one exists.
    ''' </summary>
    Public id_grp_prof As Integer
    Public id_boje As Integer
    Dim tgp As tez_grupe_prof

    ''' <summary>
    ''' Holds deklaracije.CeneProfila entries for the selected profile rows; it is rebuilt on
    ''' selection change and read by btn_unesi_Click.
    ''' </summary>
    Dim listaZaUpdate As New ArrayList
    ''' <summary>
    ''' Index in lst_profili of the current row in sequential mode; it moves with Up/Down and after
    ''' each save, wrapping at both ends.
    ''' </summary>
    Dim seqIndex As Integer
    ''' <summary>
    ''' When False (first constructor), Load returns at once and no list is filled.
    ''' </summary>
    Dim loadForm As Boolean = True
    ''' <summary>
    ''' Load sets this to TU_SEKVENCIJALNI; rd_2 and rd_3 change it afterwards.
    ''' </summary>
    Dim _tip_unosa As TIP_UNOSA = cene_celika.TIP_UNOSA.TU_VISESTRUKI

    ''' <summary>
    ''' TU_POJEDINACNI and TU_SEKVENCIJALNI share the single-row branch of the selection handler,
    ''' and Up/Down navigation runs in any mode other than TU_VISESTRUKI.
    ''' </summary>
    Private Enum TIP_UNOSA
        TU_POJEDINACNI = 0
        TU_VISESTRUKI = 1
        TU_SEKVENCIJALNI = 2
    End Enum

    Sub New(ByVal loadForm As Boolean)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' loadForm stays True, so Load runs fully and tries this group first.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer)

        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
    End Sub

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click

        ' Undoes the registration that Load adds.
        MainFrame.VB7Forms.Forms.Remove(Me)

        Me.Close()

    End Sub

    Public Sub PopuniListu()
        Dim Item As System.Windows.Forms.ListViewItem
        Dim str_prof() As String

        lst_profili.Items.Clear()
        ' Stays -1 when the group has no OJ_PROF rows; the second query then filters on <> -1.
        Dim idMain As Integer = -1
        ' The lowest ID_OJ_PROF of the group is read first, because that row is left out of the
        ' list built below.
        strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                idMain = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
            End If
        End With
        grupeSet.Close()
        ' Inner join: a row whose RABATNA_GRUPA has no match in RABATNE_GRUPE is not listed.
        strSQL = "SELECT OJ_PROF.ID_OJ_PROF, OJ_PROF.NAZIV_OJ, OJ_PROF.CENA, RABATNE_GRUPE.NAZIV, OJ_PROF.RABATNA_GRUPA "
        strSQL = strSQL & "FROM OJ_PROF INNER JOIN RABATNE_GRUPE ON OJ_PROF.RABATNA_GRUPA "
        strSQL = strSQL & "= RABATNE_GRUPE.ID_GRUPE WHERE OJ_PROF.ID_GRP_PROF = " & DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi
        strSQL = strSQL & " AND OJ_PROF.ID_OJ_PROF <> " & idMain
        strSQL = strSQL & " ORDER BY OJ_PROF.NAZIV_OJ"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Layout: 0 ID and 1 rebate group id go to the zero-width columns used for
                    ' lookups, 2 name, 3 price, 4 rebate group name; 5 and 6 stay empty.
                    ReDim str_prof(6)
                    str_prof(0) = .Fields("ID_OJ_PROF").Value.ToString
                    str_prof(1) = .Fields("RABATNA_GRUPA").Value.ToString
                    str_prof(2) = .Fields("NAZIV_OJ").Value.ToString
                    str_prof(3) = .Fields("CENA").Value.ToString
                    str_prof(4) = .Fields("NAZIV").Value.ToString
                    Item = New System.Windows.Forms.ListViewItem(str_prof)
                    lst_profili.Items.Add(Item)
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        grupeSet.Close()
        If lst_profili.Items.Count > 0 Then
            ' Selects the first row only when no update list is pending; after a save or a reload
            ' the callers restore their own selection.
            If (listaZaUpdate.Count = 0) Then lst_profili.Items(0).Selected = True
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub
    Private Sub cmbGrp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrp_prof.SelectedIndexChanged
        If cmbGrp_prof.SelectedIndex < 0 Then Exit Sub
        ' Stores the chosen group for this dialog type, so PopuniComboGrpProf picks it the next
        ' time.
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_grp_prof", DirectCast(cmbGrp_prof.SelectedItem, UredjeniPar).Drugi)
        ' Cleared first so that PopuniListu selects the first row of the new group.
        listaZaUpdate = New ArrayList
        PopuniListu()
        ' Sequential mode starts over at row 0 of the new group.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI And lst_profili.Items.Count > 0 Then
            lst_profili.Items(0).Selected = True
            seqIndex = 0
        End If
        XFindBox1.Reevaluate()

    End Sub
    Private Sub lst_rg_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
        ' Example: at 420 px, (420 - 20) / 4 = 100 for each visible column; CInt rounds halves to
        ' even, so 422 gives 100.5 → 100.
        Dim width As Integer = CInt((lst_rg.Width - 20) / 4)
        ' Columns are created on the first resize; the zero-width column 0 holds the group id that
        ' is matched against profile column 1.
        If lst_rg.Columns.Count = 0 Then
            lst_rg.Columns.Add(deklaracije.Prevedi(616), 0, HorizontalAlignment.Right) ' "ID"
            lst_rg.Columns.Add(deklaracije.Prevedi(244), 58, HorizontalAlignment.Right) ' "Naziv"
            lst_rg.Columns.Add(deklaracije.Prevedi(318), 58, HorizontalAlignment.Right) ' "Procenat" 
            lst_rg.Columns.Add(deklaracije.Prevedi(618), 58, HorizontalAlignment.Right) ' "Dodatak"
            lst_rg.Columns.Add(deklaracije.Prevedi(617), 58, HorizontalAlignment.Right) ' "Otpad"
        End If

        lst_rg.Columns(1).Width = width
        lst_rg.Columns(2).Width = width
        lst_rg.Columns(3).Width = width
        lst_rg.Columns(4).Width = width

    End Sub

    Private Sub lst_profili_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged
        ' Example: at 325 px, (325 - 25) / 3 = 100 for each visible column.
        Dim width As Integer = CInt((lst_profili.Width - 25) / 3)
        ' The two zero-width columns keep the ID and the rebate group id out of sight.
        If lst_profili.Columns.Count = 0 Then
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(deklaracije.Prevedi(245), width, HorizontalAlignment.Left) ' "Naziv"      
            lst_profili.Columns.Add(deklaracije.Prevedi(317), width, HorizontalAlignment.Right) ' "Cena"     
            lst_profili.Columns.Add(deklaracije.Prevedi(1026), width, HorizontalAlignment.Left) ' "Rabatna grupa"    
        End If
        lst_profili.Columns(2).Width = width
        lst_profili.Columns(3).Width = width
        lst_profili.Columns(4).Width = width

    End Sub
    Private Sub cene_celika_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        txt_cena.Focus()
    End Sub

    Private Sub cene_celika_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        txt_cena.Mandatory = True

        MainFrame.VB7Forms.Forms.Add(Me)
        ' With True only the rebate groups load; the profile list is filled later, when the combo
        ' gets a selection.
        popuniFlex(True)
        _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
        lst_profili.MultiSelect = False
        ' In sequential mode the list is disabled, so the user moves between rows with Up/Down
        ' inside txt_cena.
        lst_profili.Enabled = False
        If lst_profili.SelectedIndices.Count > 0 Then
            seqIndex = lst_profili.SelectedIndices(0)
            For Each itmm As ListViewItem In lst_profili.Items
                itmm.Selected = False
            Next itmm
            lst_profili.Items(seqIndex).Selected = True
            lst_profili_SelectedIndexChanged(lst_profili, New EventArgs())
        End If
        PrevediSpecificnePoruke(_tip_unosa)
        XFindBox1.BoundGridControl = lst_profili
        ' Runs last: setting the combo's SelectedIndex raises cmbGrp_prof_SelectedIndexChanged,
        ' which fills lst_profili and, in sequential mode, selects row 0.
        PopuniComboGrpProf()
        XFindBox1.Enabled = False
    End Sub

    ''' <summary>
    ''' Multiple mode gets one caption set; TU_POJEDINACNI and TU_SEKVENCIJALNI share the other.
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
    ''' With init True only the rebate groups load; False also reloads the profiles and restores the
    ''' profile selection for the current mode.
    ''' </summary>
    Public Sub popuniFlex(ByVal init As Boolean) 'popunjavamo listu u kojoj su podaci o rabatnim grupama 
        Dim Item As System.Windows.Forms.ListViewItem
        Dim str_Item() As String
        Dim selectedIndex As Integer = 0
        ' Keeps the position, not the id, of the selected group so it can be reselected after the
        ' reload.
        If lst_rg.SelectedIndices.Count > 0 Then selectedIndex = lst_rg.SelectedIndices(0)

        lst_rg.Items.Clear()
        strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        counter = 1
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ReDim str_Item(6)
                    str_Item(0) = .Fields("ID_GRUPE").Value.ToString
                    str_Item(1) = .Fields("NAZIV").Value.ToString
                    ' Stored as fractions and shown as percentages; for example 0.15 shows as 15.
                    str_Item(2) = (.Fields("PROCENAT").Value * 100).ToString
                    str_Item(3) = (.Fields("DODATAK").Value * 100).ToString
                    str_Item(4) = (.Fields("OTPAD").Value * 100).ToString
                    Item = New System.Windows.Forms.ListViewItem(str_Item)
                    lst_rg.Items.Add(Item)

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        grupeSet.Close()
        If lst_rg.Items.Count > 0 Then lst_rg.Items(selectedIndex).Selected = True
        If Not init Then
            PopuniListu()
            ' Reselects the same position and reruns the selection handler so the inputs show the
            ' reloaded price and group.
            If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                lst_profili.Items(seqIndex).Selected = True
                lst_profili.EnsureVisible(seqIndex)
                lst_profili_SelectedIndexChanged(lst_profili, New EventArgs())
            ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' Reselects the rows whose ids are in listaZaUpdate. Each selection raises the
                ' handler, which assigns a new list to listaZaUpdate; the For Each keeps walking
                ' the list it started with.
                For Each cp As deklaracije.CeneProfila In listaZaUpdate
                    For Each itm As ListViewItem In lst_profili.Items
                        If cp.ID_gl_prof = CInt(itm.SubItems(0).Text) Then
                            itm.Selected = True
                            Exit For
                        End If
                    Next itm
                Next cp
                If lst_profili.SelectedIndices.Count > 0 Then
                    lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
                End If
            End If
        End If

    End Sub
    Public Sub PopuniComboGrpProf()
        cmbGrp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        CeneSet.Open(strSQL, MainFrame.DefInstance.conn)
        Dim selected As Boolean
        Dim pom As Object
        Dim indeks As Integer
        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString
                    ' UredjeniPar carries the name for display and the id in Drugi.
                    cmbGrp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        CeneSet.Close()

        ' With no groups nothing gets selected, so lst_profili is never filled.
        If cmbGrp_prof.Items.Count = 0 Then Exit Sub
        ' A stored value wins over the id_grp_prof passed to the constructor.
        pom = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType, "id_grp_prof")
        If Not pom Is Nothing Then
            id_grp_prof = CInt(pom)
        End If
        selected = False
        For indeks = 0 To cmbGrp_prof.Items.Count - 1
            If CType(cmbGrp_prof.Items(indeks), UredjeniPar).Drugi = id_grp_prof Then
                cmbGrp_prof.SelectedIndex = indeks
                selected = True
                Exit For
            End If
        Next

        ' Falls back to the first group when neither id matches.
        If Not selected Then
            cmbGrp_prof.SelectedIndex = 0
        End If
    End Sub

    Private Sub rd_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_VISESTRUKI
            ' Multiple mode lets the user pick several rows directly.
            lst_profili.MultiSelect = True
            lst_profili.Enabled = True
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub rd_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
        If CType(sender, RadioButton).Checked Then
            _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
            lst_profili.MultiSelect = False
            lst_profili.Enabled = False
            ' Keeps the first selected row as the current one and clears the others, then runs the
            ' handler so listaZaUpdate holds just that row.
            If lst_profili.SelectedIndices.Count > 0 Then
                seqIndex = lst_profili.SelectedIndices(0)
                For Each itmm As ListViewItem In lst_profili.Items
                    itmm.Selected = False
                Next itmm
                lst_profili.Items(seqIndex).Selected = True
                lst_profili_SelectedIndexChanged(lst_profili, New EventArgs())
            ElseIf lst_profili.Items.Count > 0 Then
                seqIndex = 0
                lst_profili.Items(seqIndex).Selected = True
                lst_profili_SelectedIndexChanged(lst_profili, New EventArgs())
            End If
            PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter saves exactly as the button does; Handled stops the text box from also
            ' processing the key.
            Call btn_unesi_Click(Me, New EventArgs)
            e.Handled = True
        End If
        ' Example with 5 rows: Down at index 4 goes to 0, Up at 0 goes to 4. Selecting the new row
        ' raises the handler, which loads its price and group.
        If e.KeyCode = Keys.Down And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = lst_profili.Items.Count - 1 Then
                seqIndex = 0
            Else
                seqIndex += 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = 0 Then
                seqIndex = lst_profili.Items.Count - 1
            Else
                seqIndex -= 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            e.Handled = True
        End If
    End Sub

    Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
        If lst_profili.SelectedIndices.Count > 0 Then
            ' Rebuilt only when something is selected; clearing the list, as PopuniListu does,
            ' selects nothing, so the pending list survives for the restore.
            listaZaUpdate = New ArrayList

            Dim cena As Double = 0
            Dim rabatnaGrupa As Integer = 0
            Dim idProf As Integer = 0
            Dim index As Integer

            For Each index In lst_profili.SelectedIndices
                cena = CDbl(lst_profili.Items(index).SubItems(3).Text)
                rabatnaGrupa = CInt(lst_profili.Items(index).SubItems(1).Text)
                idProf = CInt(lst_profili.Items(index).SubItems(0).Text)
                listaZaUpdate.Add(New deklaracije.CeneProfila(idProf, -1, cena, rabatnaGrupa))
            Next index
            ' Shows the first selected row's price and selects its rebate group by matching lst_rg
            ' column 0 against hidden profile column 1.
            If (_tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI) Then
                ' Converting through CDbl rewrites the price text in the current culture's number
                ' format.
                txt_cena.Text = CStr(CDbl(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(3).Text))
                For Each itm As ListViewItem In lst_rg.Items

                    If itm.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then

                        itm.Selected = True
                        lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                        Exit For
                    End If
                Next itm
            End If

            If _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' With several rows the inputs are blanked, so each row keeps its own values
                ' unless the user enters them. Example: three rows, 120 typed, no group picked;
                ' all three get 120 and keep their own groups.
                If lst_profili.SelectedIndices.Count > 1 Then
                    txt_cena.Text = String.Empty
                    For Each itm As ListViewItem In lst_rg.SelectedItems
                        itm.Selected = False
                    Next itm
                Else
                    txt_cena.Text = CStr(CDbl(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(3).Text))
                    For Each itm As ListViewItem In lst_rg.Items

                        If itm.SubItems(0).Text = lst_profili.SelectedItems(0).SubItems(1).Text Then

                            itm.Selected = True
                            lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                            Exit For
                        End If
                    Next itm
                End If
            End If

            GroupBox1.Enabled = True
            txt_cena.Focus()
            ' Selecting the text lets a new price replace it as soon as the user types.
            txt_cena.SelectAll()


        End If
    End Sub


    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click
        ' All updates share one transaction, which is committed only when conn.Errors is empty.
        MainFrame.DefInstance.conn.BeginTrans()
        Dim cena As Double = 0
        Dim rabatnaGrupa As Integer = 0
        For Each deklaracije_CP As deklaracije.CeneProfila In listaZaUpdate

            ' An empty or non-numeric price keeps each row's existing price.
            If txt_cena.Text <> String.Empty And deklaracije.IsNumeric(txt_cena.Text) Then
                cena = CDbl(txt_cena.Text)
            Else
                cena = deklaracije_CP.Cena
            End If
            ' With no rebate group selected, each row keeps its own group.
            If lst_rg.SelectedItems.Count > 0 Then
                rabatnaGrupa = CInt(lst_rg.SelectedItems(0).SubItems(0).Text)
            Else
                rabatnaGrupa = deklaracije_CP.RabatnaGrupa
            End If

            ' The invariant culture writes a decimal point, so 12.5 becomes "12.5" even where a
            ' comma is the decimal separator.
            strSQL = "UPDATE OJ_PROF SET CENA = " & cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL & ", RABATNA_GRUPA = " & rabatnaGrupa
            strSQL = strSQL & " WHERE ID_OJ_PROF = " & deklaracije_CP.ID_gl_prof
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
        Next
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()
            ' listaZaUpdate is still filled here, so PopuniListu leaves the selection to the code
            ' below.
            PopuniListu()
        End If
        ' Stays disabled until the selection handler runs again.
        GroupBox1.Enabled = False
        ' Moves on to the next row and loads it, wrapping after the last; with 5 rows, index 4
        ' goes to 0.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
            lst_profili.Items(seqIndex).Selected = False
            If seqIndex = lst_profili.Items.Count - 1 Then
                seqIndex = 0
            Else
                seqIndex += 1
            End If
            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New EventArgs())
        ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then

            ' Reselects the same rows so another price can be applied to them.
            For Each deklaracije_CP As deklaracije.CeneProfila In listaZaUpdate
                For Each itm As ListViewItem In lst_profili.Items
                    If deklaracije_CP.ID_gl_prof = CInt(itm.SubItems(0).Text) Then
                        itm.Selected = True
                        Exit For
                    End If
                Next itm
            Next deklaracije_CP
            If lst_profili.SelectedIndices.Count > 0 Then
                lst_profili.EnsureVisible(lst_profili.SelectedIndices(0))
            End If
        End If
    End Sub

    Private Sub lst_rg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
        ' Acts only when exactly one group is selected.
        If lst_rg.SelectedItems.Count <> 1 Then Exit Sub
        Dim idRabatneGrupe As Integer = CInt(lst_rg.SelectedItems(0).SubItems(0).Text)
        ' Opens the dialog modally and passes this form as PozivnaForma; ShowDialog blocks until
        ' the dialog closes.
        Dim form As New RG_promena(idRabatneGrupe)
        form.PozivnaForma = Me
        form.ShowDialog()

    End Sub


End Class
