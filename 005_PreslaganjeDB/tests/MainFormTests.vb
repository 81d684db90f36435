''' <summary>
''' Drives MainForm end to end against a throwaway SQLite file, reached through ODBC DSN OPP, whose
''' path each test first places in the process-wide OPP_DB variable. NovaBaza fills the catalogs and
''' the rows that refer to them. Ciljevi snapshots every reference as the old ids it links. Pokreni
''' shows the form and waits for its status text, and Upit runs one statement and flattens its
''' result. The first test compares snapshots taken before and after a renumbering run; the others
''' check that a failed step rolls back and that a bad path reports the ODBC error.
''' </summary>
Public Class MainFormTests
    ' Catalogs with gaps in their ids; ID_GRP_PROF holds each row's old id, so a reference's target is known after the run.
    Shared ReadOnly Katalozi As String() = {"GL_PROF.ID_GL_PROF 3,7", "SIS_RAM.ID_SIS_RAM 4,8", "SIS_KRILO.ID_SIS_KRILO 5,9",
        "KITLAJSNA.ID_KITLAJSNE 2,6", "SIS_KITLAJSNA.ID_SIS_KITLAJSNE 3,6", "DOD_PROF.ID_DOD_PROF 4,9", "SIS_ROLETNE.ID_SIS_ROLETNE 2,7",
        "OJ_PROF.ID_OJ_PROF 3,8", "SIS_GUMA.ID_GUME 5,8", "SIS_STAKLO.ID_SIS_STAKLA 4,6", "IZVODJENJA.ID_IZVODJENJA 2,9",
        "IZVODJENJA_ROLETNE.ID_IZVODJENJA 5,7"}
    ' Rows that refer to the catalogs; the orphans (SIS_DOD 1 frame, IZVODJENJA_SISTEMA 2 sash) must go, not land on a renumbered row.
    Shared ReadOnly Redovi As String() = {
        "UPDATE GL_PROF SET ID_GUME1 = 5, ID_GUME2 = 8 WHERE ID_GL_PROF = 3", "UPDATE GL_PROF SET ID_GUME1 = 8, ID_GUME2 = 5 WHERE ID_GL_PROF = 7",
        "UPDATE SIS_STAKLO SET ID_KIT_LAJSNE = 3, ID_GUME_SPOLJA = 5, ID_GUME_UNUTRA = 8 WHERE ID_SIS_STAKLA = 4",
        "UPDATE SIS_STAKLO SET ID_KIT_LAJSNE = 6, ID_GUME_SPOLJA = 8, ID_GUME_UNUTRA = 5 WHERE ID_SIS_STAKLA = 6",
        "INSERT INTO SIS_DOD (ID_SISTEMA, TIP_SISTEMA) VALUES (4,0),(8,0),(5,1),(9,1),(4,2),(6,2),(3,3),(6,3),(2,4),(7,4),(1,0)",
        "INSERT INTO IZVODJENJA_SISTEMA (ID_SISTEMA, TIP_SISTEMA, ID_IZVODJENJA) VALUES (4,0,2),(8,0,9),(5,1,9),(9,1,2),(4,2,2),(6,2,9),(2,3,5),(7,3,7),(2,1,1)",
        "INSERT INTO PRID_DOD_EL (ID_DOD_EL, TIP_DOD_EL) VALUES (3,0),(7,0),(3,2),(8,2),(5,4),(8,4),(4,6),(9,6)",
        "INSERT INTO OPREMA_DOD_EL (ID_DOD_EL, TIP_DOD_EL) VALUES (3,0),(7,0),(3,2),(8,2),(5,4),(8,4),(4,6),(9,6)",
        "INSERT INTO DORADE_POZICIJE (ID_GL_PROF) VALUES (3),(7)",
        "INSERT INTO BOJE_PROF_OJ (SIR_ID_OJ1, SIR_ID_OJ2, SIR_ID_OJ3, VIS_ID_OJ1, VIS_ID_OJ2, VIS_ID_OJ3) VALUES (3,8,3,8,3,8),(8,3,8,3,8,3)"}
    ' The plain links (a catalog, then the columns that name its id), which the schema's triggers carry along as Access's cascading updates do.
    Shared ReadOnly Obicne As String() = {
        "GL_PROF.ID_GL_PROF SIS_RAM.PROF_GO SIS_RAM.PROF_DO SIS_RAM.PROF_LE SIS_RAM.PROF_DE SIS_RAM.PROF_ST SIS_RAM.PROF_PR SIS_KRILO.PROF_GO SIS_KRILO.PROF_DO " &
        "SIS_KRILO.PROF_LE SIS_KRILO.PROF_DE SIS_KRILO.PROF_OB1 SIS_KRILO.PROF_OB2 SIS_KRILO.PROF_LS SIS_SPR.ID_GL_PROF SIS_ROLETNE.ID_VIRT_KUTIJE SIS_ROLETNE.ID_VIRT_PODELE " &
        "SIS_ROLETNE.ID_KUT_GO SIS_ROLETNE.ID_KUT_DO SIS_ROLETNE.ID_KUT_LE SIS_ROLETNE.ID_KUT_DE SIS_ROLETNE.ID_VIRT_OKLAGIJE SIS_ROLETNE.ID_SPOJNICE SIS_ROLETNE.ID_LAMELICE " &
        "SIS_ROLETNE.ID_PRVE_LAMELICE SIS_ROLETNE.ID_VODJICE_KRAJEVA SIS_ROLETNE.ID_VODJICE_STUBA SIS_ROLETNE.ID_DRUGE_LAMELICE BOJE_PROF_OJ.ID_GL_PROF PRID_DOD_EL.ID_GL_PROF " &
        "SIROVINE_PROFILA.ID_GL_PROF TEZ_GRUPE_PROF.ID_GL_PROF UD_GL_PROF.ID_GL_PROF SISTEMI_ZA_KONVERZIJU.ID_ADAPTER_RAM SISTEMI_ZA_KONVERZIJU.ID_ADAPTER_KRILO " &
        "SISTEMI_ZA_KONVERZIJU.ID_PRODUZETAK SISTEMI_ZA_KONVERZIJU.ID_SPOJNICA SISTEMI_ZA_KONVERZIJU.ID_PRECKA_KRILA SISTEMI_ZA_KONVERZIJU.ID_PRECKA_STAKLA",
        "SIS_RAM.ID_SIS_RAM RAMOVI_STAKLA.ID_SIS_RAM RASTER_POZICIJE.ID_SIS_RAM SISTEMI_ZA_KONVERZIJU.ID_SIS_RAM SISTEMI_ZA_KONVERZIJU.ID_SIS_RAM_V",
        "SIS_KRILO.ID_SIS_KRILO KRILA_STAKLA.ID_SIS_KRILO RASTER_POZICIJE.ID_SIS_KRILO SISTEMI_ZA_KONVERZIJU.ID_SIS_KRILO SISTEMI_ZA_KONVERZIJU.ID_SIS_KRILO_V",
        "KITLAJSNA.ID_KITLAJSNE SIS_KITLAJSNA.ID_GORE SIS_KITLAJSNA.ID_DOLE SIS_KITLAJSNA.ID_LEVO SIS_KITLAJSNA.ID_DESNO BOJE_KITLAJSNA.ID_KITLAJSNE " &
        "SIROVINE_KITLAJSNI.ID_KITLAJSNE TEZ_GRUPE_KITLAJSNE.ID_KITLAJSNE UD_KITLAJSNA.ID_KITLAJSNE",
        "DOD_PROF.ID_DOD_PROF BOJE_DOD_PROF.ID_DOD_PROF UD_DOD_PROF.ID_DOD_PROF", "SIS_ROLETNE.ID_SIS_ROLETNE RASTER_ROLETNE.ID_SIS_ROLETNE ROLETNE_ZA_KONVERZIJU.ID_SIS_ROLETNE",
        "SIS_GUMA.ID_GUME BOJE_GUMA.ID_GUME", "IZVODJENJA.ID_IZVODJENJA SISTEMI_ZA_KONVERZIJU.ID_IZVODJENJA", "IZVODJENJA_ROLETNE.ID_IZVODJENJA ROLETNE_ZA_KONVERZIJU.ID_IZVODJENJA",
        "SIS_STAKLO.ID_SIS_STAKLA RAMOVI_STAKLA.ID_SIS_STAKLA KRILA_STAKLA.ID_SIS_STAKLA RASTER_POZICIJE.ID_SIS_STAKLA SISTEMI_ZA_KONVERZIJU.ID_SIS_STAKLO SISTEMI_ZA_KONVERZIJU.ID_SIS_STAKLO_FIKS"}
    ' referring column, which of its rows, referred catalog, row key
    Shared ReadOnly Veze As String() = {"SIS_DOD.ID_SISTEMA r.TIP_SISTEMA=0 SIS_RAM.ID_SIS_RAM", "SIS_DOD.ID_SISTEMA r.TIP_SISTEMA=1 SIS_KRILO.ID_SIS_KRILO",
        "SIS_DOD.ID_SISTEMA r.TIP_SISTEMA=2 SIS_STAKLO.ID_SIS_STAKLA", "SIS_DOD.ID_SISTEMA r.TIP_SISTEMA=3 SIS_KITLAJSNA.ID_SIS_KITLAJSNE",
        "SIS_DOD.ID_SISTEMA r.TIP_SISTEMA=4 SIS_ROLETNE.ID_SIS_ROLETNE", "IZVODJENJA_SISTEMA.ID_SISTEMA r.TIP_SISTEMA=0 SIS_RAM.ID_SIS_RAM",
        "IZVODJENJA_SISTEMA.ID_SISTEMA r.TIP_SISTEMA=1 SIS_KRILO.ID_SIS_KRILO", "IZVODJENJA_SISTEMA.ID_SISTEMA r.TIP_SISTEMA=2 SIS_STAKLO.ID_SIS_STAKLA",
        "IZVODJENJA_SISTEMA.ID_SISTEMA r.TIP_SISTEMA=3 SIS_ROLETNE.ID_SIS_ROLETNE", "IZVODJENJA_SISTEMA.ID_IZVODJENJA r.TIP_SISTEMA<3 IZVODJENJA.ID_IZVODJENJA",
        "IZVODJENJA_SISTEMA.ID_IZVODJENJA r.TIP_SISTEMA=3 IZVODJENJA_ROLETNE.ID_IZVODJENJA", "DORADE_POZICIJE.ID_GL_PROF 1=1 GL_PROF.ID_GL_PROF",
        "GL_PROF.ID_GUME1 1=1 SIS_GUMA.ID_GUME", "GL_PROF.ID_GUME2 1=1 SIS_GUMA.ID_GUME", "SIS_STAKLO.ID_KIT_LAJSNE 1=1 SIS_KITLAJSNA.ID_SIS_KITLAJSNE",
        "SIS_STAKLO.ID_GUME_SPOLJA 1=1 SIS_GUMA.ID_GUME", "SIS_STAKLO.ID_GUME_UNUTRA 1=1 SIS_GUMA.ID_GUME"} _
        .Concat(From t In {"PRID_DOD_EL", "OPREMA_DOD_EL"}, k In {"0 GL_PROF.ID_GL_PROF", "2 OJ_PROF.ID_OJ_PROF", "4 SIS_GUMA.ID_GUME", "6 DOD_PROF.ID_DOD_PROF"}
                Select t & ".ID_DOD_EL r.TIP_DOD_EL=" & k) _
        .Concat(From c In {"SIR_ID_OJ1", "SIR_ID_OJ2", "SIR_ID_OJ3", "VIS_ID_OJ1", "VIS_ID_OJ2", "VIS_ID_OJ3"} Select "BOJE_PROF_OJ." & c & " 1=1 OJ_PROF.ID_OJ_PROF") _
        .Concat(From v In Obicne Let d = v.Split(" "c) From c In d.Skip(1) Select c & " 1=1 " & d(0)).ToArray()

    <Fact>
    Public Sub RunRenumbersIdsAndKeepsEveryReference()
        NovaBaza()
        ' Taken before the run, while ids are still the old ones, so it is the reference picture
        ' the run must preserve.
        Dim pre = Ciljevi()
        Dim log = Pokreni()
        Assert.Contains("ID-ovi izvodjenja roletni translirani...", log)
        Assert.Contains("Konekcija ka bazi zatvorena!", log)
        For Each k In Katalozi
            Dim d = k.Split(" "c, "."c)
            ' Every catalog holds two rows, so a correct run leaves ids 1 and 2, e.g. SIS_RAM 4,8
            ' becomes "1;2;". The table name is prefixed on both sides so a failing assert shows
            ' which catalog went wrong.
            Assert.Equal(d(0) & " 1;2;", d(0) & " " & Upit(String.Format("SELECT {1} FROM {0} ORDER BY 1", d(0), d(1))))
        Next
        ' Equal snapshots mean every surviving reference still reaches the row with the same old
        ' ID_GRP_PROF. They also mean no orphan now joins a renumbered row: had SIS_DOD (1,0)
        ' survived, it would join the new SIS_RAM id 1, old id 4, and add a line.
        Assert.Equal(pre, Ciljevi())
        Assert.Contains("#glavni profili", File.ReadAllText("konvId.txt"))
    End Sub

    <Fact>
    Public Sub FailingStepRollsBackEverything()
        ' OPREMA_DOD_EL is dropped after filling, so the run gets through earlier steps and then
        ' fails partway.
        NovaBaza("OPREMA_DOD_EL")
        Dim log = Pokreni()
        Assert.Contains("Greska u radu sa bazom!!! Sve promene su ponistene!", log)
        ' The ids are still 3 and 7, so renumbering already done before the failure was undone.
        Assert.Equal("3;7;", Upit("SELECT ID_GL_PROF FROM GL_PROF ORDER BY 1"))
        ' The orphan that a successful run deletes is still there, so deletions were rolled back
        ' as well.
        Assert.Equal("1|0;", Upit("SELECT ID_SISTEMA, TIP_SISTEMA FROM SIS_DOD WHERE ID_SISTEMA = 1"))
        ' The failed run closed konvId.txt, so the next run can write it.
        NovaBaza()
        Assert.Contains("Konekcija ka bazi zatvorena!", Pokreni())
        Assert.Contains("#glavni profili", File.ReadAllText("konvId.txt"))
    End Sub

    <Fact>
    Public Sub FailingConnectionShowsItsMessage()
        ' The directory is a fresh random name that is never created, so opening the file must
        ' fail.
        Environment.SetEnvironmentVariable("OPP_DB", Path.Combine(Path.GetTempPath(), "nema-" & Guid.NewGuid().ToString("N"), "OPP.sqlite"))
        Dim log = Pokreni()
        Assert.Contains("Greska u komunikaciji sa bazom preko ODBC-a", log)
        ' Confirms the failure happens at the connection, before any work is reported.
        Assert.DoesNotContain("Konekcija ka bazi otvorena!", log)
    End Sub

    Shared Function Upit(ByVal sql As String) As String
        ' Each call opens and closes its own connection, so no test statement keeps the database
        ' open while MainForm runs.
        Using conn As New OdbcConnection("DSN=OPP"), comm As New OdbcCommand(sql, conn)
            conn.Open()
            Dim r = comm.ExecuteReader(), s = ""
            While r.Read()
                ' Fields of a row are joined with "|" and each row ends in ";". Two rows (1,0) and
                ' (2,4) give "1|0;2|4;", and no rows give an empty string.
                s &= String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString())) & ";"
            End While
            Return s
        End Using
    End Function

    ' A fresh database file made from the schema by DSN OPP, with the catalogs and the rows that refer to them.
    Shared Sub NovaBaza(ByVal ParamArray bez As String())
        ' A new random name per call gives each test, and each rerun within a test, a database of
        ' its own.
        Dim db = Path.Combine(Path.GetTempPath(), "opp005-" & Guid.NewGuid().ToString("N") & ".sqlite")
        ' Set before the first Upit, because every insert below goes through DSN OPP.
        Environment.SetEnvironmentVariable("OPP_DB", db)
        For Each k In Katalozi
            Dim d = k.Split(" "c, "."c)
            For Each id In d(2).Split(","c)
                ' ID_GRP_PROF starts equal to the id, so after renumbering it still names the
                ' row's old id. Ciljevi uses it to key catalog rows.
                Upit(String.Format("INSERT INTO {0} ({1}, ID_GRP_PROF) VALUES ({2}, {2})", d(0), d(1), id))
            Next
        Next
        For Each s In Redovi
            Upit(s)
        Next
        ' A plain link from a catalog's two rows names its lowest and its highest id; another table gets a row for each id.
        For Each v In Obicne
            For Each c In v.Split(" "c).Skip(1)
                ' c.Split gives the referring table. With the catalog it becomes four format
                ' arguments: referring table, column, catalog, catalog id, e.g. SIS_RAM, PROF_GO,
                ' GL_PROF, ID_GL_PROF. A referring catalog row is updated to the lowest id when
                ' its rowid is odd and the highest when even. Any other table gets one inserted
                ' row per catalog id.
                Upit(String.Format(If(Katalozi.Any(Function(k) k.StartsWith(c.Split("."c)(0) & ".")),
                    "UPDATE {0} SET {1} = (SELECT CASE {0}.rowid % 2 WHEN 1 THEN MIN({3}) ELSE MAX({3}) END FROM {2})",
                    "INSERT INTO {0} ({1}) SELECT {3} FROM {2}"), (c & "." & v.Split(" "c)(0)).Split("."c)))
            Next
        Next
        ' Tables are dropped only after all rows are written, so the fill itself never fails.
        For Each t In bez
            Upit("DROP TABLE " & t)
        Next
    End Sub

    ' For each reference: the referring row (a catalog row by its old id) and the old id of the row it points at.
    Shared Function Ciljevi() As String
        ' d holds referring table, column, row filter, target catalog and target key. The inner
        ' join leaves out references whose target id does not exist, so an orphan removed by the
        ' run leaves no trace. Catalog rows are keyed by old id because their ids change. Other
        ' rows are keyed by rowid, so the comparison also requires those rowids to stay put.
        Return String.Concat(From v In Veze Let a = v.Split(" "c), d = a(0).Split("."c).Concat({a(1)}).Concat(a(2).Split("."c)).ToArray()
            Let kljuc = If(Katalozi.Any(Function(k) k.StartsWith(d(0) & ".")), "r.ID_GRP_PROF", "r.rowid")
            Select v & ": " & Upit(String.Format("SELECT {5}, t.ID_GRP_PROF FROM {0} r JOIN {3} t ON r.{1} = t.{4} WHERE {2} ORDER BY 1",
                d(0), d(1), d(2), d(3), d(4), kljuc)) & vbLf)
    End Function

    Shared Function Pokreni() As String
        Using f As New MainForm()
            f.Show()
            Dim rok = Now.AddSeconds(30)
            ' DoEvents lets the form's own work and painting run on this thread. The loop ends
            ' when rch_status first shows text, or after 30 seconds, when the empty text fails the
            ' callers' Contains asserts. Controls("rch_status") looks only among the form's direct
            ' children.
            Do While f.Controls("rch_status").Text = "" AndAlso Now < rok
                Application.DoEvents()
            Loop
            Return f.Controls("rch_status").Text
        End Using
    End Function
End Class
