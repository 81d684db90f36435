Imports System.IO
Imports System.IO.Compression
Imports ADODB

''' <summary>
''' Imports profile series and hardware groups from a gzip-compressed export into the database on
''' MainFrame.DefInstance.conn. Loading a file runs PopuniPodatke, which decompresses it to a
''' temporary XML file and reads it into _ds against imp.xsd. It then builds one GrupaSerija per
''' GRP_PROF and GRP_OK row and flags names already in the database for the two grids. The OK button
''' copies, inside one transaction, each selected series and group that is not flagged. It matches
''' colours and glasses by name and shifts every other imported ID by the current highest ID of its
''' target table. Every query reuses kopiranjeSet, komandaCom and strSQL, so each recordset must be
''' closed before the next one opens.
''' </summary>
Public Class ImportPodataka
    Inherits LocalizedForm
    ''' <summary>
    ''' Base name of the chosen file: the text after the last backslash with its last four
    ''' characters removed. PopuniPodatke uses it to name the temporary XML file.
    ''' </summary>
    Private _nazivKomprimovanogFajla As String
    ''' <summary>
    ''' Full path of the compressed export exactly as given or picked. UncompressFile reads from it
    ''' on every PopuniPodatke call.
    ''' </summary>
    Private _punaPutanjaKomprimovanogFajla As String
    ''' <summary>
    ''' Holds the tables read from the export. PopuniPodatke replaces it with a new DataSet on each
    ''' load, and every Select in the import filters these in-memory rows, not the database.
    ''' </summary>
    Private _ds As DataSet = New DataSet
    ''' <summary>
    ''' Shared SQL text buffer. It is overwritten before each query, so its value only means
    ''' something right after it is assigned.
    ''' </summary>
    Private strSQL As String = String.Empty
    ''' <summary>
    ''' One recordset reused for every lookup query. ADODB refuses to Open a recordset that is
    ''' already open, so every Open in this class is paired with a Close before the next query,
    ''' including inside the recursive name checks.
    ''' </summary>
    Private kopiranjeSet As ADODB.RecordSet = New ADODB.RecordSet
    ''' <summary>
    ''' Command reused for inserts. XButtonOK_Click replaces it at the start, again for each profile
    ''' series and again for each hardware group, and binds it to the shared connection.
    ''' </summary>
    Private komandaCom As ADODB.Command = New Command
    ''' <summary>
    ''' One entry per GRP_PROF row of the loaded file, in table order. Grid row indexes are used
    ''' directly as indexes into this list, so the grid's RowCount must equal its Count.
    ''' </summary>
    Private _listaSerijaProfila As List(Of GrupaSerija) = Nothing
    ''' <summary>
    ''' One entry per GRP_OK row, indexed the same way by the hardware grid.
    ''' </summary>
    Private _listaGrupaOkova As List(Of GrupaSerija) = Nothing
    ''' <summary>
    ''' Old-to-new ID pairs per element kind, rebuilt from scratch by PopunjavanjeRecnika.
    ''' </summary>
    Private _preslikavanja As Dictionary(Of TipElementa, List(Of StariNoviElement))
    ''' <summary>
    ''' When False, the Load handler skips ApplyLocalization. Only the Boolean constructor sets it;
    ''' the other constructors leave it True.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' Keys of _preslikavanja.
    ''' </summary>
    Private Enum TipElementa
        te_gl_prof
        te_oj_prof
    End Enum

    ''' <summary>
    ''' Builds the designer controls and stores the flag. It does not call InitInstance, so the
    ''' grids get no columns and no file is loaded through this constructor.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()
        Me.loadForm = loadForm

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs designer setup and then InitInstance, which creates the three columns of each grid. The
    ''' columns must exist before PopuniPodatke sets RowCount, because the CellValueNeeded handlers
    ''' fill cells by column index.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        InitInstance()
    End Sub
    ''' <summary>
    ''' Chains to the parameterless constructor to get the grid columns, then loads the given file
    ''' straight away so the form opens already populated.
    ''' </summary>
    Public Sub New(ByVal putanjaFajla As String)
        Me.New()
        _punaPutanjaKomprimovanogFajla = putanjaFajla
        ' Example: "C:\exports\serija.op3" gives "serija.op3". With no backslash, LastIndexOf
        ' returns -1, so the +1 starts at 0 and the whole string is kept.
        _nazivKomprimovanogFajla = putanjaFajla.Substring(putanjaFajla.LastIndexOf("\") + 1)
        ' Drops the last four characters, assuming a dot and a three-letter extension:
        ' "serija.op3" becomes "serija". A name shorter than four characters makes Substring throw
        ' ArgumentOutOfRangeException.
        _nazivKomprimovanogFajla = _nazivKomprimovanogFajla.Substring(0, _nazivKomprimovanogFajla.Length - 4)

        XTextBox_fajl.Text = _punaPutanjaKomprimovanogFajla

        ' Reads the file now. Any exception from decompression or XML parsing propagates out of
        ' the constructor.
        PopuniPodatke()
    End Sub
    ''' <summary>
    ''' Streams a gzip file into outFile chunk by chunk, so the whole export never has to sit in
    ''' memory. File.Create overwrites an existing outFile.
    ''' </summary>
    Public Sub UncompressFile(ByVal inFile As String, ByVal outFile As String)
        Using originalFileStream As FileStream = File.OpenRead(inFile)
        Using decompressedFileStream As FileStream = File.Create(outFile)
        ' Bytes from file will be stored in here 
        Dim byteArray(4096) As Byte
        Dim bytesRead As Int32
        ' leaveOpen is False, so disposing the GZipStream also closes originalFileStream. The
        ' enclosing Using then disposes an already closed FileStream, which FileStream allows.
        Using decompresor As GZipStream = New GZipStream( _
        originalFileStream, CompressionMode.Decompress, False)
            Dim bytesOpened As Int32 = 0
            ' Loops until Read returns 0. The zero-length Write on the last pass writes nothing,
            ' so testing after the Write does not change the output.
            While (1)
                ' Decompress one chunk at a time and save to the array.
                ' bytesRead is set to the actual number of bytes read.
                bytesRead = decompresor.Read(byteArray, 0, byteArray.Length)

                ' Now write the chunk just read out to the file. 
                decompressedFileStream.Write(byteArray, 0, bytesRead)

                ' at the end of file, bytesRead will be zero
                If (bytesRead = 0) Then
                    Exit While
                End If
            End While
        End Using
        End Using
        End Using


    End Sub

    ''' <summary>
    ''' Closes without touching the database; nothing is begun until OK is pressed.
    ''' </summary>
    Private Sub XButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds, for each profile series selected in the grid, a list of StariNoviElement pairs
    ''' mapping the import's ID_GL_PROF to the ID it gets in the database. New IDs come from one
    ''' counter that starts at the current highest ID_GL_PROF and grows across all selected series.
    ''' For an existing series chosen to be merged (_postojeca set, _kaoNova cleared), rows whose
    ''' SIFRA_GL_PROF already exists in the matched database series reuse that row's ID instead.
    ''' </summary>
    Private Sub PopunjavanjeRecnika()
        Dim dataRows As DataRow()
        Dim maxIdPodJed As Integer = 0, maxID As Integer = 0
        ' Descending order puts the highest ID in the first record. An empty GL_PROF leaves
        ' maxIdPodJed at 0, so the first new ID is 1.
        strSQL = "SELECT ID_GL_PROF FROM GL_PROF ORDER BY ID_GL_PROF DESC"
        kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With kopiranjeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                maxIdPodJed = Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))
            End If
        End With
        kopiranjeSet.Close()

        ' Example: a highest ID_GL_PROF of 120 and three unmatched rows give new IDs 121, 122 and
        ' 123.
        maxID = maxIdPodJed

        ' A fresh dictionary on every call, so mappings from an earlier call are discarded.
        _preslikavanja = New Dictionary(Of TipElementa, List(Of StariNoviElement))


        For i As Integer = 0 To Me.DataGridView_profili.SelectedRows.Count - 1
            ' Grid row index equals list index, so the order of SelectedRows decides which series
            ' is processed first and therefore which IDs it receives.
            Dim serija As GrupaSerija = Me._listaSerijaProfila(Me.DataGridView_profili.SelectedRows(i).Index)


            dataRows = _ds.Tables("GRP_PROF").Select(String.Format("ID_GRP_PROF = {0}", serija._id_serije))


            _preslikavanja.Add(TipElementa.te_gl_prof, New List(Of StariNoviElement))
            ' Maps code to database ID for the existing series being merged; stays empty for a
            ' series imported as new.
            Dim svi_indeksi As New Dictionary(Of String, Integer)


            If serija._postojeca And Not serija._kaoNova Then
                ' _id_novi_serije holds the ID of the same-named database series that
                ' PopuniPodatke found.
                strSQL = String.Format("SELECT ID_GL_PROF, SIFRA_GL_PROF FROM GL_PROF WHERE ID_GRP_PROF = {0}", serija._id_novi_serije)
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do
                            svi_indeksi.Add(.Fields("SIFRA_GL_PROF").Value.ToString, CInt(.Fields("ID_GL_PROF").Value.ToString))
                            .MoveNext()
                        Loop While Not .EOF
                    End If
                End With
                kopiranjeSet.Close()
            End If


            Dim podaciKojiSacuvajuStaroID As Integer
            Dim elementPreslikavanja As StariNoviElement
            For Each row As DataRow In dataRows
                podaciKojiSacuvajuStaroID = -1
                Integer.TryParse(row.Item("ID_GL_PROF").ToString, podaciKojiSacuvajuStaroID)
                ' The element starts with _id_novi set to -1 and gets a real ID in one of the
                ' branches below.
                elementPreslikavanja = New StariNoviElement(podaciKojiSacuvajuStaroID, serija)

                If serija._postojeca And Not serija._kaoNova Then
                    'Da li takva vrsta vec postoji
                    If svi_indeksi.ContainsKey(CType(row.Item("SIFRA_GL_PROF"), String)) Then
                        ' Match by code: the imported row takes over the ID of the existing row
                        ' with the same SIFRA_GL_PROF.
                        elementPreslikavanja._id_novi = svi_indeksi(CType(row.Item("SIFRA_GL_PROF"), String))
                    Else
                        ' No matching code exists in the target series, so the row gets the next
                        ' counter value above the current highest ID.
                        maxID += 1
                        elementPreslikavanja._id_novi = maxID
                    End If

                Else
                    maxID += 1
                    elementPreslikavanja._id_novi = maxID
                End If

                _preslikavanja(TipElementa.te_gl_prof).Add(elementPreslikavanja)

            Next

        Next
    End Sub


    ''' <summary>
    ''' Runs the whole import in one transaction on the shared connection. Colours and glasses are
    ''' matched or inserted first, because later rows are remapped through their dictionaries. Each
    ''' selected profile series is then copied table by table, parents before children, with each
    ''' table's highest ID read just before inserting into it; each selected hardware group is
    ''' copied the same way. Every Errors.Count check rolls back and returns, and an exception rolls
    ''' back in the Catch. Only a full pass reaches CommitTrans, after which the file is reloaded.
    ''' </summary>
    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        ' Fresh ADODB objects for this run, so a recordset or command left in some state by an
        ' earlier attempt is not reused.
        kopiranjeSet = New ADODB.RecordSet
        komandaCom = New ADODB.Command()

        ' Returns before BeginTrans, so an empty selection leaves no transaction open and no
        ' progress shown.
        If Me.DataGridView_profili.SelectedRows.Count = 0 And Me.DataGridView_okovi.SelectedRows.Count = 0 Then Return

        Dim maxIdPodJed As Integer
        Dim naziv_serije As String = String.Empty

        ' Switches the pointer through CWaitCursor before the long-running work starts.
        Dim cursor As New CWaitCursor
        cursor.SetCursor()

        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Minimum = 0
        ' Example: a dataset of 45 tables with 2 selected series and 1 selected group gives (45 -
        ' 15) * 2 + 15 * 1 = 75 steps.
        Me.ProgressBar1.Maximum = (Me._ds.Tables.Count - 15) * Me.DataGridView_profili.SelectedRows.Count + 15 * Me.DataGridView_okovi.SelectedRows.Count

        Me.ProgressBar1.Refresh()

        'on mora biti globalan, jer ne zelim da proveravam ponovo......
        MainFrame.DefInstance.conn.Errors.Clear()

        ' Everything from here to CommitTrans is one transaction. Lookups run on the same
        ' connection, so they see rows inserted earlier in it, and the max-ID queries for later
        ' series rely on that.
        MainFrame.DefInstance.conn.BeginTrans()
        Dim id_grp_profila As Integer = 0


        ' Maps the import ID of a BOJE_SERIJE row to the ID of the database colour with the same
        ' name, or of the colour inserted for it. Used for every colour column of profile series
        ' tables.
        Dim preslikano_boje_serije As New Dictionary(Of Integer, Integer)
        ' Database colour ID to colour name, loaded once; colours inserted below are not added to
        ' it.
        Dim imena_boja As New Dictionary(Of Integer, String)
        ' The same mapping for BOJE_GRUPE rows, used only by hardware group tables.
        Dim preslikano_boje_grupa As New Dictionary(Of Integer, Integer)
        ' Maps the import ID of a STAKLA_SERIJE row to a database STAKLO ID.
        Dim preslikano_stakla_serije As New Dictionary(Of Integer, Integer)
        ' Database glass ID to NAZIV_STAKLA, loaded once.
        Dim imena_stakala As New Dictionary(Of Integer, String)
        ' Used below as the STAKLO ID counter. Assigning Nothing to an Integer gives 0.
        Dim maxIdGlpProf As Integer = Nothing
        Try

            strSQL = "SELECT ID_BOJE FROM BOJE ORDER BY ID_BOJE DESC"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' Stores the highest ID plus one, and each inserted colour increments it again
                    ' before use. So with a highest ID_BOJE of 40, the first new colour gets 42.
                    ' With an empty BOJE, the value stays at its default 0 and the first new
                    ' colour gets 1.
                    maxIdPodJed = Integer.Parse(CStr(.Fields("ID_BOJE").Value)) + 1
                End If
            End With
            kopiranjeSet.Close()


            ' All database colours are read so imported colours can be matched by name rather than
            ' by ID.
            strSQL = "SELECT * FROM BOJE"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        imena_boja.Add(Integer.Parse(CStr(.Fields("ID_BOJE").Value)), .Fields("IME_BOJE").Value.ToString)
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With
            kopiranjeSet.Close()

            'Provera da li boje u prosledjenom fajlu vec postoje
            'Ukoliko postoje uzeti staro ID za boju serije
            'Ukoliko ne postoje unesi novi ID_Boje
            'Sacuvaj prelikavanje za dalje 
            For Each row_boje_serije As DataRow In _ds.Tables.Item("BOJE_SERIJE").Rows
                ' Set when an imported colour's IME_BOJE equals an existing name. String.Compare
                ' is case-sensitive here, so "Red" and "red" count as different colours.
                Dim vecPostoji As Boolean = False
                For Each key As Integer In imena_boja.Keys
                    If String.Compare(row_boje_serije.Item("IME_BOJE").ToString, imena_boja(key)) = 0 Then
                        ' Column 0 of the import row is its colour ID. The first name match wins
                        ' and the scan stops.
                        preslikano_boje_serije.Add(Integer.Parse(CStr(row_boje_serije.Item(0))), key)
                        vecPostoji = True
                        Exit For
                    End If
                Next
                ' No name matched, so a new BOJE row is inserted under the next counter value and
                ' the mapping points at it.
                If Not vecPostoji Then
                    maxIdPodJed += 1
                    preslikano_boje_serije.Add(Integer.Parse(CStr(row_boje_serije.Item(0))), maxIdPodJed)
                    ' ZaSql doubles single quotes in string values, so a name containing an
                    ' apostrophe stays inside its quoted SQL literal.
                    Dim vrednostiBoje As Object() = ZaSql(row_boje_serije.ItemArray)
                    ' An INSERT without a column list, so BOJE must have exactly three columns in
                    ' this order: the ID, then the two values taken from import columns 1 and 2.
                    strSQL = String.Format("INSERT INTO BOJE VALUES ({0}, '{1}', '{2}')", maxIdPodJed, vrednostiBoje(1), vrednostiBoje(2))
                    Me.komandaCom.CommandText = strSQL
                    Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    Me.komandaCom.Execute()
                    ' ADODB can record a provider error in conn.Errors instead of throwing. This
                    ' check rolls back everything inserted so far and leaves the handler.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                End If
            Next

            'Provera da li boje za grupe vec postoje

            For Each row_boje_grupe As DataRow In _ds.Tables.Item("BOJE_GRUPE").Rows
                ' Group colours use the same name lookup and continue the same counter as series
                ' colours, so IDs inserted by the two loops do not collide.
                Dim vecPostoji As Boolean = False
                For Each key As Integer In imena_boja.Keys
                    If String.Compare(row_boje_grupe.Item("IME_BOJE").ToString, imena_boja(key)) = 0 Then
                        preslikano_boje_grupa.Add(Integer.Parse(CStr(row_boje_grupe.Item(0))), key)
                        vecPostoji = True
                        Exit For
                    End If
                Next
                If Not vecPostoji Then
                    maxIdPodJed += 1
                    preslikano_boje_grupa.Add(Integer.Parse(CStr(row_boje_grupe.Item(0))), maxIdPodJed)
                    Dim vrednostiBoje As Object() = ZaSql(row_boje_grupe.ItemArray)
                    strSQL = String.Format("INSERT INTO BOJE VALUES ({0}, '{1}', '{2}')", maxIdPodJed, vrednostiBoje(1), vrednostiBoje(2))
                    Me.komandaCom.CommandText = strSQL
                    Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    Me.komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                End If

            Next

            'Provera da li postoje staklo koja se importuju
            'Ukoliko postoje uzeti ID staro
            'Ukoliko ne postoji- sacuvaj lokalni ID nov, kao i staro
            strSQL = "SELECT ID_STAKLA FROM STAKLO ORDER BY ID_STAKLA DESC"
            ' Same scheme as colours: the highest ID_STAKLA plus one, incremented again before
            ' each insert.
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    maxIdGlpProf = Integer.Parse(CStr(.Fields("ID_STAKLA").Value)) + 1
                End If
            End With
            kopiranjeSet.Close()

            strSQL = "SELECT * FROM STAKLO"
            ' Database glasses by name, for matching STAKLA_SERIJE rows.
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        imena_stakala.Add(Integer.Parse(CStr(.Fields("ID_STAKLA").Value)), .Fields("NAZIV_STAKLA").Value.ToString)
                        .MoveNext()
                    Loop While Not .EOF
                End If
            End With
            kopiranjeSet.Close()

            'Provera da li staklo u tabeli STAKLO za seriju vec postoji
            For Each row_stakla_serije As DataRow In _ds.Tables("STAKLA_SERIJE").Rows
                ' A glass counts as existing when NAZIV_STAKLA matches exactly, compared the same
                ' way as colour names.
                Dim vecPostoji As Boolean = False
                For Each key As Integer In imena_stakala.Keys
                    If String.Compare(row_stakla_serije.Item("NAZIV_STAKLA").ToString, imena_stakala(key)) = 0 Then
                        preslikano_stakla_serije.Add(Integer.Parse(CStr(row_stakla_serije.Item(0))), key)
                        vecPostoji = True
                        Exit For
                    End If
                Next
                If Not vecPostoji Then
                    maxIdGlpProf += 1
                    preslikano_stakla_serije.Add(Integer.Parse(CStr(row_stakla_serije.Item(0))), maxIdGlpProf)
                    Dim vrednostiStakla As Object() = ZaSql(row_stakla_serije.ItemArray)
                    ' Positional insert of seven STAKLO columns: the new ID, then import columns 1
                    ' to 6. Columns 1 and 5 are quoted as text; the rest are written unquoted.
                    strSQL = String.Format("INSERT INTO STAKLO VALUES ({0}, '{1}', {2}, {3}, {4}, '{5}', {6})", maxIdGlpProf, _
                                                vrednostiStakla(1), vrednostiStakla(2), vrednostiStakla(3), vrednostiStakla(4), vrednostiStakla(5), vrednostiStakla(6))
                    Me.komandaCom.CommandText = strSQL
                    Me.komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    Me.komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                End If
            Next


            ' Stays -1 when GRP_OK is empty; otherwise holds the lowest group ID. Below, it is
            ' only compared with -1, which decides whether hardware codes are created for each new
            ' profile series.
            Dim id_grupe_okova As Integer = -1
            'poceo rad sa grupama okova
            'poceti rad od prve grupe okova
            'u slucaju da je prva postojeca u bazi, onda ne radi nista sa okovima
            'u suprotnom nastavi import
            strSQL = "SELECT ID_GRP_OK FROM GRP_OK ORDER BY ID_GRP_OK ASC"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    id_grupe_okova = Integer.Parse(CStr(.Fields("ID_GRP_OK").Value))
                End If
            End With
            kopiranjeSet.Close()

            ' Outer loop over selected profile series. All IDs for one series are computed and
            ' inserted before the next series starts.
            For j As Integer = 0 To Me.DataGridView_profili.SelectedRows.Count - 1

                'uzmi podesene postavke za seriju profila
                Dim serija As GrupaSerija = Me._listaSerijaProfila(Me.DataGridView_profili.SelectedRows(j).Index)
                ' A series whose name already existed when the file was loaded is not copied here.
                ' The Prevedi message names it and the loop continues; the _kaoNova choice made in
                ' the grid is not consulted.
                If serija._postojeca Then
                    MessageBox.Show(String.Format(SyteVel.deklaracije.Prevedi(1390), serija._naziv))
                    Continue For
                End If

                'izmeni naziv ukoliko takva serija profila vec postoji
                Dim parNazivID As New UredjeniPar(serija._naziv, serija._id_serije)
                ' ProveriNazivSerijeProfila changes naziv_serije in place (ByRef), appending
                ' "_kopija" until no GRP_PROF row has that name.
                naziv_serije = parNazivID.Prvi.ToString
                Me.ProveriNazivSerijeProfila(naziv_serije)
                ' The new pair keeps the possibly renamed name together with the series' original
                ' import ID. That ID filters every child table below.
                Dim novPar As New UredjeniPar(naziv_serije, parNazivID.Drugi)

                ' GL_PROF offset: each imported ID_GL_PROF, and every column pointing at a main
                ' profile, becomes the import ID plus the highest database ID. Example: a highest
                ' ID of 500 and import ID 3 give 503. This keeps IDs apart only when import IDs
                ' are positive.
                maxIdPodJed = 0
                strSQL = "SELECT ID_GL_PROF FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIdPodJed = Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))
                    End If
                End With
                kopiranjeSet.Close()

                'dohvati prvo id_grp_profila
                strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF ORDER BY ID_GRP_PROF DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        ' The new series gets the highest ID plus one, which is also stored on the
                        ' GrupaSerija. With GRP_PROF empty, id_grp_profila keeps its earlier
                        ' value, which is 0 for the first series.
                        id_grp_profila = Integer.Parse(CStr(.Fields("ID_GRP_PROF").Value)) + 1
                        serija._id_novi_serije = id_grp_profila

                    End If
                End With
                kopiranjeSet.Close()

                ' Checks errors from the two lookups before any insert is made for this series.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If


                'unesi grupu profila

                komandaCom = New ADODB.Command
                ' One command per series, bound once; each insert below only changes CommandText.
                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)


                ' Normally a single row: the series header with the original ID.
                Dim dataRows As DataRow() = _ds.Tables.Item("GRP_PROF").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                ' NewRow only creates a detached row with the table's schema. It is not added to
                ' the table, so _ds keeps its imported contents and can be filtered again for the
                ' next series.
                Dim newRow As DataRow = _ds.Tables.Item("GRP_PROF").NewRow
                For Each row As DataRow In dataRows
                    newRow.ItemArray = row.ItemArray
                    ' Columns 0 and 1 are taken by position as the series ID and name.
                    newRow.Item(0) = id_grp_profila
                    newRow.Item(1) = novPar.Prvi.ToString
                    ' InsertCommandTemplate yields a statement with {0}, {1}... placeholders in
                    ' column order, quoted for non-value-type columns. String.Format fills them
                    ' from the ZaSql copy of the row, so placeholders and values line up by column
                    ' index.
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("GRP_PROF"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                'ovde je greska zbog referencijalnog integriteta
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If

                'unesi BOJE_PROF
                dataRows = _ds.Tables.Item("GRP_PROF_BOJE").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                ' Each colour assignment row is moved to the new series, and its colour is
                ' remapped.
                For Each row As DataRow In dataRows
                    newRow = _ds.Tables.Item("GRP_PROF_BOJE").NewRow
                    newRow.ItemArray = row.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    ' Column 1 is read as the imported colour ID. A colour absent from BOJE_SERIJE
                    ' raises KeyNotFoundException, which the Catch turns into a rollback.
                    newRow.Item("ID_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(row.Item(1))))

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("GRP_PROF_BOJE"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()

                Next
                'ovde je greska zbog referencijalnog integriteta
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If

                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje vrednosti max id za SIS_GUMA
                'unesi SIS_GUMA 
                Dim maxIdSisGume As Integer = 0
                ' SIS_GUMA offset, read after the series header is inserted. An empty table leaves
                ' it at 0, so imported IDs are kept unchanged.
                strSQL = "SELECT ID_GUME FROM SIS_GUMA ORDER BY ID_GUME DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIdSisGume = Integer.Parse(CStr(.Fields("ID_GUME").Value))
                    End If
                End With
                kopiranjeSet.Close()

                ' Kept for the BOJE_GUMA and PRID_DOD_EL_GUMA steps further down, which look up
                ' children by these rows' original IDs.
                Dim SIS_GUMA_rows As DataRow() = _ds.Tables.Item("SIS_GUMA").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))


                For Each row1 As DataRow In SIS_GUMA_rows
                    newRow = _ds.Tables.Item("SIS_GUMA").NewRow
                    newRow.ItemArray = row1.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    ' Example: a highest ID_GUME of 80 and import ID 2 give 82.
                    newRow.Item("ID_GUME") = Integer.Parse(newRow("ID_GUME").ToString) + maxIdSisGume
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_GUMA"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next


                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                For Each SIS_GUMA_row As DataRow In SIS_GUMA_rows
                    ' The filter uses the original, unshifted ID because the children come from
                    ' the import dataset, where IDs are still the exported ones.
                    Dim BOJE_GUMA_rows As DataRow() = _ds.Tables.Item("BOJE_GUMA").Select(String.Format("ID_GUME = {0}", Integer.Parse(CStr(SIS_GUMA_row.Item("ID_GUME")))))
                    For Each row As DataRow In BOJE_GUMA_rows

                        newRow = _ds.Tables.Item("BOJE_GUMA").NewRow

                        newRow.ItemArray = row.ItemArray
                        newRow.Item("ID_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(row.Item("ID_BOJE"))))
                        ' Adds the offset to the parent's original ID, giving the same value that
                        ' parent was inserted with. The Object-plus-Integer arithmetic relies on
                        ' late binding.
                        newRow.Item("ID_GUME") = SIS_GUMA_row.Item("ID_GUME") + maxIdSisGume
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("BOJE_GUMA"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                'dohvatanje vrednosti max id za KITLAJSNE
                'unesi KITLAJSNA
                Dim maxIdKitlajsne As Integer = 0
                ' KITLAJSNA offset. SIS_KITLAJSNA rows later shift their four side references by
                ' this same value.
                strSQL = "SELECT ID_KITLAJSNE FROM KITLAJSNA ORDER BY ID_KITLAJSNE DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIdKitlajsne = Integer.Parse(CStr(.Fields("ID_KITLAJSNE").Value))
                    End If
                End With
                kopiranjeSet.Close()

                ' dataRows keeps these KITLAJSNA rows until the BOJE_KITLAJSNA loop below, so it
                ' must not be reassigned in between.
                dataRows = _ds.Tables.Item("KITLAJSNA").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row1 As DataRow In dataRows
                    newRow = _ds.Tables.Item("KITLAJSNA").NewRow
                    newRow.ItemArray = row1.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    ' Example: import ID 5 with a highest ID of 30 becomes 35.
                    newRow.Item("ID_KITLAJSNE") = Integer.Parse(newRow("ID_KITLAJSNE").ToString) + maxIdKitlajsne

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("KITLAJSNA"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                For Each row1 As DataRow In dataRows

                    Dim boje_kitlajsna As DataRow() = _ds.Tables.Item("BOJE_KITLAJSNA").Select(String.Format("ID_KITLAJSNE = {0}", Integer.Parse(CStr(row1.Item("ID_KITLAJSNE")))))
                    For Each row As DataRow In boje_kitlajsna
                        newRow = _ds.Tables.Item("BOJE_KITLAJSNA").NewRow
                        newRow.ItemArray = row.ItemArray
                        ' Colours of putty strips go through the series colour mapping.
                        newRow.Item("ID_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(row.Item("ID_BOJE"))))
                        newRow.Item("ID_KITLAJSNE") = row1.Item("ID_KITLAJSNE") + maxIdKitlajsne
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("BOJE_KITLAJSNA"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje vrednosti max id za SIS_KITLAJSNA 
                'unesi SIS_KITLAJSNA
                Dim maxIdSisKitlajsne As Integer = 0
                ' SIS_KITLAJSNA offset, also applied later to ID_KIT_LAJSNE in SIS_STAKLO and to
                ' ID_SISTEMA in SIS_DOD_KITLAJSNA.
                strSQL = "SELECT ID_SIS_KITLAJSNE FROM SIS_KITLAJSNA ORDER BY ID_SIS_KITLAJSNE DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIdSisKitlajsne = Integer.Parse(CStr(.Fields("ID_SIS_KITLAJSNE").Value))
                    End If
                End With
                kopiranjeSet.Close()

                dataRows = _ds.Tables.Item("SIS_KITLAJSNA").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row2 As DataRow In dataRows
                    newRow = _ds.Tables.Item("SIS_KITLAJSNA").NewRow()
                    newRow.ItemArray = row2.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_SIS_KITLAJSNE") = Integer.Parse(newRow("ID_SIS_KITLAJSNE").ToString) + maxIdSisKitlajsne
                    ' The four side columns point at KITLAJSNA rows inserted above, so they take
                    ' that table's offset, not this one's. Example: side ID 5 with a KITLAJSNA
                    ' maximum of 30 becomes 35, matching the inserted strip.
                    newRow.Item("ID_GORE") = Integer.Parse(newRow("ID_GORE").ToString) + maxIdKitlajsne
                    newRow.Item("ID_DOLE") = Integer.Parse(newRow("ID_DOLE").ToString) + maxIdKitlajsne
                    newRow.Item("ID_LEVO") = Integer.Parse(newRow("ID_LEVO").ToString) + maxIdKitlajsne
                    newRow.Item("ID_DESNO") = Integer.Parse(newRow("ID_DESNO").ToString) + maxIdKitlajsne

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_KITLAJSNA"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje vrednosti max id za OJ_PROF
                'unesi OJ_PROF
                Dim maxIDOjProf As Integer = 0
                ' OJ_PROF offset, reused for the reinforcement columns of BOJE_PROF_OJ, for
                ' PRID_DOD_EL_OJ_PROF and for OPREMA_DOD_EL_OJ_PROF.
                strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF ORDER BY ID_OJ_PROF DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDOjProf = Integer.Parse(CStr(.Fields("ID_OJ_PROF").Value))
                    End If
                End With
                kopiranjeSet.Close()

                ' Kept for the PRID_DOD_EL_OJ_PROF step, which reads these rows' original IDs.
                Dim OJ_PROF_rows As DataRow() = _ds.Tables.Item("OJ_PROF").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                For Each row3 As DataRow In OJ_PROF_rows

                    newRow = _ds.Tables.Item("OJ_PROF").NewRow
                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_OJ_PROF") = Integer.Parse(newRow("ID_OJ_PROF").ToString) + maxIDOjProf

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OJ_PROF"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                ' Main profiles are inserted only after SIS_GUMA, because their gasket columns are
                ' shifted by the gasket offset read earlier.
                Dim GL_PROF_rows As DataRow() = _ds.Tables.Item("GL_PROF").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                For Each row3 As DataRow In GL_PROF_rows

                    newRow = _ds.Tables.Item("GL_PROF").NewRow
                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                    ' A gasket ID of 0 is kept as 0 instead of being shifted; any other value gets
                    ' the SIS_GUMA offset. Example with offset 80: 0 stays 0, and 4 becomes 84.
                    newRow.Item("ID_GUME1") = IIf(Integer.Parse(newRow("ID_GUME1").ToString) = 0, 0, Integer.Parse(newRow("ID_GUME1").ToString) + maxIdSisGume)
                    newRow.Item("ID_GUME2") = IIf(Integer.Parse(newRow("ID_GUME2").ToString) = 0, 0, Integer.Parse(newRow("ID_GUME2").ToString) + maxIdSisGume)

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("GL_PROF"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                For Each row3 As DataRow In GL_PROF_rows
                    ' Colour rows of each main profile, found by its original ID.
                    Dim BOJE_PROF_OJ_rows As DataRow() = _ds.Tables.Item("BOJE_PROF_OJ").Select(String.Format("ID_GL_PROF = {0}", Integer.Parse(CStr(row3.Item("ID_GL_PROF")))))
                    For Each row4 As DataRow In BOJE_PROF_OJ_rows

                        newRow = _ds.Tables.Item("BOJE_PROF_OJ").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(row4.Item("ID_BOJE"))))
                        ' Gives the same value the parent profile was inserted with: its original
                        ' ID plus the GL_PROF offset.
                        newRow.Item("ID_GL_PROF") = row3.Item("ID_GL_PROF") + maxIdPodJed
                        ' The six width and height reinforcement columns point at OJ_PROF rows, so
                        ' they take the OJ_PROF offset.
                        newRow.Item("SIR_ID_OJ1") = Integer.Parse(newRow("SIR_ID_OJ1").ToString) + maxIDOjProf
                        newRow.Item("SIR_ID_OJ2") = Integer.Parse(newRow("SIR_ID_OJ2").ToString) + maxIDOjProf
                        newRow.Item("SIR_ID_OJ3") = Integer.Parse(newRow("SIR_ID_OJ3").ToString) + maxIDOjProf
                        newRow.Item("VIS_ID_OJ1") = Integer.Parse(newRow("VIS_ID_OJ1").ToString) + maxIDOjProf
                        newRow.Item("VIS_ID_OJ2") = Integer.Parse(newRow("VIS_ID_OJ2").ToString) + maxIDOjProf
                        newRow.Item("VIS_ID_OJ3") = Integer.Parse(newRow("VIS_ID_OJ3").ToString) + maxIDOjProf
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("BOJE_PROF_OJ"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    ' The variable is reused for the profile's PRID_DOD_EL_GL_PROF rows.
                    BOJE_PROF_OJ_rows = _ds.Tables.Item("PRID_DOD_EL_GL_PROF").Select(String.Format("ID_GL_PROF = {0}", Integer.Parse(CStr(row3.Item("ID_GL_PROF")))))
                    For Each row9 As DataRow In BOJE_PROF_OJ_rows

                        newRow = _ds.Tables.Item("PRID_DOD_EL_GL_PROF").NewRow
                        newRow.ItemArray = row9.ItemArray
                        newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                        ' In this table the additional element is itself a main profile, so
                        ' ID_DOD_EL takes the GL_PROF offset.
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIdPodJed
                        ' altName sends these rows to the PRID_DOD_EL table. The GL_PROF, OJ_PROF,
                        ' GUMA and DOD_PROF variants from the import all land there, each shifting
                        ' ID_DOD_EL by the offset of the table its element comes from.
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("PRID_DOD_EL_GL_PROF"), "PRID_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()

                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next
                Me.ProgressBar1.Value += 2
                Me.ProgressBar1.Refresh()

                For Each row5 As DataRow In OJ_PROF_rows
                    ' Rows are found by ID_DOD_EL equal to the reinforcement's original ID.
                    Dim PRID_DOD_EL_OJ_PROF_rows As DataRow() = _ds.Tables.Item("PRID_DOD_EL_OJ_PROF").Select(String.Format("ID_DOD_EL = {0}", Integer.Parse(CStr(row5.Item("ID_OJ_PROF")))))
                    For Each row6 As DataRow In PRID_DOD_EL_OJ_PROF_rows

                        newRow = _ds.Tables.Item("PRID_DOD_EL_OJ_PROF").NewRow
                        newRow.ItemArray = row6.ItemArray
                        newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                        ' The owning profile is shifted by the GL_PROF offset, and the element by
                        ' the OJ_PROF offset.
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIDOjProf
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("PRID_DOD_EL_OJ_PROF"), "PRID_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()

                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                For Each row6 As DataRow In SIS_GUMA_rows
                    ' Same pattern for gaskets: rows are matched by original ID_GUME, and the
                    ' element is shifted by the SIS_GUMA offset.
                    Dim PRID_DOD_EL_OJ_PROF_rows As DataRow() = _ds.Tables.Item("PRID_DOD_EL_GUMA").Select(String.Format("ID_DOD_EL = {0}", Integer.Parse(CStr(row6.Item("ID_GUME")))))
                    For Each row7 As DataRow In PRID_DOD_EL_OJ_PROF_rows

                        newRow = _ds.Tables.Item("PRID_DOD_EL_GUMA").NewRow
                        newRow.ItemArray = row7.ItemArray
                        newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIdSisGume
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("PRID_DOD_EL_GUMA"), "PRID_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()

                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()
                'dohvatanje vrednosti max id za DOD_PROF
                'unesi DOD_PROF
                Dim maxIDDodProf As Integer = 0
                ' DOD_PROF offset, reused for BOJE_DOD_PROF, PRID_DOD_EL_DOD_PROF and
                ' OPREMA_DOD_EL_DOD_PROF.
                strSQL = "SELECT ID_DOD_PROF FROM DOD_PROF ORDER BY ID_DOD_PROF DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDDodProf = Integer.Parse(CStr(.Fields("ID_DOD_PROF").Value))
                    End If
                End With
                kopiranjeSet.Close()


                dataRows = _ds.Tables.Item("DOD_PROF").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row3 As DataRow In dataRows

                    newRow = _ds.Tables.Item("DOD_PROF").NewRow
                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    ' Reads the original ID from the import row; newRow holds the same value at
                    ' this point.
                    newRow.Item("ID_DOD_PROF") = Integer.Parse(row3.Item("ID_DOD_PROF").ToString) + maxIDDodProf

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("DOD_PROF"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()
                For Each row3 As DataRow In dataRows
                    Dim BOJE_DOD_PROF_rows As DataRow() = _ds.Tables.Item("BOJE_DOD_PROF").Select(String.Format("ID_DOD_PROF = {0}", Integer.Parse(row3.Item("ID_DOD_PROF").ToString)))
                    For Each row4 As DataRow In BOJE_DOD_PROF_rows
                        newRow = _ds.Tables.Item("BOJE_DOD_PROF").NewRow
                        newRow.ItemArray = row4.ItemArray
                        ' Both the colour and the special colour go through the series colour
                        ' mapping; if either is missing from it, the lookup throws and the import
                        ' rolls back.
                        newRow.Item("ID_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(newRow("ID_BOJE"))))
                        newRow.Item("ID_SPEC_BOJE") = preslikano_boje_serije(Integer.Parse(CStr(newRow("ID_SPEC_BOJE"))))
                        ' Recomputes the parent ID as original plus offset, matching the DOD_PROF
                        ' row inserted above.
                        newRow.Item("ID_DOD_PROF") = row3.Item("ID_DOD_PROF") + maxIDDodProf
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("BOJE_DOD_PROF"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                    ' Additional-element links of this additional profile, matched by its original
                    ' ID.
                    BOJE_DOD_PROF_rows = _ds.Tables.Item("PRID_DOD_EL_DOD_PROF").Select(String.Format("ID_DOD_EL = {0}", Integer.Parse(row3.Item("ID_DOD_PROF").ToString)))
                    For Each row4 As DataRow In BOJE_DOD_PROF_rows
                        newRow = _ds.Tables.Item("PRID_DOD_EL_DOD_PROF").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                        ' The element is the additional profile, so it takes the DOD_PROF offset;
                        ' the owner is a main profile, so it takes the GL_PROF offset.
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIDDodProf
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("PRID_DOD_EL_DOD_PROF"), "PRID_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

                Me.ProgressBar1.Value += 2
                Me.ProgressBar1.Refresh()
                'dohvatanje vrednosti max id za SIS_STAKLO
                'unesi SIS_STAKLO
                Dim maxIDSisStakla As Integer = 0
                ' SIS_STAKLO offset, reused for RAMOVI_STAKLA, KRILA_STAKLA,
                ' IZVODJENJA_SISTEMA_STAKLO and SIS_DOD_STAKLO.
                strSQL = "SELECT ID_SIS_STAKLA FROM SIS_STAKLO ORDER BY ID_SIS_STAKLA DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDSisStakla = Integer.Parse(CStr(.Fields("ID_SIS_STAKLA").Value))
                    End If
                End With
                kopiranjeSet.Close()


                dataRows = _ds.Tables.Item("SIS_STAKLO").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row3 As DataRow In dataRows

                    newRow = _ds.Tables.Item("SIS_STAKLO").NewRow
                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_SIS_STAKLA") = Integer.Parse(row3.Item("ID_SIS_STAKLA").ToString) + maxIDSisStakla

                    'promeni u odnosu na novi max id
                    newRow.Item("ID_STAKLA") = preslikano_stakla_serije(Integer.Parse(newRow.Item("ID_STAKLA").ToString))
                    ' All three glass columns go through the glass mapping built at the start. A
                    ' glass ID missing from STAKLA_SERIJE throws and rolls back.
                    newRow.Item("ID_STAKLA_SPOLJA") = preslikano_stakla_serije(Integer.Parse(newRow.Item("ID_STAKLA_SPOLJA").ToString))
                    newRow.Item("ID_STAKLA_UNUTRA") = preslikano_stakla_serije(Integer.Parse(newRow.Item("ID_STAKLA_UNUTRA").ToString))

                    ' Gasket columns keep 0 unshifted, the same rule as in GL_PROF.
                    newRow.Item("ID_GUME_UNUTRA") = IIf(Integer.Parse(newRow("ID_GUME_UNUTRA").ToString) = 0, 0, Integer.Parse(newRow("ID_GUME_UNUTRA").ToString) + maxIdSisGume)
                    newRow.Item("ID_GUME_SPOLJA") = IIf(Integer.Parse(newRow("ID_GUME_SPOLJA").ToString) = 0, 0, Integer.Parse(newRow("ID_GUME_SPOLJA").ToString) + maxIdSisGume)
                    ' Putty strip system references take the SIS_KITLAJSNA offset, so
                    ' SIS_KITLAJSNA must be inserted before this table.
                    newRow.Item("ID_KIT_LAJSNE") = Integer.Parse(newRow.Item("ID_KIT_LAJSNE").ToString) + maxIdSisKitlajsne

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_STAKLO"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next


                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za SIS_RAM
                Dim maxIDSisRam As Integer = 0
                ' SIS_RAM offset, reused for RAMOVI_STAKLA, IZVODJENJA_SISTEMA_RAM and
                ' SIS_DOD_RAM.
                strSQL = "SELECT ID_SIS_RAM FROM SIS_RAM ORDER BY ID_SIS_RAM DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDSisRam = Integer.Parse(CStr(.Fields("ID_SIS_RAM").Value))
                    End If
                End With
                kopiranjeSet.Close()

                'unesi SIS_RAM
                dataRows = _ds.Tables.Item("SIS_RAM").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                For Each row8 As DataRow In dataRows

                    'sis ram
                    newRow = _ds.Tables.Item("SIS_RAM").NewRow
                    newRow.ItemArray = row8.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_SIS_RAM") = Integer.Parse(row8.Item("ID_SIS_RAM").ToString) + maxIDSisRam


                    ' The six profile positions of a frame system all point at main profiles, so
                    ' each takes the GL_PROF offset.
                    newRow.Item("PROF_GO") = Integer.Parse(newRow("PROF_GO").ToString) + maxIdPodJed
                    newRow.Item("PROF_DO") = Integer.Parse(newRow("PROF_DO").ToString) + maxIdPodJed
                    newRow.Item("PROF_LE") = Integer.Parse(newRow("PROF_LE").ToString) + maxIdPodJed
                    newRow.Item("PROF_DE") = Integer.Parse(newRow("PROF_DE").ToString) + maxIdPodJed
                    newRow.Item("PROF_ST") = Integer.Parse(newRow("PROF_ST").ToString) + maxIdPodJed
                    newRow.Item("PROF_PR") = Integer.Parse(newRow("PROF_PR").ToString) + maxIdPodJed

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_RAM"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'sis ram stakla
                For Each row8 As DataRow In dataRows

                    ' Glass links of each frame system: the frame side takes the SIS_RAM offset
                    ' and the glass side the SIS_STAKLO offset.
                    Dim ramova_stakla As DataRow() = _ds.Tables.Item("RAMOVI_STAKLA").Select(String.Format("ID_SIS_RAM = {0}", Integer.Parse(row8.Item("ID_SIS_RAM").ToString)))
                    For Each row As DataRow In ramova_stakla
                        newRow = _ds.Tables.Item("RAMOVI_STAKLA").NewRow
                        newRow.ItemArray = row.ItemArray
                        newRow.Item("ID_SIS_RAM") = row8.Item("ID_SIS_RAM") + maxIDSisRam
                        newRow.Item("ID_SIS_STAKLA") = Integer.Parse(newRow("ID_SIS_STAKLA").ToString) + maxIDSisStakla

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("RAMOVI_STAKLA"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()

                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za SIS_KRILO
                Dim maxIDSisKrilo As Integer = 0
                ' SIS_KRILO offset, reused for KRILA_STAKLA, IZVODJENJA_SISTEMA_KRILO and
                ' SIS_DOD_KRILO.
                strSQL = "SELECT ID_SIS_KRILO FROM SIS_KRILO ORDER BY ID_SIS_KRILO DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDSisKrilo = Integer.Parse(CStr(.Fields("ID_SIS_KRILO").Value))
                    End If
                End With
                kopiranjeSet.Close()


                dataRows = _ds.Tables.Item("SIS_KRILO").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                For Each row9 As DataRow In dataRows

                    'unesi sisteme krila
                    newRow = _ds.Tables.Item("SIS_KRILO").NewRow
                    newRow.ItemArray = row9.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_SIS_KRILO") = Integer.Parse(row9.Item("ID_SIS_KRILO").ToString) + maxIDSisKrilo

                    ' The seven profile positions of a sash system are all shifted by the GL_PROF
                    ' offset.
                    newRow.Item("PROF_GO") = Integer.Parse(newRow("PROF_GO").ToString) + maxIdPodJed
                    newRow.Item("PROF_DO") = Integer.Parse(newRow("PROF_DO").ToString) + maxIdPodJed
                    newRow.Item("PROF_LE") = Integer.Parse(newRow("PROF_LE").ToString) + maxIdPodJed
                    newRow.Item("PROF_DE") = Integer.Parse(newRow("PROF_DE").ToString) + maxIdPodJed
                    newRow.Item("PROF_OB1") = Integer.Parse(newRow("PROF_OB1").ToString) + maxIdPodJed
                    newRow.Item("PROF_OB2") = Integer.Parse(newRow("PROF_OB2").ToString) + maxIdPodJed
                    newRow.Item("PROF_LS") = Integer.Parse(newRow("PROF_LS").ToString) + maxIdPodJed


                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_KRILO"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                'unesi stakla sistema krila
                For Each row10 As DataRow In dataRows

                    ' Same shape as RAMOVI_STAKLA, with the SIS_KRILO offset on the sash side.
                    Dim krila_stakla As DataRow() = _ds.Tables.Item("KRILA_STAKLA").Select(String.Format("ID_SIS_KRILO = {0}", Integer.Parse(row10.Item("ID_SIS_KRILO").ToString)))
                    For Each row As DataRow In krila_stakla
                        newRow = _ds.Tables.Item("KRILA_STAKLA").NewRow
                        newRow.ItemArray = row.ItemArray
                        newRow.Item("ID_SIS_KRILO") = row10.Item("ID_SIS_KRILO") + maxIDSisKrilo
                        newRow.Item("ID_SIS_STAKLA") = Integer.Parse(newRow("ID_SIS_STAKLA").ToString) + maxIDSisStakla

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("KRILA_STAKLA"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()

                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()
                'unesi SIS_SPR
                dataRows = _ds.Tables.Item("SIS_SPR").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))
                ' SIS_SPR rows have no ID of their own shifted; only the series and the main
                ' profile reference change.
                For Each row5 As DataRow In dataRows

                    newRow = _ds.Tables.Item("SIS_SPR").NewRow
                    newRow.ItemArray = row5.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila

                    newRow.Item("ID_GL_PROF") = Integer.Parse(newRow("ID_GL_PROF").ToString) + maxIdPodJed
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_SPR"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()

                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za SIS_ROLETNE
                Dim maxIDSisRoletne As Integer = 0
                ' SIS_ROLETNE offset, reused for IZVODJENJA_SISTEMA_ROLETNA and SIS_DOD_ROLETNE.
                strSQL = "SELECT ID_SIS_ROLETNE FROM SIS_ROLETNE ORDER BY ID_SIS_ROLETNE DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDSisRoletne = Integer.Parse(CStr(.Fields("ID_SIS_ROLETNE").Value))
                    End If
                End With
                kopiranjeSet.Close()

                dataRows = _ds.Tables.Item("SIS_ROLETNE").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row13 As DataRow In dataRows

                    newRow = _ds.Tables.Item("SIS_ROLETNE").NewRow
                    newRow.ItemArray = row13.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_SIS_ROLETNE") = Integer.Parse(newRow("ID_SIS_ROLETNE").ToString) + maxIDSisRoletne
                    ' Every part column of a shutter system, from the virtual box to both guides,
                    ' refers to a main profile and takes the GL_PROF offset.
                    newRow.Item("ID_VIRT_KUTIJE") = Integer.Parse(newRow("ID_VIRT_KUTIJE").ToString) + maxIdPodJed
                    newRow.Item("ID_VIRT_PODELE") = Integer.Parse(newRow("ID_VIRT_PODELE").ToString) + maxIdPodJed
                    newRow.Item("ID_KUT_GO") = Integer.Parse(newRow("ID_KUT_GO").ToString) + maxIdPodJed
                    newRow.Item("ID_KUT_DO") = Integer.Parse(newRow("ID_KUT_DO").ToString) + maxIdPodJed
                    newRow.Item("ID_KUT_LE") = Integer.Parse(newRow("ID_KUT_LE").ToString) + maxIdPodJed
                    newRow.Item("ID_KUT_DE") = Integer.Parse(newRow("ID_KUT_DE").ToString) + maxIdPodJed
                    newRow.Item("ID_VIRT_OKLAGIJE") = Integer.Parse(newRow("ID_VIRT_OKLAGIJE").ToString) + maxIdPodJed
                    newRow.Item("ID_SPOJNICE") = Integer.Parse(newRow("ID_SPOJNICE").ToString) + maxIdPodJed
                    newRow.Item("ID_LAMELICE") = Integer.Parse(newRow("ID_LAMELICE").ToString) + maxIdPodJed
                    newRow.Item("ID_PRVE_LAMELICE") = Integer.Parse(newRow("ID_PRVE_LAMELICE").ToString) + maxIdPodJed
                    newRow.Item("ID_DRUGE_LAMELICE") = Integer.Parse(newRow("ID_DRUGE_LAMELICE").ToString) + maxIdPodJed
                    newRow.Item("ID_VODJICE_KRAJEVA") = Integer.Parse(newRow("ID_VODJICE_KRAJEVA").ToString) + maxIdPodJed
                    newRow.Item("ID_VODJICE_STUBA") = Integer.Parse(newRow("ID_VODJICE_STUBA").ToString) + maxIdPodJed
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_ROLETNE"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za IZVODJENJA_ROLETNE
                Dim maxIzvodjenjeRoletne As Integer = 0
                ' Offset for IZVODJENJA_ROLETNE, reused for the linked IZVODJENJA_SISTEMA_ROLETNA
                ' rows.
                strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_ROLETNE ORDER BY ID_IZVODJENJA DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIzvodjenjeRoletne = Integer.Parse(CStr(.Fields("ID_IZVODJENJA").Value))
                    End If
                End With
                kopiranjeSet.Close()

                dataRows = _ds.Tables.Item("IZVODJENJA_ROLETNE").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row12 As DataRow In dataRows
                    newRow = _ds.Tables.Item("IZVODJENJA_ROLETNE").NewRow
                    newRow.ItemArray = row12.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenjeRoletne

                    ' Eleven colour columns, all through the series colour mapping.
                    newRow.Item("ID_BOJE_LAMELICE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_LAMELICE").ToString))
                    newRow.Item("ID_BOJE_PRVE_LAMELICE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_PRVE_LAMELICE").ToString))
                    newRow.Item("ID_BOJE_GUME") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_GUME").ToString))
                    newRow.Item("ID_BOJE_KUTIJE_SPOLJA") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_KUTIJE_SPOLJA").ToString))
                    newRow.Item("ID_BOJE_KUTIJE_IZNUTRA") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_KUTIJE_IZNUTRA").ToString))
                    newRow.Item("ID_BOJE_KUTIJE_GORE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_KUTIJE_GORE").ToString))
                    newRow.Item("ID_BOJE_KUTIJE_DOLE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_KUTIJE_DOLE").ToString))
                    newRow.Item("ID_BOJE_SPOJNICE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_SPOJNICE").ToString))
                    newRow.Item("ID_BOJE_VODJICE_KRAJEVA") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_VODJICE_KRAJEVA").ToString))
                    newRow.Item("ID_BOJE_VODJICE_PODELA") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_VODJICE_PODELA").ToString))
                    newRow.Item("ID_BOJE_DRUGE_LAMELICE") = preslikano_boje_serije(Integer.Parse(newRow("ID_BOJE_DRUGE_LAMELICE").ToString))

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_ROLETNE"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()

                    ' Children are inserted right after their parent inside the same loop,
                    ' filtered by the parent's original ID.
                    Dim izvodjenja_sist_roletna As DataRow() = _ds.Tables.Item("IZVODJENJA_SISTEMA_ROLETNA").Select(String.Format("ID_IZVODJENJA = {0}", Integer.Parse(row12.Item("ID_IZVODJENJA").ToString)))
                    For Each row3 As DataRow In izvodjenja_sist_roletna

                        newRow = _ds.Tables.Item("IZVODJENJA_SISTEMA_ROLETNA").NewRow
                        newRow.ItemArray = row3.ItemArray
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisRoletne
                        newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenjeRoletne

                        ' altName puts these rows into IZVODJENJA_SISTEMA, the same table that
                        ' also receives the frame, sash and glass system links below.
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_SISTEMA_ROLETNA"), "IZVODJENJA_SISTEMA"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If

                Me.ProgressBar1.Value += 2
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za IZVODJENJE
                Dim maxIzvodjenje As Integer = 0
                ' IZVODJENJA offset, reused for the three IZVODJENJA_SISTEMA variants below.
                strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA ORDER BY ID_IZVODJENJA DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIzvodjenje = Integer.Parse(CStr(.Fields("ID_IZVODJENJA").Value))
                    End If
                End With
                kopiranjeSet.Close()

                dataRows = _ds.Tables.Item("IZVODJENJA").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row11 As DataRow In dataRows

                    newRow = _ds.Tables.Item("IZVODJENJA").NewRow
                    newRow.ItemArray = row11.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenje

                    ' The eleven colour columns of a finish go through the series colour mapping.
                    newRow.Item("BOJA_RAMA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_RAMA").ToString))
                    newRow.Item("BOJA_PRAGA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_PRAGA").ToString))
                    newRow.Item("BOJA_STUBA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_STUBA").ToString))
                    newRow.Item("BOJA_GUME_RAMA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_GUME_RAMA").ToString))
                    newRow.Item("BOJA_KRILA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_KRILA").ToString))
                    newRow.Item("BOJA_GUME_KRILA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_GUME_KRILA").ToString))
                    newRow.Item("BOJA_KITLAJSNI") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_KITLAJSNI").ToString))
                    newRow.Item("BOJA_GUME_STAKLA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_GUME_STAKLA").ToString))
                    newRow.Item("BOJA_SPROSNI") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_SPROSNI").ToString))
                    newRow.Item("BOJA_STUBA_KRILA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_STUBA_KRILA").ToString))
                    newRow.Item("BOJA_DODATNIH_ELEMENATA") = preslikano_boje_serije(Integer.Parse(newRow("BOJA_DODATNIH_ELEMENATA").ToString))


                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()

                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                For Each row3 As DataRow In dataRows
                    ' Each finish links to frame, sash and glass systems. All three import tables
                    ' go to IZVODJENJA_SISTEMA, and ID_SISTEMA takes the offset of the system
                    ' table it names: SIS_RAM, SIS_KRILO or SIS_STAKLO.
                    Dim izvodjenja_sist_ram As DataRow() = _ds.Tables.Item("IZVODJENJA_SISTEMA_RAM").Select(String.Format("ID_IZVODJENJA = {0}", Integer.Parse(row3.Item("ID_IZVODJENJA").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_ram

                        newRow = _ds.Tables.Item("IZVODJENJA_SISTEMA_RAM").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisRam
                        newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenje

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_SISTEMA_RAM"), "IZVODJENJA_SISTEMA"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_ram = _ds.Tables.Item("IZVODJENJA_SISTEMA_KRILO").Select(String.Format("ID_IZVODJENJA = {0}", Integer.Parse(row3.Item("ID_IZVODJENJA").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_ram

                        newRow = _ds.Tables.Item("IZVODJENJA_SISTEMA_KRILO").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisKrilo
                        newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenje

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_SISTEMA_KRILO"), "IZVODJENJA_SISTEMA"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_ram = _ds.Tables.Item("IZVODJENJA_SISTEMA_STAKLO").Select(String.Format("ID_IZVODJENJA = {0}", Integer.Parse(row3.Item("ID_IZVODJENJA").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_ram

                        newRow = _ds.Tables.Item("IZVODJENJA_SISTEMA_STAKLO").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisStakla
                        newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow("ID_IZVODJENJA").ToString) + maxIzvodjenje

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_SISTEMA_STAKLO"), "IZVODJENJA_SISTEMA"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 3
                Me.ProgressBar1.Refresh()

                'dohvatanje max id za OPREMU
                Dim maxIDOpreme As Integer = 0
                ' OPREME offset, applied to the nine child tables below.
                strSQL = "SELECT ID_OPREME FROM OPREME ORDER BY ID_OPREME DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxIDOpreme = Integer.Parse(CStr(.Fields("ID_OPREME").Value))
                    End If
                End With
                kopiranjeSet.Close()

                dataRows = _ds.Tables.Item("OPREME").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each row3 As DataRow In dataRows

                    newRow = _ds.Tables.Item("OPREME").NewRow
                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_OPREME") = Integer.Parse(newRow("ID_OPREME").ToString) + maxIDOpreme

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPREME"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                For Each row7 As DataRow In dataRows
                    ' For each equipment row, nine child tables are copied: five SIS_DOD_* tables
                    ' into SIS_DOD and four OPREMA_DOD_EL_* tables into OPREMA_DOD_EL. Each shifts
                    ' its reference by the offset of the table it points at.
                    Dim izvodjenja_sist_dod_el_ram As DataRow() = _ds.Tables.Item("SIS_DOD_RAM").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("SIS_DOD_RAM").NewRow
                        newRow.ItemArray = row4.ItemArray
                        ' In-place addition on the boxed column value, relying on late binding.
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisRam

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_DOD_RAM"), "SIS_DOD"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("SIS_DOD_KRILO").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("SIS_DOD_KRILO").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisKrilo

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_DOD_KRILO"), "SIS_DOD"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("SIS_DOD_STAKLO").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("SIS_DOD_STAKLO").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisStakla

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_DOD_STAKLO"), "SIS_DOD"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("SIS_DOD_KITLAJSNA").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("SIS_DOD_KITLAJSNA").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIdSisKitlajsne

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_DOD_KITLAJSNA"), "SIS_DOD"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("SIS_DOD_ROLETNE").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("SIS_DOD_ROLETNE").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_SISTEMA") = Integer.Parse(newRow("ID_SISTEMA").ToString) + maxIDSisRoletne

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("SIS_DOD_ROLETNE"), "SIS_DOD"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("OPREMA_DOD_EL_GL_PROF").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("OPREMA_DOD_EL_GL_PROF").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        ' The element here is a main profile, so it takes the GL_PROF offset.
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIdPodJed

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPREMA_DOD_EL_GL_PROF"), "OPREMA_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("OPREMA_DOD_EL_OJ_PROF").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("OPREMA_DOD_EL_OJ_PROF").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIDOjProf

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPREMA_DOD_EL_OJ_PROF"), "OPREMA_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("OPREMA_DOD_EL_GUMA").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("OPREMA_DOD_EL_GUMA").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme
                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIdSisGume

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPREMA_DOD_EL_GUMA"), "OPREMA_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    izvodjenja_sist_dod_el_ram = _ds.Tables.Item("OPREMA_DOD_EL_DOD_PROF").Select(String.Format("ID_OPREME = {0}", Integer.Parse(row7.Item("ID_OPREME").ToString)))
                    For Each row4 As DataRow In izvodjenja_sist_dod_el_ram

                        newRow = _ds.Tables.Item("OPREMA_DOD_EL_DOD_PROF").NewRow
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_OPREME") += maxIDOpreme

                        newRow.Item("ID_DOD_EL") = Integer.Parse(newRow("ID_DOD_EL").ToString) + maxIDDodProf

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPREMA_DOD_EL_DOD_PROF"), "OPREMA_DOD_EL"), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                Next


                Me.ProgressBar1.Value += 8
                Me.ProgressBar1.Refresh()

                'Snimi OPERACIJE
                'dohvatanje max id za OPERACIJE
                Dim maxOperacije As Integer = 0
                ' OPERACIJE offset, applied to each operation's own ID.
                strSQL = "SELECT ID_OPERACIJE FROM OPERACIJE ORDER BY ID_OPERACIJE DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        maxOperacije = Integer.Parse(CStr(.Fields("ID_OPERACIJE").Value))
                    End If
                End With
                kopiranjeSet.Close()

                'Kopiraj postupke
                dataRows = _ds.Tables.Item("OPERACIJE").Select(String.Format("ID_GRP_PROF = {0}", novPar.Drugi))

                For Each drugo_row As DataRow In dataRows

                    newRow = _ds.Tables.Item("OPERACIJE").NewRow
                    newRow.ItemArray = drugo_row.ItemArray
                    newRow.Item("ID_GRP_PROF") = id_grp_profila
                    newRow.Item("ID_OPERACIJE") = Integer.Parse(newRow("ID_OPERACIJE").ToString) + maxOperacije

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OPERACIJE"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                'napravi okove sifre
                If id_grupe_okova <> -1 Then
                    'ubacivanje okova iz grupe profila ciji je id uvek prvi
                    If id_grp_profila > 0 Then
                        ' With id_grp_profila above 0, hardware codes for the new series are
                        ' copied from the series with the lowest ID_GRP_PROF. The new series was
                        ' inserted as the highest ID plus one, so it is not that lowest series
                        ' unless GRP_PROF held no other rows. Parts not tied to a series
                        ' (VEZAN_ZA_GRP_PROF = 0) keep their price, and RABATNA_GRUPA is set to 0.
                        strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, "
                        strSQL += "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) "
                        strSQL += "SELECT " & id_grp_profila & ", OKOVI_SIFRE.ID_GRP_OK ,"
                        strSQL += "OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, "
                        strSQL += "OKOVI_SIFRE.CENA, 0, OKOVI_SIFRE.INT_SIFRA_DELA "
                        strSQL += "FROM OKOVI_SIFRE INNER JOIN POJED_DEL ON "
                        strSQL += "( OKOVI_SIFRE.ID_GRP_OK = POJED_DEL.ID_GRP_OK AND OKOVI_SIFRE.ID_POJED_DEL = POJED_DEL.ID_POJED_DEL ) "
                        strSQL += "WHERE OKOVI_SIFRE.ID_GRP_PROF = ( SELECT MIN(ID_GRP_PROF) FROM GRP_PROF ) "
                        strSQL += " AND POJED_DEL.VEZAN_ZA_GRP_PROF = 0"

                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If
                        ' The second copy takes parts tied to a series (VEZAN_ZA_GRP_PROF = 1) and
                        ' writes them with price 0.
                        strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, "
                        strSQL += "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) "
                        strSQL += "SELECT " & id_grp_profila & ", OKOVI_SIFRE.ID_GRP_OK ,"
                        strSQL += "OKOVI_SIFRE.ID_POJED_DEL, OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, "
                        strSQL += "0, 0, OKOVI_SIFRE.INT_SIFRA_DELA "
                        strSQL += "FROM OKOVI_SIFRE INNER JOIN POJED_DEL ON "
                        strSQL += "( OKOVI_SIFRE.ID_GRP_OK = POJED_DEL.ID_GRP_OK AND OKOVI_SIFRE.ID_POJED_DEL = POJED_DEL.ID_POJED_DEL ) "
                        strSQL += "WHERE OKOVI_SIFRE.ID_GRP_PROF = ( SELECT MIN(ID_GRP_PROF) FROM GRP_PROF ) "
                        strSQL += " AND POJED_DEL.VEZAN_ZA_GRP_PROF = 1"

                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If

                    Else
                        ' id_grp_profila is 0 only when GRP_PROF had no rows at lookup. Codes are
                        ' then built straight from POJED_DEL, with colour 0 and the part's own
                        ' CENA_DELA, for every part whose VEZAN_ZA_GRP_PROF is not -1.
                        strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, ID_BOJE, "
                        strSQL += "SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) "
                        strSQL += "SELECT " & id_grp_profila & ", POJED_DEL.ID_GRP_OK , "
                        strSQL += "POJED_DEL.ID_POJED_DEL, 0, POJED_DEL.SIFRA_DELA, "
                        strSQL += "POJED_DEL.CENA_DELA, 0, POJED_DEL.INT_SIFRA_DELA "
                        strSQL += "FROM POJED_DEL "
                        strSQL += "WHERE POJED_DEL.VEZAN_ZA_GRP_PROF <> -1"

                        komandaCom.CommandText = strSQL
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If

                    End If
                End If


            Next

            ' Hardware offsets are read once, before the group loop, and are not refreshed for
            ' each group.
            Dim maxVrsteOk As Integer = 0
            Dim maxTipOk As Integer = 0
            Dim maxIzvodjenjeOk As Integer = 0
            strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK ORDER BY ID_VRSTE_OK DESC"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    maxVrsteOk = Integer.Parse(CStr(.Fields("ID_VRSTE_OK").Value))
                End If
            End With
            kopiranjeSet.Close()

            strSQL = "SELECT ID_TIP_OK FROM TIP_OK ORDER BY ID_TIP_OK DESC"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    maxTipOk = Integer.Parse(CStr(.Fields("ID_TIP_OK").Value))
                End If
            End With
            kopiranjeSet.Close()

            strSQL = "SELECT ID_IZVODJENJA FROM IZVODJENJA_OK ORDER BY ID_IZVODJENJA DESC"
            kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    maxIzvodjenjeOk = Integer.Parse(CStr(.Fields("ID_IZVODJENJA").Value))
                End If
            End With
            kopiranjeSet.Close()


            ' Same pattern as profile series: skip existing groups, rename on a name clash, and
            ' copy tables in dependency order.
            For j As Integer = 0 To Me.DataGridView_okovi.SelectedRows.Count - 1

                'uzmi podesene postavke za grupu okova
                Dim serija As GrupaSerija = Me._listaGrupaOkova(Me.DataGridView_okovi.SelectedRows(j).Index)
                ' Groups whose name existed when the file was loaded are skipped with a Prevedi
                ' message.
                If serija._postojeca Then
                    MessageBox.Show(String.Format(SyteVel.deklaracije.Prevedi(1391), serija._naziv))
                    Continue For
                End If

                'izmeni naziv ukoliko takva grupa okova vec postoji
                Dim parNazivID As New UredjeniPar(serija._naziv, serija._id_serije)
                naziv_serije = parNazivID.Prvi.ToString
                ' Appends "_kopija" until no GRP_OK row has the name.
                Me.ProveriNazivGrupeOkova(naziv_serije)
                Dim novPar As New UredjeniPar(naziv_serije, parNazivID.Drugi)
                Dim id_grp_ok As Integer = 0

                'unesi grupu okova
                strSQL = "SELECT ID_GRP_OK FROM GRP_OK ORDER BY ID_GRP_OK DESC"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        ' The new group ID is the highest plus one; with an empty GRP_OK it stays
                        ' 0.
                        id_grp_ok = CInt(.Fields("ID_GRP_OK").Value.ToString) + 1
                        serija._id_novi_serije = id_grp_ok
                    End If
                End With
                kopiranjeSet.Close()


                Dim dataRows As DataRow() = _ds.Tables.Item("GRP_OK").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))
                komandaCom = New Command
                ' This first NewRow is replaced inside the loop, so each header row gets its own
                ' detached row.
                Dim newRow As DataRow = _ds.Tables.Item("GRP_OK").NewRow
                For Each row As DataRow In dataRows
                    newRow = _ds.Tables.Item("GRP_OK").NewRow
                    newRow.ItemArray = row.ItemArray
                    ' Columns 0 and 1 are taken by position as the group ID and name.
                    newRow.Item(0) = id_grp_ok
                    newRow.Item(1) = novPar.Prvi.ToString

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("GRP_OK"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()


                'unesi GRP_OK_BOJE
                dataRows = _ds.Tables.Item("GRP_OK_BOJE").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))

                For Each row1 As DataRow In dataRows
                    newRow = _ds.Tables.Item("GRP_OK_BOJE").NewRow
                    newRow.ItemArray = row1.ItemArray
                    newRow.Item("ID_GRP_OK") = id_grp_ok

                    ' Group colours use preslikano_boje_grupa, built from BOJE_GRUPE, not the
                    ' series mapping.
                    newRow.Item("ID_BOJE") = preslikano_boje_grupa(Integer.Parse(newRow.Item("ID_BOJE").ToString()))

                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("GRP_OK_BOJE"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If

                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'unesi VRSTE_OK
                dataRows = _ds.Tables.Item("VRSTE_OK").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))

                For Each row2 As DataRow In dataRows
                    newRow = _ds.Tables.Item("VRSTE_OK").NewRow

                    newRow.ItemArray = row2.ItemArray

                    newRow.Item("ID_GRP_OK") = id_grp_ok
                    ' Kind IDs are shifted by maxVrsteOk. POJED_DEL and SET_OK below shift their
                    ' ID_VRSTE_OK by the same value, so their references match.
                    newRow.Item("ID_VRSTE_OK") = Integer.Parse(newRow("ID_VRSTE_OK").ToString()) + maxVrsteOk
                    ' Every imported kind is stored with KLIJENTSKA_VRSTA_OK set to 0.
                    newRow.Item("KLIJENTSKA_VRSTA_OK") = 0
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("VRSTE_OK"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'unesi vrste okova za sve klijente
                strSQL = "INSERT INTO VRSTE_OK_KLIJENTI (ID_KLIJENTA, ID_VRSTE_OK_DEFAULT, ID_GRP_OK, ID_VRSTE_OK_KLIJENT) "
                ' Cross join of clients and this group's kinds. It creates one VRSTE_OK_KLIJENTI
                ' row per client other than ID -1 and per kind not named 'Zavisni', with both the
                ' default and the client kind set to the kind's own ID. Example: 3 clients and 4
                ' eligible kinds give 12 rows.
                strSQL += "SELECT KLIJENTI.ID_KLIJENTA, VRSTE_OK.ID_VRSTE_OK, VRSTE_OK.ID_GRP_OK, VRSTE_OK.ID_VRSTE_OK "
                strSQL += "FROM KLIJENTI, VRSTE_OK WHERE KLIJENTI.ID_KLIJENTA <> -1 AND VRSTE_OK.NAZIV_VRSTE_OK <> 'Zavisni' "
                strSQL += "AND VRSTE_OK.ID_GRP_OK = " & id_grp_ok
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                'unesi TIP_OK
                dataRows = _ds.Tables.Item("TIP_OK").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))

                For Each row3 As DataRow In dataRows
                    newRow = _ds.Tables.Item("TIP_OK").NewRow

                    newRow.ItemArray = row3.ItemArray
                    newRow.Item("ID_GRP_OK") = id_grp_ok
                    ' TIP_OK shift; SET_OK below uses the same maxTipOk.
                    newRow.Item("ID_TIP_OK") = Integer.Parse(newRow.Item("ID_TIP_OK").ToString) + maxTipOk
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("TIP_OK"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                Next
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Return
                End If
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                ' Six tables are copied by one loop. All get the new group ID, and only POJED_DEL
                ' and SET_OK also have references shifted.
                Dim informacije_tabele() As String = {"POJED_DEL", "SET_OK", "ZAV_NEZ_DEL", "OKOVI_OBRADE", "RUCICE", "POG_MEH"}

                'unesi POJED_DEL i ostale tabele grupe okova
                For i As Integer = 0 To informacije_tabele.Length - 1
                    dataRows = _ds.Tables.Item(informacije_tabele(i)).Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))
                    ' One detached row per table, overwritten for each source row before its
                    ' insert.
                    newRow = _ds.Tables.Item(informacije_tabele(i)).NewRow

                    For Each row4 As DataRow In dataRows
                        ' Assigning ItemArray replaces every column, so nothing from the previous
                        ' source row survives.
                        newRow.ItemArray = row4.ItemArray
                        newRow.Item("ID_GRP_OK") = id_grp_ok

                        If informacije_tabele(i) = "POJED_DEL" Then
                            newRow.Item("ID_VRSTE_OK") = Integer.Parse(newRow("ID_VRSTE_OK").ToString) + maxVrsteOk
                        End If

                        If informacije_tabele(i) = "SET_OK" Then
                            newRow.Item("ID_VRSTE_OK") = Integer.Parse(newRow("ID_VRSTE_OK").ToString) + maxVrsteOk
                            newRow.Item("ID_TIP_OK") = Integer.Parse(newRow("ID_TIP_OK").ToString) + maxTipOk
                        End If
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item(informacije_tabele(i)), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If
                    ' Progress advances once per table, six steps per group for this loop.
                    Me.ProgressBar1.Value += 1
                    Me.ProgressBar1.Refresh()

                Next

                'unesi IZVODJENJA_OK 
                dataRows = _ds.Tables.Item("IZVODJENJA_OK").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))

                For Each row5 As DataRow In dataRows
                    newRow = _ds.Tables.Item("IZVODJENJA_OK").NewRow

                    newRow.ItemArray = row5.ItemArray
                    newRow.Item("ID_GRP_OK") = id_grp_ok
                    ' IZVODJENJA_OK shift. The detail rows below add the same offset to their
                    ' parent's original ID.
                    newRow.Item("ID_IZVODJENJA") = Integer.Parse(newRow.Item("ID_IZVODJENJA").ToString) + maxIzvodjenjeOk
                    komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_OK"), ""), ZaSql(newRow.ItemArray))
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                    ' Each finish is inserted and checked before its details, which are filtered
                    ' by the finish's original ID.
                    Dim podaciIzvodjenjaOKDetalji() As DataRow = _ds.Tables.Item("IZVODJENJA_OK_DETALJI").Select(String.Format("ID_IZVODJENJA = {0}", Integer.Parse(CStr(row5.Item("ID_IZVODJENJA")))))

                    For Each row6 As DataRow In podaciIzvodjenjaOKDetalji
                        newRow = _ds.Tables.Item("IZVODJENJA_OK_DETALJI").NewRow

                        newRow.ItemArray = row6.ItemArray
                        newRow.Item("ID_GRP_OK") = id_grp_ok
                        newRow.Item("ID_IZVODJENJA") = row5.Item("ID_IZVODJENJA") + maxIzvodjenjeOk
                        ' Detail colours use the group colour mapping.
                        newRow.Item("ID_BOJE") = preslikano_boje_grupa(Integer.Parse(newRow.Item("ID_BOJE").ToString))

                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("IZVODJENJA_OK_DETALJI"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Return
                        End If
                    Next
                Next
                Me.ProgressBar1.Value += 1
                Me.ProgressBar1.Refresh()

                'kopiraj okove sifre
                Dim mas As List(Of Integer) = New List(Of Integer)
                ' Collects all profile series IDs, including those inserted earlier in this
                ' transaction, because this query runs on the same connection.
                strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF"
                kopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

                With kopiranjeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        Do While Not .EOF
                            mas.Add(Integer.Parse(CStr(.Fields("ID_GRP_PROF").Value)))
                            .MoveNext()
                        Loop
                    End If
                End With
                kopiranjeSet.Close()

                ' Each imported hardware code is inserted once per profile series. Example: 3
                ' codes and 4 series give 12 inserts, differing only in ID_GRP_PROF.
                dataRows = _ds.Tables.Item("OKOVI_SIFRE").Select(String.Format("ID_GRP_OK = {0}", novPar.Drugi))
                For Each row13 As DataRow In dataRows
                    newRow = _ds.Tables.Item("OKOVI_SIFRE").NewRow

                    newRow.ItemArray = row13.ItemArray
                    newRow.Item("ID_GRP_OK") = id_grp_ok

                    newRow.Item("ID_BOJE") = preslikano_boje_grupa(Integer.Parse(newRow.Item("ID_BOJE").ToString))

                    For i As Integer = 0 To mas.Count - 1
                        newRow.Item("ID_GRP_PROF") = mas(i)
                        komandaCom.CommandText = String.Format(SQLBuilder.InsertCommandTemplate(_ds.Tables.Item("OKOVI_SIFRE"), ""), ZaSql(newRow.ItemArray))
                        komandaCom.Execute()
                    Next

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Return
                    End If

                Next
            Next

            ' Reached only when no check returned early and nothing threw.
            MainFrame.DefInstance.conn.CommitTrans()

        Catch ex As Exception
            ' Any exception, such as a missing colour key or a failed Execute, shows a Prevedi
            ' message, rolls back all inserts and resets the progress bar.
            MsgBox(SyteVel.deklaracije.Prevedi(1387))
            MainFrame.DefInstance.conn.RollbackTrans()
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Refresh()
            Return
        End Try

        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Refresh()

        ' Reloads the file so series just imported now show as existing and are skipped if
        ' selected again.
        PopuniPodatke()

        ' Makes the grids call CellValueNeeded again for the new list contents.
        Me.DataGridView_profili.Invalidate()
        Me.DataGridView_okovi.Invalidate()

        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        MsgBox(SyteVel.deklaracije.Prevedi(1411))

    End Sub

    ''' <summary>
    ''' Uses the same name derivation as the path constructor. Cancelling the dialog leaves the
    ''' current file and lists as they were.
    ''' </summary>
    Private Sub XButton_openDijalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_openDijalog.Click
        OpenFileDialog1.DefaultExt = ".op3"
        ' Restricts the dialog to .op3 files.
        OpenFileDialog1.Filter = "OpenPRO export files (*.op3)|*.op3"
        OpenFileDialog1.FileName = String.Empty
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            _punaPutanjaKomprimovanogFajla = OpenFileDialog1.FileName
            _nazivKomprimovanogFajla = OpenFileDialog1.FileName.Substring(OpenFileDialog1.FileName.LastIndexOf("\") + 1)
            _nazivKomprimovanogFajla = _nazivKomprimovanogFajla.Substring(0, _nazivKomprimovanogFajla.Length - 4)

            XTextBox_fajl.Text = _punaPutanjaKomprimovanogFajla

            PopuniPodatke()
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen export into _ds and rebuilds both series lists and grid sizes. The steps
    ''' run in order: decompress, read the schema, read the data, check the tables, then query the
    ''' database for each name. Both name lookups go through OtvoriSaParametrom, so names from the
    ''' file are passed as parameters rather than pasted into SQL.
    ''' </summary>
    Private Sub PopuniPodatke()

        Dim cursor As New CWaitCursor
        cursor.SetCursor()
        ' Example: base name "serija" gives "serija.xml" in the user's temp folder; a later load
        ' of the same name overwrites it.
        Dim privremeni_fajl As String = Path.Combine(Path.GetTempPath(), String.Format("{0}.xml", _nazivKomprimovanogFajla))

        '1. Raspakuj fajl u privremeni-fajl
        Me.UncompressFile(_punaPutanjaKomprimovanogFajla, privremeni_fajl)


        '2. Ucitaj XSD i XML iz privremenog fajla sa podacima 
        Dim startupPath As String = Application.StartupPath
        ' A new dataset, so data from a previous file is discarded.
        _ds = New DataSet

        ' The schema is read before the data, so column types come from imp.xsd, and
        ' InsertCommandTemplate decides quoting from those types.
        _ds.ReadXmlSchema(Path.Combine(startupPath, "imp.xsd"))
        Dim podesavanjaXml As New System.Xml.XmlReaderSettings
        ' The reader rejects documents containing a DTD and has no resolver, so it fetches no
        ' external resources while parsing.
        podesavanjaXml.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        podesavanjaXml.XmlResolver = Nothing
        Using citacXml As System.Xml.XmlReader = System.Xml.XmlReader.Create(privremeni_fajl, podesavanjaXml)
            _ds.ReadXml(citacXml)
        End Using

        'proveri da li je struktura podesna
        If Not _ds.Tables.Contains("GRP_PROF") And Not _ds.Tables.Contains("GRP_OK") Then
            ' Stops only when both tables are absent; the lists and grids then keep what they
            ' showed before.
            MessageBox.Show(SyteVel.deklaracije.Prevedi(1386))
            Return
        End If

        'Moguce opcije za serije profila
        '-da li je serija vec ranije importovana
        '   *...a)...importuj kao novu
        '   *...b)...importuj kao prethodno ucitanu seriju

        Me._listaSerijaProfila = New List(Of GrupaSerija)
        Me._listaGrupaOkova = New List(Of GrupaSerija)

        ' A series counts as existing when GRP_PROF already has a row with exactly its name.
        For i As Integer = 0 To _ds.Tables("GRP_PROF").Rows.Count - 1

            Dim idSerije As Integer = Integer.Parse(_ds.Tables("GRP_PROF").Rows(i).Item("ID_GRP_PROF").ToString())
            Dim imeSerije As String = _ds.Tables("GRP_PROF").Rows(i).Item("IME_GRP_PROF").ToString()

            Dim serija As New GrupaSerija(idSerije, imeSerije)
            strSQL = "SELECT * FROM GRP_PROF WHERE IME_GRP_PROF = ?"
            OtvoriSaParametrom(strSQL, imeSerije)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    serija._postojeca = True
                    ' Remembers the database ID of the same-named series.
                    serija._id_novi_serije = CInt(.Fields("ID_GRP_PROF").Value.ToString())
                Else
                    serija._postojeca = False
                    serija._kaoNova = True
                End If
            End With
            kopiranjeSet.Close()
            ' Runs after both branches, so every series starts marked to be imported as new,
            ' whatever the lookup found.
            serija._kaoNova = True
            Me._listaSerijaProfila.Add(serija)
        Next
        ' Groups are checked by NAZIV_GRP_OK. Unlike profile series, their _id_novi_serije is left
        ' at the import ID here.
        For i As Integer = 0 To _ds.Tables("GRP_OK").Rows.Count - 1
            Dim idSerije As Integer = Integer.Parse(_ds.Tables("GRP_OK").Rows(i).Item("ID_GRP_OK").ToString())
            Dim imeSerije As String = _ds.Tables("GRP_OK").Rows(i).Item("NAZIV_GRP_OK").ToString()

            Dim serija As New GrupaSerija(idSerije, imeSerije)
            strSQL = "SELECT * FROM GRP_OK WHERE NAZIV_GRP_OK = ?"
            OtvoriSaParametrom(strSQL, imeSerije)
            With kopiranjeSet
                If Not .BOF And Not .EOF Then
                    serija._postojeca = True
                Else
                    serija._postojeca = False
                    serija._kaoNova = True
                End If
            End With
            kopiranjeSet.Close()
            serija._kaoNova = True
            Me._listaGrupaOkova.Add(serija)
        Next

        ' Only RowCount is set; cell contents come from the CellValueNeeded handlers reading the
        ' lists.
        Me.DataGridView_profili.RowCount = _listaSerijaProfila.Count
        Me.DataGridView_profili.Update()

        Me.DataGridView_okovi.RowCount = _listaGrupaOkova.Count
        Me.DataGridView_okovi.Update()
    End Sub

    ''' <summary>
    ''' Opens the shared recordset on a one-parameter query. upit must contain exactly one ?
    ''' placeholder, and the caller must Close kopiranjeSet afterwards.
    ''' </summary>
    Private Sub OtvoriSaParametrom(ByVal upit As String, ByVal vrednost As String)
        Dim upitCom As New ADODB.Command
        upitCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        upitCom.CommandText = upit
        ' The declared length is the value's length but at least 1, so an empty name still gets a
        ' valid parameter size.
        upitCom.Parameters.Append(upitCom.CreateParameter("vrednost", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(vrednost)), vrednost))
        kopiranjeSet.Open(upitCom)
    End Sub

    ''' <summary>
    ''' Returns a new array of values prepared for the quoted or unquoted placeholders of
    ''' InsertCommandTemplate; the input array is not changed.
    ''' </summary>
    Private Shared Function ZaSql(ByVal vrednosti As Object()) As Object()
        Dim rezultat(vrednosti.Length - 1) As Object
        For i As Integer = 0 To vrednosti.Length - 1
            If TypeOf vrednosti(i) Is String Then
                ' Example: "a'b" becomes "a''b", which the quoted placeholder turns into the SQL
                ' literal 'a''b'.
                rezultat(i) = CStr(vrednosti(i)).Replace("'", "''")
            ElseIf TypeOf vrednosti(i) Is Double OrElse TypeOf vrednosti(i) Is Single OrElse TypeOf vrednosti(i) Is Decimal Then
                ' Invariant formatting keeps a dot as the decimal separator. 1.5 stays "1.5" even
                ' where the current culture writes "1,5", which in a VALUES list would read as two
                ' values.
                rezultat(i) = CType(vrednosti(i), IFormattable).ToString(Nothing, System.Globalization.CultureInfo.InvariantCulture)
            Else
                ' Integers, dates, booleans and DBNull pass through and are formatted by
                ' String.Format with its default rules.
                rezultat(i) = vrednosti(i)
            End If
        Next
        Return rezultat
    End Function

    ''' <summary>
    ''' Localization runs on load unless the form was created with loadForm set to False.
    ''' </summary>
    Private Sub ImportPodataka_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(0)
    End Sub
    ''' <summary>
    ''' Builds three columns for each grid: the name, a read-only checkbox showing whether the name
    ''' already exists, and a checkbox for the import-as-new choice. The CellValueNeeded and
    ''' CellValueChanged handlers index by these positions 0, 1 and 2.
    ''' </summary>
    Private Sub InitInstance()
        Me.DataGridView_profili.Columns.Clear()
        Me.DataGridView_okovi.Columns.Clear()

        Dim colIme_profili As DataGridViewColumn = New DataGridViewTextBoxColumn()
        colIme_profili.Name = SyteVel.deklaracije.Prevedi(244)
        colIme_profili.ReadOnly = True

        Me.DataGridView_profili.Columns.Add(colIme_profili)

        colIme_profili = New DataGridViewCheckBoxColumn
        colIme_profili.ReadOnly = True
        colIme_profili.Name = SyteVel.deklaracije.Prevedi(1392)
        Me.DataGridView_profili.Columns.Add(colIme_profili)

        ' False makes the checkbox two-state, matching the Boolean _kaoNova.
        colIme_profili = New DataGridViewCheckBoxColumn(False)
        colIme_profili.Name = SyteVel.deklaracije.Prevedi(1393)
        Me.DataGridView_profili.Columns.Add(colIme_profili)
        colIme_profili.ReadOnly = True

        Dim colNazivOkova As DataGridViewColumn = New DataGridViewTextBoxColumn()
        colNazivOkova.Name = SyteVel.deklaracije.Prevedi(244)
        colNazivOkova.ReadOnly = True

        Me.DataGridView_okovi.Columns.Add(colNazivOkova)

        colNazivOkova = New DataGridViewCheckBoxColumn
        colNazivOkova.ReadOnly = True
        colNazivOkova.Name = SyteVel.deklaracije.Prevedi(1392)
        Me.DataGridView_okovi.Columns.Add(colNazivOkova)

        colNazivOkova = New DataGridViewCheckBoxColumn(False)
        colNazivOkova.ReadOnly = True
        colNazivOkova.Name = SyteVel.deklaracije.Prevedi(1393)
        Me.DataGridView_okovi.Columns.Add(colNazivOkova)

        Me.DataGridView_profili.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView_profili.AutoResizeColumns()
        Me.DataGridView_okovi.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView_okovi.AutoResizeColumns()

        ' A width of 600 gives 400, 100 and 100. The / operator divides as Double, and the result
        ' is converted to the Integer width.
        Me.DataGridView_profili.Columns(0).Width = Me.DataGridView_profili.Width * 2 / 3
        Me.DataGridView_profili.Columns(1).Width = Me.DataGridView_profili.Width * 1 / 6
        Me.DataGridView_profili.Columns(2).Width = Me.DataGridView_profili.Width * 1 / 6


        ' The hardware grid's columns are sized from the profile grid's width.
        Me.DataGridView_okovi.Columns(0).Width = Me.DataGridView_profili.Width * 2 / 3
        Me.DataGridView_okovi.Columns(1).Width = Me.DataGridView_profili.Width * 1 / 6
        Me.DataGridView_okovi.Columns(2).Width = Me.DataGridView_profili.Width * 1 / 6

    End Sub

    ''' <summary>
    ''' Renames ime_serije in place until no GRP_PROF row uses it. Example: with "Serija" and
    ''' "Serija_kopija" taken, the caller receives "Serija_kopija_kopija". The recordset is closed
    ''' before recursing, so each level can reuse kopiranjeSet.
    ''' </summary>
    Private Sub ProveriNazivSerijeProfila(ByRef ime_serije As String)
        Dim moze As Boolean = False

        strSQL = "SELECT IME_GRP_PROF FROM GRP_PROF WHERE IME_GRP_PROF = ?"
        OtvoriSaParametrom(strSQL, ime_serije)
        With kopiranjeSet
            If Not .BOF And Not .EOF Then
                moze = True
            End If
        End With
        kopiranjeSet.Close()

        If moze Then
            ime_serije = ime_serije + "_kopija"
            ProveriNazivSerijeProfila(ime_serije)
        End If
    End Sub

    ''' <summary>
    ''' Same renaming scheme for GRP_OK, checked against NAZIV_GRP_OK.
    ''' </summary>
    Private Sub ProveriNazivGrupeOkova(ByRef ime_grupe As String)
        Dim moze As Boolean = False

        strSQL = "SELECT NAZIV_GRP_OK FROM GRP_OK WHERE NAZIV_GRP_OK = ?"
        OtvoriSaParametrom(strSQL, ime_grupe)
        With kopiranjeSet
            If Not .BOF And Not .EOF Then
                moze = True
            End If
        End With
        kopiranjeSet.Close()

        If moze Then
            ime_grupe = ime_grupe + "_kopija"
            ProveriNazivGrupeOkova(ime_grupe)
        End If
    End Sub

    Private Sub DataGridView_profili_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_profili.CellValueNeeded
        ' Ignores requests for rows outside the list.
        If e.RowIndex < 0 Or e.RowIndex >= _listaSerijaProfila.Count Then Return

        Dim serija As GrupaSerija = _listaSerijaProfila(e.RowIndex)
        Select Case e.ColumnIndex
            Case 0
                e.Value = serija._naziv
            Case 1
                e.Value = serija._postojeca
            Case 2
                e.Value = serija._kaoNova
        End Select
    End Sub

    Private Sub DataGridView_okovi_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView_okovi.CellValueNeeded
        If e.RowIndex < 0 Or e.RowIndex >= _listaGrupaOkova.Count Then Return

        Dim serija As GrupaSerija = _listaGrupaOkova(e.RowIndex)
        Select Case e.ColumnIndex
            Case 0
                e.Value = serija._naziv
            Case 1
                e.Value = serija._postojeca
            Case 2
                e.Value = serija._kaoNova
        End Select
    End Sub

    Private Sub DataGridView_profili_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView_profili.CellValueChanged
        ' Only the import-as-new column is handled.
        If e.ColumnIndex <> 2 Then Return

        ' A new series cannot be merged into anything, so the choice is forced back to True and
        ' the row is repainted to show it.
        If Not _listaSerijaProfila(e.RowIndex)._postojeca Then
            _listaSerijaProfila(e.RowIndex)._kaoNova = True
            Me.DataGridView_profili.InvalidateRow(e.RowIndex)
            Return
        End If
        ' For an existing series, the checkbox's pending edited value becomes the choice.
        _listaSerijaProfila(e.RowIndex)._kaoNova = CBool(Me.DataGridView_profili.Rows(e.RowIndex).Cells(e.ColumnIndex).EditedFormattedValue)
    End Sub

    ''' <summary>
    ''' Copies the row's values one by one into a fresh array; the ByRef row is only read.
    ''' </summary>
    Private Function VratiKopijuVrste(ByRef row As DataRow) As Object()
        Dim copyArr() As Object

        Dim length As Integer = row.ItemArray.Length
        ReDim copyArr(row.ItemArray.Length)
        For i As Integer = 0 To row.ItemArray.Length - 1
            copyArr(i) = row(i)
        Next
        Return copyArr
    End Function

    ''' <summary>
    ''' Builds column-ordered INSERT templates, which ZaSql-prepared item arrays fill through
    ''' String.Format.
    ''' </summary>
    Public Class SQLBuilder
        ''' <summary>
        ''' Example: table T with ID (Int32) and NAME (String) gives "INSERT INTO T (ID, NAME)
        ''' VALUES ({0}, '{1}')". A non-empty altName replaces the table name, which lets several
        ''' import tables insert into one database table.
        ''' </summary>
        Public Shared Function InsertCommandTemplate(ByVal table As DataTable, ByVal altName As String) As String
            Dim result As String = String.Empty

            result = String.Format("INSERT INTO {0} ", IIf(String.IsNullOrEmpty(altName), table.TableName, altName))
            Dim vrednostiKola As String = String.Empty
            Dim vrednostiPosle As String = String.Empty
            For i As Integer = 0 To table.Columns.Count - 1
                vrednostiKola += String.Format("{0}, ", table.Columns(i).ColumnName)

                If table.Columns(i).DataType.IsValueType Then
                    ' The tripled braces format to a literal placeholder: {{{0}}} with i = 3
                    ' yields {3}.
                    vrednostiPosle += String.Format("{{{0}}}, ", i)
                Else
                    vrednostiPosle += String.Format("'{{{0}}}', ", i)
                End If
            Next
            ' Trims the final ", " from both lists; a table with no columns would make Substring
            ' throw.
            vrednostiKola = vrednostiKola.Substring(0, vrednostiKola.Length - 2)
            vrednostiPosle = vrednostiPosle.Substring(0, vrednostiPosle.Length - 2)

            result += String.Format("({0}) VALUES ({1})", vrednostiKola, vrednostiPosle)
            Return result
        End Function
    End Class


    ''' <summary>
    ''' One series or hardware group from the loaded file, together with the state chosen for its
    ''' import.
    ''' </summary>
    Public Class GrupaSerija
        ''' <summary>
        ''' ID in the export; every child table is filtered by it.
        ''' </summary>
        Public _id_serije As Integer
        ''' <summary>
        ''' Starts equal to the export ID. It is replaced by the matching database ID when the name
        ''' exists, or by the newly assigned ID during import.
        ''' </summary>
        Public _id_novi_serije As Integer
        Public _naziv As String
        ''' <summary>
        ''' Set when a database row had the same name at load time; such entries are skipped by the
        ''' import.
        ''' </summary>
        Public _postojeca As Boolean
        ''' <summary>
        ''' The import-as-new choice shown in grid column 2.
        ''' </summary>
        Public _kaoNova As Boolean

        Public Sub New(ByVal id_orig_serije As Integer, ByVal naziv As String)
            Me._id_serije = id_orig_serije
            Me._id_novi_serije = id_orig_serije
            Me._naziv = naziv
            Me._postojeca = False
            Me._kaoNova = False
        End Sub
    End Class

    ''' <summary>
    ''' Pairs an export ID with the ID it maps to in the database, together with the series it came
    ''' from.
    ''' </summary>
    Public Class StariNoviElement
        Public _id_import As Integer
        Public _id_novi As Integer
        Public _grupaSerija As GrupaSerija

        Public Sub New(ByVal id_import As Integer, ByVal grupa_serija As GrupaSerija)
            Me._grupaSerija = grupa_serija
            Me._id_import = id_import
            ' Stays -1 until PopunjavanjeRecnika assigns an ID.
            Me._id_novi = -1
        End Sub
    End Class
End Class
