' Shows the discount groups stored in RABATNE_GRUPE in a list view and opens the RG_promena dialog
' to edit or add one. PopuniGrid rebuilds the list from the database and runs on load and again
' after each dialog closes. A single class-level recordset is reused by every refill. When the
' form is built with loadForm set to False, the load handler does nothing, so the form is neither
' localized, registered in MainFrame.VB7Forms.Forms nor filled.
Option Strict Off
Option Explicit On
Partial Public Class rabatne_grupe_profine

	Dim opmSet As New ADODB.RecordSet
    Dim komanda As New ADODB.Command
    Dim strSQL As String
    Dim loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
 
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub spec_tezine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If
        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        PopuniGrid()
    End Sub

    Private Sub PopuniGrid()
        lst_detalji.Items.Clear()
        lst_detalji.Columns.Clear()
        ' The zero-width first column keeps ID_GRUPE on each row without showing it, and the edit
        ' button reads it back from SubItems(0).
        lst_detalji.Columns.Add("", 0, HorizontalAlignment.Left)
        lst_detalji.Columns.Add(deklaracije.Prevedi(616), 100, HorizontalAlignment.Left)
        lst_detalji.Columns.Add(deklaracije.Prevedi(318), 50, HorizontalAlignment.Left)
        lst_detalji.Columns.Add(deklaracije.Prevedi(617), 50, HorizontalAlignment.Left)
        lst_detalji.Columns.Add(deklaracije.Prevedi(618), 50, HorizontalAlignment.Left)

        Dim subValue(5) As String
        Dim item As ListViewItem
        Dim sqlString As String = "SELECT * FROM RABATNE_GRUPE ORDER BY ID_GRUPE"

        ' The shared recordset must be closed again in Finally, because ADODB will not reopen a
        ' recordset that is still open on the next refill.
        opmSet.Open(sqlString, MainFrame.DefInstance.conn)
        Try

        With opmSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    subValue(0) = .Fields("ID_GRUPE").Value.ToString
                    subValue(1) = .Fields("NAZIV").Value.ToString
                    ' Stored values are multiplied by 100 for display, so a stored 0.15 is shown
                    ' as 15.
                    subValue(2) = (.Fields("PROCENAT").Value * 100).ToString
                    subValue(3) = (.Fields("OTPAD").Value * 100).ToString
                    subValue(4) = (.Fields("DODATAK").Value * 100).ToString
                    item = New ListViewItem(subValue)
                    lst_detalji.Items.Add(item)
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Finally
            opmSet.Close()
        End Try
    End Sub

    Private Sub lst_detalji_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_detalji.SelectedIndexChanged
        btn_promena_podataka.Enabled = Not (lst_detalji.SelectedIndices.Count = 0)
        If lst_detalji.SelectedIndices.Count = 0 Then Exit Sub
    End Sub

    Private Sub btn_promena_podataka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promena_podataka.Click

        Dim dijalog As New RG_promena(Int32.Parse(lst_detalji.SelectedItems.Item(0).SubItems(0).Text))
        dijalog.ShowDialog(Me)
        dijalog.Dispose()
        PopuniGrid()

    End Sub

    Private Sub XButton_nova_grupa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_nova_grupa.Click

        ' Passing -1 instead of a group ID opens the dialog for a new group.
        Dim dijalog As New RG_promena(-1)
        dijalog.ShowDialog(Me)
        dijalog.Dispose()
        PopuniGrid()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
        ' Removes the form from the registry it joined in the load handler.
        MainFrame.VB7Forms.Forms.Remove(Me)
    End Sub
End Class
