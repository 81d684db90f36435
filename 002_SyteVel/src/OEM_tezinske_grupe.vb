' A form that lists TEZ_GRUPE records for the GRP_PROF row chosen in a combo box, and shows them
' in a grid whose cells come from CellValueNeeded. Load builds one read-only column and fills the
' combo. Selecting the first item fires SelectedIndexChanged, which queries TEZ_GRUPE into
' _elementi and sets the grid's RowCount. Grid selection stores the chosen id and turns the edit
' and delete buttons on or off. Add, edit and delete then reload the list by calling the combo
' handler directly. One command and one recordset object are reused, so each Open needs its Close
' before the next query.
Option Strict On
Option Explicit On

Imports OpenPRO
Imports LorroDor.Common.BindingListViewCollection

Public Class OEM_tezinske_grupe

    Private _strSQL As String = String.Empty
    Private _comm As New ADODB.Command
    Private _recordset As New ADODB.RecordSet
    ''' <summary>
    ''' When False, Load exits at once, leaving the combo and grid empty.
    ''' </summary>
    Private loadForm As Boolean = True

    Private _elementi As New BindingListViewCollection(Of UredjeniPar)
    Private _selected_tez_grp As Integer = -1
    ''' <summary>
    ''' Holds the Drugi value of the selected combo item, which is the ID_GRP_PROF passed to the
    ''' tez_grupe dialog.
    ''' </summary>
    Private _selected_grp_prof As Integer = -1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal loadForm As Boolean)
        Me.New()
        ' Me is required because the parameter shadows the field of the same name.
        Me.loadForm = loadForm
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        Me.Close()
    End Sub

    Private Sub OEM_tezinske_grupe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then Exit Sub

        Me.ApplyLocalization(0)

        DataGridView_elementi.Columns.Clear()

        Dim column As DataGridViewColumn = New DataGridViewTextBoxColumn()
        column.Name = prevedi(244)
        column.ReadOnly = True
        column.Width = DataGridView_elementi.Width - 20

        DataGridView_elementi.Columns.Add(column)

        ' Filling the combo selects index 0 when it has items, and that selection loads the grid.
        PopuniKomboSerija()

    End Sub

    Private Sub btn_novi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_novi.Click
        Dim forma As New tez_grupe(_selected_grp_prof, -1)
        forma.ShowDialog()
        ' Passing Nothing reuses the combo handler to reload the list after the dialog closes,
        ' whatever the dialog returned.
        XComboBox1_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub btn_promeni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promeni.Click
        Dim forma As New tez_grupe(_selected_grp_prof, _selected_tez_grp)
        forma.ShowDialog()
        XComboBox1_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub btn_obrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_obrisi.Click

        If MsgBox(prevedi(1010), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

            _strSQL = "DELETE * FROM TEZ_GRUPE WHERE ID_TG = " & _selected_tez_grp
            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = _strSQL
            _comm.Execute()

            ' This runs after the delete but before the reload, so the grid still holds the
            ' removed row and its Prvi text is read from it.
            Call NapraviLockFajl(2, prevedi(1005) & _elementi(DataGridView_elementi.SelectedRows(0).Index).Prvi.ToString())

            XComboBox1_SelectedIndexChanged(Nothing, Nothing)

        End If
    End Sub

    Private Sub XComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XComboBox1.SelectedIndexChanged

        ' SelectedIndex is -1 after Items.Clear or before any selection, and there is then no
        ' group to query.
        If XComboBox1.SelectedIndex < 0 Then Exit Sub

        _elementi.Clear()
        _selected_grp_prof = (CType(XComboBox1.SelectedItem, UredjeniPar)).Drugi

        _strSQL = "SELECT ID_TG, NAZIV FROM TEZ_GRUPE WHERE ID_GRP_PROF = " & _selected_grp_prof
        _strSQL &= " ORDER BY NAZIV"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)

        With _recordset

            ' An empty result has both BOF and EOF True, so the Do…Loop Until, which would read a
            ' row before testing EOF, is skipped.
            If Not .BOF And Not .EOF Then

                .MoveFirst()

                Do

                    _elementi.Add(New UredjeniPar(.Fields("NAZIV").Value, CType(.Fields("ID_TG").Value, Integer)))

                    .MoveNext()

                Loop Until .EOF

            End If

        End With

        _recordset.Close()

        ' Setting RowCount makes the grid ask for each cell through CellValueNeeded. For example,
        ' 3 fetched rows give RowCount 3, and grid rows 0 to 2 map to _elementi(0) to
        ' _elementi(2).
        DataGridView_elementi.RowCount = _elementi.Count

    End Sub

#Region " DataGridView Handlers "

    Private Sub DataGridView_elementi_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_elementi.CellValueNeeded

        ' This guard drops requests for indexes outside _elementi, for example while the list has
        ' just been cleared.
        If e.RowIndex < 0 Or e.RowIndex >= _elementi.Count Then Exit Sub

        Dim obj As UredjeniPar = _elementi(e.RowIndex)

        If obj Is Nothing Then Exit Sub

        e.Value = obj.Prvi

    End Sub

#End Region

    Private Sub PopuniKomboSerija()

        Call XComboBox1.Items.Clear()

        _strSQL = "SELECT * FROM GRP_PROF ORDER BY IME_GRP_PROF ASC"

        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)

        With _recordset

            If Not .BOF And Not .EOF Then

                .MoveFirst()

                Do

                    ' Integer.Parse throws if ID_GRP_PROF is null or not numeric.
                    XComboBox1.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString(), Integer.Parse(CStr(.Fields("ID_GRP_PROF").Value))))

                    .MoveNext()

                Loop Until .EOF

            End If

        End With

        _recordset.Close()

        If XComboBox1.Items.Count > 0 Then XComboBox1.SelectedIndex = 0

    End Sub

    Private Sub DataGridView_elementi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView_elementi.SelectionChanged

        If DataGridView_elementi.SelectedRows.Count > 0 Then
            ' The grid row index is used directly as the list index, because rows are numbered in
            ' the same order as _elementi.
            _selected_tez_grp = _elementi(DataGridView_elementi.SelectedRows(0).Index).Drugi
            btn_promeni.Enabled = True
            btn_obrisi.Enabled = True
        Else
            _selected_tez_grp = -1
            btn_promeni.Enabled = False
            btn_obrisi.Enabled = False
        End If
    End Sub

End Class
