Imports System.Data.Odbc
Imports System.IO

Public Class MainForm
    ''' <summary>
    ''' Opened and closed once per run by AjdeDaSeIgramoPreslaganja; the helpers receive the same
    ''' connection through their own conn parameter, which hides this field inside them.
    ''' </summary>
    Private conn As OdbcConnection
    ''' <summary>
    ''' Shared by every helper: each stores its current command here, and each Finally disposes
    ''' whatever is left, so a command that threw partway through a loop is still released.
    ''' </summary>
    Private comm As OdbcCommand
    ''' <summary>
    ''' Used only by PresloziIDove, for the MAX query and the ordered key listing; it is closed
    ''' before any UPDATE runs on the same connection.
    ''' </summary>
    Private reader As OdbcDataReader

    ''' <summary>
    ''' Links one catalog row's old key (Prvi) to its temporary key (Drugi), which is max_id plus
    ''' the row's 1-based position in ascending key order. The final key is always Drugi minus
    ''' max_id, so one pair carries the values for both renumbering passes.
    ''' </summary>
    Public Class uredjeni_par
        Private _prvi As Integer
        Property Prvi() As Integer
            Get
                Return Me._prvi
            End Get
            Set(ByVal value As Integer)
                Me._prvi = value
            End Set
        End Property
        Private _drugi As Integer
        Property Drugi() As Integer
            Get
                Return Me._drugi
            End Get
            Set(ByVal value As Integer)
                Me._drugi = value
            End Set
        End Property
        Public Sub New(ByVal prvi As Integer, ByVal drugi As Integer)
            Me.Prvi = prvi
            Me.Drugi = drugi
        End Sub
    End Class

    ''' <summary>
    ''' Appends text to the status box, keeps the newest line in view and repaints the form
    ''' immediately, because the whole run executes synchronously on the UI thread and blocks normal
    ''' painting.
    ''' </summary>
    Public Sub UpisiTekst(ByVal tekst As String)
        rch_status.AppendText(tekst)
        If rch_status.CanFocus Then
            rch_status.Focus()
        End If
        rch_status.ScrollToCaret()
        Me.Update()
    End Sub

    ' Main
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Shown fires after the form is first displayed, so the status box is already visible when
        ' the blocking run starts.
        AjdeDaSeIgramoPreslaganja(Me)
    End Sub
    ''' <summary>
    ''' Runs the whole job in this order: open the connection, begin a single transaction, delete
    ''' orphans, renumber the catalogs, then commit or roll back, close the connection and
    ''' optionally run OpenPRO.exe. The order of the PresloziIDove calls sets the order of sections
    ''' in konvId.txt.
    ''' </summary>
    Public Sub AjdeDaSeIgramoPreslaganja(ByVal frm As MainForm)

        ' The whole command line is searched, so any argument containing "/silent" turns silent
        ' mode on.
        ' ako je u komandnoj liniji /silent onda smo u silent modu
        Dim silent = System.Environment.CommandLine.Contains("/silent")
        ' Set to True only after a successful commit, and later replaced by OpenPRO.exe's exit
        ' code; in silent mode it alone decides the process exit code.
        Dim TransakcijaIspravna As Boolean = False

        ' Open succeeds only if a DSN named OPP is configured on the machine.
        conn = New OdbcConnection("DSN=OPP;uid=;pwd=<password>;")
        UpisiTekst("**********************************************************" & vbNewLine)
        UpisiTekst("*  P R E N U M E R A C I J A  B A Z E   P O D A T A K A  *" & vbNewLine)
        UpisiTekst("**********************************************************" & vbNewLine & vbNewLine)
        Try
            ' If opening fails, the run stops before any transaction exists, so nothing changes.
            ' In silent mode the process ends with -1; otherwise the form stays open and shows the
            ' message.
            conn.Open()
            UpisiTekst("Konekcija ka bazi otvorena!" & vbNewLine & vbNewLine)
        Catch ex As OdbcException
            UpisiTekst("Greska u komunikaciji sa bazom preko ODBC-a" & vbNewLine)
            If silent Then System.Environment.Exit(-1)
            Return
        Catch exc As Exception
            UpisiTekst("Greska u radu programa!" & vbNewLine)
            If silent Then System.Environment.Exit(-1)
            Return
        End Try

        ' Every command below joins this one transaction, so a failure in any catalog also undoes
        ' the orphan cleanup and all catalogs finished before it.
        Dim transakcija As OdbcTransaction = conn.BeginTransaction()

        Dim FH As Integer
        Try
            FH = FreeFile()
            ' The mapping file is deleted and then opened for append, so each run writes a fresh
            ' konvId.txt. The relative path resolves against the current working directory.
            If System.IO.File.Exists("konvId.txt") Then
                Kill("konvId.txt")
            End If
            FileOpen(FH, "konvId.txt", OpenMode.Append)

            ' Orphan cleanup must come before renumbering. PresloziIDoveSistema rewrites only
            ' SIS_DOD rows whose ID_SISTEMA is in the mapping, so a leftover orphan would keep its
            ' old value, and that value could match a renumbered system's new key.
            ProveraPridruzivanjaOpremaSistemima(conn, transakcija)
            ProveraPridruzivanjaIzvodjenjaSistemima(conn, transakcija)

            ' Each call reads its own table's MAX, so a catalog's temporary key range depends only
            ' on that table.
            PresloziIDove("glavnih profila", "ID_GL_PROF", "GL_PROF", conn, transakcija, FH)
            PresloziIDove("konstrukcija ramova", "ID_SIS_RAM", "SIS_RAM", conn, transakcija, FH)
            PresloziIDove("konstrukcija krila", "ID_SIS_KRILO", "SIS_KRILO", conn, transakcija, FH)
            PresloziIDove("kitlajsni", "ID_KITLAJSNE", "KITLAJSNA", conn, transakcija, FH)
            PresloziIDove("konstrukcija kitlajsni", "ID_SIS_KITLAJSNE", "SIS_KITLAJSNA", conn, transakcija, FH)
            PresloziIDove("dodatnih profila", "ID_DOD_PROF", "DOD_PROF", conn, transakcija, FH)
            PresloziIDove("konstrukcija roletni", "ID_SIS_ROLETNE", "SIS_ROLETNE", conn, transakcija, FH)
            PresloziIDove("ojacanja", "ID_OJ_PROF", "OJ_PROF", conn, transakcija, FH)
            PresloziIDove("guma", "ID_GUME", "SIS_GUMA", conn, transakcija, FH)
            PresloziIDove("konstrukcija stakla", "ID_SIS_STAKLA", "SIS_STAKLO", conn, transakcija, FH)
            PresloziIDove("izvodjenja", "ID_IZVODJENJA", "IZVODJENJA", conn, transakcija, FH)
            PresloziIDove("izvodjenja roletni", "ID_IZVODJENJA", "IZVODJENJA_ROLETNE", conn, transakcija, FH)

            FileClose(FH)

            transakcija.Commit()
            TransakcijaIspravna = True
        Catch exc As Exception
            ' Rollback undoes every delete and update made in this run. konvId.txt is outside the
            ' transaction, so it can still hold the sections written before the failure.
            transakcija.Rollback()
            UpisiTekst("Greska u radu sa bazom!!! Sve promene su ponistene!" & vbNewLine)
            ' Only the outer message of the wrapped exception is shown; the underlying database
            ' error is available only as its InnerException.
            UpisiTekst(exc.Message & vbNewLine)
            TransakcijaIspravna = False
            If FH <> 0 Then FileClose(FH)
        Finally
            ' Runs after both success and failure, so the connection is always closed before
            ' OpenPRO.exe starts.
            If conn.State <> ConnectionState.Closed Then
                conn.Close()
                UpisiTekst(vbNewLine & "Konekcija ka bazi zatvorena!")
            End If
            UpisiTekst(vbNewLine)
            UpisiTekst("**********************************************************" & vbNewLine)
            UpisiTekst("*  K  R  A  J    R  A  D  A                              *" & vbNewLine)
            UpisiTekst("**********************************************************" & vbNewLine & vbNewLine)

        End Try

        ' OpenPRO.exe is looked for in the working directory and starts only after a committed
        ' renumbering. It always gets /p, and /s is added in silent mode.
        If System.IO.File.Exists("OpenPRO.exe") And TransakcijaIspravna Then
            ' probaj da pustis program koji ce da prenumerise extID u bazi 
            Dim argumenti As String
            argumenti = "/p"

            If silent Then
                argumenti = "/p /s"
            End If
            Dim pro As Process = Process.Start("OpenPRO.exe", argumenti)
            ' WaitForExit blocks until the program ends. Its exit code then replaces the result,
            ' so a committed run still counts as a failure if OpenPRO.exe returns nonzero.
            pro.WaitForExit()
            TransakcijaIspravna = (pro.ExitCode = 0)
        End If

        If silent Then
            ' Exit code 0 means the transaction committed and, if OpenPRO.exe ran, it returned 0;
            ' every other outcome gives -1. Outside silent mode the form stays open with the log.
            System.Environment.Exit(IIf(TransakcijaIspravna, 0, -1))
        End If

    End Sub


    ''' <summary>
    ''' Deletes SIS_DOD rows whose ID_SISTEMA points to no row of the system table chosen by
    ''' TIP_SISTEMA: 0 SIS_RAM, 1 SIS_KRILO, 2 SIS_STAKLO, 3 SIS_KITLAJSNA, 4 SIS_ROLETNE. Each LEFT
    ''' JOIN ... IS NULL query lists the orphans of one type. The IDs are collected first and
    ''' deleted only after every reader is closed, so no DELETE runs while a reader is open on the
    ''' connection.
    ''' </summary>
    Private Sub ProveraPridruzivanjaOpremaSistemima(ByRef conn As OdbcConnection, _
                                                    ByRef transakcija As OdbcTransaction)

        ' Keys 0 to 4 are the TIP_SISTEMA values queried below. A list stays empty when that type
        ' has no orphans, and then nothing is deleted for that type.
        Dim dict As New Dictionary(Of Integer, List(Of Integer))
        For i = 0 To 4
            dict.Add(i, New List(Of Integer))
        Next

        Dim upit As String
        Dim rdr As OdbcDataReader
        Try
            ' pronadji one ID_SISTEMA-e koji se koriste u SIS_DOD a ne postoje u 
            ' sistemima
            upit = "SELECT SIS_DOD.ID_SISTEMA FROM SIS_DOD LEFT JOIN SIS_RAM ON SIS_DOD.ID_SISTEMA = SIS_RAM.ID_SIS_RAM WHERE (((SIS_DOD.TIP_SISTEMA)=0) AND ((SIS_RAM.ID_SIS_RAM) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(0).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT SIS_DOD.ID_SISTEMA FROM SIS_DOD LEFT JOIN SIS_KRILO ON SIS_DOD.ID_SISTEMA = SIS_KRILO.ID_SIS_KRILO WHERE (((SIS_DOD.TIP_SISTEMA)=1) AND ((SIS_KRILO.ID_SIS_KRILO) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(1).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT SIS_DOD.ID_SISTEMA FROM SIS_DOD LEFT JOIN SIS_STAKLO ON SIS_DOD.ID_SISTEMA = SIS_STAKLO.ID_SIS_STAKLA WHERE (((SIS_DOD.TIP_SISTEMA)=2) AND ((SIS_STAKLO.ID_SIS_STAKLA) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(2).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT SIS_DOD.ID_SISTEMA FROM SIS_DOD LEFT JOIN SIS_KITLAJSNA ON SIS_DOD.ID_SISTEMA = SIS_KITLAJSNA.ID_SIS_KITLAJSNE WHERE (((SIS_DOD.TIP_SISTEMA)=3) AND ((SIS_KITLAJSNA.ID_SIS_KITLAJSNE) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(3).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT SIS_DOD.ID_SISTEMA FROM SIS_DOD LEFT JOIN SIS_ROLETNE ON SIS_DOD.ID_SISTEMA = SIS_ROLETNE.ID_SIS_ROLETNE WHERE (((SIS_DOD.TIP_SISTEMA)=4) AND ((SIS_ROLETNE.ID_SIS_ROLETNE) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(4).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            ' An orphan ID used by several rows appears several times in its list. The first
            ' DELETE removes all of those rows, and the repeats affect nothing.
            For Each tip_sistema In dict.Keys()
                For Each id_sistema In dict.Item(tip_sistema)
                    upit = String.Format("DELETE * FROM SIS_DOD WHERE ID_SISTEMA = {0} AND TIP_SISTEMA = {1}", id_sistema, tip_sistema)
                    comm = New OdbcCommand(upit, conn, transakcija)
                    comm.ExecuteNonQuery()
                    comm.Dispose()
                Next
            Next
        Catch ex As Exception
            ' The original error is kept as the InnerException of the rethrown exception.
            Throw New Exception("Greska u proveri pridruzivanja oprema sistemiama!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Performs the same cleanup on IZVODJENJA_SISTEMA, but with different type codes: 0 SIS_RAM, 1
    ''' SIS_KRILO, 2 SIS_STAKLO, 3 SIS_ROLETNE. Kitlajsne have no type here, and roletne are 3
    ''' instead of 4, matching the tip values PresloziIDove passes to
    ''' PresloziIDoveSistemaizvodjenja.
    ''' </summary>
    Private Sub ProveraPridruzivanjaIzvodjenjaSistemima(ByRef conn As OdbcConnection, _
                                                        ByRef transakcija As OdbcTransaction)

        Dim dict As New Dictionary(Of Integer, List(Of Integer))
        For i = 0 To 3
            dict.Add(i, New List(Of Integer))
        Next

        Dim upit As String
        Dim rdr As OdbcDataReader
        Try
            ' pronadji one ID_SISTEMA-e koji se koriste u IZVODJENJA_SISTEMA a ne postoje u
            ' sistemima
            upit = "SELECT IZVODJENJA_SISTEMA.ID_SISTEMA FROM IZVODJENJA_SISTEMA LEFT JOIN SIS_RAM ON IZVODJENJA_SISTEMA.ID_SISTEMA = SIS_RAM.ID_SIS_RAM WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) AND ((SIS_RAM.ID_SIS_RAM) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(0).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT IZVODJENJA_SISTEMA.ID_SISTEMA FROM IZVODJENJA_SISTEMA LEFT JOIN SIS_KRILO ON IZVODJENJA_SISTEMA.ID_SISTEMA = SIS_KRILO.ID_SIS_KRILO WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) AND ((SIS_KRILO.ID_SIS_KRILO) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(1).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT IZVODJENJA_SISTEMA.ID_SISTEMA FROM IZVODJENJA_SISTEMA LEFT JOIN SIS_STAKLO ON IZVODJENJA_SISTEMA.ID_SISTEMA = SIS_STAKLO.ID_SIS_STAKLA WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2) AND ((SIS_STAKLO.ID_SIS_STAKLA) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(2).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            upit = "SELECT IZVODJENJA_SISTEMA.ID_SISTEMA FROM IZVODJENJA_SISTEMA LEFT JOIN SIS_ROLETNE ON IZVODJENJA_SISTEMA.ID_SISTEMA = SIS_ROLETNE.ID_SIS_ROLETNE WHERE (((IZVODJENJA_SISTEMA.TIP_SISTEMA)=3) AND ((SIS_ROLETNE.ID_SIS_ROLETNE) Is Null))"
            comm = New OdbcCommand(upit, conn)
            comm.Transaction = transakcija
            rdr = comm.ExecuteReader()
            If rdr.HasRows Then
                While rdr.Read()
                    dict.Item(3).Add(rdr.GetInt32(0))
                End While
            End If
            rdr.Close()
            comm.Dispose()

            For Each tip_sistema In dict.Keys()
                For Each id_sistema In dict.Item(tip_sistema)
                    upit = String.Format("DELETE * FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA = {0} AND TIP_SISTEMA = {1}", id_sistema, tip_sistema)
                    comm = New OdbcCommand(upit, conn, transakcija)
                    comm.ExecuteNonQuery()
                    comm.Dispose()
                Next
            Next
        Catch ex As Exception
            Throw New Exception("Greska u proveri pridruzivanja oprema sistemiama!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites PRID_DOD_EL.ID_DOD_EL for rows whose TIP_DOD_EL equals namena, using the same two
    ''' passes as the catalog: old to temporary, then temporary to final. PresloziIDove passes 0 for
    ''' glavni profili, 2 for ojacanja, 4 for gume and 6 for dodatni profili. Example with max 12
    ''' and pair (7, 14): rows holding 7 become 14, then 2.
    ''' </summary>
    Private Sub PresloziPridDodEl(ByVal namena As Integer, _
                                  ByRef stari_novi As Collection, _
                                  ByVal max As Integer, _
                                  ByRef conn As OdbcConnection, _
                                  ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                ' The TIP_DOD_EL filter leaves rows that point to another catalog untouched, even
                ' when they hold the same numeric ID.
                comm = New OdbcCommand("UPDATE PRID_DOD_EL SET ID_DOD_EL = " & par.Drugi & " WHERE ID_DOD_EL = " & par.Prvi & " AND TIP_DOD_EL = " & namena, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                ' The second pass starts only after every mapped row is in the temporary range, so
                ' an old ID that equals some final value is never mistaken for a row that has
                ' already moved.
                comm = New OdbcCommand("UPDATE PRID_DOD_EL SET ID_DOD_EL = " & par.Drugi - max & " WHERE ID_DOD_EL = " & par.Drugi & " AND TIP_DOD_EL = " & namena, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju prid_dod_el tabele!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Applies the same two-pass rewrite as PresloziPridDodEl to OPREMA_DOD_EL, with the same
    ''' namena codes.
    ''' </summary>
    Private Sub PresloziOpremaDodEl(ByVal namena As Integer, _
                                  ByRef stari_novi As Collection, _
                                  ByVal max As Integer, _
                                  ByRef conn As OdbcConnection, _
                                  ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE OPREMA_DOD_EL SET ID_DOD_EL = " & par.Drugi & " WHERE ID_DOD_EL = " & par.Prvi & " AND TIP_DOD_EL = " & namena, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE OPREMA_DOD_EL SET ID_DOD_EL = " & par.Drugi - max & " WHERE ID_DOD_EL = " & par.Drugi & " AND TIP_DOD_EL = " & namena, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju oprema_dod_el tabele!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Moves DORADE_POZICIJE.ID_GL_PROF straight from old to final key in one pass. This works
    ''' because stari_novi is in ascending old-key order: each earlier pair set its rows to a value
    ''' below k, while the k-th pair matches its old key, which is at least k, so no moved row is
    ''' matched again.
    ''' </summary>
    Private Sub PresloziDoradePozicije(ByRef stari_novi As Collection, _
                                   ByVal max As Integer, _
                                   ByRef conn As OdbcConnection, _
                                   ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE DORADE_POZICIJE SET ID_GL_PROF = " & par.Drugi - max & " WHERE ID_GL_PROF = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju oprema_dod_el tabele!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Two-pass rewrite of IZVODJENJA_SISTEMA.ID_IZVODJENJA, limited to types 0, 1 and 2. Type 3
    ''' rows belong to IZVODJENJA_ROLETNE and are handled by PresloziIDoveIzvodjenjaRoletni, since
    ''' both catalogs use a key column named ID_IZVODJENJA.
    ''' </summary>
    Private Sub PresloziIDoveIzvodjenja(ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_IZVODJENJA = " & par.Drugi & " WHERE ID_IZVODJENJA = " & par.Prvi & " AND TIP_SISTEMA IN (0,1,2)", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_IZVODJENJA = " & par.Drugi - max & " WHERE ID_IZVODJENJA = " & par.Drugi & " AND TIP_SISTEMA IN (0,1,2)", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju guma!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors PresloziIDoveIzvodjenja for rows with TIP_SISTEMA 3, the only type that refers to
    ''' IZVODJENJA_ROLETNE.
    ''' </summary>
    Private Sub PresloziIDoveIzvodjenjaRoletni(ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_IZVODJENJA = " & par.Drugi & " WHERE ID_IZVODJENJA = " & par.Prvi & " AND TIP_SISTEMA = 3", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_IZVODJENJA = " & par.Drugi - max & " WHERE ID_IZVODJENJA = " & par.Drugi & " AND TIP_SISTEMA = 3", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju guma!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' A gum key is referenced from four columns: GL_PROF.ID_GUME1 and ID_GUME2, and
    ''' SIS_STAKLO.ID_GUME_SPOLJA and ID_GUME_UNUTRA. Each pair rewrites all four in one
    ''' old-to-final pass, which is correct for the same ascending-order reason as in
    ''' PresloziDoradePozicije. The statements are separate, so a profile that uses the same gum in
    ''' both slots is updated in both.
    ''' </summary>
    Private Sub PresloziIDoveGuma(ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE GL_PROF SET ID_GUME1 = " & par.Drugi - max & " WHERE ID_GUME1 = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE GL_PROF SET ID_GUME2 = " & par.Drugi - max & " WHERE ID_GUME2 = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE SIS_STAKLO SET ID_GUME_SPOLJA = " & par.Drugi - max & " WHERE ID_GUME_SPOLJA = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE SIS_STAKLO SET ID_GUME_UNUTRA = " & par.Drugi - max & " WHERE ID_GUME_UNUTRA = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju guma!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites SIS_STAKLO.ID_KIT_LAJSNE after SIS_KITLAJSNA is renumbered. It is called from the
    ''' konstrukcija kitlajsni branch, next to the SIS_DOD update for type 3.
    ''' </summary>
    Private Sub PresloziIDoveSisKitlajsni(ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE SIS_STAKLO SET ID_KIT_LAJSNE = " & par.Drugi - max & " WHERE ID_KIT_LAJSNE = " & par.Prvi, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju kitlasjni u staklima!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the six SIR_ID_OJ and VIS_ID_OJ columns of BOJE_PROF_OJ in one pass per pair,
    ''' relying on the same ascending order. The extra &lt;&gt; 0 condition means a column holding 0
    ''' is never changed by this method.
    ''' </summary>
    Private Sub PresloziIDoveOjacanja(ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET SIR_ID_OJ1 = " & par.Drugi - max & " WHERE SIR_ID_OJ1 = " & par.Prvi & " AND SIR_ID_OJ1 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET SIR_ID_OJ2 = " & par.Drugi - max & " WHERE SIR_ID_OJ2 = " & par.Prvi & " AND SIR_ID_OJ2 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET SIR_ID_OJ3 = " & par.Drugi - max & " WHERE SIR_ID_OJ3 = " & par.Prvi & " AND SIR_ID_OJ3 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET VIS_ID_OJ1 = " & par.Drugi - max & " WHERE VIS_ID_OJ1 = " & par.Prvi & " AND VIS_ID_OJ1 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET VIS_ID_OJ2 = " & par.Drugi - max & " WHERE VIS_ID_OJ2 = " & par.Prvi & " AND VIS_ID_OJ2 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()

                comm = New OdbcCommand("UPDATE BOJE_PROF_OJ SET VIS_ID_OJ3 = " & par.Drugi - max & " WHERE VIS_ID_OJ3 = " & par.Prvi & " AND VIS_ID_OJ3 <> 0", conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju ojacanja!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers IZVODJENJA_SISTEMA.ID_SISTEMA for one type and drops rows that cannot be mapped.
    ''' After the first pass every mapped row holds a temporary value above max, so deleting
    ''' ID_SISTEMA &lt;= max removes exactly the rows whose system is not in stari_novi. The second
    ''' pass then lowers the remaining rows to 1..N. Example with max 12: a row holding 7 becomes 14
    ''' and then 2, while a row holding 5, absent from the table, is deleted.
    ''' </summary>
    Private Sub PresloziIDoveSistemaizvodjenja(ByVal tip As Integer, _
                       ByRef stari_novi As Collection, _
                       ByVal max As Integer, _
                       ByRef conn As OdbcConnection, _
                       ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_SISTEMA = " & par.Drugi & " WHERE ID_SISTEMA = " & par.Prvi & " AND TIP_SISTEMA = " & tip, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next

            ' This DELETE must sit between the two passes. Before the first pass it would remove
            ' every row of the type; after the second it would remove the renumbered rows.
            comm = New OdbcCommand("DELETE * FROM IZVODJENJA_SISTEMA WHERE ID_SISTEMA <= " & max & " AND TIP_SISTEMA = " & tip, conn)
            comm.Transaction = transakcija
            comm.ExecuteNonQuery()
            comm.Dispose()

            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE IZVODJENJA_SISTEMA SET ID_SISTEMA = " & par.Drugi - max & " WHERE ID_SISTEMA = " & par.Drugi & " AND TIP_SISTEMA = " & tip, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next

        Catch ex As Exception
            Throw New Exception("Greska u preslaganju sistema i izvodjenja!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Two-pass rewrite of SIS_DOD.ID_SISTEMA for one TIP_SISTEMA (0 ram, 1 krilo, 2 staklo, 3
    ''' kitlajsna, 4 roletne, as chosen in PresloziIDove). Unlike the IZVODJENJA_SISTEMA variant it
    ''' deletes nothing, so it relies on ProveraPridruzivanjaOpremaSistemima having removed orphans
    ''' earlier in the run.
    ''' </summary>
    Private Sub PresloziIDoveSistema(ByVal tip As Integer, _
                                     ByRef stari_novi As Collection, _
                                     ByVal max As Integer, _
                                     ByRef conn As OdbcConnection, _
                                     ByRef transakcija As OdbcTransaction)
        Try
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE SIS_DOD SET ID_SISTEMA = " & par.Drugi & " WHERE ID_SISTEMA = " & par.Prvi & " AND TIP_SISTEMA = " & tip, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
            For i = 1 To stari_novi.Count
                Dim par = CType(stari_novi.Item(i), uredjeni_par)
                comm = New OdbcCommand("UPDATE SIS_DOD SET ID_SISTEMA = " & par.Drugi - max & " WHERE ID_SISTEMA = " & par.Drugi & " AND TIP_SISTEMA = " & tip, conn)
                comm.Transaction = transakcija
                comm.ExecuteNonQuery()
                comm.Dispose()
            Next
        Catch ex As Exception
            Throw New Exception("Greska u preslaganju sistema!!!", ex)
        Finally
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try
    End Sub
    ' opis je namena koji je prikazan napolju za korisnika
    ' ID je primary key datog kataloga
    ' tabela je tabela u kojoj se vrsi konverzija
    Private Sub PresloziIDove(ByVal opis As String, ByVal ID As String, ByVal tabela As String, _
                              ByRef conn As OdbcConnection, _
                              ByRef transakcija As OdbcTransaction, _
                              ByRef FileHandle As Integer)
        ' Renumbers one catalog. It reads the key's MAX, lists all keys in ascending order, pairs
        ' each with max+1, max+2 and so on, then updates the table to those temporary values and
        ' down to 1..N. The pairs then go to the helpers chosen by matching opis text, so opis
        ' must equal one of the strings in the Select Case blocks. Otherwise only the table itself
        ' is renumbered, and its pairs are written to konvId.txt without a section header.
        Dim novi_bt As Integer
        Dim max_id As Integer = 0

        Dim stari_novi As New Collection
        Dim k As Integer
        Try
            comm = New OdbcCommand("SELECT MAX(" & ID & ") AS MAXIMUM FROM " & tabela, conn)
            comm.Transaction = transakcija
            reader = comm.ExecuteReader()
            ' MAX over an empty table returns one NULL row, which leaves max_id at 0 and leads to
            ' the empty-table message below.
            If reader.Read() Then
                If Not IsDBNull(reader("MAXIMUM")) Then
                    max_id = reader("MAXIMUM")
                End If
            End If
            If Not reader Is Nothing Then
                reader.Close()
            End If

            ' A table whose maximum key is 0 is treated like an empty one and left unchanged.
            If max_id <> 0 Then
                UpisiTekst("Obrada " & opis & vbNewLine)
                ' The ascending order defines the new numbering: the smallest old key gets final
                ' key 1, the next gets 2, and so on.
                comm = New OdbcCommand("SELECT ID_GRP_PROF, " & ID & " FROM " & tabela & " ORDER BY " & ID & " ASC", conn)
                comm.Transaction = transakcija

                reader = comm.ExecuteReader()
                ' Example: keys 3, 7 and 12 give max_id 12 and pairs (3,13), (7,14), (12,15). The
                ' first pass produces 13, 14 and 15; the second produces 1, 2 and 3.
                novi_bt = max_id + 1

                While (reader.Read())
                    stari_novi.Add(New uredjeni_par(reader(ID), novi_bt))
                    novi_bt += 1
                End While
                If Not reader Is Nothing Then
                    reader.Close()
                End If

                ' 1) privremeno prebaci sve ID-ove iznad max
                For k = 1 To stari_novi.Count
                    Dim par = CType(stari_novi.Item(k), uredjeni_par)
                    ' Every temporary value is above every existing key, so no update in this pass
                    ' can land on a key that another row still holds, and a unique key is never
                    ' violated.
                    comm = New OdbcCommand("UPDATE " & tabela & " SET " & ID & " = " & par.Drugi & " WHERE " & ID & " = " & par.Prvi, conn)
                    comm.Transaction = transakcija
                    comm.ExecuteNonQuery()
                    comm.Dispose()
                Next
                UpisiTekst("ID-ovi " & opis & " preslozeni..." & vbNewLine)

                ' 2) vrati ID-ove u niz od 1 (novi - max)
                For k = 1 To stari_novi.Count
                    Dim par = CType(stari_novi.Item(k), uredjeni_par)
                    ' By this point no row holds an old key, so the values 1..N are all free.
                    comm = New OdbcCommand("UPDATE " & tabela & " SET " & ID & "= " & par.Drugi - max_id & " WHERE " & ID & " = " & par.Drugi, conn)
                    comm.Transaction = transakcija
                    comm.ExecuteNonQuery()
                    comm.Dispose()
                Next

                ' The TIP_DOD_EL code passed here tells PRID_DOD_EL and OPREMA_DOD_EL rows which
                ' catalog they point to. Only these four catalogs are rewritten in those two
                ' tables.
                Select Case opis
                    Case "glavnih profila"
                        PresloziPridDodEl(0, stari_novi, max_id, conn, transakcija)
                        PresloziOpremaDodEl(0, stari_novi, max_id, conn, transakcija)
                        PresloziDoradePozicije(stari_novi, max_id, conn, transakcija)

                    Case "ojacanja"
                        PresloziPridDodEl(2, stari_novi, max_id, conn, transakcija)
                        PresloziOpremaDodEl(2, stari_novi, max_id, conn, transakcija)

                    Case "guma"
                        PresloziPridDodEl(4, stari_novi, max_id, conn, transakcija)
                        PresloziOpremaDodEl(4, stari_novi, max_id, conn, transakcija)

                    Case "dodatnih profila"
                        PresloziPridDodEl(6, stari_novi, max_id, conn, transakcija)
                        PresloziOpremaDodEl(6, stari_novi, max_id, conn, transakcija)

                End Select
                UpisiTekst("ID-ovi " & opis & " translirani..." & vbNewLine)

                ' Each catalog's section in konvId.txt starts with ! and a fixed section number
                ' from 0 to 11, followed by the label at TAB(5). The numbers follow the call order
                ' in AjdeDaSeIgramoPreslaganja.
                Select Case opis
                    Case "glavnih profila"
                        PrintLine(FileHandle, "!" & 0, TAB(5), "#glavni profili")
                    Case "konstrukcija ramova"
                        PrintLine(FileHandle, "!" & 1, TAB(5), "#konstrukcije ramova")
                    Case "konstrukcija krila"
                        PrintLine(FileHandle, "!" & 2, TAB(5), "#konstrukcije krila")
                    Case "kitlajsni"
                        PrintLine(FileHandle, "!" & 3, TAB(5), "#kitlajsne")
                    Case "konstrukcija kitlajsni"
                        PrintLine(FileHandle, "!" & 4, TAB(5), "#konstrukcije kitlajsni")
                    Case "dodatnih profila"
                        PrintLine(FileHandle, "!" & 5, TAB(5), "#dodatni profili")
                    Case "konstrukcija roletni"
                        PrintLine(FileHandle, "!" & 6, TAB(5), "#konstrukcije roletni")
                    Case "ojacanja"
                        PrintLine(FileHandle, "!" & 7, TAB(5), "#ojacanja")
                    Case "guma"
                        PrintLine(FileHandle, "!" & 8, TAB(5), "#gume")
                    Case "konstrukcija stakla"
                        PrintLine(FileHandle, "!" & 9, TAB(5), "#konstrukcije stakla")
                    Case "izvodjenja"
                        PrintLine(FileHandle, "!" & 10, TAB(5), "#izvodjenja")
                    Case "izvodjenja roletni"
                        PrintLine(FileHandle, "!" & 11, TAB(5), "#izvodjenja roletni")
                End Select

                ' Writes one line per row: the old key, then the final key at column 16. With the
                ' example above this writes 3 and 1, 7 and 2, 12 and 3.
                For k = 1 To stari_novi.Count
                    Dim par = CType(stari_novi.Item(k), uredjeni_par)
                    PrintLine(FileHandle, par.Prvi, TAB(16), par.Drugi - max_id)
                Next

                ' InStr returning 1 means opis begins with konstrukcija. These catalogs are
                ' systems, whose keys also appear in SIS_DOD and, except for kitlajsne, in
                ' IZVODJENJA_SISTEMA. Roletne use type 4 in SIS_DOD but type 3 in
                ' IZVODJENJA_SISTEMA.
                If InStr(1, opis, "konstrukcija") = 1 Then
                    Select Case opis
                        Case "konstrukcija ramova"
                            PresloziIDoveSistema(0, stari_novi, max_id, conn, transakcija)
                            PresloziIDoveSistemaizvodjenja(0, stari_novi, max_id, conn, transakcija)
                        Case "konstrukcija krila"
                            PresloziIDoveSistema(1, stari_novi, max_id, conn, transakcija)
                            PresloziIDoveSistemaizvodjenja(1, stari_novi, max_id, conn, transakcija)
                        Case "konstrukcija stakla"
                            PresloziIDoveSistema(2, stari_novi, max_id, conn, transakcija)
                            PresloziIDoveSistemaizvodjenja(2, stari_novi, max_id, conn, transakcija)
                        Case "konstrukcija kitlajsni"
                            PresloziIDoveSistema(3, stari_novi, max_id, conn, transakcija)
                            PresloziIDoveSisKitlajsni(stari_novi, max_id, conn, transakcija)
                        Case "konstrukcija roletni"
                            PresloziIDoveSistema(4, stari_novi, max_id, conn, transakcija)
                            PresloziIDoveSistemaizvodjenja(3, stari_novi, max_id, conn, transakcija)

                    End Select
                End If
                ' Gume, ojacanja and the two izvodjenja catalogs have their own reference helpers.
                ' The catalog named kitlajsni matches no branch anywhere, so for it only its table
                ' and konvId.txt change.
                If opis = "guma" Then
                    PresloziIDoveGuma(stari_novi, max_id, conn, transakcija)
                End If
                If opis = "ojacanja" Then
                    PresloziIDoveOjacanja(stari_novi, max_id, conn, transakcija)
                End If
                If opis = "izvodjenja" Then
                    PresloziIDoveIzvodjenja(stari_novi, max_id, conn, transakcija)
                End If
                If opis = "izvodjenja roletni" Then
                    PresloziIDoveIzvodjenjaRoletni(stari_novi, max_id, conn, transakcija)
                End If

            Else
                UpisiTekst("Hmm, izgleda da je tabela " & opis & " prazna..." & vbNewLine)
            End If

        Catch ex As Exception
            ' Any failure, including one from a helper, is wrapped again, and the caller then
            ' rolls back the whole transaction.
            Throw New Exception("Greska u preslaganju!!!", ex)

        Finally
            ' Disposes the last command still held in the shared field, even when the failure
            ' occurred partway through a loop.
            If Not comm Is Nothing Then
                comm.Dispose()
            End If
        End Try

    End Sub
End Class
