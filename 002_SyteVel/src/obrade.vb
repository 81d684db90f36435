''' <summary>
''' Maintains two related database tables through ADODB: a list of OBRADE rows and, for the selected
''' row, its FORMULE_OBRADA rows. Selecting an item in lst_obrade fills the text boxes and radio
''' buttons and reloads lst_formule, whose selection in turn fills rch_formula. Each insert, update
''' or delete builds SQL by string concatenation, runs it through the shared komandaCom, calls
''' NapraviLockFajl and then reloads the affected list, which also resets which buttons are enabled.
''' obradeSet and strSQL are shared by every query, so each Open is paired with a Close before the
''' next query starts.
''' </summary>
Public Class obrade
    Inherits LocalizedForm

    ''' <summary>
    ''' Shared by every SELECT in the form; each method opens it and closes it again, because an ADO
    ''' recordset cannot be opened while it is still open.
    ''' </summary>
    Private obradeSet As New ADODB.RecordSet
    Private komandaCom As New ADODB.Command
    Private strSQL As String
    ''' <summary>
    ''' -1 means no row is preselected. Only the Integer constructor changes it, so after every
    ''' reload PopuniListuObrada reselects this same row, not the row just added or edited.
    ''' </summary>
    Private id As Integer = -1
    Private _grupisanje_obrada As grupisanje_obrada
    ''' <summary>
    ''' When False, the Load handler returns before localization and registration in VB7Forms. The
    ''' Integer constructor leaves it at True.
    ''' </summary>
    Private loadForm As Boolean = True

#Region "Konstruktori"
    ''' <summary>
    ''' Does not fill any list; lst_obrade stays empty until PopuniListuObrada is called.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id = id

        ' Runs before the Load event, so the lists are filled and the row for id is selected
        ' before ApplyLocalization runs.
        PopuniListuObrada()
    End Sub
#End Region

    Private Sub obrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.loadForm = False Then Exit Sub

        ApplyLocalization(0)

        MainFrame.VB7Forms.Forms.Add(Me)
    End Sub

#Region "Click dogadjaji"

    Private Sub btn_zatvori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zatvori.Click
        MainFrame.VB7Forms.Forms.Remove(Me)

        ' Refreshes the OpenPro list so it sees changes made here, then closes the form.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        Me.Close()
    End Sub

#End Region

#Region "Popunjavanje listi"

    ''' <summary>
    ''' Loads the formulas of one operation into lst_formule. Kontejner stores the formula text in
    ''' naziv, with an empty code and 0 as the measurement mode.
    ''' </summary>
    Private Sub PopuniListuFormula(ByVal ID As Integer)
        lst_formule.Items.Clear()

        strSQL = "SELECT * " & _
        "FROM FORMULE_OBRADA " & _
        "WHERE ID_OBRADE = " & ID

        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            ' Skips the loop on an empty result, where BOF and EOF are both true.
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                Do Until .EOF
                    lst_formule.Items.Add(New Kontejner(Int32.Parse(CStr(.Fields("ID_FORMULE").Value)), .Fields("FORMULA").Value.ToString, "", 0))
                    .MoveNext()
                Loop
            End If
        End With
        obradeSet.Close()

        ' Adding a formula needs only a selected operation, so this button is enabled even when
        ' the list comes back empty.
        Me.btn_nova_formula.Enabled = True
        If Me.lst_formule.Items.Count <> 0 Then
            ' Setting the index raises lst_formule_SelectedIndexChanged, which enables edit and
            ' delete and fills rch_formula.
            Me.lst_formule.SelectedIndex = 0
        Else
            Me.btn_promena_podataka_formule.Enabled = False
            Me.btn_brisanje_formule.Enabled = False
            rch_formula.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Reloads every operation and, when id is set, reselects its row; that selection in turn loads
    ''' its formulas.
    ''' </summary>
    Private Sub PopuniListuObrada()
        lst_obrade.Items.Clear()

        strSQL = "SELECT ID_OBRADE, NAZIV_OBRADE, SIFRA_OBRADE, NACIN_MERENJA " & _
        "FROM OBRADE"

        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                Do Until .EOF
                    lst_obrade.Items.Add(New Kontejner(Int32.Parse(CStr(.Fields("ID_OBRADE").Value)), _
                                                        CStr(.Fields("NAZIV_OBRADE").Value), _
                                                        CStr(.Fields("SIFRA_OBRADE").Value), _
                                                        Int32.Parse(CStr(.Fields("NACIN_MERENJA").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        obradeSet.Close()

        If Me.lst_obrade.Items.Count <> 0 Then
            If Me.id = -1 Then
            Else
                For Each o As Kontejner In Me.lst_obrade.Items
                    If o.ID = Me.id Then
                        ' Raises lst_obrade_SelectedIndexChanged, which fills the fields and calls
                        ' PopuniListuFormula.
                        Me.lst_obrade.SelectedItem = o
                        Exit For
                    End If
                Next
            End If
        Else
            ' With no operations, only adding a new one is possible, so every formula control is
            ' cleared and disabled.
            Me.btn_nova_obrada.Enabled = True
            Me.btn_promena_podataka.Enabled = False
            Me.btn_brisanje_obrade.Enabled = False

            Me.lst_formule.Items.Clear()
            Me.btn_promena_podataka_formule.Enabled = False
            Me.btn_brisanje_formule.Enabled = False
            Me.btn_nova_formula.Enabled = False
            Me.rch_formula.Text = String.Empty
        End If

    End Sub

#End Region

#Region "Brisanje obrade i formule"

    Private Sub btn_brisanje_obrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brisanje_obrade.Click
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub

        If MsgBox(Prevedi(833), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        strSQL = "DELETE * " & _
        "FROM OBRADE " & _
        "WHERE ID_OBRADE = " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' The name is read from the selection before PopuniListuObrada clears the list. In this
        ' form the first argument is 0 after inserts, 1 after updates and 2 after deletes.
        NapraviLockFajl(2, Prevedi(830) & " " & CType(Me.lst_obrade.SelectedItem, Kontejner).naziv)

        PopuniListuObrada()
    End Sub

#End Region

#Region "Ispunjavanje polja sa formulama, obradama"

    Private Sub lst_obrade_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_obrade.SelectedIndexChanged
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub

        Me.btn_promena_podataka.Enabled = True
        Me.btn_brisanje_obrade.Enabled = True

        Me.txt_naziv_obrade.Text = CType(Me.lst_obrade.SelectedItem, Kontejner).naziv
        Me.txt_sifra_obrade.Text = CType(Me.lst_obrade.SelectedItem, Kontejner).sifra_obrade
        PopuniListuFormula(CType(Me.lst_obrade.SelectedItem, Kontejner).ID)
        ' 0 checks rd_merenje0 and any other value checks rd_merenje1. The insert and update write
        ' back 0 or 1 from the same radio buttons.
        If (CType(Me.lst_obrade.SelectedItem, Kontejner).Nacin_merenja = 0) Then
            Me.rd_merenje0.Checked = True
        Else
            Me.rd_merenje1.Checked = True
        End If
    End Sub

#End Region

#Region "Selektovanje formule"

    Private Sub lst_formule_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_formule.SelectedIndexChanged
        If IsNothing(Me.lst_formule.SelectedItem) Then Exit Sub

        Me.btn_promena_podataka_formule.Enabled = True
        Me.btn_brisanje_formule.Enabled = True

        ' For formula items naziv holds the whole formula text, not a name.
        Me.rch_formula.Text = CType(Me.lst_formule.SelectedItem, Kontejner).naziv
    End Sub

#End Region

#Region "Brisanje formule"

    Private Sub btn_brisanje_formule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_brisanje_formule.Click
        If IsNothing(Me.lst_formule.SelectedItem) Then Exit Sub
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub


        If MsgBox(Prevedi(837), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        ' A formula is keyed by the pair of ID_OBRADE and ID_FORMULE, because formula IDs are
        ' numbered separately within each operation.
        strSQL = "DELETE * " & _
        "FROM FORMULE_OBRADA " & _
        "WHERE ID_OBRADE = " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID

        ' SelectedItem is typed Object, so .ID here is resolved late bound at run time.
        strSQL = strSQL + " AND ID_FORMULE = " & Me.lst_formule.SelectedItem.ID
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' The formula text is read before PopuniListuFormula clears the list.
        NapraviLockFajl(2, Prevedi(522) + " " & Me.lst_formule.SelectedItem.naziv)

        PopuniListuFormula(CType(Me.lst_obrade.SelectedItem, Kontejner).ID)
    End Sub

#End Region

#Region "Nova obrada"

    ''' <summary>
    ''' The name must be non-empty; the code text may be empty.
    ''' </summary>
    Private Sub btn_nova_obrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nova_obrada.Click
        If Me.txt_naziv_obrade.Text = "" Then
            MsgBox(Prevedi(838))
            Exit Sub
        End If

        If MsgBox(Prevedi(840), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim MaxId As Integer = 0

        ' Descending order puts the largest ID in the first row. For stored IDs 3, 7 and 5 the
        ' first row is 7 and the new row gets 8. On an empty table MaxId stays 0, so the new row
        ' gets 1.
        strSQL = "SELECT ID_OBRADE " & _
        "FROM OBRADE " & _
        "ORDER BY ID_OBRADE DESC"

        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                MaxId = Int32.Parse(CStr(.Fields("ID_OBRADE").Value))
            End If
        End With
        obradeSet.Close()

        ' With no column list, the values must match the table's column order: ID, name, code,
        ' measurement mode.
        strSQL = "INSERT INTO OBRADE " & _
        "VALUES ( " & MaxId + 1
        ' Each single quote is doubled so the text stays inside the SQL literal; O'Neil becomes
        ' O''Neil.
        strSQL = strSQL & ", '" & Replace(Me.txt_naziv_obrade.Text, "'", "''") & "', '"
        strSQL = strSQL & Replace(Me.txt_sifra_obrade.Text, "'", "''") & "', "
        strSQL = strSQL & IIf(Me.rd_merenje0.Checked, 0, 1) & ")"
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        NapraviLockFajl(0, Prevedi(839) & " " & Me.txt_naziv_obrade.Text)
        PopuniListuObrada()
    End Sub

#End Region

#Region "Promena obrade"

    ''' <summary>
    ''' Needs a selected operation; without one the click does nothing.
    ''' </summary>
    Private Sub btn_promena_podataka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promena_podataka.Click
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub

        If MsgBox(Prevedi(841), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' Writes the current text box and radio values, which the user may have edited since
        ' selecting, into the selected row.
        strSQL = "UPDATE OBRADE " & _
        "SET NAZIV_OBRADE = '" & Replace(Me.txt_naziv_obrade.Text, "'", "''")
        strSQL = strSQL & "', SIFRA_OBRADE = '" & Replace(Me.txt_sifra_obrade.Text, "'", "''")
        strSQL = strSQL & "', NACIN_MERENJA = " & IIf(Me.rd_merenje0.Checked, 0, 1)
        strSQL = strSQL & " WHERE ID_OBRADE = " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID

        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        NapraviLockFajl(1, Prevedi(839) & " " & Me.txt_naziv_obrade.Text)

        PopuniListuObrada()
    End Sub

    ''' <summary>
    ''' The button is enabled only while a formula is selected, so lst_formule.SelectedItem is
    ''' expected to be set on the line that builds the WHERE clause.
    ''' </summary>
    Private Sub btn_promena_podataka_formule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_promena_podataka_formule.Click
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub
        If Not ProveraFormuleObradeOkova(rch_formula.Text) Then
            MsgBox(Prevedi(843))
            Exit Sub
        End If

        If MsgBox(Prevedi(842), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        strSQL = "UPDATE FORMULE_OBRADA " & _
        "SET FORMULA = '" & Replace(Me.rch_formula.Text, "'", "''")
        strSQL = strSQL & "' WHERE ID_OBRADE = " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID
        strSQL = strSQL + " AND ID_FORMULE = " & Me.lst_formule.SelectedItem.ID
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        ' Logs the operation's name, not the formula text.
        NapraviLockFajl(1, Prevedi(522) & " " & Me.txt_naziv_obrade.Text)

        PopuniListuFormula(CType(Me.lst_obrade.SelectedItem, Kontejner).ID)
    End Sub

#End Region

#Region "Nova formula"

    Private Sub btn_nova_formula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nova_formula.Click
        If IsNothing(Me.lst_obrade.SelectedItem) Then Exit Sub
        ' Or evaluates both sides, so ProveraFormuleObradeOkova is called even when the text is
        ' empty.
        If Me.rch_formula.Text = "" Or Not ProveraFormuleObradeOkova(rch_formula.Text) Then
            MsgBox(Prevedi(843))
            Exit Sub
        End If

        If MsgBox(Prevedi(844), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        Dim MaxId As Integer = 0

        ' MAX is taken only within the selected operation. With no formulas, MAX still returns one
        ' row holding Null, so MaxId is 0 and the first formula gets ID 1. For stored IDs 1, 2 and
        ' 4 the new one gets 5.
        strSQL = "SELECT MAX(ID_FORMULE) AS MAXIMUM " & _
        "FROM FORMULE_OBRADA " & _
        "WHERE ID_OBRADE = " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID

        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If (Not .BOF And Not .EOF) Then
                .MoveFirst()
                If IsDBNull(.Fields("MAXIMUM").Value) Then
                    MaxId = 0
                Else
                    MaxId = Int32.Parse(CStr(.Fields("MAXIMUM").Value))
                End If
            End If
        End With
        obradeSet.Close()

        ' Values follow the column order ID_OBRADE, ID_FORMULE, FORMULA.
        strSQL = "INSERT INTO FORMULE_OBRADA " & _
        "VALUES ( " & CType(Me.lst_obrade.SelectedItem, Kontejner).ID
        strSQL = strSQL & ", " & MaxId + 1
        strSQL = strSQL & ", '" & Replace(Me.rch_formula.Text, "'", "''") & "')"
        komandaCom.ActiveConnection = MainFrame.DefInstance.conn
        komandaCom.CommandText = strSQL
        komandaCom.Execute()

        NapraviLockFajl(0, Prevedi(522) & " " & Me.txt_naziv_obrade.Text)

        PopuniListuFormula(CType(Me.lst_obrade.SelectedItem, Kontejner).ID)
    End Sub

    ''' <summary>
    ''' Replaces every control character with a space, so multi-line formula text shows on one line
    ''' in a ListBox. Replace swaps one character for one, so the length and loop bounds stay the
    ''' same; "A" &amp; vbTab &amp; "B" becomes "A B".
    ''' </summary>
    Private Shared Function OcistiEscp(ByVal str As String) As String
        For i As Integer = 0 To str.Length - 1
            If Char.IsControl(str(i)) Then
                str = str.Replace(str(i), " "c)
            End If
        Next
        Return str
    End Function

#End Region

#Region "Kontejner za nazine obradu"

    ''' <summary>
    ''' One class serves both lists. In lst_obrade it holds the ID, name, code and measurement mode;
    ''' in lst_formule it holds the formula ID and text.
    ''' </summary>
    Private Class Kontejner

        Private _ID As Integer
        Private _naziv As String
        Private _sifra_obrade As String
        Private _nacin_merenja As Integer


        Public Property sifra_obrade() As String
            Get
                Return _sifra_obrade
            End Get
            Set(ByVal Value As String)
                _sifra_obrade = Value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return _ID
            End Get
            Set(ByVal Value As Integer)
                _ID = Value
            End Set
        End Property

        Public Property naziv() As String
            Get
                Return _naziv
            End Get
            Set(ByVal Value As String)
                _naziv = Value
            End Set
        End Property

        Public Property Nacin_merenja() As Integer
            Get
                Return _nacin_merenja
            End Get
            Set(ByVal value As Integer)
                _nacin_merenja = value
            End Set
        End Property

        Public Overrides Function ToString() As String

            ' Produces "name - code", or just the name when the code is empty; naziv "X" with code
            ' "12" shows as "X - 12".
            Return OcistiEscp(Me.naziv & IIf(Me.sifra_obrade = "", "", " - " & Me.sifra_obrade))
        End Function

        Public Sub New(ByVal ID As Integer, ByVal naziv As String, ByVal sifra_obrade As String, ByVal nacin_merenja As Integer)
            _naziv = naziv
            _ID = ID
            _sifra_obrade = sifra_obrade
            Me._nacin_merenja = nacin_merenja
        End Sub

    End Class

#End Region

#Region "DB polja i grupisanje"
    Private Sub btn_grupisanje_obrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_grupisanje_obrada.Click
        ' Created on the first click and reused by later ones, so the dialog keeps its state
        ' between openings.
        If (_grupisanje_obrada Is Nothing) Then _grupisanje_obrada = New grupisanje_obrada()

        Dim ret As Windows.Forms.DialogResult = _grupisanje_obrada.ShowDialog()
    End Sub
#End Region

#Region "Legenda"
    Private Sub rch_formula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rch_formula.KeyPress
        Dim ch As Short
        ch = Asc(e.KeyChar)
        ' A character code of 12 opens PozoviLegendu for rch_formula. e.Handled is left False, so
        ' the box still receives the key.
        If ch = 12 Then
            MainFrame.DefInstance.PozoviLegendu(rch_formula)
        End If
        ' A character code of 0 is swallowed and never reaches rch_formula.
        If ch = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

End Class
