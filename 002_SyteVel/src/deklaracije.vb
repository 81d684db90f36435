' Shared globals and helpers used across the program: formula checks through the native
' sec_DB.dll, invariant-culture number parsing, translation lookup in MainFrame's message
' dictionary, ADODB-backed combo filling, an action log with a lock file, profile-type lookup
' tables, and a set of enums. Most database helpers read MainFrame.DefInstance.conn, so that
' connection must be open before they run. The profile-type name and id collections must be filled
' by PopuniKolekcijeProfila before VratiTipProfilaLong can find anything. NapraviLockFajl writes
' through FileHandle and nestoJePromenjeno, so FileHandle must already be an open file number.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Collections

Module deklaracije

#Region "Aplikativne konstante za vreme izvrsavanja"

    ''' <summary>
    ''' NapraviLockFajl writes every log line through this file number with PrintLine.
    ''' </summary>
    Public FileHandle As Short 'koristi se za ispisivanje u fajl koji ce biti snimljen u bazu pre svakog zatvaranja aplikacije
    Public jezik As String
    Public idJezika As Integer
    ''' <summary>
    ''' Starts False; the first NapraviLockFajl call sets it, so the start-of-work header line is
    ''' written only once per run.
    ''' </summary>
    Public nestoJePromenjeno As Boolean

#End Region

#Region "Interna lokalizacija"

    Public nema_poruke As String 'string ciji ce se sadržaj prikazati ukoliko u bazi ne postoji prevod nekog teksta sa id_u_bazi
    Private prevodSet As New RecordSet
    Private tipSet As New RecordSet 'koristi se jedino jednom, da bi se na pocetku popunile kolekcije tip_profila-sifra - ime tipa profila
    ''' <summary>
    ''' Filled in parallel with imena_profila: the 1-based index n pairs the name at n with the id
    ''' at n.
    ''' </summary>
    Public sifre_profila As Collection = New Collection
    Public imena_profila As Collection = New Collection

#End Region

#Region "Security deklaracija"

    Public Class security
        ''' <summary>
        ''' Exposes the library entry point as security.sec_DB, returning a Short.
        ''' </summary>
        Declare Auto Function sec_DB Lib "sec_DB.dll" () As Short
    End Class

#End Region

#Region "Deklaracije poziva funkcija za proveru formula u sec_DB.dll fajlu"
    Private Declare Auto Function sec_DB Lib "sec_DB.dll" Alias "sec_DB" () As Integer
    ''' <summary>
    ''' Unicode marshals the formula as a UTF-16 string.
    ''' </summary>
    Private Declare Unicode Function ispravnaFormula Lib "sec_DB.dll" (ByVal formula As String) As Integer
    Private Declare Unicode Function ispravnaFormulaObradaOkova Lib "sec_DB.dll" (ByVal formula As String) As Integer

    ''' <summary>
    ''' Proverava ispravnost formule pomocu funkcije iz sec_DB.dll fajla.
    ''' </summary>
    ''' <param name="formula">Formula koja se proverava</param>
    ''' <returns>Vraca podatak da li je formula ispravna ili ne</returns>
    Public Function ProveraFormule(ByVal formula As String) As Boolean
        ' An empty formula is rejected without calling the library.
        If formula = String.Empty Then Return False
        ' Every formula reaches the library with one trailing space, so "A+B" is passed as "A+B ".
        formula = formula & " "
        Try
            ' The library returns 0 for a valid formula, and any nonzero code counts as invalid.
            If ispravnaFormula(formula) = 0 Then
                Return True
            Else
                Return False
            End If
        Catch e As NullReferenceException
            Return False
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same empty check, trailing space, zero-means-valid rule and exception handling as
    ''' ProveraFormule, but it calls the ispravnaFormulaObradaOkova entry point.
    ''' </summary>
    Public Function ProveraFormuleObradeOkova(ByVal formula As String) As Boolean
        If formula = String.Empty Then Return False
        formula = formula & " "
        Try
            If ispravnaFormulaObradaOkova(formula) = 0 Then
                Return True
            Else
                Return False
            End If
        Catch e As NullReferenceException
            Return False
        Catch
            Return False
        End Try
    End Function

#End Region

#Region "Deklaracije funkcija koje sluze za manipulaciju lociranim podacima"
    ''' <summary>
    ''' Within this module this overload hides the VB runtime IsNumeric and drops the parsed value.
    ''' </summary>
    Public Function IsNumeric(ByVal num As Object) As Boolean
        Dim result As Double
        Return IsNumeric(num, result)
    End Function

    Public Function IsNumeric(ByVal num As Object, ByRef result As Double) As Boolean
        ' Parses with NumberStyles.Any under the invariant culture, so "." is the decimal point
        ' and "," a group separator: "1,234.5" gives 1234.5, and "1,5" gives 15. num must not be
        ' Nothing, because ToString is called on it.
        Return Double.TryParse(num.ToString, NumberStyles.Any, CultureInfo.InvariantCulture, result)
    End Function

    Public Function Prevedi(ByVal ID_u_bazi As Short) As String
        Prevedi = nema_poruke 'Default vrednost. Vraca se u slucaju da za ID_u_bazi ne postoji prevod.

        ' The message dictionary is keyed by Short ids. A missing key leaves the nema_poruke
        ' default in place.
        If MainFrame.DefInstance.poruke.ContainsKey(ID_u_bazi) Then
            Prevedi = MainFrame.DefInstance.poruke.Item(ID_u_bazi)
        End If

    End Function

    Public Enum StanjeKontrole
        sk_nedefinisano = 0
        sk_novo = 1
        sk_promena = 2
        sk_kopiranje = 3
    End Enum
#End Region

#Region "Popunjavanje kombo lista"
    ''' <summary>
    ''' Fills a combo with the rows of a query that names its columns ID and NAZIV.
    ''' </summary>
    Public Sub PopuniKombo(ByVal cmb As ComboBox, ByVal upit As String)
        Dim rs As New RecordSet
        ' Clearing first means repeated calls replace the list instead of appending to it.
        cmb.Items.Clear()
        rs.Open(upit, MainFrame.DefInstance.conn)
        Do Until rs.EOF
            ' ID must parse as an integer or the loop throws. The pair stores the name first and
            ' the id second, and IzaberiUKombu matches on that id through Drugi.
            cmb.Items.Add(New UredjeniPar(rs.Fields("NAZIV").Value.ToString, Integer.Parse(rs.Fields("ID").Value.ToString)))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Public Sub IzaberiUKombu(ByVal cmb As ComboBox, ByVal id As Integer)
        ' Every item is cast to UredjeniPar, so the combo must hold only items added by
        ' PopuniKombo. If no id matches, the current selection is left unchanged.
        For Each par As UredjeniPar In cmb.Items
            If par.Drugi = id Then
                cmb.SelectedItem = par
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "Deklaracije funkcija popunjavanja lokalizacija"
    Public Sub NapraviLockFajl(ByRef akcija As Short, ByRef tekst As String)
        Dim ukupanNaziv As String
        Dim shID As Short


        shID = FreeFile()
        'pravi lock fajl
        FileOpen(shID, Application.StartupPath & "\" & "OPP.lock", OpenMode.Append)
        FileClose(shID)

        ukupanNaziv = String.Empty
        ' Only actions 0, 1 and 2 get a label. Any other value logs an empty label in front of the
        ' text.
        Select Case akcija
            Case 0
                ukupanNaziv = "NOVO"
            Case 1
                ukupanNaziv = "PROMENA"
            Case 2
                ukupanNaziv = "BRISANJE"
        End Select

        If nestoJePromenjeno = False Then
            nestoJePromenjeno = True
            PrintLine(FileHandle, "Pocetak rada", TAB(20), Today, TAB(35), TimeOfDay)
        End If

        PrintLine(FileHandle, ukupanNaziv, TAB(10), tekst)


    End Sub

    ''' <summary>
    ''' Funkcija vraca ID_TIP_PROF u Kolekciji u slucaju da je naziv ranije procitan, ili ne vraca ako u kolekciji trazimo ime koje nije nigde procitano.
    ''' </summary>
    ''' <returns>Vraca ID tipa profila</returns>
    Public Function VratiTipProfilaLong(ByRef naziv As String) As Integer
        ' -1 means the name was not found. The first matching name wins, so a duplicate name
        ' always maps to its earliest id.
        Dim returnValue As Integer = -1
        For brojProfila As Integer = 1 To imena_profila.Count
            If naziv = imena_profila.Item(brojProfila) Then
                returnValue = sifre_profila.Item(brojProfila)
                Exit For
            End If
        Next brojProfila
        Return returnValue
    End Function

    Public Sub PopuniKolekcijeProfila()
        Dim SQL As String
        SQL = String.Empty
        ' Excluding id -1 keeps the row matching TipProfila.nedefinisan out of the lookup tables.
        SQL = "SELECT * FROM TIP_PROF WHERE ID_TIP_PROF <> -1"
        tipSet.Open(SQL, MainFrame.DefInstance.conn)

        With tipSet
            ' An empty result leaves both collections untouched.
            If Not .EOF And Not .BOF Then
                .MoveFirst()
                Do Until .EOF
                    imena_profila.Add(.Fields("NAZIV_PROG").Value.ToString)
                    ' Add appends, so each call adds another copy of every row; both collections
                    ' grow together and stay aligned.
                    sifre_profila.Add(Integer.Parse(.Fields("id_tip_prof").Value))
                    .MoveNext()
                Loop
            End If
        End With
        tipSet.Close()
    End Sub

    ''' <summary>
    ''' Vraca string sa lokalizovanim prevodima za odredjenu jedinicu mere
    ''' </summary>
    ''' <param name="id_jed_mere">Sifra jedinice mere (0 - MM, 1 - CM, 2 - INCH, 3 - FT, 4 - MULTIPL, 5 - MULTIPL 2)</param>
    ''' <returns>string</returns>
    ''' <remarks>Ukoliko za nepostojecu jedinicu mere ili sifru van intervala [0, 5] vraca se nema poruke</remarks>
    Public Function VratiLokalizacijuJedMere(ByVal id_jed_mere As Integer) As String
        ' Values outside 0 to 5 return nema_poruke. A known code whose text is missing also
        ' returns nema_poruke through Prevedi.
        Dim retValue As String = nema_poruke
        Select Case id_jed_mere
            Case 0
                retValue = Prevedi(1192) 'MM
            Case 1
                retValue = Prevedi(1193) 'CM
            Case 2
                retValue = Prevedi(1194) 'INCH
            Case 3
                retValue = Prevedi(1195) 'FT
            Case 4
                retValue = Prevedi(1196) 'MULTIPL
            Case 5
                retValue = Prevedi(1197) 'MULTIPL 2
        End Select
        VratiLokalizacijuJedMere = retValue
    End Function
#End Region

#Region "Deklaracije funkcija za formiranje i popunjavanje kolekcije cena gl_profila po boji"
    ''' <summary>
    ''' Holds the price of one main profile in one colour. The profile and colour ids are fixed at
    ''' construction, while the price and discount group can be changed later.
    ''' </summary>
    Public Class CeneProfila
        Private _id_gl_prof As Integer
        Private _id_boje As Integer
        Private _cena As Double
        Private _rabatna_grupa As Integer

        Public Sub New(ByVal id_gl_prof As Integer, ByVal id_boje As Integer, ByVal cena As Double, ByVal rabatna_grupa As Integer)
            _id_gl_prof = id_gl_prof
            _id_boje = id_boje
            _cena = cena
            _rabatna_grupa = rabatna_grupa
        End Sub

        ReadOnly Property ID_gl_prof() As Integer
            Get
                Return _id_gl_prof
            End Get
        End Property

        ReadOnly Property ID_boje() As Integer
            Get
                Return _id_boje
            End Get
        End Property

        Property RabatnaGrupa() As Integer
            Get
                Return _rabatna_grupa
            End Get
            Set(ByVal Value As Integer)
                _rabatna_grupa = Value
            End Set
        End Property

        Property Cena() As Double
            Get
                Return _cena
            End Get
            Set(ByVal Value As Double)
                _cena = Value
            End Set
        End Property

    End Class

#End Region

#Region "Enumeracije"

    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Dim ordering As SortOrder

        Public Sub New()
            col = 0
            ordering = SortOrder.Ascending
        End Sub

        Public Sub New(ByVal column As Integer, ByVal ordering As SortOrder)
            col = column
            Me.ordering = ordering
        End Sub

        ''' <summary>
        ''' String.Compare is culture-sensitive and case-sensitive. Descending order is produced by
        ''' swapping the arguments, not by negating the result. col must exist in both items'
        ''' SubItems.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim returnVal As Integer
            If ordering = SortOrder.Ascending Then
                returnVal = String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            Else
                returnVal = String.Compare(CType(y, ListViewItem).SubItems(col).Text, CType(x, ListViewItem).SubItems(col).Text)
            End If
            Return (returnVal)
        End Function

    End Class

    ''' <summary>
    ''' The values are implicit and zero-based: ep_sistem is 0 and ep_dod_element is 11.
    ''' </summary>
    Public Enum ElementZaPridruzivanjeBojeOpremamaProfila As Integer
        ep_sistem
        ep_ram
        ep_prag
        ep_stub
        ep_guma_rama
        ep_krilo
        ep_guma_krila
        ep_kitlajsna
        ep_guma_stakla
        ep_sprosna
        ep_stub_krila
        ep_dod_element
    End Enum

    ''' <summary>
    ''' The values are implicit and zero-based: er_lamelica is 0 and er_druga_lamelica is 10.
    ''' </summary>
    Public Enum ElementZaPridruzivanjeBojeOpremamaRoletni As Integer
        er_lamelica
        er_prva_lamelica
        er_guma
        er_kutija_spolja
        er_kutija_iznutra
        er_kutija_gore
        er_kutija_dole
        er_spojnica
        er_vodjica_krajeva
        er_vodjica_podela
        er_druga_lamelica
    End Enum

    Public Enum enumJediniceMere As Integer
        Komad = 0
        Metar = 1
    End Enum

    ''' <summary>
    ''' Localization modes (VRSTA of PREVOD_DB) of the dialogs that have more than new and change.
    ''' </summary>
    Public Enum LocForm As Integer
        prid_dod_prof_sis_u_Nova_Oprema = 1
        prid_dod_prof_sis_u_Promena_Oprema = 2
        prid_dod_prof_sis_u_Drugo = 3
    End Enum

    ''' <summary>
    ''' The values are implicit, from ta_profil = 0 to ta_dod_profil = 6.
    ''' </summary>
    Public Enum TipArtikla As Integer
        ta_profil
        ta_okov
        ta_celik
        ta_staklo
        ta_guma
        ta_kitlajsna
        ta_dod_profil
    End Enum


    Public Enum TipProfila As Integer
        ''' <summary>
        ''' -1 is the same id that PopuniKolekcijeProfila filters out of TIP_PROF.
        ''' </summary>
        nedefinisan = -1
        ram = 0
        krilo = 1
        stub = 2
        lstub = 3
        spojnica = 4
        preckica = 5
        adapter = 6
        produzetak = 7
        vkutija = 8
        vpodela = 9
        kutija = 10
        jvodjica = 11
        dvodjica = 12
        lamelica = 13
        plamelica = 14
        voklagija = 15
        spojnicakutije = 16
    End Enum

#End Region

#Region "Eventovi pomocu kojih se prosledjuju informacije vezane za otvaranje novih formi unutar jedne od nasih formi"

    Public Class FormEventArgs
        Inherits EventArgs
        ' Cuvamo vrednosti kao privatna polja
        Dim _formType As System.Type
        ''' <summary>
        ''' Stores the form type to open, its constructor arguments, and whether it should be shown
        ''' modally.
        ''' </summary>
        Dim _args() As Object
        Dim _modal As Boolean
        ' Konstruktor nam je potreban da bismo prosledili vrednosti prilikom konstruisanja
        Public Sub New(formType As System.Type, args() As Object, modal As Boolean)
            _formType = formType
            _args = args
            _modal = modal
        End Sub
    End Class

#End Region

#Region "Procedure za definisanje podrazumevanog izvodjenja"

    Public Sub DefinisiPodrazumevanoIzvodjenjeOkova()
        Dim SQL As String
        Dim RsIzvodjenja As RecordSet
        Dim cmd As Command

        ' Only groups where every PODRAZUMEVANO is 0 (MAX = 0) are touched; groups that already
        ' have a default are left alone.
        SQL = "UPDATE IZVODJENJA_OK SET PODRAZUMEVANO = 1 WHERE ID_GRP_OK IN "
        SQL = SQL & "(SELECT ID_GRP_OK FROM IZVODJENJA_OK GROUP BY ID_GRP_OK HAVING MAX(PODRAZUMEVANO) = 0) "
        ' Within such a group, the row with the lowest ID_IZVODJENJA becomes the default. Example:
        ' a group with rows 12 and 14, both 0, gets row 12 set to 1.
        SQL = SQL & "AND ID_IZVODJENJA IN (SELECT Min(ID_IZVODJENJA) FROM IZVODJENJA_OK GROUP BY ID_GRP_OK)"

        cmd = New ADODB.Command()
        RsIzvodjenja = New RecordSet

        cmd.let_ActiveConnection(MainFrame.DefInstance.conn)
        cmd.CommandText = SQL
        ' Executes the update directly on the shared connection; the statement returns no rows.
        cmd.Execute()
    End Sub

#End Region

#Region "Deklaracije za instalaciju i azuriranje"

    Public Declare Function GetInstallationCode Lib "sec_DB.dll" Alias "GetInstallationCode" (ByVal productID As Integer) As String
    Public _updateServerAddress As String = "http://updates.example/SupportEngine"

#End Region

End Module
