''' <summary>
''' Maintains named groups stored in NEZ_OBRADE and links each group to processing/formula pairs
''' stored in ZAV_NEZ_OBRADE. Load fills the group list. Selecting a group fills its linked pairs
''' and then the available processings, and selecting a processing fills its formulas minus those
''' already linked. Each button that changes data runs SQL through the shared komandaCom, reloads
''' the affected lists and calls deklaracije.NapraviLockFajl. All queries share one recordset and
''' one SQL string, so every reader must close grpObradeSet before a selection change can start the
''' next query.
''' </summary>
Public Class grupisanje_obrada

    Inherits LocalizedForm

#Region "Deklaracija klasa"

    ''' <summary>
    ''' One NEZ_OBRADE row as shown in lst_grp_obrade; the selection handlers read ID_nez_obr and
    ''' Naziv from it through late binding.
    ''' </summary>
    Public Class Nez_obrade
        Private _ID_nez_obr As Int32
        Private _naziv As String
        Private _podrazumevana As Boolean
        Public ZavNezObrade As Collection

        Public Property Podrazumevana() As Boolean
            Get
                Return _podrazumevana
            End Get
            Set(ByVal Value As Boolean)
                _podrazumevana = Value
            End Set
        End Property

        Public Property ID_nez_obr() As Int32
            Get
                Return _ID_nez_obr
            End Get
            Set(ByVal Value As Int32)
                _ID_nez_obr = Value
            End Set
        End Property

        Public Property Naziv() As String
            Get
                Return _naziv
            End Get
            Set(ByVal Value As String)
                _naziv = Value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' The default group is bracketed in the list, so a default group named "Osnovna" shows
            ' as "[ Osnovna ]".
            Return IIf(Podrazumevana = True, "[ " & Naziv & " ]", Naziv)
        End Function

        ''' <summary>
        ''' The DEFAULT column arrives as an integer; only 1 makes the group default, and any other
        ''' value gives False.
        ''' </summary>
        Public Sub New(ByVal ID As Int32, ByVal Naziv As String, ByVal podrazumevana As Integer)
            _ID_nez_obr = ID
            _naziv = Naziv
            _podrazumevana = IIf(podrazumevana = 1, True, False)
        End Sub

    End Class

    ''' <summary>
    ''' One processing/formula pair, used in all three lower lists; _uloga picks how it displays,
    ''' because the same type fills lists that show different columns.
    ''' </summary>
    Private Class Cetvorka
        Private _ID_obrade As Integer
        Private _sifra_obrade As String
        Private _ID_formule As Integer
        Private _formula As String
        Private _uloga As Int16

        Public Property Sifra_obrade() As String
            Get
                Return _sifra_obrade
            End Get
            Set(ByVal Value As String)
                _sifra_obrade = Value
            End Set
        End Property

        Public Property Formula() As String
            Get
                Return _formula
            End Get
            Set(ByVal Value As String)
                _formula = Value
            End Set
        End Property

        Public Property ID_obrade() As Int32
            Get
                Return _ID_obrade
            End Get
            Set(ByVal Value As Int32)
                _ID_obrade = Value
            End Set
        End Property

        ''' <summary>
        ''' The backing field is an Integer, so the String value is converted on both get and set.
        ''' </summary>
        Public Property ID_formule() As String
            Get
                Return _ID_formule
            End Get
            Set(ByVal Value As String)
                _ID_formule = Value
            End Set
        End Property

        ''' <summary>
        ''' Role 0 shows the processing code, role 1 the formula, role 2 both; for example code "A1"
        ''' with formula "x*2" in role 2 gives "A1 - x*2", and any other role gives an empty string.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim out As String
            Select Case _uloga
                Case 0
                    out = Sifra_obrade
                Case 1
                    out = Formula
                Case 2
                    out = Sifra_obrade & " - " & Formula
                Case Else
                    out = String.Empty
            End Select
            Return out
        End Function

        Public Sub New(ByVal ID_obrade As Integer, ByVal sifra_obrade As String, ByVal id_formule As Integer, ByVal formula As String, ByVal uloga As Int16)
            _sifra_obrade = sifra_obrade
            _ID_obrade = ID_obrade
            _ID_formule = id_formule
            _formula = formula
            _uloga = uloga
        End Sub

        ''' <summary>
        ''' Compares the two IDs and two texts but not _uloga, so a role-1 candidate formula matches
        ''' the role-2 linked entry for the same pair; this is a Shared overload, separate from the
        ''' instance Object.Equals.
        ''' </summary>
        Public Overloads Shared Function Equals(ByRef temp1 As Cetvorka, ByRef temp2 As Cetvorka) As Boolean
            If ((temp1.ID_obrade = temp2.ID_obrade) And (temp1.Sifra_obrade = temp2.Sifra_obrade) And (temp1.ID_formule = temp2.ID_formule) And (temp1.Formula = temp2.Formula)) Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

#End Region

#Region "Deklaracija objekata i promenljivih"

    '||||||||||||||||||||||||||||||||||||||||||||||
    '||||||||||||||  DEKLARACIJA DIJALOGA |||||||||||
    '||||||||||||||||||||||||||||||||||||||||||||||

    Dim grpObradeSet As New ADODB.RecordSet
    ''' <summary>
    ''' Reused for every non-query statement; its connection is reassigned before each Execute.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Shared SQL buffer, overwritten by each method before it opens or executes.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' When False, the Load handler returns before localization, form registration and list
    ''' filling.
    ''' </summary>
    Dim loadForm As Boolean = True
#End Region

#Region "Konstruktori"
    ''' <summary>
    ''' Lets a caller build the form without the Load-time work, by passing False.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "Upravljanje dijalogom"

    ''' <summary>
    ''' Unregisters the form from the list that Load added it to, then closes it.
    ''' </summary>
    Private Sub btn_zavrsi_rad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zavrsi_rad.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

#End Region

#Region "Komande nad kolekcijom neznanih obrada"

    ''' <summary>
    ''' Order: localize texts, register with MainFrame, then fill the group list, which in turn
    ''' cascades into the other lists.
    ''' </summary>
    Private Sub grupisanje_obrada_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return

        'loading texts in resource file
        Me.ApplyLocalization(0)

        'KOD ZA LOCIRANJE FORME
        MainFrame.VB7Forms.Forms.Add(Me)
        PopuniListuNezObrada()
    End Sub

    ''' <summary>
    ''' Reloads every group and sets button states from the count; both groups and linked pairs are
    ''' refreshed through the selection event, not called directly.
    ''' </summary>
    Private Sub PopuniListuNezObrada()
        lst_grp_obrade.Items.Clear()
        ' If reading fails, the recordset is closed and the list keeps whatever rows were added
        ' before the error; button state is still computed below.
        Try

            '''''''Punjenje liste svih neznanih obrada
            strSQL = "SELECT * FROM NEZ_OBRADE"
            grpObradeSet.Open(strSQL, MainFrame.DefInstance.conn)
            With grpObradeSet
                ' An empty recordset has both BOF and EOF set; without this check the Do loop
                ' would read a row that does not exist.
                If Not .BOF And Not .EOF Then

                    .MoveFirst()

                    Do
                        ' CStr then Int32.Parse means a Null or non-numeric ID or DEFAULT throws
                        ' and ends the loop in the Catch.
                        Me.lst_grp_obrade.Items.Add(New Nez_obrade(Int32.Parse(CStr(.Fields("ID_NEZ_OBR").Value)), .Fields("NAZIV").Value.ToString, Int32.Parse(CStr(.Fields("DEFAULT").Value))))
                        .MoveNext()
                    Loop While .EOF = False
                End If
            End With
            grpObradeSet.Close()
        Catch ex As Exception
            grpObradeSet.Close()
        End Try

        ' Setting index 0 raises SelectedIndexChanged, which opens grpObradeSet again, so this
        ' must run after the Close above.
        If lst_grp_obrade.Items.Count > 0 Then
            lst_grp_obrade.SelectedIndex = 0
            btn_nova_grp_obrada.Enabled = True
            btn_brisanje_grp_obrade.Enabled = True
            btn_promena_podataka.Enabled = True
            btn_podrazumevana.Enabled = True
        Else
            btn_nova_grp_obrada.Enabled = True
            btn_brisanje_grp_obrade.Enabled = False
            btn_promena_podataka.Enabled = False
            btn_podrazumevana.Enabled = False
            lst_dostupne_obrade.Items.Clear()
            lst_dostupne_formule.Items.Clear()
            lst_pridruzene.Items.Clear()
        End If

    End Sub

    Private Sub lst_grp_obrade_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_grp_obrade.SelectedIndexChanged
        ' Clearing the list raises this event with nothing selected, so it returns instead of
        ' reading SelectedItem.
        If lst_grp_obrade.SelectedItems.Count = 0 Then Return
        'NASTAVLJENO
        txt_naziv.Text = lst_grp_obrade.SelectedItem.Naziv
        btn_nova_grp_obrada.Enabled = True
        btn_brisanje_grp_obrade.Enabled = True
        btn_promena_podataka.Enabled = True
        btn_podrazumevana.Enabled = True

        ' Linked pairs are loaded first because the formula list that the second call cascades
        ' into filters against lst_pridruzene.
        Call PopuniListuPridruzenihObrada()
        Call PopuniListuDostupnihObrada()
    End Sub

    Private Sub btn_brisanje_grp_obrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brisanje_grp_obrade.Click
        ' Only a Yes answer continues to the delete.
        If MsgBox(deklaracije.Prevedi(885), MsgBoxStyle.YesNo) = vbNo Then Exit Sub
        'NASTAVLJENO
        strSQL = "DELETE FROM NEZ_OBRADE WHERE ID_NEZ_OBR = " & Me.lst_grp_obrade.SelectedItem.ID_nez_obr
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        ' The log text uses txt_naziv, which holds the selected group's name as set by the
        ' selection handler unless the user has edited it.
        Call deklaracije.NapraviLockFajl(2, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
        Call PopuniListuNezObrada()
    End Sub

    Private Sub btn_nova_grp_obrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nova_grp_obrada.Click
        Dim max_id_nez_obr As Int32

        If txt_naziv.Text = "" Then
            MsgBox(deklaracije.Prevedi(886), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' The new ID is the highest existing ID plus one: highest 7 gives 8, and an empty table
        ' gives 1.
        max_id_nez_obr = 0
        strSQL = "SELECT ID_NEZ_OBR FROM NEZ_OBRADE ORDER BY ID_NEZ_OBR DESC"
        grpObradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grpObradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                max_id_nez_obr = Int32.Parse(CStr(.Fields("ID_NEZ_OBR").Value))
            End If
        End With
        grpObradeSet.Close()
        ' Values are positional (ID, name, default flag 0); single quotes in the name are doubled
        ' so the literal stays intact.
        strSQL = "INSERT INTO NEZ_OBRADE VALUES (" & max_id_nez_obr + 1
        strSQL = strSQL & ",'" & Replace(txt_naziv.Text, "'", "''") & "', 0)"
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        Call deklaracije.NapraviLockFajl(0, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
        Call PopuniListuNezObrada()
    End Sub

    ''' <summary>
    ''' Renames the selected group to the text box contents; an empty name is refused before any SQL
    ''' runs.
    ''' </summary>
    Private Sub btn_promena_podataka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promena_podataka.Click
        If txt_naziv.Text = "" Then
            MsgBox(deklaracije.Prevedi(886), MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        strSQL = "UPDATE NEZ_OBRADE SET NAZIV = '" & Replace(txt_naziv.Text, "'", "''")
        strSQL = strSQL + "' WHERE ID_NEZ_OBR = " & Me.lst_grp_obrade.SelectedItem.ID_nez_obr
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        deklaracije.NapraviLockFajl(1, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
        Call PopuniListuNezObrada()
    End Sub

    ''' <summary>
    ''' Lists every processing as a role-0 pair with formula ID -1 and an empty formula, since only
    ''' the ID and code matter here.
    ''' </summary>
    Private Sub PopuniListuDostupnihObrada()
        Dim temp1 As Cetvorka
        lst_dostupne_obrade.Items.Clear()
        strSQL = "SELECT DISTINCT ID_OBRADE, SIFRA_OBRADE "
        strSQL = strSQL & "FROM OBRADE"
        grpObradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grpObradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    temp1 = New Cetvorka(Int32.Parse(CStr(.Fields("ID_OBRADE").Value)), .Fields("SIFRA_OBRADE").Value.ToString, -1, "", 0)
                    Me.lst_dostupne_obrade.Items.Add(temp1)
                    .MoveNext()
                Loop While .EOF = False
            End If
        End With
        grpObradeSet.Close()
        ' Selecting the first row raises the handler that loads formulas and reopens grpObradeSet,
        ' so this runs after Close.
        If lst_dostupne_obrade.Items.Count > 0 Then
            lst_dostupne_obrade.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills formulas of the selected processing that are not yet linked to the group, then resets
    ''' selection and enable state of both formula-side buttons.
    ''' </summary>
    Private Sub PopuniListuDostupnihFormula()

        Dim temp1 As Cetvorka
        Dim temp2 As Cetvorka
        Dim drugiPut As Boolean
        lst_dostupne_formule.Items.Clear()
        ' Needs a selected processing; the late-bound SelectedItem is read for the filter and
        ' again for every row.
        strSQL = "SELECT DISTINCT ID_FORMULE, FORMULA FROM FORMULE_OBRADA WHERE ID_OBRADE = " & Me.lst_dostupne_obrade.SelectedItem.ID_obrade
        grpObradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grpObradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' The candidate takes its processing ID and code from the selected processing
                    ' so that it can equal a linked entry field for field.
                    temp1 = New Cetvorka(Me.lst_dostupne_obrade.SelectedItem.ID_obrade, Me.lst_dostupne_obrade.SelectedItem.sifra_obrade, Int32.Parse(CStr(.Fields("ID_FORMULE").Value)), .Fields("FORMULA").Value.ToString, 1)
                    drugiPut = False
                    ' Linear scan of the linked list; for example, linked (3, "A1", 5, "x") hides
                    ' candidate (3, "A1", 5, "x") even though their roles differ.
                    For Each temp2 In lst_pridruzene.Items
                        If Cetvorka.Equals(temp2, temp1) Then drugiPut = True
                    Next
                    If drugiPut = False Then Me.lst_dostupne_formule.Items.Add(temp1)
                    .MoveNext()
                Loop While .EOF = False
            End If
        End With
        grpObradeSet.Close()
        If lst_dostupne_formule.Items.Count > 0 Then
            lst_dostupne_formule.SelectedIndex = 0
            btnUnesi.Enabled = True
        Else
            btnUnesi.Enabled = False
        End If
        ' The linked list's selection is set here, not when it is filled, so Remove becomes usable
        ' only after this runs.
        If lst_pridruzene.Items.Count > 0 Then
            lst_pridruzene.SelectedIndex = 0
            btnIzbaci.Enabled = True
        Else
            btnIzbaci.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected group's linked pairs with their codes and formula texts through joins,
    ''' keyed on both processing and formula IDs.
    ''' </summary>
    Private Sub PopuniListuPridruzenihObrada()
        Dim temp As Cetvorka
        lst_pridruzene.Items.Clear()
        strSQL = "SELECT ZAV_NEZ_OBRADE.ID_OBRADE, OBRADE.SIFRA_OBRADE, ZAV_NEZ_OBRADE.ID_FORMULE, FORMULE_OBRADA.FORMULA "
        strSQL = strSQL & "FROM OBRADE INNER JOIN (FORMULE_OBRADA INNER JOIN (NEZ_OBRADE INNER JOIN ZAV_NEZ_OBRADE ON NEZ_OBRADE.ID_NEZ_OBR "
        strSQL = strSQL & "= ZAV_NEZ_OBRADE.ID_NEZ_OBR) ON (FORMULE_OBRADA.ID_FORMULE = ZAV_NEZ_OBRADE.ID_FORMULE) AND "
        strSQL = strSQL & "(FORMULE_OBRADA.ID_OBRADE = ZAV_NEZ_OBRADE.ID_OBRADE)) ON OBRADE.ID_OBRADE = FORMULE_OBRADA.ID_OBRADE "
        strSQL = strSQL + "WHERE (((NEZ_OBRADE.ID_NEZ_OBR)=" & Me.lst_grp_obrade.SelectedItem.ID_nez_obr & "))"


        grpObradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With grpObradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    temp = New Cetvorka(Int32.Parse(CStr(.Fields("ID_OBRADE").Value)), .Fields("SIFRA_OBRADE").Value.ToString, Int32.Parse(CStr(.Fields("ID_FORMULE").Value)), .Fields("FORMULA").Value.ToString, 2)
                    Me.lst_pridruzene.Items.Add(temp)
                    .MoveNext()
                Loop While .EOF = False
            End If
        End With
        grpObradeSet.Close()
        ' Only disables Remove; enabling is left to PopuniListuDostupnihFormula and the selection
        ' handler.
        If lst_pridruzene.Items.Count = 0 Then
            btnIzbaci.Enabled = False
        End If
    End Sub

    Private Sub lst_dostupne_obrade_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_dostupne_obrade.SelectedIndexChanged
        If lst_dostupne_obrade.SelectedItems.Count = 0 Then Return
        PopuniListuDostupnihFormula()
    End Sub

    Private Sub lst_pridruzene_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_pridruzene.SelectedIndexChanged
        If lst_pridruzene.SelectedItems.Count = 0 Then
            btnIzbaci.Enabled = False
            Return
        End If
        btnIzbaci.Enabled = True
    End Sub

    ''' <summary>
    ''' Inserts the link positionally as group ID, processing ID, formula ID, then refreshes linked
    ''' pairs before formulas so that the new pair drops out of the available list.
    ''' </summary>
    Private Sub btnUnesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnesi.Click
        strSQL = "INSERT INTO ZAV_NEZ_OBRADE VALUES (" & Me.lst_grp_obrade.SelectedItem.ID_nez_obr
        strSQL = strSQL + ", " & Me.lst_dostupne_formule.SelectedItem.ID_obrade
        strSQL = strSQL + "," & Me.lst_dostupne_formule.SelectedItem.ID_formule & ")"
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        Call PopuniListuPridruzenihObrada()
        Call PopuniListuDostupnihFormula()
        Call deklaracije.NapraviLockFajl(0, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
    End Sub

    ''' <summary>
    ''' Removes exactly one link, matched on group, processing and formula; the refresh order again
    ''' lets the freed formula reappear as available.
    ''' </summary>
    Private Sub btnIzbaci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIzbaci.Click
        strSQL = "DELETE FROM ZAV_NEZ_OBRADE WHERE ID_NEZ_OBR = " & Me.lst_grp_obrade.SelectedItem.ID_nez_obr
        strSQL = strSQL + " AND ID_OBRADE = " & Me.lst_pridruzene.SelectedItem.ID_obrade
        strSQL = strSQL + " AND ID_FORMULE = " & Me.lst_pridruzene.SelectedItem.ID_formule
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        Call PopuniListuPridruzenihObrada()
        Call PopuniListuDostupnihFormula()
        Call deklaracije.NapraviLockFajl(2, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
    End Sub

    Private Sub lst_dostupne_formule_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_dostupne_formule.SelectedIndexChanged
        If lst_dostupne_formule.SelectedItems.Count = 0 Then
            btnUnesi.Enabled = False
            Return
        End If
        btnUnesi.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the flag from the in-memory item: a group shown as default writes 0, otherwise 1;
    ''' other groups' flags are not touched by this statement.
    ''' </summary>
    Private Sub btn_podrazumevana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_podrazumevana.Click
        Dim podrazumevana As Boolean
        podrazumevana = CType(lst_grp_obrade.SelectedItem, Nez_obrade).Podrazumevana
        strSQL = "UPDATE NEZ_OBRADE SET DEFAULT = " & IIf(podrazumevana, 0, 1)
        strSQL = strSQL & " WHERE ID_NEZ_OBR = " & lst_grp_obrade.SelectedItem.ID_nez_obr
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        Call deklaracije.NapraviLockFajl(0, deklaracije.Prevedi(878) & " " & txt_naziv.Text)
        Call PopuniListuNezObrada()
    End Sub

#End Region
End Class
