Imports System.Data.Odbc
Imports System.IO
Imports System.Net

''' <summary>
''' Form that asks the update server whether a newer build exists and, when one is offered,
''' downloads and starts the installer. Load runs the check and decides _toDownload. The first
''' Activated or Shown event then acts on that flag, so the two handlers must run in that order.
''' </summary>
Public Class CheckVersion
    Inherits LocalizedForm

    Private _appVersion As String = String.Empty
    Private _instCode As String = String.Empty
    Private _buildVersion As String = String.Empty
    Private _silent As Boolean = False
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Set by the first Activated or Shown event. After that, both Load and any later activation
    ''' return at once, so the check and the download each run only once per form.
    ''' </summary>
    Private _prva_aktivacija As Boolean = False
    ''' <summary>
    ''' Holds the full server reply built up in Load. It is compared against the status codes, and
    ''' when it matches none of them Download uses it as the address to fetch.
    ''' </summary>
    Private _responseStr As String = String.Empty
    ''' <summary>
    ''' Starts True. Every failure path and every status reply clears it, so only a reply offering
    ''' an update leaves it set for the Activated handler.
    ''' </summary>
    Private _toDownload As Boolean = True


    ''' <summary>
    ''' Maps message id to translated text. PopuniPoruke fills it with ids 1500–1599, and Prevedi
    ''' reads it.
    ''' </summary>
    Private _lokalizacija As New Dictionary(Of Integer, String)

    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' In silent mode, errors show no message boxes, and the user is prompted only when an update
    ''' is offered.
    ''' </summary>
    Public Sub New(ByVal appVersion As String, ByVal instCode As String, ByVal buildVersion As String, ByVal silent As Boolean)
        _appVersion = appVersion
        _instCode = instCode
        _buildVersion = buildVersion
        _silent = silent
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' _instCode stays empty here, so Load fills it from GetInstallationCode(0).
    ''' </summary>
    Public Sub New(ByVal appVersion As String, ByVal buildVersion As String)
        _appVersion = appVersion
        _buildVersion = buildVersion
        InitializeComponent()
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        ' The OK button always closes with Cancel; only a completed download path in Activated
        ' sets OK.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckVersion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _prva_aktivacija Then
            Exit Sub
        End If

        ' Messages must be loaded before the Prevedi calls below. If the database cannot be
        ' opened, every text becomes Prevedi's placeholder.
        PopuniPoruke()

        Me.Text = Prevedi(1500)
        Label1.Text = Prevedi(1501)
        Me.XButtonOK.Text = Prevedi(1502)

        If String.IsNullOrEmpty(_instCode) Then
            _instCode = GetInstallationCode(0)
        End If

        Label1.Visible = True


        XButton_check.Enabled = False
        ' Refresh repaints the form before the blocking network call, so the new texts appear
        ' while it waits.
        Me.Refresh()

        Dim wc As New CWaitCursor
        wc.SetCursor(Nothing)

        ' With appVersion "4.1" and buildVersion "20", the query ends in
        ' appVersion=4.1&buildVersion=20. The values are inserted without URL escaping.
        Dim responseString As String = String.Format("{0}/CheckUpdates.aspx?code={1}&appVersion={2}&buildVersion={3}", _updateServerAddress, _instCode, _appVersion, _buildVersion)

        Dim wr As HttpWebRequest
        Try
            ' WebRequest.Create throws for a malformed URI or an unsupported scheme, which is
            ' handled by this first catch.
            wr = WebRequest.Create(responseString)
        Catch
            If (Not _silent) Then
                MsgBox(Prevedi(1503), MsgBoxStyle.OkOnly)
            End If

            Me.XButtonOK.Enabled = True
            _toDownload = False
            Exit Sub
        End Try


        Dim resp As HttpWebResponse

        Try
            ' GetResponse throws both on network failure and on non-success HTTP statuses.
            resp = wr.GetResponse()
        Catch ex As Exception
            If (Not _silent) Then
                MsgBox(Prevedi(1504), MsgBoxStyle.OkOnly)
            End If

            Me.XButtonOK.Enabled = True
            _toDownload = False
            Exit Sub
        End Try


        Dim stream As Stream = resp.GetResponseStream()
        Dim encode As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-8")
        Dim readStream As New StreamReader(stream, encode)

        ' A VB array bound is the upper index, so the array has 257 slots, but each read fills at
        ' most 256.
        Dim Buffer(256) As [Char]

        ' Read returns 0 at end of stream, which ends the loop. Each chunk is appended, so
        ' _responseStr holds the whole reply text.
        Dim ordd = readStream.Read(Buffer, 0, 256)
        While (ordd > 0)
            Dim tmpString As New [String](Buffer, 0, ordd)
            _responseStr += tmpString
            ordd = readStream.Read(Buffer, 0, 256)
        End While
        Console.WriteLine("")


        readStream.Close()
        resp.Close()


        ' In silent mode, any reply other than the three status codes counts as an update offer
        ' and the user is asked. A No answer, or any status code, clears _toDownload and closes
        ' the form.
        If _silent Then
            If _responseStr <> "UP_TO_DATE" And _responseStr <> "NO_SUPPORT" And _responseStr <> "ERROR" Then
                If MsgBox(Prevedi(1505), MsgBoxStyle.YesNo) = Microsoft.VisualBasic.MsgBoxResult.No Then
                    _toDownload = False
                    Me.Close()
                End If
            Else
                _toDownload = False
                Me.Close()
            End If
        Else
            ' When not silent, a status code shows its message and enables OK. Any other reply
            ' leaves _toDownload True and the label unchanged, so Activated will download.
            If (_responseStr = "UP_TO_DATE") Then
                _toDownload = False
                Label1.Text = Prevedi(1506)
                Me.XButtonOK.Enabled = True
            ElseIf (_responseStr = "NO_SUPPORT") Then
                _toDownload = False
                Label1.Text = Prevedi(1507)
                Me.XButtonOK.Enabled = True
            ElseIf (_responseStr = "ERROR") Then
                _toDownload = False
                Label1.Text = Prevedi(1508)
                Me.XButtonOK.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired to both Activated and Shown; the flag lets only the first of these events act.
    ''' </summary>
    Private Sub CheckVersion_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If _prva_aktivacija Then
            Exit Sub
        End If
        _prva_aktivacija = True

        ' If _toDownload is still True after Download, the file was written and a start was
        ' attempted, so the result is OK. Download clears the flag on each failure, and the form
        ' is closed either way.
        If _toDownload Then
            Download()
            If _toDownload Then Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf _silent Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            ' When not silent and there is nothing to download, the form stays open showing the
            ' status text until OK is pressed.
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub Download()
        Label1.Text = Prevedi(1509)
        Me.Refresh()

        Dim responseString As String = String.Format("{0}/CheckUpdates.aspx?code={1}&download={2}", _updateServerAddress, _instCode, _responseStr)

        Dim wr As HttpWebRequest
        Try
            ' The server's reply text itself is used as the request address.
            wr = WebRequest.Create(_responseStr)
        Catch
            MsgBox(Prevedi(1503), MsgBoxStyle.OkOnly)
            Me.XButtonOK.Enabled = True
            _toDownload = False
            Exit Sub
        End Try


        Dim resp As HttpWebResponse

        Try
            resp = wr.GetResponse()
        Catch ex As Exception
            MsgBox(Prevedi(1504), MsgBoxStyle.OkOnly)
            Me.XButtonOK.Enabled = True
            _toDownload = False
            Exit Sub
        End Try

        Dim stream As Stream = resp.GetResponseStream()

        ProgressBar1.Minimum = 0
        ' For a 204800-byte file, Step is 2048. The loop below, however, advances Value directly
        ' by the bytes read rather than by Step.
        ProgressBar1.Maximum = resp.ContentLength
        ProgressBar1.Step = resp.ContentLength / 100
        ProgressBar1.Value = 0

        'Download
        Dim reader As New BinaryReader(stream)
        ' The bar is hidden when the server reports zero-length content.
        ProgressBar1.Visible = Not (resp.ContentLength = 0)

        Dim fileName As String = "SP4.exe"

        Dim newFilePath As String = System.IO.Path.Combine(Application.StartupPath, fileName)

        Try
            ' Any existing installer is deleted first. If deletion fails, for example because the
            ' file is in use, a message is shown and the download stops.
            If File.Exists(newFilePath) Then
                File.Delete(newFilePath)
            End If
        Catch ex As Exception
            MsgBox(Prevedi(1510), MsgBoxStyle.OkOnly)
            Me.XButtonOK.Enabled = True
            _toDownload = False
            Exit Sub
        End Try


        Dim fileStream As New FileStream(newFilePath, FileMode.Create, FileAccess.Write)
        Dim writer As New BinaryWriter(fileStream)
        ' FileMode.Create has already truncated the file, so seeking to the end lands at position
        ' 0.
        writer.BaseStream.Seek(0, SeekOrigin.End)

        Dim readCount As Integer = 0
        ' Holds 4097 bytes, but each read requests at most 4096.
        Dim buffer(4096) As Byte
        While (True)
            readCount = reader.Read(buffer, 0, 4096)
            If (readCount = 0) Then
                Exit While
            End If
            writer.Write(buffer, 0, readCount)
            ' Value grows by the bytes written, reaching Maximum (ContentLength) when the whole
            ' body has arrived.
            ProgressBar1.Value += readCount
        End While
        writer.Flush()
        writer.Close()

        Dim processData As New ProcessStartInfo(newFilePath)
        ' The "runas" verb asks Windows to start the installer elevated. A refused prompt or a
        ' failed start throws, and the empty catch ignores it.
        processData.Verb = "runas"

        Try
            Process.Start(processData)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the translated texts for this form's messages from the ODBC database into
    ''' _lokalizacija.
    ''' </summary>
    Private Sub PopuniPoruke()
        Dim sSQL As String = ""
        Dim nazivJezickeKolone As String = ""
        Dim enc1(7) As String
        Dim enc01 As String = ""
        Dim conn As New OdbcConnection


        enc1(0) = "_here"
        enc1(1) = "wd="
        enc1(2) = "pass"
        enc1(3) = ">"
        enc1(4) = "p"
        enc1(5) = "<db_"
        enc1(6) = "word"

        ' Assembles a connection-string fragment from the array pieces in the fixed order 4, 1, 5,
        ' 2, 6, 0, 3.
        enc01 += enc1(4)
        enc01 += enc1(1)
        enc01 += enc1(5)
        enc01 += enc1(2)
        enc01 += enc1(6)
        enc01 += enc1(0)
        enc01 += enc1(3)


        Try
            ' Connects through the ODBC DSN "OPP". If the connection fails, the method returns
            ' with the dictionary empty.
            conn.ConnectionString = "DSN=OPP;uid=;" + enc01 + ";Persist Security Info=True;"
            conn.Open()
        Catch ex As Exception
            Exit Sub
        End Try

        sSQL = "SELECT ID_LANGUAGUE, ROW_NAME FROM LANGUAGUES WHERE ACTIVE = 1"
        Dim command As New OdbcCommand(sSQL, conn)
        Dim reader As OdbcDataReader = command.ExecuteReader

        ' Only the first active language row is used. If there is none, the column name stays
        ' empty and the check below replaces it with ENGLISH.
        If reader.Read Then
            'pitaj database za prvi jezik koji ima flag active = 1
            idJezika = reader.Item("ID_LANGUAGUE")
            nazivJezickeKolone = reader.Item("ROW_NAME").ToString
        End If

        reader.Close()
        command.Dispose()

        ' The column name is concatenated into SQL, so only word characters are accepted. Anything
        ' else, including an empty name, falls back to ENGLISH.
        If Not System.Text.RegularExpressions.Regex.IsMatch(nazivJezickeKolone, "^\w+$") Then
            nazivJezickeKolone = "ENGLISH"
        End If

        ' iif takes the language column when it is non-empty, otherwise ENGLISH. Only message ids
        ' 1500–1599 are read.
        sSQL = "SELECT ID_MESSAGE, iif(" + nazivJezickeKolone + " <> '', " + nazivJezickeKolone + ", ENGLISH ) AS JEZIK FROM MESSAGES_DB WHERE ID_MESSAGE >= 1500 AND ID_MESSAGE < 1600 ORDER BY ID_MESSAGE ASC"
        command = New OdbcCommand(sSQL, conn)
        reader = command.ExecuteReader
        Dim str As String

        While reader.Read
            If Not (IsDBNull(reader.Item("JEZIK"))) Then
                str = reader.Item("JEZIK").ToString
            Else
                ' A NULL text becomes six question marks, unlike the eight that Prevedi returns
                ' for a missing id.
                str = "??????"
            End If
            ' Dictionary.Add throws if the query returns the same id twice.
            _lokalizacija.Add(reader.Item("ID_MESSAGE"), str)
        End While

        reader.Close()
        command.Dispose()
        conn.Close()
    End Sub

    ''' <summary>
    ''' Vrati string prevedbe na temelju Id-a poruke
    ''' </summary>
    ''' <param name="id">Broj poruke</param>
    Private Function Prevedi(ByVal id As Integer) As String
        ' Ids absent from the dictionary, including every id when loading failed, return eight
        ' question marks.
        Dim str As String = "????????"
        If _lokalizacija.ContainsKey(id) Then
            str = _lokalizacija(id)
        End If

        Return str
    End Function
End Class
