Imports ADODB

''' <summary>
''' Elementi optimizacije profila: the figures that the cutting optimisation takes for each profile of a
''' series (GL_PROF). The grid's columns carry the names of the table's columns, so the same code reads
''' and saves OptimizacijaOjacanja's reinforcements (OJ_PROF); its editable columns are the figures.
''' </summary>
Public Class Optimizacija
    Inherits LocalizedForm

    Private _tabela As String
    Private _kljuc As String
    Private opmSet As New ADODB.RecordSet
    Private strSQL As String
    Private _promenjeno As Boolean = False

    Public Sub New()
        Me.New("GL_PROF", "ID_GL_PROF", "NAZIV_OJ")
    End Sub

    ''' <summary>
    ''' A table of the series' elements, its key, and the grid's columns that the table lacks.
    ''' </summary>
    Protected Sub New(ByVal tabela As String, ByVal kljuc As String, ByVal ParamArray bezKolona() As String)
        InitializeComponent()
        _tabela = tabela
        _kljuc = kljuc
        For Each kolona As String In bezKolona
            DataGridView_elementi.Columns.Remove(kolona)
        Next
    End Sub

    Private Sub Optimizacija_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplyLocalization(0)

        strSQL = "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF "
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    cmb_grp_prof.Items.Add(New UredjeniPar(.Fields("NAZIV").Value, Integer.Parse(CStr(.Fields("ID").Value))))
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        opmSet.Close()

        ' Selecting the first series raises SelectedIndexChanged, which fills the grid.
        If cmb_grp_prof.Items.Count > 0 Then cmb_grp_prof.SelectedIndex = 0
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub
        ' The grid still holds the previous series, so its changes can be saved before it is refilled.
        If _promenjeno AndAlso MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Sacuvaj()
        PopuniGrid(CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
    End Sub

    Private Sub PopuniGrid(ByVal id_grp_prof As Integer)
        Dim kolone As String = String.Empty
        For Each kolona As DataGridViewColumn In DataGridView_elementi.Columns
            kolone &= ", " & kolona.Name
        Next
        strSQL = "SELECT " & _kljuc & " AS ID" & kolone & " FROM " & _tabela & " WHERE ID_GRP_PROF = " & id_grp_prof
        strSQL &= " ORDER BY " & DataGridView_elementi.Columns(0).Name

        DataGridView_elementi.Rows.Clear()
        opmSet.Open(strSQL, MainFrame.DefInstance.conn)
        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Dim red As DataGridViewRow = DataGridView_elementi.Rows(DataGridView_elementi.Rows.Add())
                    red.Tag = CInt(.Fields("ID").Value)
                    For Each kolona As DataGridViewColumn In DataGridView_elementi.Columns
                        red.Cells(kolona.Index).Value = .Fields(kolona.Name).Value
                    Next
                    .MoveNext()
                Loop Until .EOF = True
            End If
        End With
        opmSet.Close()
        _promenjeno = False
    End Sub

    ''' <summary>
    ''' Writes the figures of every row of the grid in one transaction; an error rolls it all back.
    ''' </summary>
    Private Function Sacuvaj() As Boolean
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        For Each red As DataGridViewRow In DataGridView_elementi.Rows
            ' Made after BeginTrans, so the command takes the transaction.
            Dim komanda As New ADODB.Command(MainFrame.DefInstance.conn)
            Dim skup As String = String.Empty
            For Each kolona As DataGridViewColumn In DataGridView_elementi.Columns
                If Not kolona.ReadOnly Then
                    If skup <> String.Empty Then skup &= ", "
                    skup &= kolona.Name & " = ?"
                    komanda.Parameters.Append(komanda.CreateParameter(kolona.Name, DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, If(red.Cells(kolona.Index).Value, DBNull.Value)))
                End If
            Next
            komanda.CommandText = "UPDATE " & _tabela & " SET " & skup & " WHERE " & _kljuc & " = " & CInt(red.Tag)
            komanda.Execute()
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Return False
            End If
        Next

        MainFrame.DefInstance.conn.CommitTrans()
        _promenjeno = False
        Return True
    End Function

    Private Sub DataGridView_elementi_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_elementi.CellValueChanged
        _promenjeno = True
    End Sub

    Private Sub DataGridView_elementi_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView_elementi.DataError
        ' A text that is no number stays in the cell until the user mends it.
        e.Cancel = True
    End Sub

    Private Sub btn_sacuvaj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sacuvaj.Click
        If _promenjeno Then
            If MsgBox(Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            If Not Sacuvaj() Then Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
