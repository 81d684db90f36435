''' <summary>
''' 004's Connection, Command and RecordSet on DSN OPP (stubs/odbc: SQLite behind the Access SQL shim).
''' Each test opens a fresh, empty database file: OPP_DB names the file the shim opens at connect time,
''' and an empty OPP_SCHEMA leaves it without the schema, so the test makes its own table.
''' </summary>
Public Class ADODBTests
    Implements IDisposable

    Private ReadOnly db As String = Path.Combine(Path.GetTempPath(), "adodb-" & Guid.NewGuid().ToString("N") & ".sqlite")
    Private ReadOnly conn As New ADODB.Connection

    Public Sub New()
        Environment.SetEnvironmentVariable("OPP_DB", db)
        Environment.SetEnvironmentVariable("OPP_SCHEMA", "")
        conn.Open("DSN=OPP;uid=;pwd=x;Persist Security Info=True;")
        Run("CREATE TABLE T (ID INTEGER, A VARCHAR(20), B VARCHAR(20), N DOUBLE, D DATETIME)")
        Run("INSERT INTO T VALUES (1, 'ab', 'cd', 1.5, #1/2/2020 3:04:05 PM#)")
        Run("INSERT INTO T VALUES (2, 'ef', 'gh', 2.5, #2021-12-31#)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        conn.Close()
        File.Delete(db)
    End Sub

    Private Function Run(sql As String) As Integer
        Return New ADODB.Command(conn, sql).Execute()
    End Function

    Private Function Query(sql As String) As ADODB.RecordSet
        Dim rs As New ADODB.RecordSet
        rs.Open(sql, conn)
        Return rs
    End Function

    ' Closes the message box that 004 shows on a failure, so the test does not wait on it.
    Private Shared Sub AnswerMessageBoxes(action As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub RecordSetReadsRowsByColumn()
        Dim rs = Query("SELECT ID, a, N, D FROM T ORDER BY ID")
        Assert.Equal(1, rs.Fields("ID").Value)
        Assert.Equal("ab", rs.Fields("A").Value)
        Assert.Equal(1.5, rs.Fields("N").Value)
        Assert.Equal(New DateTime(2020, 1, 2, 15, 4, 5), rs.Fields("D").Value)
        rs.MoveNext()
        Assert.Equal(New DateTime(2021, 12, 31), rs.Fields("D").Value)
        rs.MoveNext()
        Assert.True(rs.EOF)
    End Sub

    <Fact>
    Public Sub CommandRunsAccessDeleteAndConcatenation()
        Assert.Equal(1, Run("UPDATE T SET A = A & '-' & B WHERE ID = 1"))
        Dim rs = Query("SELECT Left(A, 2) & Mid(A, 4) AS X, Mid(A, 3, 1) AS Y FROM T WHERE ID = 1")
        Assert.Equal("abcd", rs.Fields("X").Value)
        Assert.Equal("-", rs.Fields("Y").Value)
        Assert.Equal(1, Run("DELETE * FROM T WHERE ID = 1"))
        Assert.Equal(1, Run("DELETE T.* FROM T WHERE D = #12/31/2021#"))
        Dim prazan = Query("SELECT ID FROM T")
        Assert.True(prazan.BOF And prazan.EOF)
    End Sub

    <Fact>
    Public Sub TransactionRollsBack()
        conn.BeginTrans()
        Assert.Equal(2, Run("DELETE * FROM T"))
        Assert.True(Query("SELECT ID FROM T").BOF)
        conn.RollbackTrans()
        Assert.False(Query("SELECT ID FROM T").BOF)
    End Sub

    ' OdbcConnection reads the path into a 100-byte buffer first: 49 characters overran it in the
    ' shim, and Mono aborted at a later allocation; a longer path must come whole on the second read.
    <Fact>
    Public Sub DatabasePathIsWholeForLongPaths()
        For Each length As Integer In {49, 230}
            Dim dbPath = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")).PadRight(length - 7, "x"c) & ".sqlite"
            Environment.SetEnvironmentVariable("OPP_DB", dbPath)
            Dim c As New ADODB.Connection
            c.Open("DSN=OPP;")
            Try
                For i As Integer = 1 To 5
                    Assert.Equal(dbPath.Replace("/", "\"), c.DatabasePath)
                    GC.Collect()
                Next
            Finally
                c.Close()
                File.Delete(dbPath)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub FailingStatementIsLoggedToErrLog()
        File.Delete("ErrLog.dat")
        Dim result As Integer = 0
        AnswerMessageBoxes(Sub() result = Run("UPDATE NOSUCH SET A = 1"))
        Assert.Equal(-1, result)
        Assert.Single(conn.Errors)
        Dim line = File.ReadAllText("ErrLog.dat", Text.Encoding.Unicode)
        Assert.Matches(" ::: .*no such table: NOSUCH.* ::: UPDATE NOSUCH SET A = 1\r?\n$", line)
    End Sub
End Class
