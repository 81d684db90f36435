''' <summary>
''' Edits the one ROLETNE_ZA_KONVERZIJU row kept for each profile group. The form loads the groups
''' and any saved row, then fills dependent combo boxes in a cascade, and OK replaces the row inside
''' a transaction. Selecting a group fills the execution list, and selecting an execution fills the
''' system list and the four equipment lists. When a saved row was found, each step selects the
''' entry whose id matches the saved value; otherwise it selects the first entry. All queries share
''' one Recordset and one Command, so each read must close the recordset before the next one opens
''' it, including reads started by a selection change.
''' </summary>
Public Class konverzija_roletne

    Private _id_grp_prof As Int32
    ''' <summary>
    ''' True once Load finds a saved row. It makes every fill method select by saved ids instead of
    ''' taking the first entry, and nothing resets it after Load.
    ''' </summary>
    Private _promena As Boolean = False
    Private _strSQL As String = String.Empty
    ''' <summary>
    ''' Shared by the delete and the insert in OK; its connection is set again before each Execute.
    ''' </summary>
    Private _comm As New ADODB.Command
    ''' <summary>
    ''' One recordset serves every query in the form, so it must be closed before any selection
    ''' change that can start another query.
    ''' </summary>
    Private _recordset As New ADODB.Recordset
    ''' <summary>
    ''' Set only by the Boolean constructor. When False, Load returns at once and every combo box
    ''' stays empty.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Holds the ids read from the saved row; it is filled only when _promena becomes True.
    ''' </summary>
    Private _sistem As RoletnaZaKonverziju = Nothing

    ''' <summary>
    ''' Load reads these fields by column name, but the insert in OK writes its values by position,
    ''' so the order there follows the table's columns rather than this structure.
    ''' </summary>
    Private Structure RoletnaZaKonverziju
        Public id_grp_prof As Int32
        Public id_izvodjenja As Int32
        Public id_sis_roletne As Int32
        Public id_kurbla As Int32
        Public id_motor As Int32
        Public id_gurtna As Int32
        Public id_komarnik As Int32
    End Structure

    ''' <summary>
    ''' Leaves _id_grp_prof at 0; with False, Load skips all loading.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()

        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' Keeps loadForm True, so Load fills the form and looks up the saved row for this group id.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Int32)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._id_grp_prof = id_grp_prof
    End Sub

    Private Sub konverzija_sistema_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        Me.ApplyLocalization(0)

        _strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        Me._recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_serija_profila.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString, Int32.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordset.Close()


        ' The saved row is read before any group is selected. The selection below starts the
        ' cascade, which reads _promena and _sistem, so swapping these steps would pick first
        ' entries instead of saved ones.
        _strSQL = "SELECT * FROM ROLETNE_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & _id_grp_prof
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            ' Only the first row is read. With no row, _sistem keeps its zeroed values and
            ' _promena stays False.
            If Not .BOF And Not .EOF Then

                _promena = True

                .MoveFirst()

                _sistem.id_grp_prof = Me._id_grp_prof
                _sistem.id_izvodjenja = Int32.Parse(.Fields("ID_IZVODJENJA").Value)
                _sistem.id_sis_roletne = Int32.Parse(.Fields("ID_SIS_ROLETNE").Value)
                _sistem.id_kurbla = Int32.Parse(.Fields("ID_KURBLA").Value)
                _sistem.id_motor = Int32.Parse(.Fields("ID_MOTOR").Value)
                _sistem.id_gurtna = Int32.Parse(.Fields("ID_GURTNA").Value)
                _sistem.id_komarnik = Int32.Parse(.Fields("ID_KOMARNIK").Value)

            Else
                _promena = False
            End If
        End With
        _recordset.Close()

        ' Setting SelectedItem raises SelectedIndexChanged, which calls PopuniIzvodjenja and,
        ' through that method's own selection, fills the lower lists. If no group matches, for
        ' example id 0 from the Boolean constructor called with True, nothing is selected and the
        ' lower lists stay empty.
        For Each par As UredjeniPar In Me.ComboBox_serija_profila.Items
            If par.Drugi = _id_grp_prof Then
                Me.ComboBox_serija_profila.SelectedItem = par
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists the executions of the selected group. The recordset is closed before the selection
    ''' step because selecting an execution immediately runs PopuniRoletne and PopuniOpreme, which
    ''' reopen it.
    ''' </summary>
    Private Sub PopuniIzvodjenja()
        Me.ComboBox_izvodjenje.Items.Clear()
        _strSQL = "SELECT * FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_izvodjenje.Items.Add(New UredjeniPar(.Fields("NAZIV").Value.ToString, Int32.Parse(.Fields("ID_IZVODJENJA").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordset.Close()

        ' With a saved row, a saved execution id that matches nothing in the list leaves the combo
        ' box unselected. The lower lists are then not refilled and keep their previous entries.
        If _promena Then
            For Each par As UredjeniPar In Me.ComboBox_izvodjenje.Items
                If par.Drugi = _sistem.id_izvodjenja Then
                    Me.ComboBox_izvodjenje.SelectedItem = par
                    Exit For
                End If
            Next
        Else
            If Me.ComboBox_izvodjenje.Items.Count > 0 Then
                Me.ComboBox_izvodjenje.SelectedIndex = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requires an entry in all six dependent combo boxes and a confirmation, then deletes and
    ''' reinserts the group's row in one transaction. On a provider error it rolls back and returns,
    ''' leaving the form open.
    ''' </summary>
    Private Sub XBtn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XBtn_OK.Click

        If IsNothing(ComboBox_izvodjenje.SelectedItem) _
       Or IsNothing(ComboBox_roletna.SelectedItem) _
            Or IsNothing(ComboBox_gurtna.SelectedItem) _
            Or IsNothing(ComboBox_komarnik.SelectedItem) _
            Or IsNothing(ComboBox_kurbla.SelectedItem) _
            Or IsNothing(ComboBox_motor.SelectedItem) Then
            MsgBox(Prevedi(1212))
            Exit Sub

        End If
        ' Answering No leaves the form open and the database untouched, since no transaction has
        ' started yet.
        If vbNo = MsgBox(Prevedi(1059), vbYesNo) Then
            Exit Sub
        End If

        ' Errors is cleared first so the counts checked after each Execute reflect only this save.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' The delete targets the series selected now, which may differ from the one loaded; it
        ' removes nothing when that series has no saved rule.
        If Not (Me.ComboBox_serija_profila.SelectedItem Is Nothing) Then

            _strSQL = "DELETE * FROM ROLETNE_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi
            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = _strSQL
            _comm.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

        End If
        ' Values are positional: the group id, then the roletna, izvodjenje, kurbla, motor, gurtna
        ' and komarnik ids.
        _strSQL = String.Format("INSERT INTO ROLETNE_ZA_KONVERZIJU VALUES ( {0}, " & _
                            "{1}, " & _
                            "{2}, " & _
                            "{3}, " & _
                            "{4}, " & _
                            "{5}, " & _
                            "{6} )", DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_roletna.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_izvodjenje.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_kurbla.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_motor.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_gurtna.SelectedItem, UredjeniPar).Drugi, _
                                                DirectCast(Me.ComboBox_komarnik.SelectedItem, UredjeniPar).Drugi)


        _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
        _comm.CommandText = _strSQL
        _comm.Execute()

        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
            Exit Sub
        End If

        Dim imaIzvodjenje As Boolean = False

        ' Looks for a SISTEMI_ZA_KONVERZIJU row for the same group. If none exists, only message
        ' 1407 is shown, and the save is still committed.
        _strSQL = String.Format("SELECT SISTEMI_ZA_KONVERZIJU.ID_GRP_PROF FROM SISTEMI_ZA_KONVERZIJU WHERE ID_GRP_PROF = {0}", DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                imaIzvodjenje = True
            End If
        End With
        _recordset.Close()

        If Not imaIzvodjenje Then
            MsgBox(Prevedi(1407))
        End If

        ' The owning frame's list is refreshed only after the commit, so it reads the new row.
        MainFrame.DefInstance.conn.CommitTrans()
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        Me.Close()
    End Sub

    Private Sub XBt_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XBt_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clearing the list raises this event with no item selected, and the check ignores that case.
    ''' </summary>
    Private Sub ComboBox_serija_profila_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_serija_profila.SelectedIndexChanged

        If Not (Me.ComboBox_serija_profila.SelectedItem Is Nothing) Then
            Me.PopuniIzvodjenja()
        End If

    End Sub

    ''' <summary>
    ''' Both fill methods run on every execution change, even though the equipment query depends
    ''' only on the group.
    ''' </summary>
    Private Sub ComboBox_izvodjenje_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_izvodjenje.SelectedIndexChanged

        If Not (Me.ComboBox_izvodjenje.SelectedItem Is Nothing) Then
            Me.PopuniRoletne()
            Me.PopuniOpreme()
        End If

    End Sub

    ''' <summary>
    ''' Lists the systems joined through IZVODJENJA_SISTEMA for the selected execution, limited to
    ''' TIP_SISTEMA 3. Selection follows the same rule as PopuniIzvodjenja: the saved id if there is
    ''' one, otherwise the first entry.
    ''' </summary>
    Private Sub PopuniRoletne()
        Me.ComboBox_roletna.Items.Clear()

        _strSQL = "SELECT SIS_ROLETNE.ID_SIS_ROLETNE, SIS_ROLETNE.IME_SIS_ROLETNE "
        _strSQL += "FROM IZVODJENJA_SISTEMA INNER JOIN SIS_ROLETNE ON IZVODJENJA_SISTEMA.ID_SISTEMA = SIS_ROLETNE.ID_SIS_ROLETNE "
        _strSQL += String.Format("WHERE IZVODJENJA_SISTEMA.TIP_SISTEMA = 3 AND IZVODJENJA_SISTEMA.ID_IZVODJENJA = {0}", DirectCast(Me.ComboBox_izvodjenje.SelectedItem, UredjeniPar).Drugi)
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_roletna.Items.Add(New UredjeniPar(.Fields("IME_SIS_ROLETNE").Value.ToString, Int32.Parse(.Fields("ID_SIS_ROLETNE").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordset.Close()

        If _promena Then
            For Each par As UredjeniPar In Me.ComboBox_roletna.Items
                If par.Drugi = _sistem.id_sis_roletne Then
                    Me.ComboBox_roletna.SelectedItem = par
                    Exit For
                End If
            Next
        Else
            If Me.ComboBox_roletna.Items.Count > 0 Then
                Me.ComboBox_roletna.SelectedIndex = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the four equipment lists from OPREME for the selected group. Rows with ID_VRSTE 2 go
    ''' into kurbla, gurtna and motor alike, and rows with ID_VRSTE 1 go into komarnik.
    ''' </summary>
    Private Sub PopuniOpreme()

        Me.ComboBox_kurbla.Items.Clear()
        Me.ComboBox_motor.Items.Clear()
        Me.ComboBox_gurtna.Items.Clear()
        Me.ComboBox_komarnik.Items.Clear()

        _strSQL = String.Format("SELECT OPREME.ID_OPREME, OPREME.NAZIV_OPREME FROM OPREME WHERE OPREME.ID_GRP_PROF ={0} AND OPREME.ID_VRSTE = 2", DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Each combo box gets its own UredjeniPar instances built from the same row,
                    ' so SelectedItem in one list never refers to an item of another.
                    Me.ComboBox_kurbla.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString, Int32.Parse(.Fields("ID_OPREME").Value)))
                    Me.ComboBox_gurtna.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString, Int32.Parse(.Fields("ID_OPREME").Value)))
                    Me.ComboBox_motor.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString, Int32.Parse(.Fields("ID_OPREME").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordset.Close()

        _strSQL = String.Format("SELECT OPREME.ID_OPREME, OPREME.NAZIV_OPREME FROM OPREME WHERE OPREME.ID_GRP_PROF ={0} AND OPREME.ID_VRSTE = 1", DirectCast(Me.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_komarnik.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString, Int32.Parse(.Fields("ID_OPREME").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordset.Close()

        ' Example: a saved row with ID_MOTOR 12 selects the motor entry whose id is 12. If the
        ' group's list has no 12, the motor combo box stays unselected and OK stops with message
        ' 1212.
        If _promena Then
            For Each par As UredjeniPar In Me.ComboBox_kurbla.Items
                If par.Drugi = _sistem.id_kurbla Then
                    Me.ComboBox_kurbla.SelectedItem = par
                    Exit For
                End If
            Next
            For Each par As UredjeniPar In Me.ComboBox_motor.Items
                If par.Drugi = _sistem.id_motor Then
                    Me.ComboBox_motor.SelectedItem = par
                    Exit For
                End If
            Next
            For Each par As UredjeniPar In Me.ComboBox_gurtna.Items
                If par.Drugi = _sistem.id_gurtna Then
                    Me.ComboBox_gurtna.SelectedItem = par
                    Exit For
                End If
            Next
            For Each par As UredjeniPar In Me.ComboBox_komarnik.Items
                If par.Drugi = _sistem.id_komarnik Then
                    Me.ComboBox_komarnik.SelectedItem = par
                    Exit For
                End If
            Next
        Else
            ' Without a saved row, each list takes its own first entry, so kurbla, motor and
            ' gurtna all start on the same ID_VRSTE 2 item.
            If Me.ComboBox_kurbla.Items.Count() > 0 Then
                Me.ComboBox_kurbla.SelectedIndex = 0
            End If
            If Me.ComboBox_motor.Items.Count() > 0 Then
                Me.ComboBox_motor.SelectedIndex = 0
            End If
            If Me.ComboBox_gurtna.Items.Count() > 0 Then
                Me.ComboBox_gurtna.SelectedIndex = 0
            End If
            If Me.ComboBox_komarnik.Items.Count() > 0 Then
                Me.ComboBox_komarnik.SelectedIndex = 0
            End If
        End If

    End Sub



End Class
