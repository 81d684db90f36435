' Lets the user create or edit one IZVODJENJA_ROLETNE row, which holds a name, a profile group and
' eleven colour ids chosen in combo boxes. Load registers the eleven colour combos and then calls
' popunikontrole. That method fills the group combo and selects the group matching id_grp_prof,
' and the selection fires cmb_grp_prof_SelectedIndexChanged, which runs PopuniKomboe to fill and
' preselect the colour combos. btn_unesi_Click then inserts a new row inside a transaction or
' updates the existing one. Position in cmb_boje decides which colour column each combo is written
' to.
Option Strict Off
Option Explicit On

Imports ADODB

Friend Class Izvodjenje_roletni
    Inherits LocalizedForm
    ''' <summary>
    ''' One command serves every INSERT and UPDATE. One recordset serves every SELECT, so each Open
    ''' must be closed before the next query reuses it.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim izvodjenjaSet As New ADODB.RecordSet

    ''' <summary>
    ''' id_izvodjenja of -1 marks a new row. id_grp_prof is overwritten whenever the group combo
    ''' changes.
    ''' </summary>
    Public id_izvodjenja, id_grp_prof As Integer
    ''' <summary>
    ''' Stays sk_nedefinisano when the form is built through the loadForm constructor.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    Dim strSQL As String
    ''' <summary>
    ''' The 11 is only an initial capacity. The list stays empty until Load adds the combos, and
    ''' index 9 is filled differently from all the others.
    ''' </summary>
    Dim cmb_boje As New List(Of ComboBox)(11)

    ''' <summary>
    ''' When False, the Load handler returns at once and nothing is filled or registered.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Leaves both ids at 0 and stanje undefined, so it is only useful with loadForm False.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_izvodjenja As Integer)
        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_izvodjenja = id_izvodjenja
        ' For example, id_izvodjenja = -1 gives sk_novo, and 42 gives sk_promena, which loads that
        ' row's colours and updates it on save.
        stanje = IIf(id_izvodjenja = -1, StanjeKontrole.sk_novo, _
            StanjeKontrole.sk_promena)
    End Sub

    Public Sub popunikontrole()
        Dim i As Integer
        Dim ime_izvodjenja As String
        cmb_grp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            ' Checking BOF and EOF first keeps MoveFirst from running on an empty result.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ime_izvodjenja = .Fields("IME_GRP_PROF").Value.ToString()
                    ' The id is turned into a string and parsed, so a non-numeric value would
                    ' throw here.
                    cmb_grp_prof.Items.Add(New UredjeniPar(ime_izvodjenja, Integer.Parse(CType(.Fields("id_grp_prof").Value, String))))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        Call izvodjenjaSet.Close()
        ' With no groups nothing gets selected, so the colour combos are never filled.
        If cmb_grp_prof.Items.Count = 0 Then
            Exit Sub
        Else
            For i = 0 To cmb_grp_prof.Items.Count - 1
                If CType(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                    ' Setting SelectedIndex raises cmb_grp_prof_SelectedIndexChanged, which loads
                    ' the colours. If no item matches id_grp_prof (for example 0), nothing is
                    ' selected and the colour combos stay empty.
                    cmb_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next i
            If stanje = StanjeKontrole.sk_novo Then
                txt_naziv.Text = ""
            Else
                ' In edit mode the name comes from OpenPro's selected list text rather than from
                ' the database row. The group is locked so the colour lists stay consistent with
                ' the row.
                txt_naziv.Text = MainFrame.DefInstance.OpenPro.SelektovaniTekstUListi()
                cmb_grp_prof.Enabled = False
            End If
        End If
    End Sub

    Private Sub PopuniKomboe()
        Dim temp_array() As Integer
        Dim i, j As Integer
        Dim str As String
        Dim boje_boje As List(Of UredjeniPar)

        For i = 0 To cmb_boje.Count - 1
            cmb_boje.Item(i).Items.Clear()
        Next i
        strSQL = "SELECT GRP_PROF_BOJE.ID_BOJE, BOJE.IME_BOJE FROM GRP_PROF_BOJE "
        strSQL = strSQL & "INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = "
        ' Reads the id_grp_prof field, which cmb_grp_prof_SelectedIndexChanged sets just before
        ' calling this method.
        strSQL = strSQL & "BOJE.ID_BOJE WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & CStr(id_grp_prof)
        Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    For i = 0 To cmb_boje.Count - 1
                        ' Every combo except index 9 receives each colour of the group, so combos
                        ' 0 to 8 and 10 end up with identical lists.
                        If i <> 9 Then cmb_boje.Item(i).Items.Add(New UredjeniPar(.Fields("IME_BOJE").Value, Integer.Parse(CType(.Fields("id_boje").Value, String))))
                    Next i
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        Call izvodjenjaSet.Close()

        boje_boje = New List(Of UredjeniPar)
        strSQL = "SELECT DISTINCT BOJE_GUMA.ID_BOJE, BOJE.IME_BOJE FROM (SIS_GUMA INNER JOIN BOJE_GUMA ON "
        strSQL = strSQL & "SIS_GUMA.ID_GUME = BOJE_GUMA.ID_GUME) INNER JOIN BOJE ON BOJE_GUMA.ID_BOJE = BOJE.ID_BOJE "
        ' Filters by the selected group item's Drugi value, which is the same group that
        ' id_grp_prof now holds.
        strSQL = strSQL & String.Format("WHERE SIS_GUMA.ID_GRP_PROF = {0}", CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Dim idBoje As Integer = CInt(.Fields("ID_BOJE").Value)
                    Dim imeBoje As String = .Fields("IME_BOJE").Value.ToString()
                    boje_boje.Add(New UredjeniPar(imeBoje, idBoje))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        Call izvodjenjaSet.Close()

        str = String.Empty
        strSQL = "SELECT * FROM BOJE WHERE ID_BOJE = 0"
        Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
        With izvodjenjaSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                str = .Fields("IME_BOJE").Value.ToString()
            End If
        End With
        Call izvodjenjaSet.Close()

        ' Combo 9 gets only the colours reachable through SIS_GUMA and BOJE_GUMA for this group.
        ' DISTINCT keeps a colour shared by several SIS_GUMA rows from appearing twice.
        For i = 0 To boje_boje.Count - 1
            cmb_boje.Item(9).Items.Add(boje_boje(i))
        Next i

        ' The warning does not stop the method; the other combos are still preselected below.
        If cmb_boje.Item(9).Items.Count = 0 Then
            MessageBox.Show(Prevedi(1427), "LorroDor", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
        End If

        ' An empty combo 0 means the group has no colours. The method returns and every combo is
        ' left without a selection.
        If cmb_boje.Item(0).Items.Count = 0 Then
            Exit Sub
        End If

        ReDim temp_array(cmb_boje.Count)
        If stanje = StanjeKontrole.sk_novo Then
            For i = 0 To cmb_boje.Count - 1
                If cmb_boje.Item(i).Items.Count > 0 Then
                    ' A new row simply starts with the first entry of each non-empty combo.
                    cmb_boje.Item(i).SelectedIndex = 0
                End If
            Next i
        Else
            strSQL = "SELECT * FROM IZVODJENJA_ROLETNE WHERE ID_IZVODJENJA = " & CStr(id_izvodjenja)
            Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' This index-to-column mapping must agree with the one used by both SQL
                    ' statements in btn_unesi_Click.
                    temp_array(0) = CInt(.Fields("ID_BOJE_KUTIJE_SPOLJA").Value.ToString())
                    temp_array(1) = CInt(.Fields("ID_BOJE_KUTIJE_IZNUTRA").Value.ToString())
                    temp_array(2) = CInt(.Fields("ID_BOJE_KUTIJE_GORE").Value.ToString())
                    temp_array(3) = CInt(.Fields("ID_BOJE_KUTIJE_DOLE").Value.ToString())
                    temp_array(4) = CInt(.Fields("ID_BOJE_LAMELICE").Value.ToString())
                    temp_array(5) = CInt(.Fields("ID_BOJE_PRVE_LAMELICE").Value.ToString())
                    temp_array(6) = CInt(.Fields("ID_BOJE_SPOJNICE").Value.ToString())
                    temp_array(7) = CInt(.Fields("ID_BOJE_VODJICE_KRAJEVA").Value.ToString())
                    temp_array(8) = CInt(.Fields("ID_BOJE_VODJICE_PODELA").Value.ToString())
                    temp_array(9) = CInt(.Fields("ID_BOJE_GUME").Value.ToString())
                    temp_array(10) = CInt(.Fields("ID_BOJE_DRUGE_LAMELICE").Value.ToString())
                End If
            End With
            Call izvodjenjaSet.Close()
            ''ovo je smarano dirati samo ako zna neko da menja i da testira
            For i = 0 To cmb_boje.Count - 1
                For j = 0 To cmb_boje.Item(i).Items.Count - 1
                    ' Matching is by id. If a stored id is missing from a combo's list, that combo
                    ' stays unselected because Items.Clear reset it.
                    If CType(cmb_boje.Item(i).Items(j), UredjeniPar).Drugi = temp_array(i) Then
                        cmb_boje.Item(i).SelectedIndex = j
                        Exit For
                    End If
                Next j
            Next i
        End If
    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        ' Undoes the Forms.Add done in Load before closing.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click
        Dim array() As Integer

        On Error GoTo err_l1

        ' An empty name is rejected before anything touches the database.
        If txt_naziv.Text = "" Then
            MsgBox(Prevedi(420))
            Exit Sub
        Else
            ReDim array(cmb_boje.Count)
            Dim i As Integer
            For i = 0 To cmb_boje.Count - 1
                ' Gathers the chosen colour ids by combo position, matching the indices used in
                ' PopuniKomboe.
                array(i) = CType(cmb_boje(i).SelectedItem, UredjeniPar).Drugi
            Next i
            If stanje = StanjeKontrole.sk_novo Then
                Dim temp_id As Integer
                temp_id = 0
                ' Clearing conn.Errors means the later Errors.Count checks see only errors raised
                ' during this save.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                ' The new id is the current maximum plus one, read inside the transaction. For
                ' example, a top id of 17 gives 18, and an empty table leaves temp_id at 0, which
                ' gives 1.
                strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_ROLETNE ORDER BY ID_IZVODJENJA DESC"
                Call izvodjenjaSet.Open(strSQL, MainFrame.DefInstance.conn)
                With izvodjenjaSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        temp_id = Integer.Parse(CType(.Fields("id_izvodjenja").Value, String))
                    End If
                End With
                Call izvodjenjaSet.Close()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                ' There is no column list, so values must follow the table's column order: id,
                ' name, group, then combo indices 4, 5, 9, 0, 1, 2, 3, 6, 7, 8, 10.
                strSQL = "INSERT INTO IZVODJENJA_ROLETNE VALUES ("
                strSQL = strSQL & CStr(temp_id + 1)
                strSQL = strSQL & ", '" & txt_naziv.Text.Replace("'", "''")
                strSQL = strSQL & "', " & CStr(id_grp_prof)
                strSQL = strSQL & ", " & CStr(array(4))
                strSQL = strSQL & ", " & CStr(array(5))
                strSQL = strSQL & ", " & CStr(array(9))
                strSQL = strSQL & ", " & CStr(array(0))
                strSQL = strSQL & ", " & CStr(array(1))
                strSQL = strSQL & ", " & CStr(array(2))
                strSQL = strSQL & ", " & CStr(array(3))
                strSQL = strSQL & ", " & CStr(array(6))
                strSQL = strSQL & ", " & CStr(array(7))
                strSQL = strSQL & ", " & CStr(array(8))
                strSQL = strSQL & ", " & CStr(array(10))
                strSQL = strSQL & ")"
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' If the user answers Yes, one IZVODJENJA_SISTEMA row with TIP_SISTEMA 3 is added
                ' for every SIS_ROLETNE row of the group. Each of those rows is linked to the new
                ' id.
                If MessageBox.Show(Prevedi(1419), "LorroDor", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    DialogResult.Yes Then
                    strSQL = "INSERT INTO IZVODJENJA_SISTEMA  (ID_IZVODJENJA, ID_SISTEMA, TIP_SISTEMA) "
                    strSQL = strSQL + String.Format("SELECT {0}, ID_SIS_ROLETNE, 3 FROM SIS_ROLETNE WHERE ID_GRP_PROF = {1}", temp_id + 1, id_grp_prof)
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If

                ' The commit comes only after the id read, the insert and the optional link insert
                ' have all passed the error check.
                MainFrame.DefInstance.conn.CommitTrans()
                'ovo je za ucitavanje l_tabele
                MainFrame.DefInstance.OpenPro.SelektujKombo()
                ' The first argument is 0 on the insert path and 1 on the update path below.
                Call NapraviLockFajl(0, Prevedi(215) & " " & txt_naziv.Text)
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            Else
                ' Columns are named here, so their order is free. This path runs without a
                ' transaction and without checking conn.Errors.
                strSQL = "UPDATE IZVODJENJA_ROLETNE SET NAZIV = '" & txt_naziv.Text.Replace("'", "''")
                strSQL = strSQL & "', ID_BOJE_KUTIJE_SPOLJA = " & CStr(array(0))
                strSQL = strSQL & ", ID_BOJE_KUTIJE_IZNUTRA = " & CStr(array(1))
                strSQL = strSQL & ", ID_BOJE_KUTIJE_GORE = " & CStr(array(2))
                strSQL = strSQL & ", ID_BOJE_KUTIJE_DOLE = " & CStr(array(3))
                strSQL = strSQL & ", ID_BOJE_LAMELICE = " & CStr(array(4))
                strSQL = strSQL & ", ID_BOJE_PRVE_LAMELICE = " & CStr(array(5))
                strSQL = strSQL & ", ID_BOJE_VODJICE_KRAJEVA = " & CStr(array(7))
                strSQL = strSQL & ", ID_BOJE_VODJICE_PODELA = " & CStr(array(8))
                strSQL = strSQL & ", ID_BOJE_GUME = " & CStr(array(9))
                strSQL = strSQL & ", ID_BOJE_SPOJNICE = " & CStr(array(6))
                strSQL = strSQL & ", ID_BOJE_DRUGE_LAMELICE = " & CStr(array(10))
                strSQL = strSQL & " WHERE ID_IZVODJENJA = " & CStr(id_izvodjenja)
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                'ovo je za ucitavanje l_tabele
                MainFrame.DefInstance.OpenPro.SelektujKombo()
                Call NapraviLockFajl(1, Prevedi(215) & " " & txt_naziv.Text)
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            End If
        End If
    izlaz:
        Exit Sub
    ' Any runtime error in this handler, such as a combo with no selected item, shows the message
    ' and leaves through izlaz.
    err_l1:
        MsgBox(Prevedi(121))
        Resume izlaz
    End Sub

    ''' <summary>
    ''' Attached to all eleven colour combos in Load. When chk_sve_iste is checked, it copies one
    ''' combo's choice to the others.
    ''' </summary>
    Private Sub cmb_boje_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim cmb_boje_ As ComboBox = CType(eventSender, ComboBox)

        If cmb_boje_.SelectedIndex < 0 Then Exit Sub

        If chk_sve_iste.CheckState = CheckState.Checked Then
            Dim i As Integer

            Dim selectedItem As UredjeniPar = _
                            CType(cmb_boje_.SelectedItem, UredjeniPar)

            For i = 0 To cmb_boje.Count - 1
                ' Detaching first stops each programmatic selection below from re-entering this
                ' handler and cascading. The handlers are reattached afterwards.
                RemoveHandler cmb_boje(i).SelectedIndexChanged, AddressOf cmb_boje_SelectedIndexChanged
            Next

            For i = 0 To cmb_boje.Count - 1
                If Not cmb_boje(i).Equals(cmb_boje_) Then
                    For Each uredjeniParIte As UredjeniPar In cmb_boje(i).Items
                        ' Items are compared by Drugi because every combo holds its own
                        ' UredjeniPar objects. A combo lacking that id, possibly combo 9, keeps
                        ' its current choice.
                        If uredjeniParIte.Drugi = selectedItem.Drugi Then
                            cmb_boje(i).SelectedItem = uredjeniParIte
                            Exit For
                        End If
                    Next
                End If
            Next i

            For i = 0 To cmb_boje.Count - 1
                AddHandler cmb_boje(i).SelectedIndexChanged, AddressOf cmb_boje_SelectedIndexChanged
            Next
        End If

    End Sub
    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' id_grp_prof must be updated before PopuniKomboe, because its first query reads the
        ' field.
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

        PopuniKomboe()

    End Sub

    Private Sub Izvodjenje_roletni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not loadForm Then
            Return
        End If

        ApplyLocalization(stanje)

        ' The order of these adds fixes each combo's index, and that index decides its database
        ' column.
        cmb_boje.Add(_cmb_boje_0)
        cmb_boje.Add(_cmb_boje_1)
        cmb_boje.Add(_cmb_boje_2)
        cmb_boje.Add(_cmb_boje_3)
        cmb_boje.Add(_cmb_boje_4)
        cmb_boje.Add(_cmb_boje_5)
        cmb_boje.Add(_cmb_boje_6)
        cmb_boje.Add(_cmb_boje_7)
        cmb_boje.Add(_cmb_boje_8)
        cmb_boje.Add(_cmb_boje_9)
        cmb_boje.Add(_cmb_boje_10)

        Dim i As Integer
        For i = 0 To cmb_boje.Count - 1
            ' Handlers are attached in code because the combos are only gathered into a list here.
            AddHandler cmb_boje(i).SelectedIndexChanged, AddressOf cmb_boje_SelectedIndexChanged
        Next i

        MainFrame.VB7Forms.Forms.Add(Me)
        ' Runs last because the group selection it makes triggers PopuniKomboe, which needs
        ' cmb_boje already filled.
        popunikontrole()
    End Sub
End Class
