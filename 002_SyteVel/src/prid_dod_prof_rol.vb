' Links elements of four categories to one main profile (id_gl_prof), storing each link and its
' formula as a PRID_DOD_EL row keyed by profile, element, category code and VISESTRUKI index. The
' category combo sets tip_elementa, then refills the left list of available elements from group
' id_grp_prof and the grid of existing links. Picking a left-list item prepares an insert; picking
' a grid row loads its formula so btnDesno can replace it or btnLevo can delete it. The selection
' handlers leave id_dod_el, tip_elementa and visestrukiIndex in fields that the buttons later
' read. Every query shares strSQL and DodProfSet, and id_gl_prof and id_grp_prof must be set
' before the form loads, because Load and the first fill it triggers read them.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class prid_dod_prof_rol
    Inherits LocalizedForm
    ''' <summary>
    ''' Scratch buffer rebuilt for each query; no method relies on its earlier content.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' Display text built for each row of the available-elements list.
    ''' </summary>
    Dim unos As String
    ''' <summary>
    ''' Runs the DELETE and INSERT statements on the main frame's connection.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' One recordset shared by every query in the form, so each method closes it before another
    ''' query can open it.
    ''' </summary>
    Dim DodProfSet As New ADODB.RecordSet

    ''' <summary>
    ''' VISESTRUKI value of the selected grid row; 0 means no stored link is selected, and btnDesno
    ''' treats any nonzero value as an edit of that row.
    ''' </summary>
    Public visestrukiIndex As Integer
    ''' <summary>
    ''' Element id taken from the left list item or from hidden grid column 3.
    ''' </summary>
    Public id_dod_el As Integer
    Public id_grp_prof As Integer
    ''' <summary>
    ''' Main profile that every link read or written here belongs to.
    ''' </summary>
    Public id_gl_prof As Integer
    ''' <summary>
    ''' Set in Load as "name - code" of the main profile and appended to the lock-file messages.
    ''' </summary>
    Public naziv_roletne As String

    ''' <summary>
    ''' Category code 0, 2, 4 or 6 from the combo or the grid row; it picks the source table and is
    ''' stored as TIP_DOD_EL.
    ''' </summary>
    Private tip_elementa As Integer

    ''' <summary>
    ''' Mirrors chk_svi; when true the grid shows links of all four categories at once.
    ''' </summary>
    Private svi_zajedno As Boolean
    ''' <summary>
    ''' For category 6 only: each entry pairs (unit symbol, unit id) with an element id, filled by
    ''' PopuniLevuListu and searched by PodesiLabelJedMere.
    ''' </summary>
    Private _jediniceMereDodProf As New List(Of UredjeniPar)

    Private tipVirtProfila As Integer
    ''' <summary>
    ''' Load does nothing while this is false.
    ''' </summary>
    Private loadForm As Boolean = True

    Private Sub btnDesno_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDesno.Click
        Dim noviVisestrukiIndex As Integer = 9

        ' An empty formula or one rejected by ProveraFormule shows a message and writes nothing.
        If txtFormula.Text = "" Or (Not ProveraFormule(txtFormula.Text)) Then
            MsgBox(Prevedi(590))
            Exit Sub
        End If

        ' A nonzero index means a grid row is being edited, so its old row is deleted first and
        ' the insert below replaces it under a new index.
        If visestrukiIndex Then
            strSQL = "DELETE * FROM PRID_DOD_EL "
            strSQL = strSQL & "WHERE ( ID_DOD_EL = " & id_dod_el
            strSQL = strSQL & "AND ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
            strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa & ")"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()
        End If

        ' The highest index is taken across all links of this profile, not just this element, so
        ' the new index is unique for the profile.
        strSQL = "SELECT VISESTRUKI FROM PRID_DOD_EL WHERE ID_GL_PROF = " & id_gl_prof
        strSQL = strSQL & " ORDER BY VISESTRUKI DESC"

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If (Not .BOF) And (Not .EOF) Then
                ' Because of the descending order the first row holds the highest index.
                .MoveFirst()
                ' The new index is one above the highest, but never below 10. A highest value of
                ' 14 gives 15, and 3 gives 10. With no rows at all the variable stays 9, so 10 is
                ' stored.
                If Integer.Parse(.Fields("Visestruki").Value) < 10 Then
                    noviVisestrukiIndex = 9
                Else
                    noviVisestrukiIndex = Integer.Parse(.Fields("Visestruki").Value)
                End If
            End If
        End With
        
        DodProfSet.Close()
        ' The INSERT gives no column names, so the values follow the table's column order:
        ' profile, element, category, index, formula.
        strSQL = "INSERT INTO PRID_DOD_EL VALUES (" & id_gl_prof
        strSQL = strSQL & ", " & id_dod_el
        strSQL = strSQL & ", " & tip_elementa
        strSQL = strSQL & ", " & noviVisestrukiIndex + 1
        ' Single quotes are doubled so the formula stays one SQL string literal.
        strSQL = strSQL & ", '" & Replace(txtFormula.Text, "'", "''") & "')"
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        popuniGrid()

        ' After saving nothing is selected, and visestrukiIndex 0 makes the next save a plain
        ' insert.
        btnDesno.Enabled = False
        btnLevo.Enabled = False
        txtFormula.Text = "0"
        visestrukiIndex = 0
        NapraviLockFajl(0, Prevedi(595) & " " & naziv_roletne)
    End Sub

    Private Sub btnLevo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLevo.Click

        ' Removes the grid-selected link, matched by all four key parts; the button is only
        ' enabled by a grid selection.
        strSQL = "DELETE FROM PRID_DOD_EL WHERE ( ID_GL_PROF = " & id_gl_prof
        strSQL = strSQL & "AND ID_DOD_EL = " & id_dod_el
        strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
        strSQL = strSQL & " AND TIP_DOD_EL =" & tip_elementa & " )"

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        popuniGrid()
        btnDesno.Enabled = False
        btnLevo.Enabled = False
        txtFormula.Text = "0"
        NapraviLockFajl(2, Prevedi(593) & " " & naziv_roletne)
        ' The unit label is cleared because the removed row is no longer selected.
        Label_jed_mere.Text = String.Empty

    End Sub

    Private Sub btnZavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZavrsi.Click
        ' Undoes the registration Load made in the main frame's form collection before closing.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()


    End Sub

    Private Sub prid_dod_prof_rol_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)

        ' Column order matters: columns 3, 4 and 5 have width 0 and hide ID_DOD_EL, VISESTRUKI and
        ' TIP_DOD_EL, which the grid selection handler reads by those indexes.
        lst_dod_prof.Columns.Add(Prevedi(245), 100, HorizontalAlignment.Left) 'sifra
        lst_dod_prof.Columns.Add(Prevedi(244), 110, HorizontalAlignment.Left) 'naziv
        lst_dod_prof.Columns.Add(Prevedi(522), 60, HorizontalAlignment.Left) 'formula
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right) 'sifra elementa
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)
        lst_dod_prof.Columns.Add(String.Empty, 0, HorizontalAlignment.Right)

        svi_zajedno = False
        chk_svi.Checked = False
        cmb_namena.Items.Clear()
        ' Each item's second value is the category code stored as TIP_DOD_EL and used by the
        ' Select Case in popuniGrid.
        cmb_namena.Items.Add(New UredjeniPar((Prevedi(223)), 0))
        cmb_namena.Items.Add(New UredjeniPar((Prevedi(332)), 2))
        cmb_namena.Items.Add(New UredjeniPar((Prevedi(221)), 4))
        cmb_namena.Items.Add(New UredjeniPar((Prevedi(980)), 6))
        ' Moving from the cleared index -1 to 0 raises cmb_namena_SelectedIndexChanged, which
        ' fills both lists for category 0.
        cmb_namena.SelectedIndex = 0

        visestrukiIndex = 0
        ' Loads the main profile's name and code only for the messages written after save and
        ' delete.
        strSQL = "SELECT IME_GL_PROF, SIFRA_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If (Not .BOF) And (Not .EOF) Then
                .MoveFirst()
                naziv_roletne = .Fields("IME_GL_PROF").Value.ToString() & " - " & .Fields("SIFRA_GL_PROF").Value.ToString()
            End If
        End With
        DodProfSet.Close()

        ' PopuniLevuListu calls Reevaluate on this box after each refill of the bound list.
        Me.XFindBox1.BoundGridControl = lstDostupni
    End Sub

    Private Sub popuniGrid()
        lst_dod_prof.Items.Clear()

        If svi_zajedno Then

            ' Each SELECT joins PRID_DOD_EL to its category's table and aliases the columns to
            ' NAZIV and SIFRA, so one loop reads every category; OJ_PROF and SIS_GUMA have no
            ' code, so SIFRA is ''.
            strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "GL_PROF INNER JOIN PRID_DOD_EL ON GL_PROF.ID_GL_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 0 "

            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT OJ_PROF.NAZIV_OJ as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "OJ_PROF INNER JOIN PRID_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 2 "

            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "SIS_GUMA INNER JOIN PRID_DOD_EL ON SIS_GUMA.ID_GUME = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            strSQL = strSQL & " AND TIP_DOD_EL = 4 "

            strSQL = strSQL & " UNION "
            strSQL = strSQL & "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
            strSQL = strSQL & "DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
            strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
            ' Category 6 links with an index of 3 or less are left out; rows saved here start at
            ' 10, so they always pass.
            strSQL = strSQL & " AND VISESTRUKI > 3 "
            strSQL = strSQL & " AND TIP_DOD_EL = 6 "

        Else
            ' With the checkbox off only the current category's query is built.
            Select Case tip_elementa
                Case 0
                    strSQL = "SELECT GL_PROF.IME_GL_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, GL_PROF.SIFRA_GL_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "GL_PROF INNER JOIN PRID_DOD_EL ON GL_PROF.ID_GL_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 0 "

                Case 2
                    strSQL = "SELECT OJ_PROF.NAZIV_OJ as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "OJ_PROF INNER JOIN PRID_DOD_EL ON OJ_PROF.ID_OJ_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 2 "

                Case 4
                    strSQL = "SELECT SIS_GUMA.NAZIV_GUME as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, '' as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "SIS_GUMA INNER JOIN PRID_DOD_EL ON SIS_GUMA.ID_GUME = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND TIP_DOD_EL = 4 "

                Case 6
                    strSQL = "SELECT DOD_PROF.NAZIV_DOD_PROF as NAZIV, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.ID_DOD_EL, DOD_PROF.SIFRA_DOD_PROF as SIFRA, PRID_DOD_EL.FORMULA, PRID_DOD_EL.TIP_DOD_EL FROM "
                    strSQL = strSQL & "DOD_PROF INNER JOIN PRID_DOD_EL ON DOD_PROF.ID_DOD_PROF = "
                    strSQL = strSQL & "PRID_DOD_EL.ID_DOD_EL WHERE PRID_DOD_EL.ID_GL_PROF = " & id_gl_prof
                    strSQL = strSQL & " AND VISESTRUKI > 3 "
                    strSQL = strSQL & " AND TIP_DOD_EL = 6 "
            End Select

        End If

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            ' The guard ensures the Do loop body, which runs before its first EOF test, always has
            ' a current row.
            If (Not .BOF) And (Not .EOF) Then
                .MoveFirst()

                Dim elements() As String

                Do
                    ReDim elements(6)
                    elements(0) = .Fields("SIFRA").Value.ToString()
                    elements(1) = .Fields("NAZIV").Value.ToString()
                    elements(2) = .Fields("FORMULA").Value.ToString()
                    ' The ids are stored as text in the hidden columns and parsed back by
                    ' lst_dod_prof_SelectedIndexChanged.
                    elements(3) = Integer.Parse(.Fields("ID_DOD_EL").Value)
                    elements(4) = Integer.Parse(.Fields("VISESTRUKI").Value)
                    elements(5) = Integer.Parse(.Fields("TIP_DOD_EL").Value)
                    Dim item As New ListViewItem(elements)
                    lst_dod_prof.Items.Add(item)

                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        DodProfSet.Close()
    End Sub

    Private Sub PopuniLevuListu()
        ' Lists the elements of group id_grp_prof that can be linked for the current category.
        lstDostupni.Items.Clear()

        Dim OjProfID As Integer = -1
        If tip_elementa = 0 Then
            strSQL = "SELECT ID_GL_PROF as ID, IME_GL_PROF as NAZIV, SIFRA_GL_PROF as SIFRA "
            strSQL = strSQL & "FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof
            ' Category 0 leaves out main profiles whose type is one of the three looked up by
            ' VratiTipProfilaLong.
            strSQL = strSQL & " AND ID_TIP_PROF NOT IN ( 2147483647 "
            strSQL = strSQL & " , " & VratiTipProfilaLong("V_KUTIJA")
            strSQL = strSQL & " , " & VratiTipProfilaLong("V_PODELA")
            strSQL = strSQL & " , " & VratiTipProfilaLong("V_OKLAGIJA")
            strSQL = strSQL & ")"
        ElseIf tip_elementa = 2 Then
            ' Category 2 finds the group's lowest ID_OJ_PROF and leaves it out of the list, so
            ' with ids 7, 8 and 9 only 8 and 9 appear; with no rows OjProfID stays -1.
            strSQL = String.Format("SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = {0} ORDER BY ID_OJ_PROF ASC", id_grp_prof)
            DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)
            With DodProfSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    OjProfID = Integer.Parse(.Fields("id_oj_prof").Value)
                End If
            End With
            DodProfSet.Close()
            strSQL = "SELECT ID_OJ_PROF as ID, NAZIV_OJ as NAZIV "
            strSQL = strSQL & "FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof
            strSQL = strSQL & " AND ID_OJ_PROF <> " & OjProfID

        ElseIf tip_elementa = 4 Then
            strSQL = "SELECT ID_GUME as ID, NAZIV_GUME as NAZIV "
            strSQL = strSQL & "FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof
        ElseIf tip_elementa = 6 Then
            ' Category 6 joins JED_MERE so each element's unit symbol and unit id can be kept for
            ' the unit label.
            strSQL = "SELECT DOD_PROF.ID_DOD_PROF as ID, DOD_PROF.NAZIV_DOD_PROF as NAZIV, DOD_PROF.SIFRA_DOD_PROF as SIFRA, JED_MERE.SIMBOL_1000, JED_MERE.ID_JED_MERE "
            strSQL = strSQL & "FROM DOD_PROF INNER JOIN JED_MERE ON (DOD_PROF.JED_MERE = JED_MERE.ID_JED_MERE) WHERE DOD_PROF.ID_GRP_PROF = " & id_grp_prof
        End If

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If (Not .BOF) And (Not .EOF) Then
                .MoveFirst()
                Dim jedMereDodPar As UredjeniPar
                Do
                    If tip_elementa = 0 Then
                        unos = .Fields("SIFRA").Value.ToString() & " - " & .Fields("NAZIV").Value.ToString()
                    ElseIf tip_elementa = 6 Then
                        unos = .Fields("SIFRA").Value.ToString() & " - " & .Fields("NAZIV").Value.ToString()
                        jedMereDodPar = New UredjeniPar(.Fields("SIMBOL_1000").Value.ToString(), Integer.Parse(.Fields("ID_JED_MERE").Value))
                        ' The unit pair is nested as the first value so PodesiLabelJedMere can
                        ' match by element id and still read the unit.
                        _jediniceMereDodProf.Add(New UredjeniPar(jedMereDodPar, Integer.Parse(.Fields("ID").Value)))
                    ElseIf tip_elementa = 2 Or tip_elementa = 4 Then
                        unos = .Fields("NAZIV").Value.ToString()
                    End If
                    ' Each list item carries the element id as its second value, read by
                    ' lstDostupni_SelectedIndexChanged.
                    lstDostupni.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("ID").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        DodProfSet.Close()
        ' No element is selected after a refill, so the unit label is emptied.
        Label_jed_mere.Text = String.Empty
        Me.XFindBox1.Reevaluate()
    End Sub


    Private Sub lstDostupni_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDostupni.SelectedIndexChanged
        If lstDostupni.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' The category comes from the combo, because left-list items carry only the element id.
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi

        ' A left-list pick can only be saved as a new link; removing needs a stored row from the
        ' grid.
        btnDesno.Enabled = True
        btnLevo.Enabled = False
        id_dod_el = CType(lstDostupni.SelectedItem, UredjeniPar).Drugi

        PodesiLabelJedMere()
    End Sub
    Private Sub PodesiLabelJedMere()
        ' For category 6 the first entry with the same element id sets the label; unit id 0 uses
        ' VratiLokalizacijuJedMere(0), and no match leaves the label unchanged.
        If tip_elementa = 6 Then
            For Each jedMereDodPar As UredjeniPar In _jediniceMereDodProf
                If jedMereDodPar.Drugi = id_dod_el Then
                    If jedMereDodPar.Prvi.Drugi = 0 Then
                        Label_jed_mere.Text = VratiLokalizacijuJedMere(0)
                    Else
                        Label_jed_mere.Text = jedMereDodPar.Prvi.Prvi
                    End If
                    Exit For
                End If
            Next
        Else
            ' Every other category is measured in millimetres.
            Label_jed_mere.Text = "mm"
        End If

    End Sub

    Private Sub txtFormula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormula.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Character 12 is Ctrl+L, which opens the legend for the formula box.
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(Me.txtFormula)
        End If
        ' A zero character is swallowed so it never reaches the text box.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub FlexGrid_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub lst_dod_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_dod_prof.SelectedIndexChanged
        If lst_dod_prof.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' The key of the row comes from the hidden columns: 3 element id, 5 category, 4 index.
        id_dod_el = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(3).Text)
        tip_elementa = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(5).Text)
        visestrukiIndex = Integer.Parse(lst_dod_prof.SelectedItems(0).SubItems(4).Text)
        ' The formula is read from the table by all four key parts rather than from the visible
        ' grid column.
        strSQL = "SELECT FORMULA FROM PRID_DOD_EL WHERE (ID_DOD_EL = "
        strSQL = strSQL & id_dod_el
        strSQL = strSQL & "AND ID_GL_PROF = " & id_gl_prof
        strSQL = strSQL & " AND VISESTRUKI = " & visestrukiIndex
        strSQL = strSQL & " AND TIP_DOD_EL = " & tip_elementa & " )"

        DodProfSet.Open(strSQL, MainFrame.DefInstance.conn)

        With DodProfSet
            If (Not .BOF) And (Not .EOF) Then
                .MoveFirst()
                txtFormula.Text = .Fields("Formula").Value.ToString()
            End If
        End With
        DodProfSet.Close()

        ' A stored row can be saved back, replacing itself, or removed.
        btnDesno.Enabled = True
        btnLevo.Enabled = True
        PodesiLabelJedMere()
    End Sub

    Private Sub cmb_namena_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_namena.SelectedIndexChanged

        If cmb_namena.SelectedIndex < 0 Then
            Exit Sub
        End If
        tip_elementa = CType(cmb_namena.SelectedItem, UredjeniPar).Drugi

        ' The left list is filled first, which also fills the unit-pair list, then the grid for
        ' the new category.
        PopuniLevuListu()
        popuniGrid()
    End Sub
    Private Sub chk_svi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_svi.CheckedChanged
        ' Only the grid depends on the checkbox; the left list keeps the combo's category.
        svi_zajedno = chk_svi.Checked
        popuniGrid()
    End Sub
End Class
