Imports System.IO
Imports System.Net

''' <summary>
''' Uvoz podataka sa mreze: lists the data exports (.op3) that the update server offers, downloads the
''' chosen one and hands it to ImportPodataka, as an .op3 file given on the command line is.
''' </summary>
Public Class Update
    Inherits LocalizedForm

    Private Sub Update_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ApplyLocalization(0)

        Dim spisak As String
        Try
            spisak = New WebClient().DownloadString(_updateServerAddress & "/Import.aspx")
        Catch
            MsgBox(Prevedi(1504), MsgBoxStyle.OkOnly)
            Exit Sub
        End Try
        cmb_fajlovi.Items.AddRange(spisak.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries))
        If cmb_fajlovi.Items.Count > 0 Then cmb_fajlovi.SelectedIndex = 0
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        If cmb_fajlovi.SelectedIndex < 0 Then Return

        Dim fajl As String = Path.Combine(Path.GetTempPath(), Path.GetFileName(cmb_fajlovi.Text))
        Dim wc As New CWaitCursor
        wc.SetCursor(Nothing)
        Try
            Dim klijent As New WebClient
            klijent.DownloadFile(_updateServerAddress & "/Download/" & Uri.EscapeDataString(cmb_fajlovi.Text), fajl)
        Catch
            MsgBox(Prevedi(1504), MsgBoxStyle.OkOnly)
            Return
        End Try

        Dim uvozDlg As New ImportPodataka(fajl)
        uvozDlg.ShowDialog()
        Me.Close()
    End Sub

    Private Sub XButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonCancel.Click
        Me.Close()
    End Sub
End Class
