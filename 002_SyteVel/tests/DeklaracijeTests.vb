''' <summary>
''' The start, and the rules of deklaracije.vb and TordaTo.Main that the screens rest on.
''' </summary>
Public Class DeklaracijeTests

    <Fact>
    Public Sub StartOpensTheDatabaseAndClosesAtTheLicenceCheck()
        ' A new GUID in the file name gives each run its own database path through OPP_DB, so no
        ' file left by another run is opened.
        Environment.SetEnvironmentVariable("OPP_DB", IO.Path.Combine(IO.Path.GetTempPath(), "opp-" & Guid.NewGuid().ToString("N") & ".sqlite"))
        Dim mf As New MainFrame
        mf.ShowDialog()
        ' 1 is ConnectionState.Open, so the connection is still open after the dialog has closed.
        Assert.Equal(1, mf.conn.State)
        Assert.Null(mf.OpenPro)
        Assert.True(mf.IsDisposed OrElse Not mf.Visible)
    End Sub

    <Fact>
    Public Sub MainReadsItsArguments()
        Assert.Equal(0, TordaTo.Main({"/user", "7"}))
        Assert.Equal(7, MainFrame.loggedUserID)
        ' A switch without its value ends the start with nothing shown.
        Assert.Equal(0, TordaTo.Main({"/checkVersion", "1.0", "/code", "A", "/silent", "/buildVersion"}))
        ' loggedUserID is shared, so it is set back to -1 to keep the 7 from reaching other tests.
        MainFrame.loggedUserID = -1
    End Sub

    <Fact>
    Public Sub FormulaCheck()
        Assert.True(ProveraFormule("(VM - 25) / 3 + SM*1.5"))
        ' An unclosed bracket, an unknown name and an empty string are each rejected.
        Assert.False(ProveraFormule("(VM - 25"))
        Assert.False(ProveraFormule("VM + XYZ"))
        Assert.False(ProveraFormule(""))
    End Sub

    <Fact>
    Public Sub IsNumericReadsTheInvariantCulture()
        Dim broj As Double
        Assert.True(deklaracije.IsNumeric("1.5", broj))
        Assert.Equal(1.5, broj)
        ' Under the invariant culture the comma counts as a group separator, not a decimal point,
        ' so "1,5" reads as 15.
        Assert.True(deklaracije.IsNumeric("1,5", broj))
        Assert.Equal(15.0, broj)
        Assert.False(deklaracije.IsNumeric("abc"))
    End Sub

    <Fact>
    Public Sub MessagesFallBackToMessageZero()
        NovaBaza("INSERT INTO MESSAGES_DB (ID_MESSAGE, ENGLISH) VALUES (1192, 'mm')")
        Assert.Equal("mm", Prevedi(1192))
        ' Index 0 returns the text of message 1192, while 1193 and index 6 have no row and both
        ' give nema_poruke.
        Assert.Equal("mm", VratiLokalizacijuJedMere(0))
        Assert.Equal(nema_poruke, Prevedi(1193))
        Assert.Equal(nema_poruke, VratiLokalizacijuJedMere(6))
    End Sub

    <Fact>
    Public Sub ProfileTypesAreFoundByName()
        NovaBaza()
        Assert.Equal(256, VratiTipProfilaLong("V_KUTIJA"))
        Assert.Equal(-1, VratiTipProfilaLong("NEMA"))
    End Sub

    <Fact>
    Public Sub ListViewItemComparerOrdersByColumnText()
        Dim a As New ListViewItem({"x", "10"})
        Dim b As New ListViewItem({"y", "9"})
        ' Columns compare as text, so "10" sorts before "9" because '1' comes before '9';
        ' Descending flips the sign.
        Assert.True(New ListViewItemComparer(1, SortOrder.Ascending).Compare(a, b) < 0)
        Assert.True(New ListViewItemComparer(1, SortOrder.Descending).Compare(a, b) > 0)
        Assert.True(New ListViewItemComparer().Compare(a, b) < 0)
    End Sub

    <Fact>
    Public Sub DefaultFittingsVariantIsTheLowestIdOfAGroupWithout()
        NovaBaza("INSERT INTO IZVODJENJA_OK (ID_IZVODJENJA, ID_GRP_OK, PODRAZUMEVANO) VALUES (12, 5, 0)",
                 "INSERT INTO IZVODJENJA_OK (ID_IZVODJENJA, ID_GRP_OK, PODRAZUMEVANO) VALUES (14, 5, 0)",
                 "INSERT INTO IZVODJENJA_OK (ID_IZVODJENJA, ID_GRP_OK, PODRAZUMEVANO) VALUES (20, 6, 0)",
                 "INSERT INTO IZVODJENJA_OK (ID_IZVODJENJA, ID_GRP_OK, PODRAZUMEVANO) VALUES (21, 6, 1)")
        DefinisiPodrazumevanoIzvodjenjeOkova()
        ' The second call must change nothing: group 5 gets only its lowest id, 12, and group 6
        ' keeps 21, so each GROUP_CONCAT holds a single id.
        DefinisiPodrazumevanoIzvodjenjeOkova()
        Assert.Equal("12", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA) FROM IZVODJENJA_OK WHERE ID_GRP_OK = 5 AND PODRAZUMEVANO = 1").ToString())
        Assert.Equal("21", Vrednost("SELECT GROUP_CONCAT(ID_IZVODJENJA) FROM IZVODJENJA_OK WHERE ID_GRP_OK = 6 AND PODRAZUMEVANO = 1").ToString())
    End Sub
End Class
