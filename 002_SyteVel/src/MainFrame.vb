' Runs the application's main window: at load it opens the ODBC database connection and runs the
' security check. It then loads the active language and its message texts into the shared poruke
' dictionary, and labels every menu item with text from Prevedi. It then creates and shows the
' OpenPROmain2 working window, which most menu handlers drive by selecting a tree node or by
' reading its selected profile group. The ADODB connection conn is reached elsewhere through the
' DefInstance default instance. The recordset fields jezikSet and recordset and the strSQL string
' are scratch state reused by one query after another, so each recordset must be closed before it
' is reopened. Win32 helpers start external processes and register a file extension for the
' current user.
Imports ADODB, SyteVel.deklaracije, System.Globalization, System.Threading
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports Microsoft.Win32
Partial Friend Class MainFrame
    Inherits LocalizedForm

#Region "Upgrade Support "
    ''' <summary>
    ''' Backing field for DefInstance; the constructor also fills it with the first MainFrame built,
    ''' so later calls return that instance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As MainFrame
    ''' <summary>
    ''' Raised only while DefInstance is constructing a new form, and cleared right after.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Lazily creates a MainFrame when none exists or the stored one is disposed, so callers always
    ''' get a live form. Code that uses DefInstance.conn therefore reaches the connection of
    ''' whichever instance is stored here.
    ''' </summary>
    Public Shared Property DefInstance() As MainFrame
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New MainFrame()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As MainFrame)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Single ADODB connection for the application; it is opened in MainFrame_Load and used by the
    ''' helpers through DefInstance.conn.
    ''' </summary>
    Public conn As Connection = New Connection
    Public currentSystemCulture As CultureInfo = Nothing
    ''' <summary>
    ''' Used only for the language and message lookups; it is opened and closed in sequence, never
    ''' held open between queries.
    ''' </summary>
    Private jezikSet As RecordSet = New RecordSet
    ''' <summary>
    ''' Shared by the user, version and profile-colour queries; each query must Close it before the
    ''' next Open or ADODB raises an error.
    ''' </summary>
    Private recordset As RecordSet = New RecordSet
    Private comm As Command = New Command
    Private strSQL As String

    ''' <summary>
    ''' Main working window; menu handlers call SelektujTreeNode on it and read its cmb_grp_prof
    ''' selection, so it must exist before those menus are used.
    ''' </summary>
    Public OpenPro As OpenPROmain2

    ''' <summary>
    ''' Maps message ID to text in the active language; filled once by PopuniPoruke, and a duplicate
    ''' ID there would make Add throw.
    ''' </summary>
    Public poruke As New Dictionary(Of Integer, String)

    Private okovi As cene_okova
    Private legenda_ As Legenda = Nothing

    ''' <summary>
    ''' Receives the credential fragment that MainFrame_Load assembles and appends to the DSN
    ''' connection string.
    ''' </summary>
    Public mixture As String = String.Empty

    ''' <summary>
    ''' Starts CommandLine through CreateProcessA and closes both returned handles at once, so the
    ''' caller never waits on or tracks the child process. A failed start is silently ignored
    ''' because the return value is only used to decide whether there are handles to close.
    ''' </summary>
    Public Sub StartProcess(ByVal CommandLine As String, Optional ByVal Hide As Boolean = False)
        Dim proc As PROCESS_INFORMATION

        Dim start As STARTUPINFO

        ' CreateProcess checks cb against the structure size, so it must be set before the call.
        start.cb = Marshal.SizeOf(start)


        ' dwFlags 1 is STARTF_USESHOWWINDOW, which makes Windows honour wShowWindow; 0 there is
        ' SW_HIDE. Without the flag the window opens normally.
        If Hide = True Then
            start.dwFlags = 1 '&H1
            start.wShowWindow = 0
        End If

        ' Arguments: no separate application name, handles inherited (1), creation flag 32
        ' (NORMAL_PRIORITY_CLASS), parent's environment and current directory.
        If CreateProcessA(IntPtr.Zero, CommandLine, IntPtr.Zero, IntPtr.Zero, 1, 32, IntPtr.Zero, IntPtr.Zero, start, proc) <> 0 Then
            CloseHandle(proc.hThread)
            CloseHandle(proc.hProcess)
        End If

    End Sub
    ''' <summary>
    ''' Receives the handles and IDs of the new process; its field order must match the Win32
    ''' PROCESS_INFORMATION layout because it is passed ByRef to CreateProcessA.
    ''' </summary>
    Public Structure PROCESS_INFORMATION

        Dim hProcess As IntPtr

        Dim hThread As IntPtr

        Dim dwProcessID As Integer

        Dim dwThreadID As Integer

    End Structure

    ''' <summary>
    ''' Mirrors the Win32 STARTUPINFO layout field for field; reordering or resizing any field would
    ''' corrupt the data CreateProcessA reads.
    ''' </summary>
    Public Structure STARTUPINFO
        Dim cb As Integer

        Dim lpReserved As IntPtr

        Dim lpDesktop As IntPtr

        Dim lpTitle As IntPtr

        Dim dwX As Integer

        Dim dwY As Integer

        Dim dwXSize As Integer

        Dim dwYSize As Integer

        Dim dwXCountChars As Integer

        Dim dwYCountChars As Integer

        Dim dwFillAttribute As Integer

        Dim dwFlags As Integer

        Dim wShowWindow As Short

        Dim cbReserved2 As Short

        Dim lpReserved2 As IntPtr

        Dim hStdInput As IntPtr

        Dim hStdOutput As IntPtr

        Dim hStdError As IntPtr

    End Structure

    ''' <summary>
    ''' ANSI form of CreateProcess; the String command line is marshalled as an ANSI buffer.
    ''' </summary>
    Declare Function CreateProcessA Lib "Kernel32" (ByVal lpApplicationName As _
    IntPtr, ByVal lpCommandLine As String, ByVal lpProcessAttributes As IntPtr, ByVal _
    lpThreadAttributes As IntPtr, ByVal bInheritHandles As Integer, ByVal dwCreationFlags _
    As Integer, ByVal lpEnvironment As IntPtr, ByVal lpCurrentDirectory As _
    IntPtr, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As _
    PROCESS_INFORMATION) As Integer

    Private Declare Function CloseHandle Lib "Kernel32" (ByVal hObject As IntPtr) As Integer

    ''' <summary>
    ''' Used with SHCNE_ASSOCCHANGED (&amp;H8000000) so Explorer reloads file associations after new
    ''' registry keys are written.
    ''' </summary>
    <DllImport("shell32.dll")> _
    Public Shared Sub SHChangeNotify(ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, ByVal dwItem2 As Integer)
    End Sub

    ''' <summary>
    ''' True when the active language row has ID 10, as set in MainFrame_Load.
    ''' </summary>
    Public Shared isChinese As Boolean = False

    ''' <summary>
    ''' -1 means no user is logged in; InicijalizacijaKorisnika shows a user name only for other
    ''' values.
    ''' </summary>
    Public Shared loggedUserID As Integer = -1

    ''' <summary>
    ''' Filled by DefinisiVerzije as "major.minor.dbversion" from the newest VERZIJA row; stays
    ''' empty if the table has no rows.
    ''' </summary>
    Public Shared dbVerzija As String = String.Empty
    Public Shared appVerzija As String = String.Empty

    ''' <summary>
    ''' Registers the extension under HKEY_CURRENT_USER\Software\Classes only when HKEY_CLASSES_ROOT
    ''' has no key for it yet, so an existing association is never overwritten and the result is
    ''' True. On a write failure it returns False, and every key opened in the Try is closed in
    ''' Finally. Example: ".op3" maps to "OPPDBDoc", whose open command is the executable path
    ''' followed by "%1" in quotes.
    ''' </summary>
    Private Function CreateFileAssociation(ByVal extension As String, ByVal className As String, ByVal description As String, ByVal exeProgram As String) As Boolean
        Dim postojeciKljuc As RegistryKey = Registry.ClassesRoot.OpenSubKey(extension)
        Dim uspeh As Boolean = True

        If postojeciKljuc Is Nothing Then
            ' The existence check above uses the extension as given; the leading dot is added only
            ' for the keys written below. An empty extension would make Substring throw here,
            ' outside the Try.
            If extension.Substring(0, 1) <> "." Then
                extension = "." & extension
            End If

            Dim extKey As RegistryKey = Nothing
            Dim classKey As RegistryKey = Nothing
            Dim commandKey As RegistryKey = Nothing

            Try
                extKey = Registry.CurrentUser.CreateSubKey("Software\Classes\" & extension)
                extKey.SetValue("", className)

                classKey = Registry.CurrentUser.CreateSubKey("Software\Classes\" & className)
                classKey.SetValue("", description)

                commandKey = Registry.CurrentUser.CreateSubKey("Software\Classes\" & className & "\Shell\Open\Command")
                ' The quoted %1 keeps file paths that contain spaces as a single argument.
                commandKey.SetValue("", exeProgram & " ""%1""")

                SHChangeNotify(&H8000000, 0, 0, 0)
            Catch ex As Exception
                uspeh = False
            Finally
                If extKey IsNot Nothing Then
                    extKey.Close()
                End If
                If classKey IsNot Nothing Then
                    classKey.Close()
                End If
                If commandKey IsNot Nothing Then
                    commandKey.Close()
                End If
            End Try
        Else
            postojeciKljuc.Close()
        End If

        Return uspeh
    End Function

    ''' <summary>
    ''' Compacts the Jet database named by connectionString into a fixed temporary file through the
    ''' late-bound JRO.JetEngine COM object, then replaces mdwfilename with the compacted copy.
    ''' Neither ByRef argument is changed.
    ''' </summary>
    Public Shared Sub CompactAccessDB(ByRef connectionString As String, ByRef mdwfilename As String)
        Dim jro As Object = Activator.CreateInstance(Type.GetTypeFromProgID("JRO.JetEngine"))

        ' The first element is the source connection string and the second the destination; Engine
        ' Type=5 asks for the Jet 4.0 file format.
        Dim parametri As Object() = New Object() {connectionString, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & "C:\\tempdb.mdb" & ";Jet OLEDB:Engine Type=5;"}

        jro.GetType().InvokeMember("CompactDatabase", System.Reflection.BindingFlags.InvokeMethod, Nothing, jro, parametri)

        ' Runs only if CompactDatabase returned without throwing, so the original file is removed
        ' only after the compacted copy exists.
        System.IO.File.Delete(mdwfilename)
        System.IO.File.Move("C:\\tempdb.mdb", mdwfilename)

        ' Releases the COM object at once rather than waiting for garbage collection, which could
        ' otherwise keep the JRO engine loaded.
        Marshal.ReleaseComObject(jro)
        jro = Nothing
    End Sub

    ''' <summary>
    ''' Loads every message text in the active language into poruke. The first query finds the
    ''' active language's column name, and the second reads that column from MESSAGES_DB, falling
    ''' back to ENGLISH where the entry is an empty string. NULL entries become nema_poruke, so
    ''' MainFrame_Load must set that text before calling here.
    ''' </summary>
    Private Sub PopuniPoruke()
        Dim kolona As String
        Dim poruka As String = String.Empty

        strSQL = "SELECT ID_LANGUAGUE, ROW_NAME FROM LANGUAGUES WHERE ACTIVE = 1"

        ' Only the first active row is used when several languages are marked ACTIVE = 1.
        jezikSet.Open(strSQL, DefInstance.conn)

        With jezikSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                idJezika = CInt(.Fields("ID_LANGUAGUE").Value)
                poruka = .Fields("ROW_NAME").Value.ToString()
            End If
        End With

        jezikSet.Close()


        ' The language column name is spliced into the SQL text, so poruka must hold a real column
        ' name. Example: with ROW_NAME "SRPSKI" the query selects iif(SRPSKI <> '', SRPSKI,
        ' ENGLISH) AS JEZIK.
        strSQL = "SELECT ID_MESSAGE, iif(" & poruka & " <> '', " & poruka & ", ENGLISH ) AS JEZIK FROM MESSAGES_DB ORDER BY ID_MESSAGE ASC"

        jezikSet.Open(strSQL, DefInstance.conn)

        With jezikSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                ' A do-loop is safe here because the BOF/EOF test above guarantees at least one
                ' row.
                Do
                    If Not IsDBNull(.Fields("JEZIK").Value) Then
                        kolona = .Fields("JEZIK").Value.ToString()
                    Else
                        kolona = nema_poruke
                    End If
                    ' ID_MESSAGE goes through CStr and Integer.Parse, so a non-numeric ID throws,
                    ' and a repeated ID throws in Add.
                    poruke.Add(Integer.Parse(CStr(.Fields("ID_MESSAGE").Value)), kolona)
                    .MoveNext()
                Loop While Not (.EOF)
            End If
        End With

        jezikSet.Close()
    End Sub

    ''' <summary>
    ''' Splits the raw argument text (without the program name) on single spaces, so quoted
    ''' arguments with spaces come back in pieces and a double space yields an empty element.
    ''' </summary>
    Private Function GetCommandLineArgs() As String()
        Dim split As String = " "
        Dim Command_Args As String = Microsoft.VisualBasic.Command()
        Return Command_Args.Split(split.ToCharArray)
    End Function
    ''' <summary>
    ''' Reads credentials from a split argument array by its length alone. Example: {"x", "/pass",
    ''' "secret"} sets only password to "secret", {"x", "bob", "y"} sets only username to "bob", and
    ''' four elements take username from index 1 and password from index 3. Any other length leaves
    ''' both ByRef values unchanged.
    ''' </summary>
    Private Sub GetUsernameAndPassword _
      (ByRef username As String, ByRef password As String, ByVal args As String())
        If args.Length = 2 Then
            Return
            ' program started with just a filename
        End If

        If args.Length = 3 Then
            If args(1) <> "/pass" Then
                username = args(1)
            Else
                password = args(2)
            End If
        End If

        If args.Length = 4 Then
            username = args(1)
            password = args(3)
        End If
    End Sub

    ''' <summary>
    ''' Registers the first constructed form as the default instance before the designer builds its
    ''' controls.
    ''' </summary>
    Public Sub New()
        If m_vb6FormDefInstance Is Nothing Then
            m_vb6FormDefInstance = Me
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared registry of open forms; PozoviLegendu and the okovi price handler scan it to see
    ''' whether a form of a given kind already exists.
    ''' </summary>
    Public Class VB7Forms
        Public Shared Forms As New ArrayList()
    End Class

    ''' <summary>
    ''' Startup sequence, whose order matters: connect, run the security check, open history.dat,
    ''' load the language and messages, label the menus, then build profile collections. After that
    ''' it registers the file type, shows the user, recreates OpenPro, removes orphaned raw-material
    ''' rows, shows OpenPro, imports a file passed on the command line and reads the versions.
    ''' Failing to connect or a nonzero security result closes the form and stops here.
    ''' </summary>
    Private Sub MainFrame_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The MDI client area is a separate child control, so its background colour has to be set
        ' on that control rather than on the form.
        For Each ctrl As Control In Me.Controls
            If ctrl.GetType().Name = "MdiClient" Then
                ctrl.BackColor = Color.White
            End If
        Next

        Dim segData As ArrayList = New ArrayList()
        segData.Add("<DB_PASSWORD_PART_4>")
        segData.Add("wd=")
        segData.Add("<DB_PASSWORD_PART_2>")
        segData.Add("<DB_PASSWORD_PART_5>")
        segData.Add("p")
        segData.Add("<DB_PASSWORD_PART_1>")
        segData.Add("<DB_PASSWORD_PART_3>")

        ' The fragments are joined in the fixed index order 4, 1, 5, 2, 6, 0, 3; changing either
        ' the list order or this order changes the credential sent with the DSN.
        mixture += segData.Item(4)
        mixture += segData.Item(1)
        mixture += segData.Item(5)
        mixture += segData.Item(2)
        mixture += segData.Item(6)
        mixture += segData.Item(0)
        mixture += segData.Item(3)

        Try
            conn.Open("DSN=OPP;uid=;" + mixture + ";Persist Security Info=True;")

        Catch ex As Exception
            MessageBox.Show("ERROR openning the database. Application will now terminate.", "OpenPRO", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try

        Dim retCode As Integer

        ' Any nonzero return from the security check ends startup before the history file is
        ' opened or any language data is read.
        retCode = security.sec_DB()
        If retCode <> 0 Then
            Me.Close()
            Exit Sub
        End If

        ' FileHandle stays open in append mode for the session; _tb_program_items_4_Click closes
        ' it before reading the file's length.
        FileHandle = FreeFile()
        FileOpen(CInt(FileHandle), System.Windows.Forms.Application.StartupPath & "\history.dat", OpenMode.Append, OpenAccess.ReadWrite, OpenShare.Shared)

        nestoJePromenjeno = False

        ' Same language lookup as in PopuniPoruke, but here it sets the jezik column name and the
        ' isChinese flag.
        strSQL = "SELECT ID_LANGUAGUE, ROW_NAME FROM LANGUAGUES WHERE ACTIVE = 1"

        jezikSet.Open(strSQL, conn)

        With jezikSet
            If Not .EOF And Not .BOF Then
                .MoveFirst()
                jezik = .Fields("ROW_NAME").Value.ToString()

                Dim languageID As Integer = CInt(.Fields("ID_LANGUAGUE").Value)
                isChinese = languageID = 10
            End If
        End With

        jezikSet.Close()


        ' Message 0 in the active language is the placeholder text that PopuniPoruke substitutes
        ' for NULL message entries.
        strSQL = "SELECT " + jezik + " AS PORUKA FROM MESSAGES_DB WHERE ID_MESSAGE = 0"
        jezikSet.Open(strSQL, conn)

        With jezikSet
            If Not .EOF And Not .BOF Then
                .MoveFirst()
                nema_poruke = .Fields("PORUKA").Value.ToString()
            End If
        End With

        jezikSet.Close()

        PopuniPoruke()

        ' Each number is the key passed to Prevedi for that caption; these assignments run after
        ' PopuniPoruke so the messages are already loaded.
        _tb_program_1.Text = Prevedi(1)
        _tb_program_items_1.Text = Prevedi(2)
        _tb_program_items_3.Text = Prevedi(3)
        _tb_program_items_4.Text = Prevedi(4)
        _tb_program_items_7.Text = Prevedi(6)
        MenuItem_program_uvoz_fajl.Text = Prevedi(1383)
        MenuItem_file_uvoz_web.Text = Prevedi(1412)

        _tb_elementi_1.Text = Prevedi(7)
        _tb_elementi_items_1.Text = Prevedi(8)
        _tb_elementi_items_2.Text = Prevedi(9)
        _tb_elementi_items_3.Text = Prevedi(10)
        _tb_elementi_items_4.Text = Prevedi(11)
        _tb_elementi_items_5.Text = Prevedi(12)
        _tb_elementi_items_7.Text = Prevedi(13)
        _tb_elementi_items_8.Text = Prevedi(14)
        _tb_elementi_items_9.Text = Prevedi(15)
        _tb_elementi_items_10.Text = Prevedi(16)
        _tb_elementi_items_11.Text = Prevedi(17)
        _tb_elementi_items_12.Text = Prevedi(18)
        _tb_elementi_items_13.Text = Prevedi(19)
        _tb_elementi_items_15.Text = Prevedi(21)
        _tb_elementi_items_RadnaMesta.Text = Prevedi(1062)
        _tb_elementi_items_RadnaMesta_Pridruzivanje.Text = Prevedi(1060)
        _tb_elementi_items_vrste_materijala.Text = Prevedi(1266)
        _tb_elementi_items_optimizacija.Text = Prevedi(1335)
        _tb_elementi_items_optimizacija_ojacanja.Text = Prevedi(1345)

        _tb_boje_1.Text = Prevedi(22)
        _tb_boje_items_1.Text = Prevedi(23)
        _tb_boje_items_2.Text = Prevedi(24)
        _tb_boje_items_3.Text = Prevedi(25)
        _tb_boje_items_dostupnost.Text = Prevedi(1056)
        _tb_boje_items_sifre_u_boji.Text = Prevedi(1129)
        _tb_boje_items_folije.Text = Prevedi(1140)

        _tb_cene_1.Text = Prevedi(26)
        _tb_cene_items_1.Text = Prevedi(27)
        _tb_cene_items_2.Text = Prevedi(28)
        _tb_cene_items_3.Text = Prevedi(29)
        _tb_cene_items_4.Text = Prevedi(30)
        _tb_cene_items_5.Text = Prevedi(31)
        _tb_cene_items_6.Text = Prevedi(32)
        _tb_cene_items_7.Text = Prevedi(33)
        _tb_cene_items_9.Text = Prevedi(34)
        _tb_cene_items_11.Text = Prevedi(859)
        _tb_cene_items_13.Text = Prevedi(1008)
        _tb_cene_items_spec_tez_kitlajsne.Text = Prevedi(1319)

        _tb_cene_items_tg.Text = Prevedi(1005)
        _tb_cene_items_profili_tg.Text = Prevedi(1405)
        _tb_cene_items_kitlajsne_tg.Text = Prevedi(1406)

        MenuItem_raster_cena_roletni.Text = Prevedi(1087)
        MenuItem_raster_dorade.Text = Prevedi(1117)
        MenuItem_raster_cena_pozicija.Text = Prevedi(1229)

        _tb_pomoc_1.Text = Prevedi(35)
        _tb_pomoc_items_1.Text = Prevedi(36)

        Me.Text = Prevedi(37)

        ' The culture is captured after loading and before any later code that changes it, so it
        ' records the thread's culture at startup.
        currentSystemCulture = Thread.CurrentThread.CurrentCulture

        PopuniKolekcijeProfila()

        ' Association failure only warns; startup continues.
        If CreateFileAssociation(".op3", "OPPDBDoc", "OpenPRO import file", Application.ExecutablePath) = False Then
            MsgBox("Unable to associate file extensions!")
        End If

        InicijalizacijaKorisnika()

        ' Any earlier OpenPro is disposed so only one main working window is live.
        If Not (IsNothing(OpenPro)) Then
            OpenPro.Dispose()
        End If

        OpenPro = New OpenPROmain2()

        ' Runs before OpenPro is shown, so orphaned raw-material rows are gone before the working
        ' window loads its data.
        ProveriPridruzivanjeSirovina()

        Try
            OpenPro.Show()

        Catch ex As Exception
            MsgBox("Unable to initialize application, probably due to database error! Contact software vendor!")
            Me.Close()
        End Try


        ' Environment.GetCommandLineArgs includes the executable path, so length 2 means exactly
        ' one argument, which is treated as the file to import. This matches how the registered
        ' ".op3" open command passes the double-clicked file.
        Dim sCmdLine As String() = Environment.GetCommandLineArgs()
        If sCmdLine.Length = 2 Then
            Dim uvozDlg As New ImportPodataka(sCmdLine(1))
            uvozDlg.ShowDialog()
        End If

        DefinisiVerzije()


    End Sub

    ''' <summary>
    ''' Shows "label: username" in the status bar for a logged-in user, looking the name up in
    ''' KORISNICI by loggedUserID. Example: ID 5 queries ID_KORISNIKA = 5. Nothing changes when
    ''' loggedUserID is -1.
    ''' </summary>
    Private Sub InicijalizacijaKorisnika()
        If loggedUserID <> -1 Then

            Dim username As String = String.Empty

            strSQL = String.Format("SELECT USERNAME FROM KORISNICI WHERE ID_KORISNIKA = {0}", loggedUserID)

            recordset.Open(strSQL, DefInstance.conn)

            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    username = .Fields("USERNAME").Value.ToString()
                End If
            End With

            recordset.Close()

            ' An empty or blank name is replaced by spaces so the status label keeps some width.
            If String.IsNullOrEmpty(username.Trim()) Then
                username = "         "
            End If

            ToolStripStatusLabel1.Text = String.Format("{0}: ", Prevedi(1523))
            ToolStripStatusLabel2.Text = String.Format("{0} ", username)

        End If
    End Sub

    ''' <summary>
    ''' Deletes SIROVINE_PROFILA rows whose ID_GL_PROF has no matching GL_PROF row. The RIGHT JOIN
    ''' keeps every raw-material row, and IS NULL picks out those without a profile.
    ''' </summary>
    Private Sub ProveriPridruzivanjeSirovina()

        strSQL = "DELETE SIROVINE_PROFILA.*, GL_PROF.ID_GL_PROF FROM GL_PROF RIGHT JOIN SIROVINE_PROFILA ON GL_PROF.ID_GL_PROF = "
        strSQL += "SIROVINE_PROFILA.ID_GL_PROF WHERE GL_PROF.ID_GL_PROF Is Null"

        comm.let_ActiveConnection(DefInstance.conn)
        comm.CommandText = strSQL
        comm.Execute()

    End Sub
    ''' <summary>
    ''' For each profile group, inserts a BOJE_PROF_OJ row for every pairing of the group's colours
    ''' with its profiles of type 256, 512 or 32768. Example: 2 colours and 3 such profiles give 6
    ''' inserts.
    ''' </summary>
    Private Sub ProveriBojeVirtuelnihProfila()
        Dim lista_grupa As New Dictionary(Of Integer, Integer)
        Dim idGrp As Integer
        Dim idMinOJ As Integer

        Dim listaBoja As List(Of Integer)
        Dim idBoje As Integer
        Dim listaProfila As List(Of Integer)
        Dim idProf As Integer

        ' The smallest OJ_PROF ID per group becomes the value written into all six SIR_ID_OJ and
        ' VIS_ID_OJ columns of the inserted rows.
        strSQL = "SELECT Min(OJ_PROF.ID_OJ_PROF) AS MIN_ID_OJ_PROF, OJ_PROF.ID_GRP_PROF FROM OJ_PROF GROUP BY OJ_PROF.ID_GRP_PROF"

        recordset.Open(strSQL, DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Integer.TryParse(CStr(.Fields("ID_GRP_PROF").Value), idGrp)
                    Integer.TryParse(CStr(.Fields("MIN_ID_OJ_PROF").Value), idMinOJ)
                    ' Dictionary keyed by group ID; GROUP BY yields one row per group, so Add sees
                    ' no duplicate key.
                    lista_grupa.Add(idGrp, idMinOJ)
                    .MoveNext()

                Loop While Not (.EOF)
            End If
        End With

        recordset.Close()

        For Each grupa As Integer In lista_grupa.Keys

            listaBoja = New List(Of Integer)

            strSQL = "SELECT ID_BOJE FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & grupa

            recordset.Open(strSQL, DefInstance.conn)

            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        Integer.TryParse(CStr(.Fields("ID_BOJE").Value), idBoje)
                        listaBoja.Add(idBoje)
                        .MoveNext()
                    Loop While Not (.EOF)
                End If
            End With

            recordset.Close()

            listaProfila = New List(Of Integer)

            strSQL = "SELECT ID_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = " & grupa & " AND ID_TIP_PROF IN ( 256, 512, 32768 )"

            recordset.Open(strSQL, DefInstance.conn)

            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        Integer.TryParse(CStr(.Fields("ID_GL_PROF").Value), idProf)
                        listaProfila.Add(idProf)
                        .MoveNext()
                    Loop While Not (.EOF)
                End If
            End With

            recordset.Close()


            ' The outer loop runs over colour IDs and the inner over profile IDs. The format
            ' places the inner value in ID_GL_PROF and the outer value in ID_BOJE.
            For Each prof As Integer In listaBoja
                For Each boja As Integer In listaProfila

                    strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                    strSQL += "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                    strSQL += "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                    strSQL += "ID_SPEC_BOJE, RABATNA_GRUPA ) VALUES "
                    ' Only the first width and height bands (SIR_DO1, VIS_DO1) get a limit of
                    ' 6000; the other bands, the price and the remaining fields are 0.
                    strSQL += String.Format("( {0}, {1}, 0, 6000, {2}, 0, {3}, 0, {4}, 6000, {5}, 0, {6}, 0, {7}, 0, 0 )", boja, prof, lista_grupa(grupa), lista_grupa(grupa), lista_grupa(grupa), lista_grupa(grupa), lista_grupa(grupa), lista_grupa(grupa))

                    comm.let_ActiveConnection(DefInstance.conn)
                    comm.CommandText = strSQL
                    comm.Execute()

                Next

            Next

        Next

    End Sub


    ''' <summary>
    ''' State 0 is adStateClosed, so Close is called only on an open connection before the reference
    ''' is dropped.
    ''' </summary>
    Private Sub MDIForm_Terminate_Renamed()
        If conn.State <> 0 Then conn.Close()
        conn = Nothing
    End Sub

    ''' <summary>
    ''' Forwards the popup event to the click handler, which has an empty body.
    ''' </summary>
    Public Sub tb_cene_items_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        tb_cene_items_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Opens the legend dialog for the calling control. If VB7Forms.Forms already holds a Legenda,
    ''' the existing legenda_ is pointed at the new control instead of creating another. The reuse
    ''' branch relies on legenda_ already holding an instance.
    ''' </summary>
    Public Sub PozoviLegendu(ByRef pozivna_kontrola As Object)

        Dim inst As Form
        Dim sw As Boolean = False
        For Each inst In VB7Forms.Forms
            If TypeOf inst Is Legenda Then
                sw = True
                Exit For
            End If
        Next

        If Not sw Then
            legenda_ = New Legenda(pozivna_kontrola)
        Else
            legenda_.PromeniPozivnuKontrolu(pozivna_kontrola)
        End If
        legenda_.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same as the overload above, but the filter is applied only when a new Legenda is created;
    ''' the reuse branch passes no filter.
    ''' </summary>
    Public Sub PozoviLegendu(ByRef pozivna_kontrola As Object, ByVal filter As Integer)

        Dim inst As Form
        Dim sw As Boolean = False
        For Each inst In VB7Forms.Forms
            If TypeOf inst Is Legenda Then
                sw = True
                Exit For
            End If
        Next

        If Not sw Then
            legenda_ = New Legenda(pozivna_kontrola, filter)
        Else
            legenda_.PromeniPozivnuKontrolu(pozivna_kontrola)
        End If
        legenda_.ShowDialog()

    End Sub

    Public Sub tb_cene_items_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub tb_promeni_ID_Click(ByRef Index As Short)

    End Sub

    ''' <summary>
    ''' Recreates the working window only when the reference is Nothing, not when the form has been
    ''' disposed.
    ''' </summary>
    Private Sub _tb_program_items_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_program_items_1.Click
        If IsNothing(OpenPro) Then
            OpenPro = New OpenPROmain2()
            OpenPro.Show()
        End If
    End Sub

    ''' <summary>
    ''' Closes the history file so its length can be read. Non-empty history opens the Istorija
    ''' dialog, and in that branch the file is not reopened here. Empty history shows message 826
    ''' and reopens the file for appending.
    ''' </summary>
    Private Sub _tb_program_items_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_program_items_4.Click

        Dim istorija_ As Istorija

        FileClose(FileHandle)
        If FileLen(System.Windows.Forms.Application.StartupPath & "\history.dat") <> 0 Then
            istorija_ = New Istorija()
            istorija_.ShowDialog()


        Else
            MsgBox(Prevedi(826))
            FileHandle = FreeFile()
            FileOpen(CInt(FileHandle), System.Windows.Forms.Application.StartupPath & "\history.dat", OpenMode.Append)
        End If

    End Sub

    Private Sub _tb_program_items_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub _tb_program_items_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_program_items_7.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of these menu handlers selects a fixed node in OpenPro's tree and needs OpenPro to
    ''' exist.
    ''' </summary>
    Private Sub _tb_elementi_items_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_1.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_RAM)
    End Sub

    Private Sub _tb_elementi_items_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_2.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KRILO)
    End Sub

    Private Sub _tb_elementi_items_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_3.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_STAKLO)
    End Sub

    Private Sub _tb_elementi_items_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_4.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_KITLASJNI)
    End Sub

    Private Sub _tb_elementi_items_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_5.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KONSTRUKCIJA_ROLETNI)
    End Sub

    Private Sub _tb_elementi_items_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_7.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_PROFILI_PROFILA)
    End Sub

    Private Sub _tb_elementi_items_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_8.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_GUMA)
    End Sub

    Private Sub _tb_elementi_items_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_9.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_KITLAJSNA)
    End Sub

    Private Sub _tb_elementi_items_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_10.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_OJACANJE)
    End Sub

    Private Sub _tb_elementi_items_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_11.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_STAKLO)
    End Sub

    Private Sub _tb_elementi_items_12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_12.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_OKOVI_GRUPA)
    End Sub

    Private Sub _tb_elementi_items_13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_13.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_DOD_PROF_PROFILA)
    End Sub

    Private Sub _tb_elementi_items_15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_15.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_IZVODJENJE_PROFILA)
    End Sub

    ''' <summary>
    ''' The -1 passed here and to the other colour dialogs is the argument used when no specific
    ''' item is preselected.
    ''' </summary>
    Private Sub _tb_boje_items_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_1.Click
        Dim boje_ As boje
        boje_ = New boje(-1)
        boje_.ShowDialog()

    End Sub

    Private Sub _tb_boje_items_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_2.Click
        Dim boje_grp_prof_ As boje_grp_prof
        boje_grp_prof_ = New boje_grp_prof(-1)
        boje_grp_prof_.ShowDialog()

    End Sub

    Private Sub _tb_boje_items_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_3.Click
        Dim boje_grp_ok_ As boje_grp_ok
        boje_grp_ok_ = New boje_grp_ok(-1)
        boje_grp_ok_.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each price dialog gets the Drugi value of the UredjeniPar selected in OpenPro's
    ''' profile-group combo, or -1 when nothing is selected.
    ''' </summary>
    Private Sub _tb_cene_items_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_1.Click
        Dim cene_profila_ As cene_profila
        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            cene_profila_ = New cene_profila(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            cene_profila_ = New cene_profila(-1)
        End If
        cene_profila_.ShowDialog()


    End Sub

    Private Sub _tb_cene_items_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_2.Click
        Dim cene_celika_ As cene_celika
        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            cene_celika_ = New cene_celika(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            cene_celika_ = New cene_celika(-1)
        End If
        cene_celika_.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_3.Click
        Dim cene_kitlajsni_ As cene_kitlajsni
        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            cene_kitlajsni_ = New cene_kitlajsni(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            cene_kitlajsni_ = New cene_kitlajsni(-1)
        End If
        cene_kitlajsni_.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_4.Click
        Dim cene_guma_ As cene_guma
        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            cene_guma_ = New cene_guma(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            cene_guma_ = New cene_guma(-1)
        End If
        cene_guma_.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_5.Click
        Dim cene_stakala_ As cene_stakala
        cene_stakala_ = New cene_stakala
        cene_stakala_.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_6.Click
        Dim cena_dod_profila_ As cene_dod_profila
        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            cena_dod_profila_ = New cene_dod_profila(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            cena_dod_profila_ = New cene_dod_profila(-1)
        End If
        cena_dod_profila_.ShowDialog()

    End Sub


    ''' <summary>
    ''' A new cene_okova is built on every click and replaces the okovi reference, using the same
    ''' selected-group or -1 rule as the other price dialogs.
    ''' </summary>
    Private Sub _tb_cene_items_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles _tb_cene_items_7.Click

        Dim inst As Form
        Dim sw As Boolean = False
        For Each inst In VB7Forms.Forms
            If inst.Name = "Okovi_main" Then
                sw = True
                Exit For
            End If
        Next

        If Not (okovi Is Nothing) Then
            okovi = Nothing
        End If

        If Not IsNothing(DefInstance.OpenPro.cmb_grp_prof.SelectedItem) Then
            okovi = New cene_okova(CType(DefInstance.OpenPro.cmb_grp_prof.SelectedItem, UredjeniPar).Drugi)
        Else
            okovi = New cene_okova(-1)
        End If
        okovi.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_9.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_GRUPA_TROSKOVA)
    End Sub

    Private Sub _tb_cene_items_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_11.Click
        Dim radna_vremena_ As radna_vremena

        radna_vremena_ = New radna_vremena(-1, -1)
        radna_vremena_.ShowDialog()

    End Sub

    Private Sub _tb_cene_items_13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_13.Click
        ' spec_tezine takes the working group from OpenPro; the flag is True here and False from
        ' the kitlajsne menu item below.
        Dim spec_tezine_ As spec_tezine = New spec_tezine(OpenPro.id_radne_grp_prof, True)
        spec_tezine_.ShowDialog()
    End Sub

    Private Sub _tb_pomoc_items_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_pomoc_items_1.Click
        Dim _frmAbout As New frmAbout

        _frmAbout.ShowDialog()

    End Sub

    ''' <summary>
    ''' Tries to open the manual from the application folder twice: once through Process.Start and
    ''' once through StartProcess with a "start" command line. Only an exception from Process.Start
    ''' reaches the Catch, because StartProcess ignores a failed start.
    ''' </summary>
    Private Sub _tb_pomoc_items_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_pomoc_items_2.Click

        Dim cmdStr As String = "start " & Chr(34) & System.Windows.Forms.Application.StartupPath & "\Uputstvo za bazu podataka.pdf" & Chr(34)

        Try
            System.Diagnostics.Process.Start(System.Windows.Forms.Application.StartupPath & "\Uputstvo za bazu podataka.pdf")
            StartProcess(cmdStr, False)
        Catch
            MsgBox("File not found in application path")
        End Try

        Return

    End Sub

    Private Sub _tb_boje_items_dostupnost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_dostupnost.Click
        Dim dlg As DostupnostRoletni = New DostupnostRoletni

        dlg.ShowDialog(Me)

    End Sub

    Private Sub _tb_elementi_items_RadnaMesta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_RadnaMesta.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_RADNA_MESTA)
    End Sub

    Private Sub _tb_elementi_items_RadnaMesta_Pridruzivanje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_RadnaMesta_Pridruzivanje.Click
        Dim dlg_ As RadnaMestaPridruzivanje

        dlg_ = New RadnaMestaPridruzivanje()
        dlg_.ShowDialog(Me)
    End Sub

    Private Sub MenuItem_raster_cena_roletni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_raster_cena_roletni.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_RASTER_CENA_ROL)
    End Sub

    Private Sub MenuItem_raster_dorade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_raster_dorade.Click
        Dim dlg As DoradeRaster = New DoradeRaster

        dlg.ShowDialog(Me)
    End Sub

    Private Sub MenuItem_sifre_u_boji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_sifre_u_boji.Click
        Dim dlg As ArtikliSifreBoje = New ArtikliSifreBoje

        dlg.ShowDialog(Me)
    End Sub

    Private Sub _tb_boje_items_folije_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_boje_items_folije.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_FOLIJE)
    End Sub

    Private Sub _tb_elementi_items_vrste_materijala_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_vrste_materijala.Click
        Dim dlg As ProfiliVrsteMaterijala = New ProfiliVrsteMaterijala(-1)
        dlg.ShowDialog(Me)
    End Sub

    Private Sub _tb_cene_items_spec_tez_kitlajsne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_spec_tez_kitlajsne.Click
        Dim spec_tezine_ As spec_tezine = New spec_tezine(OpenPro.id_radne_grp_prof, False)
        spec_tezine_.ShowDialog()
    End Sub

    Private Sub _tb_elementi_items_optimizacija_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_optimizacija.Click
        Dim dlg As Optimizacija = New Optimizacija

        dlg.ShowDialog()
    End Sub

    Private Sub _tb_elementi_items_optimizacija_ojacanja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_elementi_items_optimizacija_ojacanja.Click
        Dim dlg As OptimizacijaOjacanja = New OptimizacijaOjacanja

        dlg.ShowDialog()
    End Sub

    Private Sub MenuItem_program_uvoz_podataka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_program_uvoz_fajl.Click
        Dim dlg As ImportPodataka = New ImportPodataka

        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same dialog type for both menu items; True here, False from the kitlajsne item.
    ''' </summary>
    Private Sub _tb_cene_items_profili_tg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_profili_tg.Click
        Dim spec_tezine_ As tez_grupe_prof = New tez_grupe_prof(OpenPro.id_radne_grp_prof, True)
        spec_tezine_.ShowDialog()
    End Sub

    Private Sub _tb_cene_items_kitlajsne_tg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_kitlajsne_tg.Click
        Dim spec_tezine_ As tez_grupe_prof = New tez_grupe_prof(OpenPro.id_radne_grp_prof, False)
        spec_tezine_.ShowDialog()
    End Sub

    Private Sub _tb_cene_items_tg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tb_cene_items_tg.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_TEZINSKA_GRUPA)
    End Sub

    Private Sub MenuItem_raster_cena_pozicija_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_raster_cena_pozicija.Click
        OpenPro.SelektujTreeNode(OpenPROmain2.RADNI_ELEMENT.RE_RASTER_CENA_POZICIJE)
    End Sub

    Private Sub MenuItem_file_import_web_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_file_uvoz_web.Click
        Dim azuriranje_ As New Update()
        azuriranje_.ShowDialog()
    End Sub

    ''' <summary>
    ''' Takes the VERZIJA row with the highest ID_VERZIJA and formats it as
    ''' "OPP_VERZIJA.OPP_PODVERZIJA.VERZIJA_BAZE", so 3, 2 and 15 give "3.2.15". It also reads
    ''' appVerzija from OpenPRO.exe.
    ''' </summary>
    Private Sub DefinisiVerzije()
        strSQL = "SELECT VERZIJA.OPP_VERZIJA, VERZIJA.OPP_PODVERZIJA, VERZIJA.VERZIJA_BAZE FROM VERZIJA "
        strSQL += "ORDER BY VERZIJA.ID_VERZIJA DESC"

        recordset.Open(strSQL, conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                dbVerzija = String.Format("{0}.{1}.{2}", .Fields("OPP_VERZIJA").Value.ToString(), .Fields("OPP_PODVERZIJA").Value.ToString(), .Fields("VERZIJA_BAZE").Value.ToString())
            End If
        End With

        recordset.Close()

        ' The relative path resolves against the current working directory, not StartupPath; if
        ' the file is not found there, appVerzija keeps its previous value.
        If (System.IO.File.Exists("OpenPRO.exe")) Then

            Dim myFileVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo("OpenPRO.exe")

            appVerzija = myFileVersionInfo.FileVersion
        End If
    End Sub

End Class
