''' <summary>
''' The update check (CheckVersion, TordaTo.Main's /checkVersion) and the network import (Update)
''' against the update server stand-in (stubs/update-server), and the .op3 import (ImportPodataka)
''' from the File menu and the command line argument.
''' </summary>
Public Class AzuriranjeTests
    Implements IDisposable

    Private ReadOnly _proxy As IWebProxy = WebRequest.DefaultWebProxy
    Private ReadOnly _folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "azur-" & Guid.NewGuid().ToString("N"))).FullName
    Private _server As Process

    Public Sub Dispose() Implements IDisposable.Dispose
        WebRequest.DefaultWebProxy = _proxy
        If _server IsNot Nothing Then _server.Kill() : _server.WaitForExit()
    End Sub

    ' Starts the stand-in on a free port with the codes that this test registers, and points the
    ' program's address (deklaracije._updateServerAddress) at it through the proxy setting.
    Private Sub Server(ByVal kodovi As String, ByVal argumenti As String)
        Dim spisak As String = Path.Combine(_folder, "codes.txt")
        File.WriteAllText(spisak, kodovi)
        Dim exe As String = Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("OPP_SCHEMA")), "..", "..", "stubs", "update-server", "bin", "Debug", "net48", "UpdateServer.exe")
        _server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" -port 0 -codes ""{1}"" {2}", exe, spisak, argumenti)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & _server.StandardOutput.ReadLine().Split(":"c).Last())
    End Sub

    Private Shared Function Poruka(ByVal id As Integer, ByVal tekst As String) As String
        Return String.Format("INSERT INTO MESSAGES_DB VALUES ({0}, '{1}')", id, tekst)
    End Function

    ' Writes an .op3 export the way the vendor's tool does: the imp.xsd DataSet as gzipped XML.
    Private Function Op3(ByVal ime As String, ByVal popuni As Action(Of DataSet)) As String
        Dim xsd As String = Path.Combine(Application.StartupPath, "imp.xsd")
        If Not File.Exists(xsd) Then File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ImportPodataka).Assembly.Location), "imp.xsd"), xsd)
        Dim ds As New DataSet
        ds.ReadXmlSchema(xsd)
        popuni(ds)
        For Each t As DataTable In ds.Tables
            For Each r As DataRow In t.Rows
                For Each c As DataColumn In t.Columns
                    If r.IsNull(c) AndAlso c.DataType.IsValueType Then r(c) = 0
                Next
            Next
        Next
        Dim fajl As String = Path.Combine(_folder, ime)
        Using f As FileStream = File.Create(fajl), z As New GZipStream(f, CompressionMode.Compress)
            ds.WriteXml(z)
        End Using
        Return fajl
    End Function

    ' Selects every series and group in the import dialog and imports them.
    Private Shared Sub UveziSve(ByVal f As ImportPodataka)
        f.DataGridView_profili.SelectAll()
        f.DataGridView_okovi.SelectAll()
        f.XButtonOK.PerformClick()
        f.Close()
    End Sub

    <Fact>
    Public Sub CheckVersionThroughMainDownloadsTheNewerVersion()
        NovaBaza()
        Dim noviProgram As String = Path.Combine(_folder, "SP4.exe")
        File.WriteAllText(noviProgram, "verzija 3.2.16")
        Server("T-1", "-version 3.2.16 -file """ & noviProgram & """")
        Assert.Equal(3, TordaTo.Main({"/checkVersion", "3.2.15", "/code", "T-1", "/buildVersion", "7"}))
        Dim preuzet As String = Path.Combine(Application.StartupPath, "SP4.exe")
        Assert.Equal("verzija 3.2.16", File.ReadAllText(preuzet))
        File.Delete(preuzet)
    End Sub

    <Fact>
    Public Sub CheckVersionThroughMainReportsAFailedDownload()
        NovaBaza(Poruka(1504, "server nedostupan"))
        ' The stand-in offers a file that it then cannot read: the download's request fails.
        Server("T-1", "-version 3.2.16 -file """ & Path.Combine(_folder, "SP4.exe") & """")
        Assert.Equal(2, TordaTo.Main({"/checkVersion", "3.2.15", "/code", "T-1", "/buildVersion", "7"}))
        Assert.Equal({"server nedostupan"}, Poruke)
    End Sub

    <Fact>
    Public Sub CheckVersionShowsTheServersAnswer()
        NovaBaza(Poruka(1501, "provera"), Poruka(1504, "server nedostupan"), Poruka(1506, "azurno"), Poruka(1507, "nema podrske"))
        ' Once the check is done (OK enabled) the open dialog shows its answer until OK is clicked.
        Dim odgovor = Function(kod As String, verzija As String) As String
                          Dim cv As New CheckVersion(verzija, kod, "7", False), tekst As String = Nothing
                          Dim t As New Timer With {.Interval = 30}
                          AddHandler t.Tick, Sub()
                                                 If Not (cv.Visible AndAlso cv.XButtonOK.Enabled) Then Return
                                                 t.Stop()
                                                 tekst = cv.Label1.Text
                                                 cv.XButtonOK.PerformClick()
                                             End Sub
                          t.Start()
                          Assert.Equal(DialogResult.Cancel, cv.ShowDialog())
                          t.Stop()
                          Return tekst
                      End Function
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:1")
        Assert.Equal("provera", odgovor("T-1", "3.2.16"))
        Assert.Equal({"server nedostupan"}, Poruke)
        Server("T-1", "-version 3.2.16 -file """ & Path.Combine(_folder, "SP4.exe") & """")
        Assert.Equal("nema podrske", odgovor("X-9", "3.2.15"))
        Assert.Equal("azurno", odgovor("T-1", "3.2.16"))
    End Sub

    <Fact>
    Public Sub NetworkImportBringsTheServersOp3IntoTheDatabase()
        NovaBaza()
        MainFrame.DefInstance.OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_SERIJA_PROFILA)
        Server("", "-version 1.0 -op3 """ & Op3("mreza.op3", Sub(ds)
                                                               ds.Tables("GRP_PROF").Rows.Add(3, "Sa mreze")
                                                               ds.Tables("GL_PROF").Rows.Add(5, 3, "Stok")
                                                           End Sub) & """")
        Dim ponuda As String = Nothing
        KadSeOtvori(Of SyteVel.Update)(Sub(f)
                                           ponuda = f.cmb_fajlovi.Text
                                           f.XButtonOK.PerformClick()
                                       End Sub)
        KadSeOtvori(Of ImportPodataka)(AddressOf UveziSve)
        MainFrame.DefInstance.MenuItem_file_uvoz_web.PerformClick()
        Assert.Equal("mreza.op3", ponuda)
        Assert.Equal("Sa mreze", Vrednost("SELECT IME_GRP_PROF FROM GRP_PROF WHERE ID_GRP_PROF = 0"))
        Assert.Equal("Stok", Vrednost("SELECT IME_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = 0"))
    End Sub

    <Fact>
    Public Sub FileMenuImportsSeriesAndGroupUnderNewIds()
        NovaBaza("INSERT INTO GRP_PROF VALUES (7, 'Postojeca')", "INSERT INTO BOJE VALUES (4, 'Bela', 0)",
                 "INSERT INTO GL_PROF (ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF) VALUES (20, 7, 'Stari')")
        MainFrame.DefInstance.OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_SERIJA_PROFILA)
        Dim fajl As String = Op3("fajl.op3", Sub(ds)
                                                 ds.Tables("GRP_PROF").Rows.Add(1, "Serija A")
                                                 ds.Tables("BOJE_SERIJE").Rows.Add(2, "Crna", 0)
                                                 ds.Tables("BOJE_SERIJE").Rows.Add(3, "Bela", 0)
                                                 ds.Tables("GRP_PROF_BOJE").Rows.Add(1, 2, "C-1")
                                                 ds.Tables("GRP_PROF_BOJE").Rows.Add(1, 3, "B-1")
                                                 ds.Tables("GL_PROF").Rows.Add(1, 1, "Stok")
                                                 ds.Tables("GRP_OK").Rows.Add(5, "Okovi B", "B")
                                                 ' Thirty variants: more steps than the group's share of the progress bar.
                                                 For i As Integer = 1 To 30
                                                     ds.Tables("IZVODJENJA_OK").Rows.Add(i, "Boja " & i, 5, 0)
                                                 Next
                                             End Sub)
        Dim serije As Object = Nothing, grupe As Object = Nothing
        KadSeOtvori(Of ImportPodataka)(Sub(f)
                                           OtvoriFajl(fajl)
                                           f.XButton_openDijalog.PerformClick()
                                           serije = f.DataGridView_profili.Rows(0).Cells(0).Value
                                           grupe = f.DataGridView_okovi.Rows(0).Cells(0).Value
                                           UveziSve(f)
                                       End Sub)
        MainFrame.DefInstance.MenuItem_program_uvoz_fajl.PerformClick()
        Assert.Equal({"Serija A", "Okovi B"}, {serije, grupe})
        Assert.Equal("Serija A", Vrednost("SELECT IME_GRP_PROF FROM GRP_PROF WHERE ID_GRP_PROF = 8"))
        Assert.Equal("Stok", Vrednost("SELECT IME_GL_PROF FROM GL_PROF WHERE ID_GL_PROF = 21 AND ID_GRP_PROF = 8"))
        Assert.Equal(6, Vrednost("SELECT ID_BOJE FROM GRP_PROF_BOJE WHERE SIFRA_BOJE = 'C-1' AND ID_GRP_PROF = 8"))
        Assert.Equal(4, Vrednost("SELECT ID_BOJE FROM GRP_PROF_BOJE WHERE SIFRA_BOJE = 'B-1' AND ID_GRP_PROF = 8"))
        Assert.Equal(1, Vrednost("SELECT COUNT(*) FROM GRP_OK WHERE NAZIV_GRP_OK = 'Okovi B'"))
        Assert.Equal(30, Vrednost("SELECT COUNT(*) FROM IZVODJENJA_OK WHERE ID_GRP_OK = (SELECT ID_GRP_OK FROM GRP_OK WHERE NAZIV_GRP_OK = 'Okovi B')"))
    End Sub

    ' Mono's OpenFileDialog (a form of the private type DialogForm): types the file's name and opens it.
    Private Shared Sub OtvoriFajl(ByVal fajl As String)
        Dim t As New Timer With {.Interval = 30}
        AddHandler t.Tick, Sub()
                               Dim d As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
                               If d Is Nothing Then Return
                               t.Stop()
                               Dim sve As Func(Of Control, IEnumerable(Of Control)) = Nothing
                               sve = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(sve(x)))
                               sve(d).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fajl
                               d.BeginInvoke(Sub() sve(d).OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick())
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub CommandLineImportSkipsAnExistingSeriesWithItsMessage()
        NovaBaza("INSERT INTO GRP_PROF VALUES (7, 'Postojeca')", Poruka(1390, "postoji {0}"))
        MainFrame.DefInstance.OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_SERIJA_PROFILA)
        Dim uvozDlg As New ImportPodataka(Op3("postojeca.op3", Sub(ds)
                                                                    ds.Tables("GRP_PROF").Rows.Add(2, "Postojeca")
                                                                    ds.Tables("GL_PROF").Rows.Add(1, 2, "Novi")
                                                                End Sub))
        Dim postoji As Object = uvozDlg.DataGridView_profili.Rows(0).Cells(1).Value
        KadSeOtvori(Of ImportPodataka)(AddressOf UveziSve)
        uvozDlg.ShowDialog()
        Assert.Equal(True, postoji)
        Assert.Contains("postoji Postojeca", Poruke)
        Assert.Equal(1L, Vrednost("SELECT COUNT(*) FROM GRP_PROF"))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM GL_PROF"))
    End Sub

    <Fact>
    Public Sub FailedImportRollsBack()
        NovaBaza(Poruka(1387, "greska pri uvozu"))
        MainFrame.DefInstance.OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_SERIJA_PROFILA)
        ' A colour of the series that the export's colours lack stops the import half way.
        Dim uvozDlg As New ImportPodataka(Op3("losa.op3", Sub(ds)
                                                              ds.Tables("GRP_PROF").Rows.Add(1, "Nova")
                                                              ds.Tables("GL_PROF").Rows.Add(1, 1, "Stok")
                                                              ds.Tables("GRP_PROF_BOJE").Rows.Add(1, 99, "X")
                                                          End Sub))
        KadSeOtvori(Of ImportPodataka)(AddressOf UveziSve)
        uvozDlg.ShowDialog()
        Assert.Equal({"greska pri uvozu"}, Poruke)
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM GRP_PROF"))
        Assert.Equal(0L, Vrednost("SELECT COUNT(*) FROM GL_PROF"))
    End Sub
End Class
