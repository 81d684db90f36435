' Form that shows the history log kept in history.dat in the startup folder. Load collects every
' session header, a line starting with "Pocetak rada", into the date combo, then selects the last
' one; that fires the selection handler, which reads that session's lines into the two-column
' list. Delete erases the file after a prompt. Close reopens the file for appending under the
' shared FileHandle before unregistering the form from MainFrame.VB7Forms.Forms.
Friend Partial Class Istorija
    Inherits LocalizedForm
    Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' With False, Load returns at once, so no localization, columns, registration or file
        ' reading take place.
        Me.loadForm = loadForm
    End Sub
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btn_izbrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_izbrisi.Click
        ' Answering No returns before the file is touched.
        If (MsgBox(Prevedi(390), MsgBoxStyle.YesNo)) = MsgBoxResult.No Then Exit Sub
        Kill(Application.StartupPath + "\history.dat")
        cmb_datum.Items.Clear()
        lst_istorija.Items.Clear()
    End Sub

    Private Sub btn_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zatvori.Click
        FileHandle = FreeFile()
        ' The file is left open in append mode under FileHandle; nothing here closes it.
        FileOpen(FileHandle, Application.StartupPath + "\history.dat", OpenMode.Append, OpenAccess.ReadWrite, OpenShare.Shared)
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub cmb_datum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_datum.SelectedIndexChanged
        Dim LineContent As String

        ' SelectedIndex is -1 after the combo is cleared, and there is no session to show.
        If cmb_datum.SelectedIndex < 0 Then Exit Sub

        Dim i As Integer = 0
        Dim good As Boolean = False
        FileHandle = FreeFile()
        FileOpen(FileHandle, Application.StartupPath + "\history.dat", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        ' First pass only counts lines. Reading starts at the first line containing the selected
        ' text, the header, which makes i 1; each later line adds 1; the next header ends the
        ' pass. A header followed by three entries gives i = 4.
        Do
            LineContent = LineInput(FileHandle)
            If good = False And InStr(LineContent, CStr(cmb_datum.SelectedItem)) <> 0 Then good = True
            If good Then
                If InStr(LineContent, "Pocetak rada") Then
                    ' Any nonzero count counts as True here, so only a second header stops the
                    ' loop.
                    If i Then Exit Do
                    i = i + 1
                Else
                    i = i + 1
                End If
            End If
        Loop Until EOF(FileHandle)
        FileClose(FileHandle)

        ' The session holds only its start line, so the list is emptied.
        If i = 1 Then lst_istorija.Items.Clear() : Exit Sub

        ' Second pass repeats the same search, this time adding the session's lines to the list.
        i = 0
        FileHandle = FreeFile()
        FileOpen(FileHandle, Application.StartupPath + "\history.dat", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        good = False

        lst_istorija.Items.Clear()
        Do
            LineContent = LineInput(FileHandle)
            If good = False And InStr(LineContent, CStr(cmb_datum.SelectedItem)) <> 0 Then good = True
            If good Then
                If InStr(LineContent, "Pocetak rada") Then
                    If i Then Exit Do
                    i = i + 1
                Else
                    ' Lines shorter than 10 characters are skipped.
                    If LineContent.Length < 10 Then
                    Else
                        Dim subitems(2) As String
                        subitems(0) = LineContent.Substring(0, 9)
                        ' For a 25-character line, the time column gets characters 0-8 and the
                        ' event column characters 9-24.
                        subitems(1) = LineContent.Substring(9, Len(LineContent) - 9)
                        Dim subitem As New ListViewItem(subitems)
                        lst_istorija.Items.Add(subitem)
                    End If
                End If
            End If
        Loop Until EOF(FileHandle)
        FileClose(FileHandle)

    End Sub

    Dim poruke As New Collection
    Dim tip_poruke As New Collection
    ''' <summary>
    ''' Stays True when the parameterless constructor is used, so Load runs in full.
    ''' </summary>
    Dim loadForm As Boolean = True
    Private Sub Istorija_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub
        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        lst_istorija.Columns.Add(Prevedi(976), 70, HorizontalAlignment.Left)
        lst_istorija.Columns.Add(Prevedi(977), 475, HorizontalAlignment.Left)
        Dim Line As String

        FileHandle = FreeFile()
        FileOpen(FileHandle, Application.StartupPath + "\history.dat", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        cmb_datum.Items.Clear()

        Do
            Line = LineInput(FileHandle)
            ' At least 12 characters are needed before Substring(0, 12) is taken.
            If Line.Length > 11 Then
                ' Mid is 1-based, so the entry is the text from character 20 onward; a
                ' 30-character header gives its last 11 characters.
                If InStr(Line.Substring(0, 12), "Pocetak rada") Then cmb_datum.Items.Add(Mid(Line, 20, Len(Line) - 19))
            End If
        Loop Until EOF(FileHandle)
        FileClose(FileHandle)

        If cmb_datum.Items.Count Then
            ' Selecting the last header raises SelectedIndexChanged, which fills the list with the
            ' newest session.
            cmb_datum.SelectedIndex = cmb_datum.Items.Count - 1
        End If
    End Sub
End Class
