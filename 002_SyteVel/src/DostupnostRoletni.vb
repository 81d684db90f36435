' Lets the user edit which of eight roller-shutter parts are available for each profile group and
' color, and saves the edits to GRP_PROF_BOJE. Loading fills the eight-item checklist with
' translated labels and the group combo from GRP_PROF. Choosing a group loads one
' DostupnostUBojama per color into the color list, and selecting colors shows their flags in the
' checklist. Checking an item writes the flag into every selected color and keeps a copy in the
' pending-change list. OK runs one UPDATE per pending entry inside a single connection
' transaction.
Imports ADODB
Imports OPP3CustomControls

Public Class DostupnostRoletni
    Inherits LocalizedForm

    ''' <summary>
    ''' Pending edits as copies of DostupnostUBojama, kept to at most one entry per group and color
    ''' pair because matching uses Equals, which compares only those two ids.
    ''' </summary>
    Private _pridruzivanjaZaPromenu As New ArrayList
    Dim _strSQL As String
    ''' <summary>
    ''' The command and recordset are shared by every method, so each query method closes _recordset
    ''' before another method opens it again.
    ''' </summary>
    Dim _comm As New Command
    Dim _recordset As New RecordSet
    ''' <summary>
    ''' When False, the Load handler returns early and neither list nor the combo is filled.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Lets the caller create the form without it loading data from the database on Load.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Keeps loadForm at its default True, so Load fills the lists.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pending edits are saved only if the user confirms. Declining still closes the form with OK
    ''' and drops the edits.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        If _pridruzivanjaZaPromenu.Count > 0 Then

            If MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Old errors are cleared so the check inside the loop sees only errors raised by
                ' this batch of updates.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()

                Dim item As DostupnostUBojama

                For Each item In _pridruzivanjaZaPromenu

                    _strSQL = item.VratiUpdateString()

                    _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    _comm.CommandText = _strSQL
                    _comm.Execute()

                    ' The first error rolls back every update in the batch and leaves the form
                    ' open with the pending list unchanged; NapraviLockFajl is not reached on this
                    ' path.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                Next

                MainFrame.DefInstance.conn.CommitTrans()
            End If
        End If
        ' Reached after a commit and after the user declines to save, but not after a rollback.
        Dim bzeroTempVar As Short = 0
        Dim strEmptyTempVar As String = String.Empty
        NapraviLockFajl(bzeroTempVar, strEmptyTempVar)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' The order of the eight items matters: indices 0 to 7 map to _kutija, _vodjica, _lamelica,
    ''' _zav_lamelica, _guma, _spojnica, _pog_mehanizam and _profili in the selection and ItemCheck
    ''' handlers.
    ''' </summary>
    Private Sub PopuniListuProfilaRoletni()
        Me.CheckedListBox_roletne.Items.Clear()

        Dim arr As New ArrayList()
        arr.Add(Prevedi(697))
        arr.Add(Prevedi(798))
        arr.Add(Prevedi(99))
        arr.Add(Prevedi(706))
        arr.Add(Prevedi(41))
        arr.Add(Prevedi(705))
        arr.Add(Prevedi(854))
        arr.Add(Prevedi(13))

        ' Each label falls back to fixed text when Prevedi returns an empty string for its key.
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(0) = "", "Kutija", arr(0)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(1) = "", "Vodjica", arr(1)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(2) = "", "Lamelica", arr(2)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(3) = "", "Zavrsna lamelica", arr(3)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(4) = "", "Guma", arr(4)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(5) = "", "Spojnica", arr(5)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(6) = "", "Pogonski mehanizam", arr(6)))
        Me.CheckedListBox_roletne.Items.Add(IIf(arr(7) = "", "Pogonski mehanizam", arr(7)))
    End Sub


    ''' <summary>
    ''' Fills the combo with UredjeniPar items that pair the group name with its numeric id; the
    ''' color query reads that id back through Drugi.
    ''' </summary>
    Private Sub PopuniKomboSerijaProfila()
        Dim rs As RecordSet

        _strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF ORDER BY ID_GRP_PROF ASC"

        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        rs = _recordset

        ' A recordset with both BOF and EOF false has at least one row, so the loop is skipped for
        ' an empty table.
        If Not rs.BOF And Not rs.EOF Then
            rs.MoveFirst()
            Do Until rs.EOF
                Me.combo_grp_prof.Items.Add( _
                        New UredjeniPar( _
                            rs.Fields("IME_GRP_PROF").Value, _
                            Integer.Parse(CStr(rs.Fields("ID_GRP_PROF").Value)) _
                        ))
                rs.MoveNext()
            Loop
        End If

        rs = Nothing
        _recordset.Close()
        ' Setting the index raises SelectedIndexChanged, which loads that group's colors; this
        ' runs after _recordset.Close, so the shared recordset is free to open again.
        If Me.combo_grp_prof.Items.Count > 0 Then Me.combo_grp_prof.SelectedIndex = 0
    End Sub


    Private Sub DostupnostRoletni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then Exit Sub
        ApplyLocalization(0)


        PopuniListuProfilaRoletni()

        ' Runs after the checklist is filled, because selecting the first group and then the first
        ' color sets check states by index 0 to 7.
        PopuniKomboSerijaProfila()

    End Sub

    ''' <summary>
    ''' Rebuilds the color list for the chosen group. The pending list is not cleared, so unsaved
    ''' edits for other groups survive switching groups.
    ''' </summary>
    Private Sub combo_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_grp_prof.SelectedIndexChanged
        If Me.combo_grp_prof.SelectedIndex < 0 Then Exit Sub

        Dim rs As RecordSet

        _strSQL = "SELECT GRP_PROF_BOJE.*, BOJE.IME_BOJE FROM BOJE INNER JOIN "
        _strSQL += " GRP_PROF_BOJE ON BOJE.ID_BOJE = GRP_PROF_BOJE.ID_BOJE "
        ' The group id is an Integer taken from the UredjeniPar, so it is concatenated straight
        ' into the SQL text.
        _strSQL += " WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & CType(combo_grp_prof.SelectedItem, UredjeniPar).Drugi

        Me.ListBox_boje.Items.Clear()

        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        rs = _recordset

        If Not rs.BOF And Not rs.EOF Then
            rs.MoveFirst()
            Do Until rs.EOF
                ' Each row becomes an item holding the group id, the color id and name, and the
                ' eight part flags read as Short.
                Me.ListBox_boje.Items.Add( _
                        New DostupnostRoletni.DostupnostUBojama( _
                            CType(combo_grp_prof.SelectedItem, UredjeniPar).Drugi, _
                            Integer.Parse(CStr(rs.Fields("ID_BOJE").Value)), _
                            CStr(rs.Fields("IME_BOJE").Value), _
                            Short.Parse(CStr(rs.Fields("KUTIJA").Value)), _
                            Short.Parse(CStr(rs.Fields("VODJICA").Value)), _
                            Short.Parse(CStr(rs.Fields("LAMELICA").Value)), _
                            Short.Parse(CStr(rs.Fields("ZAVRSNA_LAMELICA").Value)), _
                            Short.Parse(CStr(rs.Fields("GUMA").Value)), _
                            Short.Parse(CStr(rs.Fields("SPOJNICA").Value)), _
                            Short.Parse(CStr(rs.Fields("POGONSKI_MEHANIZAM").Value)), _
                            Short.Parse(CStr(rs.Fields("PROFILI").Value)) _
                        ))
                rs.MoveNext()
            Loop
        End If


        rs = Nothing
        _recordset.Close()

        ' Selecting the first color raises the color list's SelectedIndexChanged, which pushes
        ' that color's flags into the checklist.
        If Me.ListBox_boje.Items.Count > 0 Then Me.ListBox_boje.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Shows the part flags for the selected colors, preferring the pending copy of a color over
    ''' the loaded item so unsaved edits stay visible.
    ''' </summary>
    Private Sub ListBox_boje_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_boje.SelectedIndexChanged
        If Me.ListBox_boje.SelectedIndex < 0 Then Exit Sub

        If Me.ListBox_boje.SelectedItems.Count = 1 Then
            Dim obj As DostupnostUBojama = CType(Me.ListBox_boje.SelectedItem, DostupnostUBojama)
            Dim item As DostupnostUBojama
            For Each item In _pridruzivanjaZaPromenu
                ' Equals compares only group and color ids, so this finds the pending copy even
                ' when its flags differ.
                If obj.Equals(item) Then
                    obj = item
                    Exit For
                End If
            Next
            ' The ItemCheck handler is detached while states are set from data, or each
            ' SetItemCheckState would be taken as a user edit and queued for every selected color.
            RemoveHandler CheckedListBox_roletne.ItemCheck, AddressOf CheckedListBox_roletne_ItemChecked
            Me.CheckedListBox_roletne.ClearSelected()
            ' A flag of 0 casts to Unchecked and 1 casts to Checked.
            Me.CheckedListBox_roletne.SetItemCheckState(0, CType(obj._kutija, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(1, CType(obj._vodjica, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(2, CType(obj._lamelica, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(3, CType(obj._zav_lamelica, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(4, CType(obj._guma, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(5, CType(obj._spojnica, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(6, CType(obj._pog_mehanizam, CheckState))
            Me.CheckedListBox_roletne.SetItemCheckState(7, CType(obj._profili, CheckState))
            AddHandler CheckedListBox_roletne.ItemCheck, AddressOf CheckedListBox_roletne_ItemChecked
        Else
            'Provera da li je korisnik stavio kvacicu na neku od lamela koja nije u svim izabranim bojama
            Dim commonProcessing() As Short = Nothing
            Dim selectedTemp As New ArrayList(Me.ListBox_boje.SelectedItems)

            ' ReDim with upper bound 8 gives nine elements; only indices 0 to 7 are summed and
            ' read. Each element counts how many selected colors have that part set.
            ReDim commonProcessing(8)

            Dim item As DostupnostUBojama
            For Each item In Me.ListBox_boje.SelectedItems
                Dim idx As Integer = _pridruzivanjaZaPromenu.IndexOf(item)
                If idx >= 0 Then item = CType(_pridruzivanjaZaPromenu(idx), DostupnostUBojama)
                commonProcessing(0) += item._kutija
                commonProcessing(1) += item._vodjica
                commonProcessing(2) += item._lamelica
                commonProcessing(3) += item._zav_lamelica
                commonProcessing(4) += item._guma
                commonProcessing(5) += item._spojnica
                commonProcessing(6) += item._pog_mehanizam
                commonProcessing(7) += item._profili
            Next

            ' Detached for the same reason as in the single-selection branch.
            RemoveHandler CheckedListBox_roletne.ItemCheck, AddressOf CheckedListBox_roletne_ItemChecked

            Me.CheckedListBox_roletne.ClearSelected()
            Dim i As Integer
            For i = 0 To 7
                Me.CheckedListBox_roletne.SetItemCheckState(i, VratiCheckStateZaZajednickuSelekciju(commonProcessing(i), _
                                                                                                    Me.ListBox_boje.SelectedItems.Count))
            Next

            AddHandler CheckedListBox_roletne.ItemCheck, AddressOf CheckedListBox_roletne_ItemChecked
        End If

    End Sub

    ''' <summary>
    ''' Merges a part across a multi-selection: no color has it, all have it, or only some do.
    ''' Example: three colors selected with kutija flags 1, 1 and 0 give count 2, which is neither 0
    ''' nor 3, so the box shows Indeterminate.
    ''' </summary>
    Private Function VratiCheckStateZaZajednickuSelekciju(ByVal count As Short, ByVal totalSelected As Integer) As CheckState
        Select Case count
            Case 0
                Return CheckState.Unchecked
            Case totalSelected
                Return CheckState.Checked
            Case Else
                Return System.Windows.Forms.CheckState.Indeterminate
        End Select
    End Function

    ''' <summary>
    ''' ItemCheck fires before the box changes, so the new state comes from e.NewValue. The flag is
    ''' applied to every selected color.
    ''' </summary>
    Private Sub CheckedListBox_roletne_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListBox_roletne.ItemCheck
        If Me.ListBox_boje.SelectedIndex < 0 Then Exit Sub

        Dim obj As DostupnostUBojama
        Dim setValue As Integer

        For i As Integer = 0 To Me.ListBox_boje.SelectedItems.Count - 1
            obj = Me.ListBox_boje.SelectedItems(i)
            Dim idx As Integer = _pridruzivanjaZaPromenu.IndexOf(obj)
            ' When a pending copy exists it is edited, so earlier edits to other parts of that
            ' color are kept.
            If idx >= 0 Then obj = CType(_pridruzivanjaZaPromenu(idx), DostupnostUBojama)
            obj._promena = True

            ' Any new state other than Checked, including Indeterminate, stores 0.
            setValue = IIf(e.NewValue = CheckState.Checked, 1, 0)

            Select Case e.Index
                Case 0 : obj._kutija = setValue
                Case 1 : obj._vodjica = setValue
                Case 2 : obj._lamelica = setValue
                Case 3 : obj._zav_lamelica = setValue
                Case 4 : obj._guma = setValue
                Case 5 : obj._spojnica = setValue
                Case 6 : obj._pog_mehanizam = setValue
                Case 7 : obj._profili = setValue
            End Select

            ' Replaces the pending entry for the same group and color, or appends one, keeping one
            ' entry per pair.
            Dim found As Boolean = False
            Dim j As Integer
            For j = 0 To _pridruzivanjaZaPromenu.Count - 1
                Dim item As DostupnostUBojama = _pridruzivanjaZaPromenu(j)
                If item.Equals(obj) Then
                    'Ovo mora radi kopije, jer u suprotnom, isti objekat se kopira kroz kolekciju i to ukoliko se promeni sta ima u arraylisti u oldValue onda bi sinjalno da nije bilo promene
                    Me._pridruzivanjaZaPromenu.Item(j) = New DostupnostUBojama(obj)
                    found = True
                    Exit For
                End If
            Next

            If Not found Then
                Me._pridruzivanjaZaPromenu.Add(New DostupnostUBojama(obj))
            End If

        Next


    End Sub

    ''' <summary>
    ''' Sets all eight boxes to checked with the ItemCheck handler attached, so the handler writes
    ''' the flags into the selected colors and queues them.
    ''' </summary>
    Private Sub btn_pridruzi_sve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_pridruzi_sve.Click
        Dim i As Integer
        For i = 0 To 7
            Me.CheckedListBox_roletne.SetItemCheckState(i, CheckState.Checked)
        Next
    End Sub

    ''' <summary>
    ''' Same as btn_pridruzi_sve_Click, but clears all eight boxes, which stores 0 for every part.
    ''' </summary>
    Private Sub btn_razdruzi_sve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_razdruzi_sve.Click
        Dim i As Integer
        For i = 0 To 7
            Me.CheckedListBox_roletne.SetItemCheckState(i, CheckState.Unchecked)
        Next
    End Sub

    ' 1 - kutija
    ' 2 - vodjica
    ' 3 - lamelica
    ' 4 - zav. lamelica
    ' 5 - guma
    ' 6 - spojnica
    ' 7 - pog. Mehanizam
    ' 8 - pog. Mehanizam

    Private Class DostupnostUBojama

        ''' <summary>
        ''' Group and color ids identify the GRP_PROF_BOJE row; they are the only fields used by
        ''' Equals and the WHERE clause.
        ''' </summary>
        Public _id_grp_prof As Integer
        Public _id_boje As Integer
        Public _ime_boje As String

        ''' <summary>
        ''' Part flags hold 0 or 1 after an edit; the selection handlers cast them to CheckState and
        ''' add them up.
        ''' </summary>
        Public _kutija As Short
        Public _vodjica As Short
        Public _lamelica As Short
        Public _zav_lamelica As Short
        Public _guma As Short
        Public _spojnica As Short
        Public _pog_mehanizam As Short
        Public _profili As Short

        ''' <summary>
        ''' Set by the ItemCheck handler on the item it edits; the copy constructor does not copy
        ''' it, so stored copies keep False.
        ''' </summary>
        Public _promena As Boolean = False

        Public Sub New(ByVal id_grp_prof As Integer, ByVal id_boje As Integer, ByVal ime_boje As String, ByVal kutija As Short, _
                    ByVal vodjica As Short, ByVal lamelica As Short, ByVal zav_lamelica As Short, ByVal guma As Short, _
                    ByVal spojnica As Short, ByVal pog_mehanizam As Short, ByVal profili As Short)

            _id_grp_prof = id_grp_prof
            _id_boje = id_boje
            _ime_boje = ime_boje

            _kutija = kutija
            _vodjica = vodjica
            _lamelica = lamelica
            _zav_lamelica = zav_lamelica
            _guma = guma
            _spojnica = spojnica
            _pog_mehanizam = pog_mehanizam
            _profili = profili

        End Sub

        ''' <summary>
        ''' Copies the ids, the name and all eight flags, giving the pending list an instance
        ''' separate from the one it was copied from. The argument is only read.
        ''' </summary>
        Public Sub New(ByRef obj As DostupnostUBojama)

            _id_grp_prof = obj._id_grp_prof
            _id_boje = obj._id_boje
            _ime_boje = obj._ime_boje

            _kutija = obj._kutija
            _vodjica = obj._vodjica
            _lamelica = obj._lamelica
            _zav_lamelica = obj._zav_lamelica
            _guma = obj._guma
            _spojnica = obj._spojnica
            _pog_mehanizam = obj._pog_mehanizam
            _profili = obj._profili

        End Sub

        ''' <summary>
        ''' Builds one UPDATE for this row. Example: group 3, color 7, kutija 1 and the rest 0 gives
        ''' SET KUTIJA = 1 , VODJICA = 0 ... , PROFILI = 0 WHERE ID_GRP_PROF = 3 AND ID_BOJE = 7.
        ''' </summary>
        Public Function VratiUpdateString() As String
            Dim str As String = String.Empty
            str = "UPDATE GRP_PROF_BOJE SET KUTIJA = " & _kutija.ToString()
            str += " , VODJICA = " & _vodjica.ToString()
            str += " , LAMELICA = " & _lamelica.ToString()
            str += " , ZAVRSNA_LAMELICA = " & _zav_lamelica.ToString()
            str += " , GUMA = " & _guma.ToString()
            str += " , SPOJNICA = " & _spojnica.ToString()
            str += " , POGONSKI_MEHANIZAM = " & _pog_mehanizam.ToString()
            str += " , PROFILI = " & _profili.ToString()
            str += " WHERE ID_GRP_PROF = " & _id_grp_prof.ToString()
            str += " AND ID_BOJE = " & _id_boje.ToString()

            Return str
        End Function

        ''' <summary>
        ''' Two items are equal when they have the same type and the same group and color ids,
        ''' whatever their flags. ArrayList.IndexOf and the lookup loops rely on this to find
        ''' pending copies.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not Me.GetType().Equals(obj.GetType()) Then
                Return False
            Else
                Dim dostupnost As DostupnostUBojama = CType(obj, DostupnostUBojama)
                Return _id_grp_prof = dostupnost._id_grp_prof And _id_boje = dostupnost._id_boje

            End If
        End Function

        ''' <summary>
        ''' The color name is the text the color list box shows for each item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me._ime_boje
        End Function

    End Class

End Class
