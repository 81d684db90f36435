Public Class RadnaMesta
	Inherits LocalizedForm


#Region "Classes"

    'Trojka
    Private Class Trojka

        ''' <summary>
        ''' Holds one RADNA_MESTA row for the list box.
        ''' </summary>
        Public _id As Integer
        Public _naziv As String
        Public _opis As String

        Public Sub New(ByVal id As Integer, ByVal naziv As String, ByVal opis As String)

            _id = id
            _naziv = naziv
            _opis = opis

        End Sub

        ''' <summary>
        ''' The list box shows this text for each item.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return _naziv
        End Function

    End Class

#End Region


    'Variables
    Private _strSQL As String
    Private _comm As New ADODB.Command
    Private _recordset As New ADODB.RecordSet
    Private loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)

        InitializeComponent()
        Me.loadForm = loadForm

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub


    ' Form load stuff.

    Private Sub RadnaMesta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When loadForm is False, localization and filling are skipped. The list stays empty, so
        ' the change and delete buttons stay disabled.
        If Me.loadForm = False Then
            Return
        End If

        ApplyLocalization(0)

        ' Fill the box with data.
        PopuniRadnaMesta()

    End Sub

#Region "Button handlers"

    ''' <summary>
    ''' Adds a workstation under the first free ID and flags that position in every product table,
    ''' all in one transaction.
    ''' </summary>
    Private Sub button_novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_novo.Click

        ' Check if there are less than 30 specified "radna mesta".
        If ListBox_radnaMesta.Items.Count >= 30 Then
            MsgBox(deklaracije.Prevedi(1068))
            Exit Sub
        End If

        ' Create and display the new "radno mesto" dialog.
        Dim Cradnamesta As New RadnoMestoPromena
        Dim result As DialogResult = Cradnamesta.ShowDialog()

        ' Check if the user pressed the OK button.
        If result <> DialogResult.OK Then
            Exit Sub
        End If

        Dim indx As Integer = 0, i As Integer
        ' Any ID from 0 to 31 with no row is taken, lowest first. With fewer than 30 rows, at
        ' least one such ID is always free.
        For i = 0 To 31

            ' Check if the current ID on the things oblast is not free.
            _strSQL = "SELECT ID_RADNOG_MESTA FROM RADNA_MESTA WHERE ID_RADNOG_MESTA = " & i
            _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
            With _recordset

                ' An empty result means no row has this ID, so the ID is free.
                If .BOF Or .EOF Then

                    ' Found free index in the values.
                    indx = i
                    ' The shared recordset must be closed before it is opened again, here and in
                    ' PopuniRadnaMesta.
                    _recordset.Close()
                    Exit For
                End If
            End With

            ' The current index is not free, repeat.
            _recordset.Close()
        Next i

        ' Clearing old errors first means the checks below only see errors from this transaction's
        ' statements.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' Add new "radna mesta" at "indx" position;
        _strSQL = "INSERT INTO RADNA_MESTA (ID_RADNOG_MESTA, NAZIV, OPIS) VALUES (" & indx & ",'" _
               & Replace(Cradnamesta.Naziv, "'", "''") & "','" & Replace(Cradnamesta.Opis, "'", "''") & "')"
        _comm.ActiveConnection = MainFrame.DefInstance.conn
        _comm.CommandText = _strSQL
        _comm.Execute()

        ' Check for errors.
        If (MainFrame.DefInstance.conn.Errors.Count > 0) Then

            ' Some error, cancel the transaction.
            MainFrame.DefInstance.conn.RollbackTrans()

        Else

            'the list of tables in which we must update the value of "radno mesto"
            Dim tableList As New ArrayList(7)
            tableList.Add("GL_PROF")
            tableList.Add("DOD_PROF")
            tableList.Add("STAKLO")
            tableList.Add("KITLAJSNA")
            tableList.Add("POJED_DEL")
            tableList.Add("SIS_GUMA")
            tableList.Add("OJ_PROF")

            ' Each statement overwrites character indx+1 of RADNA_MESTA with 'F' and keeps the
            ' characters on both sides, so the result is 30 characters long. Example for indx = 3:
            ' characters 1 to 3 are kept, 'F' becomes character 4, and characters 5 to 30 follow.
            For Each current As String In tableList

                'doda se "F" (Vo fabrika) pred veke formirana polinja za da go obelezi
                'soodvetniot pogon kako pogon vo koj zadaden profil se nosi, a ne se proizveduva
                _strSQL = "UPDATE " & current _
                        & " SET RADNA_MESTA = " & "MID(RADNA_MESTA, 1, 0 + " & CStr(indx) & ")" & " + 'F' + " _
                        & "MID(RADNA_MESTA, 2 + " & CStr(indx) & ", 29 - " & CStr(indx) & ")"
                _comm.ActiveConnection = MainFrame.DefInstance.conn
                _comm.CommandText = _strSQL
                _comm.Execute()

                ' Check for errors.
                If (MainFrame.DefInstance.conn.Errors.Count > 0) Then

                    ' Some error, cancel the transaction.
                    MainFrame.DefInstance.conn.RollbackTrans()
                    ' After a rollback the list is not refreshed, so it still shows the state from
                    ' before the add.
                    Exit Sub

                End If
            Next


            ' All the updates exceuted succesfully, commit the transaction.
            MainFrame.DefInstance.conn.CommitTrans()

            ' Refresh the list.
            PopuniRadnaMesta()
        End If

    End Sub

    ''' <summary>
    ''' This button is enabled only while an item is selected, so SelectedItem is a Trojka here.
    ''' </summary>
    Private Sub Button_promena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_promena.Click

        ' Get the data about the currently selected "radno mesto"
        Dim current As Trojka = CType(ListBox_radnaMesta.SelectedItem, Trojka)

        ' Create and display the change menu.
        Dim Cradnamesta As New RadnoMestoPromena(current._naziv, current._opis)
        Dim result As DialogResult = Cradnamesta.ShowDialog(Me)

        If result <> DialogResult.OK Then
            Exit Sub
        End If

        ' Push the new data in the database.
        _strSQL = "UPDATE RADNA_MESTA SET NAZIV = '" & Replace(Cradnamesta.Naziv, "'", "''") & "', OPIS = '" & Replace(Cradnamesta.Opis, "'", "''") _
                & "' WHERE ID_RADNOG_MESTA = " & current._id

        _comm.ActiveConnection = MainFrame.DefInstance.conn
        _comm.CommandText = _strSQL
        _comm.Execute()

        PopuniRadnaMesta()

    End Sub

    Private Sub Button_obrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_obrisi.Click

        ' Ask the user do they really want to delete the data.
        If MsgBox(deklaracije.Prevedi(1069), _
                  MsgBoxStyle.YesNo) = MsgBoxResult.No Then

            Exit Sub
        End If

        ' Get the ID of the currently selected "radno mesto"
        Dim current As Trojka = CType(ListBox_radnaMesta.SelectedItem, Trojka)

        ' Delete the selected radno mesto
        _strSQL = "DELETE * FROM RADNA_MESTA WHERE ID_RADNOG_MESTA = " & current._id
        _comm.ActiveConnection = MainFrame.DefInstance.conn
        _comm.CommandText = _strSQL
        _comm.Execute()

        PopuniRadnaMesta()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Me.Close()

    End Sub

#End Region

    ' Fill the list box.
    Private Sub PopuniRadnaMesta()

        Dim current As Trojka

        ' Clearing drops the selection, which disables the buttons until an item is selected
        ' again.
        ListBox_radnaMesta.Items.Clear()

        ' Get each record which represents radno mesto
        _strSQL = "SELECT * FROM RADNA_MESTA"
        _recordset.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordset

            If Not (.BOF Or .EOF) Then

                .MoveFirst()

                Do While Not .EOF

                    ' Add the new item.
                    current = New Trojka(.Fields("ID_RADNOG_MESTA").Value, .Fields("NAZIV").Value, .Fields("OPIS").Value)
                    ListBox_radnaMesta.Items.Add(current)

                    .MoveNext()
                Loop
            End If
        End With
        _recordset.Close()

        ' Select the first item.
        If (ListBox_radnaMesta.Items.Count > 0) Then
            ' Selecting the first item raises SelectedIndexChanged, which enables the buttons and
            ' shows its description.
            ListBox_radnaMesta.SelectedIndex = 0
        End If

    End Sub

    ' Every time selection changes fill the message (OPIS) with the new data.
    Private Sub ListBox_radnaMesta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_radnaMesta.SelectedIndexChanged

        If ListBox_radnaMesta.SelectedIndex < 0 Then

            Button_promena.Enabled = False
            Button_obrisi.Enabled = False
            TextBox_opis.Text = String.Empty

        Else

            Button_promena.Enabled = True
            Button_obrisi.Enabled = True
            TextBox_opis.Text = CType(ListBox_radnaMesta.SelectedItem, Trojka)._opis

        End If

    End Sub

End Class
