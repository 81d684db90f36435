' Edits the price and discount group of hardware parts stored in OKOVI_SIFRE, one colour of one
' hardware group at a time, and optionally limited to one profile group. On load the profile-group
' and hardware-group combos are filled first. Selecting a hardware group fills the colour combo,
' selecting a colour reloads the parts list (PopuniListu), and selecting parts fills listaZaUpdate
' and the price box. btn_unesi_Click writes every entry of listaZaUpdate in one transaction,
' reloads the list and moves the selection according to the entry mode. The combo selections are
' stored per form type in SkladisteOsobinaDijaloga so that they are restored next time. The
' form-level recordsets are reused by several methods, so each one is closed before another method
' opens it again.
Imports VB = Microsoft.VisualBasic
Friend Class cene_okova
    Inherits LocalizedForm
#Region "Deklaracije"

    ''' <summary>
    ''' In-memory copy of one OKOVI_SIFRE row, with its key columns, price and discount group, plus
    ''' a flag that records whether a compared row differed.
    ''' </summary>
    Public Class okovi_sifre_rekord
        Public id_grp_prof_ As Integer
        Public id_grp_ok_ As Integer
        Public id_pojed_del_ As Integer
        Public id_boje_ As Integer
        Public cena_ As Double
        Public rab_grupa_ As Integer
        Public modifikovan_ As Boolean

        Public Sub New(ByVal id_grp_prof As Integer, ByVal id_grp_ok As Integer, ByVal id_pojed_del As Integer, _
                      ByVal id_boje As Integer, ByVal cena As Double, ByVal rab_grupa As Integer)

            id_grp_prof_ = id_grp_prof
            id_grp_ok_ = id_grp_ok
            id_pojed_del_ = id_pojed_del
            id_boje_ = id_boje
            cena_ = cena
            rab_grupa_ = rab_grupa
            modifikovan_ = False
        End Sub

        ''' <summary>
        ''' Compares all six data fields with another record, using an exact Double comparison for
        ''' the price. On any difference it sets modifikovan_ to True; nothing here ever resets the
        ''' flag to False.
        ''' </summary>
        Public Sub IstiObjekat(ByVal o As okovi_sifre_rekord)
            If id_grp_prof_ = o.id_grp_prof_ And id_grp_ok_ = o.id_grp_ok_ And _
                 id_pojed_del_ = o.id_pojed_del_ And id_boje_ = o.id_boje_ And _
                 cena_ = o.cena_ And rab_grupa_ = o.rab_grupa_ Then
                Return
            Else
                modifikovan_ = True
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Entry mode: one selected row, several rows edited together, or stepping through rows one by
    ''' one with the keyboard.
    ''' </summary>
    Private Enum TIP_UNOSA
        TU_POJEDINACNI = 0
        TU_VISESTRUKI = 1
        TU_SEKVENCIJALNI = 2
    End Enum

#End Region

#Region "Var"

    Private strSQL As String
    Private unos As String
    Private counter As Integer
    ''' <summary>
    ''' Reset to 0 on load.
    ''' </summary>
    Private brojac_promena As Integer
    ''' <summary>
    ''' Profile group taken from the first OKOVI_SIFRE row; PopuniListu uses it to filter parts that
    ''' are not tied to a profile group.
    ''' </summary>
    Private grupa_profila As Integer
    ' promenljiva koja mi sluzi za stanje update-a
    Private updateStanje As Boolean
    ' promenljiva koja nosi id odabrane grupe okova
    Private id_grp_ok As Integer
    ' promenljiva koja nosi id odabrane grupe profila
    Private id_grp_prof As Integer
    ' promenljiva koja nosi id odabrane boje
    Private id_boje As Integer

    ''' <summary>
    ''' Shared command and recordsets: CeneSet, Cene2Set and grupeSet are each opened and closed
    ''' again inside a single method.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim CeneSet As New ADODB.RecordSet
    Dim Cene2Set As New ADODB.RecordSet
    Dim grupeSet As New ADODB.RecordSet
    Dim GridSet As New ADODB.RecordSet

    ''' <summary>
    ''' Filled on load from OKOVI_SIFRE rows that are not tied to a profile group; the other two
    ''' lists start empty.
    ''' </summary>
    Dim stariDelovi As ArrayList
    Dim noviDelovi As ArrayList
    Dim promenjeniDelovi As ArrayList

    ''' <summary>
    ''' Index of the current row of lst_profili in sequential mode. Each move wraps around at both
    ''' ends of the list.
    ''' </summary>
    Dim seqIndex As Integer
    ''' <summary>
    ''' CeneProfila entries (part ID, colour, price, discount group) built from the current
    ''' selection; btn_unesi_Click writes exactly these rows.
    ''' </summary>
    Dim listaZaUpdate As New ArrayList

    ''' <summary>
    ''' When False, the Load handler returns at once: no combos are filled and the form is not added
    ''' to VB7Forms.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' True only until the first hardware-group selection. It lets popuniComboBoje restore the
    ''' stored colour once; later group changes select the first colour instead.
    ''' </summary>
    Private prvaInicijalizacijaKomboa As Boolean = True

    ''' <summary>
    ''' The Load handler switches the mode to sequential after the combos have fired their handlers,
    ''' so during that first fill the mode is still multiple.
    ''' </summary>
    Private _tip_unosa As TIP_UNOSA = TIP_UNOSA.TU_VISESTRUKI


#End Region

#Region "Konstruktori"

    ''' <summary>
    ''' Chooses whether Load does its full setup.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' Pre-sets the hardware group. PopuniComboGrpOk uses it when no stored selection exists, or
    ''' keeps the first item if the ID is not in the combo.
    ''' </summary>
    Public Sub New(ByVal id_grp_ok As Integer)
        Me.id_grp_ok = id_grp_ok
        InitializeComponent()
    End Sub

#End Region

#Region "Procedure"

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click

        ' Removes the form from the shared form list before closing, matching the Add done in
        ' Load.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows the profile-group combo only when parts tied to a profile group are edited, then
    ''' reloads the parts list for the new filter.
    ''' </summary>
    Private Sub chk_vezani_za_grp_prof_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_vezani_za_grp_prof.CheckStateChanged
        If chk_vezani_za_grp_prof.CheckState = System.Windows.Forms.CheckState.Checked Then
            cmb_grp_prof.Visible = True
            lbl_grp_prof.Visible = True
        Else
            cmb_grp_prof.Visible = False
            lbl_grp_prof.Visible = False
        End If

        ' During Load the check state is set before the combos are filled, so this guard skips the
        ' reload while either combo is still empty.
        If cmb_grp_ok.Items.Count <> 0 And cmbBoja.Items.Count <> 0 Then
            cmbBoja_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' u slucaju da se ista ne selektuje, obradjivacka rutina ne treba da se izvrsi
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' Stores the choice so PopuniComboGrpProf can restore it when the form is opened again.
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_grp_prof", CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)

        ' Reloads the parts list only once both the hardware-group and colour combos have items,
        ' because PopuniListu reads all three selections.
        If cmb_grp_ok.Items.Count <> 0 And cmbBoja.Items.Count <> 0 Then
            cmbBoja_SelectedIndexChanged(Nothing, Nothing)
        End If
        Me.XFindBox1.Reevaluate()
    End Sub

    Private Sub cmbBoja_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBoja.SelectedIndexChanged
        ' u slucaju da se ista ne selektuje, obradjivacka rutina ne treba da se izvrsi
        If cmbBoja.SelectedIndex < 0 Then Exit Sub

        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_boje", CType(cmbBoja.SelectedItem, UredjeniPar).Drugi)

        ' A new colour means a new parts list, so any pending entries from the old list are
        ' dropped.
        listaZaUpdate = New ArrayList
        Call PopuniListu()
        ' In sequential mode the first part is selected at once, so the user can start typing a
        ' price.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI And lst_profili.Items.Count > 0 Then
            lst_profili.Items(0).Selected = True
            seqIndex = 0
            Call lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
        End If
        Me.XFindBox1.Reevaluate()
    End Sub

    Private Sub cmb_grp_ok_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_ok.SelectedIndexChanged
        ' u slucaju da se ista ne selektuje, obradjivacka rutina ne treba da se izvrsi
        If cmb_grp_ok.SelectedIndex < 0 Then Exit Sub

        ' Selecting a hardware group fills the colour combo. Selecting a colour there raises
        ' cmbBoja_SelectedIndexChanged, which reloads the parts list.
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType, "id_grp_ok", CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi)
        Call popuniComboBoje(prvaInicijalizacijaKomboa)
        prvaInicijalizacijaKomboa = False

    End Sub

    ''' <summary>
    ''' Lists only the colours linked to the selected hardware group in GRP_OK_BOJE. It then chooses
    ''' a colour and sets SelectedIndex, which raises the colour handler.
    ''' </summary>
    Private Sub popuniComboBoje(ByVal prvaInicijalizacijaKomboa As Boolean)
        Dim pom As Integer
        ' Holds the ID of the first colour read, used as the default choice; it stays -1 if the
        ' query returns no rows.
        pom = -1
        cmbBoja.Items.Clear()

        Me.strSQL = "SELECT GRP_OK_BOJE.ID_BOJE, BOJE.IME_BOJE "
        Me.strSQL = Me.strSQL & "FROM BOJE INNER JOIN GRP_OK_BOJE ON BOJE.ID_BOJE "
        Me.strSQL = Me.strSQL & "= GRP_OK_BOJE.ID_BOJE"
        Me.strSQL = Me.strSQL & " WHERE GRP_OK_BOJE.ID_GRP_OK= " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi

        Cene2Set.Open(strSQL, MainFrame.DefInstance.conn)
        With Cene2Set
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.unos = CType(.Fields("IME_BOJE").Value, Object).ToString

                    cmbBoja.Items.Add(New UredjeniPar(Me.unos, Integer.Parse(.Fields("id_boje").Value)))
                    If pom = -1 Then
                        pom = .Fields("ID_BOJE").Value
                    End If
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        Cene2Set.Close()
        ' ako nema nista u komboboxu, nema potrebe nista raditi...
        If cmbBoja.Items.Count = 0 Then Exit Sub

        Dim vr As Object
        
        vr = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "id_boje")

        ' On the first fill the stored colour wins. On later fills, or when nothing is stored, the
        ' first listed colour is used; for example, with colours 7 and 12 listed, ID 7 is chosen.
        If vr IsNot Nothing And prvaInicijalizacijaKomboa Then
            id_boje = CType(vr, Integer)
        Else
            id_boje = pom
        End If

        Dim i As Integer
        Dim nasao As Boolean = False
        ' If id_boje matches no item, the first colour is selected.
        For i = 0 To Me.cmbBoja.Items.Count - 1
            If CType(cmbBoja.Items(i), UredjeniPar).Drugi = id_boje Then
                cmbBoja.SelectedIndex = i
                nasao = True
                Exit For
            End If
        Next
        If Not nasao Then cmbBoja.SelectedIndex = 0
    End Sub

    Private Sub cene_okova_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Puts the cursor in the price box each time the form is activated, so prices can be typed
        ' straight away.
        txt_cena.Focus()
    End Sub
    Private Sub cene_okova_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        ' Further steps apply only when the form is meant to load its data.
        ApplyLocalization(0)

        txt_cena.Mandatory = True

        MainFrame.VB7Forms.Forms.Add(Me)

        brojac_promena = 0

        ' The checkbox starts checked, so on first load the list shows parts tied to the selected
        ' profile group.
        Me.chk_vezani_za_grp_prof.CheckState = CheckState.Checked
        ' Order matters: profile groups must be filled before hardware groups, because the
        ' hardware-group selection leads to PopuniListu, which reads cmb_grp_prof.
        Me.PopuniComboGrpProf()
        Me.PopuniComboGrpOk()

        ' Fills the discount-group list without reloading the parts list.
        Call Me.popuniFlex(True)

        stariDelovi = New ArrayList
        noviDelovi = New ArrayList
        promenjeniDelovi = New ArrayList

        ' This local variable, not the field of the same name, gets the profile group from the
        ' first row returned, and it is used only in the query below.
        Dim grupa_profila As Integer
        strSQL = "SELECT ID_GRP_PROF FROM OKOVI_SIFRE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                grupa_profila = Integer.Parse(.Fields("id_grp_prof").Value)
            End If
        End With
        grupeSet.Close()

        ' Snapshot of prices and discount groups of parts not tied to a profile group, ordered by
        ' part code, kept in stariDelovi.
        strSQL = "SELECT OKOVI_SIFRE.ID_GRP_PROF, OKOVI_SIFRE.ID_GRP_OK, OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.ID_BOJE, "
        strSQL = strSQL & "OKOVI_SIFRE.CENA, OKOVI_SIFRE.RABATNA_GRUPA "
        strSQL = strSQL & "FROM POJED_DEL INNER JOIN OKOVI_SIFRE ON "
        strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK "
        strSQL = strSQL & "AND POJED_DEL.ID_POJED_DEL = "
        strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL) WHERE "
        strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 0 AND "
        strSQL = strSQL & " OKOVI_SIFRE.ID_GRP_PROF = " & grupa_profila
        strSQL = strSQL & " ORDER BY OKOVI_SIFRE.SIFRA_DELA"

        Me.CeneSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    stariDelovi.Add(New okovi_sifre_rekord(Integer.Parse(.Fields("id_grp_prof").Value), _
                    Integer.Parse(.Fields("id_grp_ok").Value), Integer.Parse(.Fields("id_pojed_del").Value), _
                    Integer.Parse(.Fields("id_boje").Value), Double.Parse(.Fields("cena").Value), _
                    Integer.Parse(.Fields("rabatna_grupa").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        CeneSet.Close()

        ' The form always opens in sequential mode: single selection, and the list cannot be
        ' clicked, so rows are changed with the arrow keys or by saving.
        _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI
        Me.lst_profili.MultiSelect = False
        Me.lst_profili.Enabled = False

        ' If a row is already selected, only that row is kept selected and its price is shown.
        If lst_profili.SelectedIndices.Count > 0 Then
            seqIndex = lst_profili.SelectedIndices(0)

            For Each lvItem As ListViewItem In lst_profili.Items
                lvItem.Selected = False
            Next

            lst_profili.Items(seqIndex).Selected = True
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
        End If

        ' Binds the find box to the parts list.
        Me.XFindBox1.BoundGridControl = Me.lst_profili

        Call PrevediSpecificnePoruke(_tip_unosa)

    End Sub

    ''' <summary>
    ''' Chooses the texts for the frame and two labels: one set for multiple entry, the other for
    ''' every other mode.
    ''' </summary>
    Private Sub PrevediSpecificnePoruke(ByVal tipUnosa As TIP_UNOSA)

        If tipUnosa = TIP_UNOSA.TU_VISESTRUKI Then
            Frame2.Text = prevedi(1218)
            Label1.Text = prevedi(1219)
            label3.Text = prevedi(1220)
        Else
            Frame2.Text = prevedi(1221)
            Label1.Text = prevedi(1222)
            label3.Text = prevedi(1223)
        End If

    End Sub

    ''' <summary>
    ''' Reloads the discount-group list. When init is False it also reloads the parts list and
    ''' restores the selection for the current mode. The Public access allows another form to call
    ''' it after a discount group changes.
    ''' </summary>
    Public Sub popuniFlex(ByVal init As Boolean)

        Dim pomRGIndex As Integer = 0

        ' bez ovoga, kad apdejtujem (onog momenta kad se promeni vrednost u glavnoj tabeli) tad, zapravo
        ' u funkciji PopuniListu, posto se gubi selekcija, polako, da se ne bi selekcija izgubila i na rabatnoj
        ' grupi i izmenila prilikom selektovanja nove glavnog materijala, memorisace se index trenutno selektovanog reda
        ' rabatne grupe, ili ukoliko ne postoji selektovani red, pretpostavice se da se zeli selektovati 0ti index...
        If lst_rg.SelectedIndices.Count > 0 Then
            pomRGIndex = lst_rg.SelectedIndices(0)
        End If

        Dim flex_red As System.Windows.Forms.ListViewItem

        Me.lst_rg.Items.Clear()

        Me.strSQL = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"
        Me.grupeSet.Open(Me.strSQL, MainFrame.DefInstance.conn)
        Me.counter = 1
        With grupeSet
            If Not .BOF And Not .EOF Then


                .MoveFirst()
                Do

                    ' Seven slots are allocated but only five are filled; column 0 holds the group
                    ' ID and is hidden by width 0 in lst_rg_SizeChanged.
                    Dim row(6) As String

                    row(0) = CType(.Fields("ID_GRUPE").Value, Object).ToString
                    row(1) = CType(.Fields("NAZIV").Value, Object).ToString
                    ' Fractions are shown as percentages; for example, a stored PROCENAT of 0.15
                    ' is shown as 15.
                    row(2) = (CType(.Fields("PROCENAT").Value * 100, Object)).ToString
                    row(3) = (CType(.Fields("DODATAK").Value * 100, Object)).ToString
                    row(4) = (CType(.Fields("OTPAD").Value * 100, Object)).ToString

                    flex_red = New System.Windows.Forms.ListViewItem(row)
                    Me.lst_rg.Items.Add(flex_red)

                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        grupeSet.Close()

        If lst_rg.Items.Count > 0 Then
            ' Reselects the row that was selected before the reload, or the first row if none was.
            lst_rg.Items(pomRGIndex).Selected = True
        End If


        If Not init Then
            Me.PopuniListu()

            If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
                ' The reloaded list may be shorter, so the index falls back to 0 instead of
                ' pointing past the end.
                If seqIndex >= Me.lst_profili.Items.Count Then seqIndex = 0
                If Me.lst_profili.Items.Count = 0 Then Exit Sub
                Me.lst_profili.Items(seqIndex).Selected = True
                lst_profili.EnsureVisible(seqIndex)

                lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
            ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
                ' Selects again every part that was pending an update, matched on the part ID in
                ' hidden column 0.
                For Each cp As CeneProfila In listaZaUpdate
                    For Each lItem As ListViewItem In lst_profili.Items
                        If cp.ID_gl_prof = CInt(lItem.SubItems(0).Text) Then
                            lItem.Selected = True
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

    ''' <summary>
    ''' Fills the profile-group combo and selects the stored group, or the first item when the
    ''' stored ID is missing or not listed. The selection raises cmb_grp_prof_SelectedIndexChanged.
    ''' </summary>
    Private Sub PopuniComboGrpProf()

        cmb_grp_prof.Items.Clear()

        Me.strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        Me.CeneSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.unos = CType(.Fields("IME_GRP_PROF").Value, Object).ToString
                    cmb_grp_prof.Items.Add(New UredjeniPar(Me.unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        CeneSet.Close()

        ' ako nema nista u komboboxu, nema potrebe nista raditi...
        If cmb_grp_prof.Items.Count = 0 Then Exit Sub

        Dim vr As Object
        vr = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "id_grp_prof")

        If vr IsNot Nothing Then
            id_grp_prof = CType(vr, Integer)
        Else
            ' -1 matches no item, so the loop below falls through to selecting the first item.
            id_grp_prof = -1
        End If

        ' selektovace se iste vr. koja je imala prilikom zatvaranja forme
        Dim i As Integer
        Dim nasao As Boolean = False
        For i = 0 To Me.cmb_grp_prof.Items.Count - 1
            If CType(Me.cmb_grp_prof.Items(i), UredjeniPar).Drugi = Me.id_grp_prof Then
                Me.cmb_grp_prof.SelectedIndex = i
                nasao = True
                Exit For
            End If
        Next

        If Not nasao Then
            Me.cmb_grp_prof.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Fills the hardware-group combo and selects the stored group, or the constructor-supplied
    ''' one, or the first item. Setting SelectedIndex starts the chain that fills colours and parts.
    ''' </summary>
    Public Sub PopuniComboGrpOk()

        cmb_grp_ok.Items.Clear()

        Me.strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"
        Me.CeneSet.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With CeneSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.unos = CType(.Fields("NAZIV_GRP_OK").Value, Object).ToString
                    cmb_grp_ok.Items.Add(New UredjeniPar(Me.unos, Integer.Parse(.Fields("id_grp_ok").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        CeneSet.Close()

        ' ako nema nista u komboboxu, nema potrebe nista raditi...
        If cmb_grp_ok.Items.Count = 0 Then Exit Sub

        Dim vr As Object
        vr = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "id_grp_ok")

        If vr IsNot Nothing Then
            id_grp_ok = CType(vr, Integer)
        End If

        ' selektovace se ista vr. koja je imala prilikom zatvaranja forme
        Dim i As Integer
        Dim nasao As Boolean = False
        For i = 0 To Me.cmb_grp_ok.Items.Count - 1
            If CType(Me.cmb_grp_ok.Items(i), UredjeniPar).Drugi = Me.id_grp_ok Then
                Me.cmb_grp_ok.SelectedIndex = i
                nasao = True
                Exit For
            End If
        Next

        If Not nasao Then
            Me.cmb_grp_ok.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lst_profili for the selected hardware group and colour, and shows the row count in
    ''' txt_total. The checkbox decides the filter: unchecked lists parts not tied to a profile
    ''' group, within the profile group of the first OKOVI_SIFRE row; checked lists tied parts of
    ''' the selected profile group.
    ''' </summary>
    Public Sub PopuniListu()

        Call lst_profili.Items.Clear()
        ' Stays -1 if OKOVI_SIFRE is empty, so the unchecked query then matches no rows.
        Me.grupa_profila = -1                      'dajem pocetnu vrednost za gp

        Dim red As System.Windows.Forms.ListViewItem

        Dim pom As Integer = 0

        strSQL = "SELECT ID_GRP_PROF FROM OKOVI_SIFRE"
        grupeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                grupa_profila = Integer.Parse(.Fields("id_grp_prof").Value)
            End If
        End With
        grupeSet.Close()

        If Me.chk_vezani_za_grp_prof.CheckState = CheckState.Unchecked Then
            strSQL = "SELECT OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.SIFRA_DELA, POJED_DEL.NAZIV_DELA, "
            strSQL = strSQL & "OKOVI_SIFRE.CENA, OKOVI_SIFRE.RABATNA_GRUPA, RABATNE_GRUPE.NAZIV "
            strSQL = strSQL & "FROM (POJED_DEL INNER JOIN OKOVI_SIFRE ON "
            strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK "
            strSQL = strSQL & "AND POJED_DEL.ID_POJED_DEL = "
            strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL)) INNER JOIN RABATNE_GRUPE ON RABATNE_GRUPE.ID_GRUPE = "
            strSQL = strSQL & "OKOVI_SIFRE.RABATNA_GRUPA WHERE "
            strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 0 AND "
            strSQL = strSQL & "OKOVI_SIFRE.ID_BOJE = " & CType(cmbBoja.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " AND OKOVI_SIFRE.ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " AND OKOVI_SIFRE.ID_GRP_PROF = " & grupa_profila
            strSQL = strSQL & " ORDER BY OKOVI_SIFRE.SIFRA_DELA"
        Else
            strSQL = "SELECT OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.SIFRA_DELA, POJED_DEL.NAZIV_DELA, "
            strSQL = strSQL & "OKOVI_SIFRE.CENA, OKOVI_SIFRE.RABATNA_GRUPA, RABATNE_GRUPE.NAZIV "
            strSQL = strSQL & "FROM (POJED_DEL INNER JOIN OKOVI_SIFRE ON "
            strSQL = strSQL & "( POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL "
            strSQL = strSQL & " AND POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK )) INNER JOIN RABATNE_GRUPE ON "
            strSQL = strSQL & "RABATNE_GRUPE.ID_GRUPE = OKOVI_SIFRE.RABATNA_GRUPA "
            strSQL = strSQL & "WHERE OKOVI_SIFRE.ID_GRP_PROF= " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " AND POJED_DEL.VEZAN_ZA_GRP_PROF = 1 AND POJED_DEL.ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " AND OKOVI_SIFRE.ID_BOJE = " & CType(cmbBoja.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " ORDER BY OKOVI_SIFRE.SIFRA_DELA"
        End If

        ' Both queries join RABATNE_GRUPE with an inner join, so a part whose discount group is
        ' missing from that table is not listed.
        Me.grupeSet.Open(Me.strSQL, MainFrame.DefInstance.conn)
        With grupeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Dim row(6) As String

                    ' Column layout relied on by the other methods: 0 part ID and 1 discount-group
                    ' ID (both hidden), 2 code, 3 name, 4 price, 5 discount-group name.
                    row(0) = CType(.Fields("ID_POJED_DEL").Value, Object).ToString
                    row(1) = CType(.Fields("RABATNA_GRUPA").Value, Object).ToString
                    row(2) = CType(.Fields("SIFRA_DELA").Value, Object).ToString
                    row(3) = CType(.Fields("NAZIV_DELA").Value, Object).ToString
                    row(4) = CType(.Fields("CENA").Value, Object).ToString
                    row(5) = CType(.Fields("NAZIV").Value, Object).ToString

                    red = New System.Windows.Forms.ListViewItem(row)
                    'stavi red u grid
                    Me.lst_profili.Items.Add(red)

                    .MoveNext()
                    pom += 1
                Loop Until .EOF
            End If
        End With
        ' Counts the rows actually added; for example, three returned rows show 3.
        txt_total.Text = pom.ToString

        grupeSet.Close()

    End Sub

    Private Sub lst_rg_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_rg.SizeChanged
        ' Splits the width, less a 20-pixel margin, evenly over the four visible columns; for
        ' example, a width of 420 gives 100 pixels each. The ID column stays at width 0.
        Dim sirina As Integer = CInt((lst_rg.Width - 20) / 4)
        ' Columns are created only once, on the first size change, and afterwards only resized.
        If lst_rg.Columns.Count = 0 Then
            lst_rg.Columns.Add(prevedi(616), 0, HorizontalAlignment.Right)
            lst_rg.Columns.Add(prevedi(244), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(prevedi(318), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(prevedi(618), 58, HorizontalAlignment.Right)
            lst_rg.Columns.Add(prevedi(617), 58, HorizontalAlignment.Right)
        End If

        lst_rg.Columns(1).Width = sirina
        lst_rg.Columns(2).Width = sirina
        lst_rg.Columns(3).Width = sirina
        lst_rg.Columns(4).Width = sirina
    End Sub
    Private Sub lst_profili_SizeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst_profili.SizeChanged
        ' Same split with a 25-pixel margin over the four visible columns; columns 0 and 1 carry
        ' the IDs and stay hidden.
        Dim sirina As Integer = CInt((lst_profili.Width - 25) / 4)
        If lst_profili.Columns.Count = 0 Then
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
            lst_profili.Columns.Add(prevedi(245), sirina, HorizontalAlignment.Left)
            lst_profili.Columns.Add(prevedi(244), sirina, HorizontalAlignment.Left)
            lst_profili.Columns.Add(prevedi(317), sirina, HorizontalAlignment.Right)
            lst_profili.Columns.Add(prevedi(1026), sirina, HorizontalAlignment.Left)
        End If

        lst_profili.Columns(2).Width = sirina
        lst_profili.Columns(3).Width = sirina
        lst_profili.Columns(4).Width = sirina
        lst_profili.Columns(5).Width = sirina


    End Sub

    ''' <summary>
    ''' Rebuilds listaZaUpdate from every selected row and shows the values to edit. When one row
    ''' drives the view, its price goes to txt_cena and its discount group is selected in lst_rg by
    ''' matching lst_rg column 0 against the row's column 1.
    ''' </summary>
    Private Sub lst_profili_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged

        If lst_profili.SelectedIndices.Count <= 0 Then Exit Sub
        listaZaUpdate = New ArrayList
        Dim c As Double = 0
        Dim rab As Integer = 0
        Dim id_pj_deo As Integer = 0

        For Each i As Integer In lst_profili.SelectedIndices
            ' The price text is converted back using the current culture, just as it was written
            ' by ToString in PopuniListu.
            c = CType(lst_profili.Items(i).SubItems(4).Text, Double)
            rab = CType(lst_profili.Items(i).SubItems(1).Text, Integer)
            id_pj_deo = CType(lst_profili.Items(i).SubItems(0).Text, Integer)
            listaZaUpdate.Add(New CeneProfila(id_pj_deo, CType(cmbBoja.SelectedItem, UredjeniPar).Drugi, c, rab))
        Next

        If _tip_unosa = TIP_UNOSA.TU_POJEDINACNI Or _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
            txt_cena.Text = CType(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(4).Text, Double)
            For Each it As ListViewItem In lst_rg.Items
                If it.SubItems(0).Text = Me.lst_profili.SelectedItems(0).SubItems(1).Text Then
                    it.Selected = True
                    Me.lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                    Exit For
                End If
            Next
        End If

        If _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
            ' With several rows selected the price box is cleared and no discount group stays
            ' selected. btn_unesi_Click then keeps each row's own price and group unless the user
            ' enters new ones.
            If Me.lst_profili.SelectedIndices.Count > 1 Then
                txt_cena.Text = String.Empty
                For Each lvItem As ListViewItem In Me.lst_rg.SelectedItems
                    lvItem.Selected = False
                Next
            Else
                txt_cena.Text = CType(lst_profili.Items(lst_profili.SelectedIndices(0)).SubItems(4).Text, Double)
                For Each it As ListViewItem In lst_rg.Items
                    If it.SubItems(0).Text = Me.lst_profili.SelectedItems(0).SubItems(1).Text Then
                        it.Selected = True
                        Me.lst_rg.EnsureVisible(lst_rg.SelectedIndices(0))
                        Exit For
                    End If
                Next
            End If
        End If

        ' Enables the edit group box; btn_unesi_Click disables it again after saving.
        Me.GroupBox1.Enabled = True

        txt_cena.Focus()
        txt_cena.SelectAll()

    End Sub

    ''' <summary>
    ''' Multiple mode: the list becomes clickable with multi-select, and listaZaUpdate grows with
    ''' each selected row.
    ''' </summary>
    Private Sub rd_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_2.CheckedChanged
        Dim rdBtn As RadioButton = CType(sender, RadioButton)
        If rdBtn.Checked Then
            _tip_unosa = TIP_UNOSA.TU_VISESTRUKI
            Me.lst_profili.MultiSelect = True
            Me.lst_profili.Enabled = True

            Me.PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    ''' <summary>
    ''' Sequential mode: keeps the first selected row, or selects row 0, and locks the list so rows
    ''' change only by saving or with the arrow keys.
    ''' </summary>
    Private Sub rd_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rd_3.CheckedChanged
        Dim rdBtn As RadioButton = CType(sender, RadioButton)
        If rdBtn.Checked Then
            _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI

            Me.lst_profili.MultiSelect = False
            Me.lst_profili.Enabled = False

            If lst_profili.SelectedIndices.Count > 0 Then
                seqIndex = lst_profili.SelectedIndices(0)

                For Each lvItem As ListViewItem In lst_profili.Items
                    lvItem.Selected = False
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

            Me.PrevediSpecificnePoruke(_tip_unosa)
        End If
    End Sub

    ''' <summary>
    ''' Writes the new price and discount group to every row in listaZaUpdate inside one
    ''' transaction, then reloads the list and moves the selection. An empty or non-numeric price
    ''' keeps each row's old price, and with no discount group selected each row keeps its own
    ''' group.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click, XButton_unesi2.Click

        MainFrame.DefInstance.conn.BeginTrans()

        Dim nova_cena As Double = 0

        Dim noviIndexRGrupe As Integer = 0
        For Each o As CeneProfila In listaZaUpdate

            If txt_cena.Text <> String.Empty And IsNumeric(txt_cena.Text) Then
                nova_cena = CType(txt_cena.Text, Double)
            Else
                nova_cena = o.Cena
            End If

            If lst_rg.SelectedItems.Count > 0 Then
                noviIndexRGrupe = CType(lst_rg.SelectedItems(0).SubItems(0).Text, Integer)
            Else
                noviIndexRGrupe = o.RabatnaGrupa
            End If
            strSQL = "UPDATE OKOVI_SIFRE SET RABATNA_GRUPA = " & noviIndexRGrupe
            ' Formatted with the invariant culture so the SQL always gets a dot as the decimal
            ' separator; for example, 12,5 typed under a comma culture becomes 12.5.
            strSQL = strSQL & ", CENA = " & nova_cena.ToString(System.Globalization.CultureInfo.InvariantCulture)
            strSQL = strSQL & " WHERE ID_GRP_OK = " & CType(cmb_grp_ok.SelectedItem, UredjeniPar).Drugi
            strSQL = strSQL & " AND ID_POJED_DEL = " & o.ID_gl_prof
            strSQL = strSQL & " AND ID_BOJE = " & o.ID_boje

            ' Without the profile-group condition, the update hits the part in that colour for
            ' every profile group.
            If chk_vezani_za_grp_prof.CheckState = CheckState.Checked Then
                strSQL = strSQL & " AND ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            End If

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = Me.strSQL
            komandaCom.Execute()

        Next

        ' Commits only when the connection reports no errors; the reload after commit shows the
        ' saved values.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()
            PopuniListu()
        End If

        Me.GroupBox1.Enabled = False

        ' PopuniListu cleared the selection, so the next row is picked from seqIndex. With 5 rows
        ' and seqIndex 4, the next index wraps to 0.
        If _tip_unosa = TIP_UNOSA.TU_SEKVENCIJALNI Then
            If lst_profili.Items.Count = 0 Then Exit Sub

            lst_profili.Items(seqIndex).Selected = False

            If seqIndex = (lst_profili.Items.Count - 1) Then
                seqIndex = 0
            Else
                seqIndex += 1
            End If

            lst_profili.Items(seqIndex).Selected = True
            lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())
        ElseIf _tip_unosa = TIP_UNOSA.TU_VISESTRUKI Then
            ' Multiple mode reselects the rows just saved, matched on part ID and the current
            ' colour.
            For Each cp As CeneProfila In listaZaUpdate
                For Each lItem As ListViewItem In lst_profili.Items
                    If cp.ID_gl_prof = CInt(lItem.SubItems(0).Text) And cp.ID_boje = CType(cmbBoja.SelectedItem, UredjeniPar).Drugi Then
                        lItem.Selected = True
                        Exit For
                    End If
                Next
            Next
            If lst_profili.SelectedIndices.Count > 0 Then
                lst_profili.EnsureVisible(Me.lst_profili.SelectedIndices(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the discount-group editor only for exactly one selected group and passes this form as
    ''' the caller.
    ''' </summary>
    Private Sub lst_rg_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_rg.DoubleClick
        ' ako nema selektovanog reda, odbacivanje...
        If lst_rg.SelectedItems.Count <> 1 Then Exit Sub

        Dim rab_id As Integer = CType(lst_rg.SelectedItems(0).SubItems(0).Text, Integer)

        Dim rgForma As New RG_promena(rab_id)
        rgForma.PozivnaForma = Me
        rgForma.Show()

    End Sub

    ''' <summary>
    ''' Enter saves the current entry, which in sequential mode also moves to the next row. Up and
    ''' Down move one row in single and sequential modes and wrap at the ends; for example, Up at
    ''' row 0 of 3 goes to row 2.
    ''' </summary>
    Private Sub cene_profila_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cena.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call btn_unesi_Click(Me, New System.EventArgs)
            e.Handled = True
        End If

        ' Keeps seqIndex valid if the list shrank after a reload.
        If seqIndex >= Me.lst_profili.Items.Count Then seqIndex = 0
        If e.KeyCode = Keys.Down And Me.lst_profili.Items.Count > 0 And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            Me.lst_profili.Items(seqIndex).Selected = False

            If seqIndex = (Me.lst_profili.Items.Count - 1) Then
                seqIndex = 0
            Else
                seqIndex += 1
            End If

            Me.lst_profili.Items(seqIndex).Selected = True
            Me.lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())

            ' Marks the key as handled so the text box does not also process the arrow.
            e.Handled = True
        End If
        If e.KeyCode = Keys.Up And Me.lst_profili.Items.Count > 0 And _tip_unosa <> TIP_UNOSA.TU_VISESTRUKI Then
            Me.lst_profili.Items(seqIndex).Selected = False

            If seqIndex = 0 Then
                seqIndex = Me.lst_profili.Items.Count - 1
            Else
                seqIndex -= 1
            End If

            Me.lst_profili.Items(seqIndex).Selected = True
            Me.lst_profili.EnsureVisible(seqIndex)
            lst_profili_SelectedIndexChanged(lst_profili, New System.EventArgs())

            e.Handled = True
        End If

    End Sub
#End Region

End Class
