' Lets the user attach a raw material, with a ratio and a waste percentage, to profile elements
' and kit strips, and writes those links to the database only when OK is confirmed. On load, all
' materials and every element–material link are read into memory. Each link is an entry whose
' Stanje records whether it must later be inserted, updated or deleted. The group combo and the
' two type radio buttons set the collection filter, and the virtual ListView draws whatever that
' filter leaves. The assign and unassign buttons change entries in memory only. The OK button runs
' one SQL statement per changed entry inside a single ADO transaction.
Imports ADODB
Imports System
Imports System.Threading
Imports System.ComponentModel
Imports System.Globalization

Partial Public Class PridruzivanjeSirovina
    ''' <summary>
    ''' One element–material link held in memory: which element (profile or kit strip), which
    ''' material, and the ratio and waste values. It also keeps the material id it was loaded with,
    ''' so the SQL it produces can find the stored row even after the material has been changed.
    ''' </summary>
    Private Class SirovineElementi
        Private _id_elementa As Integer
        Private _id_grp_prof As Integer
        Private _naziv As String
        Private _sifra As String
        Private _id_sirovine As Integer
        Private _tip As RadnaMestaPridruzivanje.TipElementa
        Private _odnos As Double
        Private _procenat_otpada As Double
        Private _stanje As StanjeSirovinaElemenata
        ''' <summary>
        ''' Material id as loaded from the database. It is never reassigned after construction, so
        ''' UPDATE and DELETE always target the row as it was loaded. A value of -1 means the
        ''' element had no stored link.
        ''' </summary>
        Private _id_sirovine_stara As Integer

        ''' <summary>
        ''' id_sirovine of -1 marks an element with no material. Current and old ids start equal and
        ''' the state starts as sse_nedefinisano, so a freshly loaded entry produces no SQL until
        ''' something changes it.
        ''' </summary>
        Public Sub New(ByVal id_grp_prof As Integer, ByVal id_elementa As Integer, ByVal naziv As String, ByVal sifra As String, _
                      ByVal id_sirovine As Integer, ByVal tip As RadnaMestaPridruzivanje.TipElementa, ByVal odnos As Double, _
                      ByVal procenat_otpada As Double)

            _id_elementa = id_elementa
            _id_grp_prof = id_grp_prof
            _naziv = naziv
            _sifra = sifra
            _id_sirovine = id_sirovine
            _id_sirovine_stara = id_sirovine
            _odnos = odnos
            _procenat_otpada = procenat_otpada
            _tip = tip
            _stanje = StanjeSirovinaElemenata.sse_nedefinisano
        End Sub

        ''' <summary>
        ''' SQL for an entry in state sse_promenjena. It can move an existing link to another
        ''' material because it sets ID_SIROVINE to the current id while matching on the old one.
        ''' For a type other than profile or kit strip it returns the empty string.
        ''' </summary>
        Public ReadOnly Property UpdateString() As String
            Get
                Dim strSQL__1 As String

                If _tip = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL Then
                    ' InvariantCulture keeps '.' as the decimal separator in the SQL text, e.g.
                    ' 1,5 entered in a comma culture is written as 1.5. The WHERE matches on the
                    ' element id and the loaded material id, so only that material row is updated.
                    strSQL__1 = String.Format(CultureInfo.InvariantCulture, _
                                 "UPDATE SIROVINE_PROFILA SET ODNOS = {0}, PROCENAT_OTPADA = {1}, " & _
                                 "ID_SIROVINE={2} WHERE ID_GL_PROF = {3} AND ID_SIROVINE = {4}", _
                                 _odnos, _procenat_otpada, _id_sirovine, _id_elementa, _id_sirovine_stara)
                ElseIf _tip = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA Then
                    strSQL__1 = String.Format(CultureInfo.InvariantCulture, _
                                "UPDATE SIROVINE_KITLAJSNI SET ODNOS = {0}, PROCENAT_OTPADA = {1}, " & _
                                "ID_SIROVINE = {2} WHERE ID_KITLAJSNE = {3} AND ID_SIROVINE = {4}", _
                                _odnos, _procenat_otpada, _id_sirovine, _id_elementa, _id_sirovine_stara)
                Else
                    strSQL__1 = String.Empty
                End If
                Return strSQL__1
            End Get
        End Property

        ''' <summary>
        ''' SQL for an entry in state sse_nova. Only the current values are written and the old id
        ''' plays no part, so a second link for the same element gets its own row.
        ''' </summary>
        Public ReadOnly Property InsertString() As String
            Get
                Dim strSQL__1 As String

                If _tip = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL Then
                    strSQL__1 = String.Format(CultureInfo.InvariantCulture, _
                                    "INSERT INTO SIROVINE_PROFILA (ID_GL_PROF, ID_SIROVINE, ODNOS, PROCENAT_OTPADA) " & _
                                    "VALUES ({0}, {1}, {2}, {3})", _
                                    _id_elementa, _id_sirovine, _odnos, _procenat_otpada)
                ElseIf _tip = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA Then
                    strSQL__1 = String.Format(CultureInfo.InvariantCulture, _
                                    "INSERT INTO SIROVINE_KITLAJSNI (ID_KITLAJSNE, ID_SIROVINE, ODNOS, PROCENAT_OTPADA) " & _
                                    "VALUES ({0}, {1}, {2}, {3})", _
                                    _id_elementa, _id_sirovine, _odnos, _procenat_otpada)
                Else
                    strSQL__1 = String.Empty
                End If
                Return strSQL__1
            End Get
        End Property

        ''' <summary>
        ''' SQL for an entry in state sse_obrisana. It matches the stored row by element id and the
        ''' material id the entry was loaded with, not by the current ID_sirovine. The values are
        ''' all integers, so no culture argument is passed.
        ''' </summary>
        Public ReadOnly Property DeleteString() As String
            Get
                Dim strSQL__1 As String

                If _tip = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL Then
                    strSQL__1 = String.Format("DELETE * FROM SIROVINE_PROFILA WHERE ID_GL_PROF = {0} AND ID_SIROVINE = {1}", _
                                  _id_elementa, _id_sirovine_stara)
                ElseIf _tip = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA Then
                    strSQL__1 = String.Format("DELETE * FROM SIROVINE_KITLAJSNI WHERE ID_KITLAJSNE = {0} AND ID_SIROVINE = {1}", _
                                  _id_elementa, _id_sirovine_stara)
                Else
                    strSQL__1 = String.Empty
                End If
                Return strSQL__1
            End Get
        End Property

        Public ReadOnly Property ID_grp_prof() As Integer
            Get
                Return _id_grp_prof
            End Get
        End Property

        Public ReadOnly Property ID_elementa() As Integer
            Get
                Return _id_elementa
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return _naziv
            End Get
        End Property

        Public ReadOnly Property Sifra() As String
            Get
                Return _sifra
            End Get
        End Property

        Public ReadOnly Property Tip() As RadnaMestaPridruzivanje.TipElementa
            Get
                Return _tip
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum as an Integer so the text filter built in PopuniListViewProfila can
        ''' compare it with a number ("TipInt = 1").
        ''' </summary>
        Public ReadOnly Property TipInt() As Integer
            Get
                Return _tip
            End Get
        End Property

        ''' <summary>
        ''' Neither this setter nor ProcenatOtpada changes Stanje. An entry reaches the update path
        ''' only through the ID_sirovine setter or the unassign button, which is why the assign
        ''' button always sets ID_sirovine as well.
        ''' </summary>
        Public Property Odnos() As Double
            Get
                Return _odnos
            End Get
            Set(ByVal value As Double)
                _odnos = value
            End Set
        End Property

        Public Property ProcenatOtpada() As Double
            Get
                Return _procenat_otpada
            End Get
            Set(ByVal value As Double)
                _procenat_otpada = value
            End Set
        End Property

        Public Property Stanje() As StanjeSirovinaElemenata
            Get
                Return _stanje
            End Get
            Set(ByVal value As StanjeSirovinaElemenata)
                _stanje = value
            End Set
        End Property

        ''' <summary>
        ''' The setter moves Stanje according to the id held before the assignment, then stores the
        ''' new id. Example: an entry loaded with material 7 is unassigned (sse_obrisana) and then
        ''' given material 9; old id 7 is not -1, so it becomes sse_promenjena and UpdateString
        ''' moves row 7 to 9. An entry loaded with -1 becomes sse_nova on its first assignment. If
        ''' that entry is unassigned and reassigned, it returns to sse_nova because its old id is
        ''' still -1.
        ''' </summary>
        Public Property ID_sirovine() As Integer
            Get
                Return _id_sirovine
            End Get
            Set(ByVal value As Integer)
                'Promene stanja
                If _id_sirovine = -1 Then
                    _stanje = StanjeSirovinaElemenata.sse_nova
                ElseIf _stanje = StanjeSirovinaElemenata.sse_nova Then

                ElseIf _stanje = StanjeSirovinaElemenata.sse_obrisana Then
                    If _id_sirovine_stara = -1 Then
                        _stanje = StanjeSirovinaElemenata.sse_nova
                    Else
                        _stanje = StanjeSirovinaElemenata.sse_promenjena
                    End If
                ElseIf _stanje = StanjeSirovinaElemenata.sse_promenjena Then
                ElseIf _stanje = StanjeSirovinaElemenata.sse_nedefinisano Then
                    _stanje = StanjeSirovinaElemenata.sse_promenjena
                End If
                _id_sirovine = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Passing False leaves the Load handler without work, so the form's controls are not filled
    ''' from the database.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        MyClass.InitializeComponent()
        _loadForm = loadForm
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Pending action for an entry when OK is pressed: none, INSERT, UPDATE or DELETE, in that
    ''' order.
    ''' </summary>
    Public Enum StanjeSirovinaElemenata
        sse_nedefinisano = 0
        sse_nova = 1
        sse_promenjena = 2
        sse_obrisana = 3
    End Enum

    ''' <summary>
    ''' Material id to name, filled once on load. RetrieveVirtualItem reads names from it by id.
    ''' </summary>
    Private _sirovine As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Selected profile group id. It is -1 until the combo first sets it, and PopuniComboGrpProf
    ''' then picks the first group.
    ''' </summary>
    Private _id_grp_prof As Integer = -1
    ''' <summary>
    ''' Scratch SQL text shared by every loader and by the OK handler.
    ''' </summary>
    Private strSQL As String = String.Empty
    Private comm As New Command
    ''' <summary>
    ''' A single ADO recordset is reused for every query, so each loader closes it before the next
    ''' one opens it.
    ''' </summary>
    Private recordset As New RecordSet
    ''' <summary>
    ''' Holds every entry of both types. Its Filter limits what Count, the indexer and enumeration
    ''' expose, and the virtual ListView depends on exactly that filtered view.
    ''' </summary>
    Private _sirovineElemenata As New LorroDor.Common.BindingListViewCollection.BindingListViewCollection(Of SirovineElementi)
    Private _tipElementa As RadnaMestaPridruzivanje.TipElementa = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL
    ''' <summary>
    ''' Defaults to True, so the parameterless constructor loads normally.
    ''' </summary>
    Private _loadForm As Boolean = True

    ''' <summary>
    ''' Order matters. Material names must be loaded before any row is drawn, and the entries must
    ''' exist before PopuniComboGrpProf fires the group handler that filters them and sizes the
    ''' list.
    ''' </summary>
    Private Sub ProfiliVrsteMaterijala_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not _loadForm Then Exit Sub

        Me.ApplyLocalization(0)

        Me.ListView_elementi.Columns.Add(deklaracije.Prevedi(245), 100, HorizontalAlignment.Left)
        Me.ListView_elementi.Columns.Add(deklaracije.Prevedi(244), 100, HorizontalAlignment.Left)
        Me.ListView_elementi.Columns.Add(deklaracije.Prevedi(1348), 100, HorizontalAlignment.Left)
        Me.ListView_elementi.Columns.Add(deklaracije.Prevedi(1349), 100, HorizontalAlignment.Left)
        Me.ListView_elementi.Columns.Add(deklaracije.Prevedi(617), 100, HorizontalAlignment.Left)

        Call PopuniSirovine()
        Call PopuniBindingListuSvihElemenata()
        Call PopuniComboGrpProf()
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        ' Becomes True as soon as any entry has a state other than sse_nedefinisano. If it stays
        ' False, the dialog closes with OK and runs no SQL.
        Dim nije_bilo_promena As Boolean = False

        Dim filter As String = _sirovineElemenata.Filter
        ' The filter is cleared so the scan and the writes cover entries of every group and both
        ' types, not only the visible ones. It is put back on each path that leaves the form open.
        _sirovineElemenata.Filter = String.Empty

        For Each s As SirovineElementi In _sirovineElemenata
            If s.Stanje <> StanjeSirovinaElemenata.sse_nedefinisano Then
                nije_bilo_promena = True
                Exit For
            End If
        Next s

        If nije_bilo_promena Then
            'Potvrda procene
            Dim res As MsgBoxResult = MsgBox(deklaracije.Prevedi(1350), MsgBoxStyle.YesNo)
            If res = MsgBoxResult.No Then
                _sirovineElemenata.Filter = filter
                Exit Sub
            End If

            ' Old errors are cleared first, because the Errors count checked after each statement
            ' must reflect only this transaction.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' Every entry built in this form is TE_PROFIL or TE_KITLAJSNA, so each chosen
            ' statement is a real SQL command. Entries in state sse_nedefinisano are skipped.
            For Each s As SirovineElementi In _sirovineElemenata
                If s.Stanje = StanjeSirovinaElemenata.sse_promenjena Then
                    strSQL = s.UpdateString
                ElseIf s.Stanje = StanjeSirovinaElemenata.sse_nova Then
                    strSQL = s.InsertString
                ElseIf s.Stanje = StanjeSirovinaElemenata.sse_obrisana Then
                    strSQL = s.DeleteString
                Else
                    Continue For
                End If

                comm.ActiveConnection = MainFrame.DefInstance.conn
                comm.CommandText = strSQL
                comm.Execute()

                ' The whole batch is rolled back at the first error, so either all pending changes
                ' are stored or none are. The form then stays open with the entries' states
                ' unchanged.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Console.Write("Greska u transakciji!!!")
                    _sirovineElemenata.Filter = filter
                    Exit Sub
                End If
            Next s

            If MainFrame.DefInstance.conn.Errors.Count = 0 Then
                MainFrame.DefInstance.conn.CommitTrans()
            End If
        End If

        ' On success the filter is not restored because the form closes. Entry states are also not
        ' reset.
        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub XButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged
        If ComboBox_grp_prof.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' The group id is read from Drugi of the selected pair. Refiltering then shows only that
        ' group's entries of the current type.
        _id_grp_prof = CType(Me.ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi

        Call PopuniListViewProfila()
    End Sub

    Private Sub ListView_elementi_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListView_elementi.RetrieveVirtualItem
        'za citanje iz citave liste
        If (e.ItemIndex < 0) Or (e.ItemIndex >= _sirovineElemenata.Count) Then
            ' The virtual list can ask for an index outside the current filtered Count while it is
            ' being resized. Such requests are ignored and no item is returned.
            Exit Sub
        End If
        ' The list row index is used directly as a position in the filtered collection, because
        ' VirtualListSize was set from that same Count.
        Dim m As SirovineElementi = _sirovineElemenata(e.ItemIndex)

        Dim item(5) As String
        item(0) = m.Sifra
        item(1) = m.Naziv

        ' An entry without a material, or one marked for deletion, shows blank material, ratio and
        ' waste columns even though a deleted entry still holds its old id. The _sirovine lookup
        ' expects every other material id to be among the loaded materials.
        If m.ID_sirovine <> -1 And m.Stanje <> StanjeSirovinaElemenata.sse_obrisana Then
            item(2) = _sirovine(m.ID_sirovine)
            item(3) = m.Odnos
            item(4) = m.ProcenatOtpada
        Else
            item(2) = String.Empty
            item(3) = String.Empty
            item(4) = String.Empty
        End If

        e.Item = New ListViewItem(item)
    End Sub

    Private Sub XButton_pridruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_pridruzi.Click
        Dim ind As Integer
        Dim odnos As Double
        Dim otpad As Double
        'naci selektovane itemse u listviewu. Bind listu mora da iscita jer virtual list
        If Me.ListView_elementi.SelectedIndices.Count = 0 Then
            ' The list is virtual, so the selection is read as indices into the filtered
            ' collection.
            Exit Sub
        ElseIf (String.IsNullOrEmpty(Me.XTextBox_odnos.Text) = True) Or _
                    (String.IsNullOrEmpty(Me.XTextBox_procenat_otpada.Text) = True) Or _
                    (Me.ListBox_sirovine.SelectedIndex < 0) Or _
                    Not Double.TryParse(Me.XTextBox_odnos.Text, NumberStyles.AllowDecimalPoint, Thread.CurrentThread.CurrentCulture, odnos) Or _
                    Not Double.TryParse(Me.XTextBox_procenat_otpada.Text, NumberStyles.AllowDecimalPoint, Thread.CurrentThread.CurrentCulture, otpad) Then

            MessageBox.Show(deklaracije.Prevedi(870))
            Exit Sub
        End If

        For Each ind In Me.ListView_elementi.SelectedIndices
            ' Assigning through the ID_sirovine setter updates Stanje even when the same material
            ' is chosen again. Example: a loaded entry with material 3 set to 3 becomes
            ' sse_promenjena, and its new ratio and waste values are then written by UPDATE.
            _sirovineElemenata.Item(ind).ID_sirovine = CType(Me.ListBox_sirovine.SelectedItem, UredjeniPar).Drugi

            odnos = -1.0
            otpad = -1.0
            ' Text that these parses fail on was refused above, so the -1.0 never survives.
            ' AllowDecimalPoint with the current culture means "1,5" reads as 1.5 under a
            ' comma-decimal culture, while "-2" or "1.000,5" fail and show message 870.
            Double.TryParse(Me.XTextBox_odnos.Text, NumberStyles.AllowDecimalPoint, _
                    Thread.CurrentThread.CurrentCulture, odnos)
            Double.TryParse(Me.XTextBox_procenat_otpada.Text, NumberStyles.AllowDecimalPoint, _
                    Thread.CurrentThread.CurrentCulture, otpad)

            _sirovineElemenata.Item(ind).Odnos = odnos
            _sirovineElemenata.Item(ind).ProcenatOtpada = otpad
        Next ind

        ' Setting the size to 0 and back makes the virtual list ask for its items again, so the
        ' changed values are drawn.
        Me.ListView_elementi.VirtualListSize = 0
        Me.ListView_elementi.VirtualListSize = _sirovineElemenata.Count
    End Sub

    Private Sub XButton_razdruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_razdruzi.Click
        Dim ind As Integer

        'naci selektovane itemse u listviewu. Bind lista mora da iscita jer virtual list
        For Each ind In Me.ListView_elementi.SelectedIndices
            ' Only the state changes. ID_sirovine keeps its value, and the delete uses the entry's
            ' old id. Assigning a material later turns the entry into an insert or an update, as
            ' the ID_sirovine setter decides.
            _sirovineElemenata.Item(ind).Stanje = StanjeSirovinaElemenata.sse_obrisana
        Next ind

        Me.ListView_elementi.VirtualListSize = 0
        Me.ListView_elementi.VirtualListSize = _sirovineElemenata.Count
    End Sub

    Private Sub PopuniComboGrpProf()
        Me.ComboBox_grp_prof.Items.Clear()

        ' Every group is listed, each as a pair of its name and id.
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    Me.ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        recordset.Close()

        If Me.ComboBox_grp_prof.Items.Count = 0 Then
            Exit Sub
        End If
        Dim i As Integer

        ' When a group id is already known, that group is selected again. If it is no longer
        ' present, nothing is selected and the handler call below returns at once. When no id is
        ' known yet, the first group is used.
        If _id_grp_prof <> -1 Then
            For i = 0 To (Me.ComboBox_grp_prof.Items.Count - 1)
                If CType(Me.ComboBox_grp_prof.Items(i), UredjeniPar).Drugi = _id_grp_prof Then
                    Me.ComboBox_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next i
        Else
            Me.ComboBox_grp_prof.SelectedIndex = 0
        End If
        ' Called directly because setting SelectedIndex to the index it already has raises no
        ' event, and the list must still be filtered and sized.
        ComboBox_grp_prof_SelectedIndexChanged(ComboBox_grp_prof, Nothing)
    End Sub

    ''' <summary>
    ''' Builds one entry per element–material row. Because of the LEFT JOIN, an element with several
    ''' materials yields several entries and an element with none yields one entry with id -1. The
    ''' filter is lifted while adding and restored at the end.
    ''' </summary>
    Private Sub PopuniBindingListuSvihElemenata()
        Dim filter As String = _sirovineElemenata.Filter
        _sirovineElemenata.Filter = String.Empty

        ' Profiles are limited to ID_TIP_PROF below 256, or 1024 and above except the two listed
        ' values. UNION also merges identical rows.
        strSQL = "(SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, SIROVINE_PROFILA.ID_SIROVINE, "
        strSQL += "SIROVINE_PROFILA.ODNOS, SIROVINE_PROFILA.PROCENAT_OTPADA FROM GL_PROF LEFT JOIN SIROVINE_PROFILA ON (GL_PROF.ID_GL_PROF = "
        strSQL += "SIROVINE_PROFILA.ID_GL_PROF) WHERE GL_PROF.ID_TIP_PROF < 256 "
        strSQL += ") UNION ("
        strSQL += "SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, SIROVINE_PROFILA.ID_SIROVINE, "
        strSQL += "SIROVINE_PROFILA.ODNOS, SIROVINE_PROFILA.PROCENAT_OTPADA FROM GL_PROF LEFT JOIN SIROVINE_PROFILA ON (GL_PROF.ID_GL_PROF = "
        strSQL += "SIROVINE_PROFILA.ID_GL_PROF) WHERE GL_PROF.ID_TIP_PROF >= 1024  AND GL_PROF.ID_TIP_PROF NOT IN ( 32768, 1073741824 ) )"

        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim id_gl_pr As Integer
        Dim id_grupe_profila As Integer
        Dim ime_gl_prof As String
        Dim sifra_gl_prof As String
        Dim id_sir As Integer
        Dim odnos As Double
        Dim proc_otpada As Double

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    id_grupe_profila = CType(.Fields("ID_GRP_PROF").Value, Integer)
                    id_gl_pr = CType(.Fields("ID_GL_PROF").Value, Integer)
                    ime_gl_prof = .Fields("IME_GL_PROF").Value.ToString
                    sifra_gl_prof = .Fields("SIFRA_GL_PROF").Value.ToString
                    ' Defaults for an element with no linked material: id -1 and zero ratio and
                    ' waste. These are kept when the joined columns are NULL.
                    id_sir = -1
                    odnos = 0
                    proc_otpada = 0
                    If IsDBNull(.Fields("ID_SIROVINE").Value) = False Then
                        id_sir = CType(.Fields("ID_SIROVINE").Value, Integer)
                        odnos = CType(.Fields("ODNOS").Value, Double)
                        proc_otpada = CType(.Fields("PROCENAT_OTPADA").Value, Double)
                    End If
                    _sirovineElemenata.Add( _
                        New SirovineElementi(id_grupe_profila, id_gl_pr, ime_gl_prof, sifra_gl_prof, id_sir, _
                                    RadnaMestaPridruzivanje.TipElementa.TE_PROFIL, odnos, proc_otpada))
                    .MoveNext()
                Loop
            End If
        End With
        recordset.Close()

        ' sada dodajemo kitlajsne
        strSQL = "SELECT KITLAJSNA.ID_KITLAJSNE, KITLAJSNA.ID_GRP_PROF, KITLAJSNA.NAZIV_KITLAJSNE, SIROVINE_KITLAJSNI.ID_SIROVINE, "
        strSQL += "SIROVINE_KITLAJSNI.ODNOS, SIROVINE_KITLAJSNI.PROCENAT_OTPADA FROM KITLAJSNA LEFT JOIN SIROVINE_KITLAJSNI ON (KITLAJSNA.ID_KITLAJSNE = "
        strSQL += "SIROVINE_KITLAJSNI.ID_KITLAJSNE)"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim id_grupe_prof As Integer
        Dim id_kitlajsne As Integer
        Dim sifra_kitlajsne As String = String.Empty
        Dim naziv_kitlajsne As String
        Dim id_sirovine As Integer
        Dim odnos_sir As Double
        Dim proc_otp_sir As Double

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    id_grupe_prof = CType(.Fields("ID_GRP_PROF").Value, Integer)
                    id_kitlajsne = CType(.Fields("ID_KITLAJSNE").Value, Integer)
                    sifra_kitlajsne = String.Empty
                    naziv_kitlajsne = .Fields("NAZIV_KITLAJSNE").Value.ToString()
                    id_sirovine = -1
                    odnos_sir = 0
                    proc_otp_sir = 0
                    If IsDBNull(.Fields("ID_SIROVINE").Value) = False Then
                        id_sirovine = CType(.Fields("ID_SIROVINE").Value, Integer)
                        odnos_sir = CType(.Fields("ODNOS").Value, Double)
                        proc_otp_sir = CType(.Fields("PROCENAT_OTPADA").Value, Double)
                    End If

                    _sirovineElemenata.Add( _
                        New SirovineElementi(id_grupe_prof, id_kitlajsne, sifra_kitlajsne, naziv_kitlajsne, id_sirovine, RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA, odnos_sir, proc_otp_sir) _
                    )

                    .MoveNext()
                End While
            End If
        End With
        recordset.Close()
        ' Restores the filter that was active on entry. On the first load that is the collection's
        ' initial filter, until the combo sets a real one.
        _sirovineElemenata.Filter = filter
    End Sub

    Private Sub PopuniSirovine()
        ' Ordered by id. Dictionary.Add throws if an id repeats.
        strSQL = "SELECT * FROM SIROVINE ORDER BY ID_SIROVINE ASC"

        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do While Not .EOF
                    _sirovine.Add(Integer.Parse(.Fields("ID_SIROVINE").Value), .Fields("NAZIV").Value.ToString)
                    .MoveNext()
                Loop
            End If
        End With
        recordset.Close()

        ' The list box holds the same materials as pairs of name and id, so a selection gives the
        ' id through Drugi.
        For Each sirov_id As Integer In _sirovine.Keys
            Me.ListBox_sirovine.Items.Add(New UredjeniPar(_sirovine(sirov_id), sirov_id))
        Next sirov_id

    End Sub

    Private Sub PopuniListViewProfila()
        Dim filter As String = String.Empty

        ' Property names on SirovineElementi are used in the filter text. Example: group 4 with
        ' kit strips gives "ID_grp_prof = 4 and TipInt = 2 " if TE_KITLAJSNA is 2.
        filter = String.Format("ID_grp_prof = {0} and TipInt = {1} ", _id_grp_prof, CInt(_tipElementa))

        _sirovineElemenata.Filter = filter

        ' Scrolls back to the top before shrinking, since the old scroll position may lie beyond
        ' the new Count.
        If ListView_elementi.VirtualListSize > 0 Then
            ListView_elementi.EnsureVisible(0)
        End If
        ListView_elementi.VirtualListSize = _sirovineElemenata.Count

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both buttons when the choice moves, so only the newly checked one
    ''' refilters.
    ''' </summary>
    Private Sub XRadioButton_tip_profili_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_profili.CheckedChanged
        If XRadioButton_tip_profili.Checked Then
            _tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL
            Call PopuniListViewProfila()
        End If
    End Sub

    Private Sub XRadioButton_tip_kitlajsne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_kitlajsne.CheckedChanged
        If XRadioButton_tip_kitlajsne.Checked Then
            _tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA
            Call PopuniListViewProfila()
        End If
    End Sub


    ''' <summary>
    ''' Fills the editors from the selection. For one row they show its values and material. For
    ''' several rows each editor shows the shared value, or "0" for a field where the rows differ,
    ''' and the material is selected only if all rows share it.
    ''' </summary>
    Private Sub ListView_elementi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_elementi.SelectedIndexChanged
        'Provera diskutabilan!!
        Me.XButton_pridruzi.Enabled = (ListView_elementi.SelectedIndices.Count <> 0)
        Me.XButton_razdruzi.Enabled = (ListView_elementi.SelectedIndices.Count <> 0)
        Me.GroupBox_sirovine.Enabled = (ListView_elementi.SelectedIndices.Count <> 0)

        If ListView_elementi.SelectedIndices.Count = 1 Then
            Dim se As SirovineElementi = _sirovineElemenata(ListView_elementi.SelectedIndices(0))
            Dim i As Integer

            Me.XTextBox_odnos.Text = se.Odnos
            Me.XTextBox_procenat_otpada.Text = se.ProcenatOtpada

            ' With no material (-1), the list box keeps whatever selection it had.
            If se.ID_sirovine <> -1 Then
                For i = 0 To (Me.ListBox_sirovine.Items.Count - 1)
                    If se.ID_sirovine = CType(Me.ListBox_sirovine.Items(i), UredjeniPar).Drugi Then
                        Me.ListBox_sirovine.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If
        ElseIf ListView_elementi.SelectedIndices.Count > 1 Then
            ' Each flag stays True while every selected row matches the first selected row in that
            ' field. Example: ratios 2, 2 and 3 set the ratio flag to False, so the ratio box
            ' shows "0".
            Dim otpad_nista_ne_znaci As Boolean = True
            Dim odnos_nista_ne_znaci As Boolean = True
            Dim sirovina_nista_ne_znaci As Boolean = True
            Dim odnos As Double = _sirovineElemenata(ListView_elementi.SelectedIndices(0)).Odnos
            Dim otpad As Double = _sirovineElemenata(ListView_elementi.SelectedIndices(0)).ProcenatOtpada
            Dim id_sirovina As Integer = _sirovineElemenata(ListView_elementi.SelectedIndices(0)).ID_sirovine
            Dim j As Integer
            Dim se As SirovineElementi
            Dim i As Integer

            For j = 1 To (ListView_elementi.SelectedIndices.Count - 1)
                se = _sirovineElemenata(ListView_elementi.SelectedIndices(j))
                If sirovina_nista_ne_znaci = True And se.ID_sirovine <> id_sirovina Then
                    sirovina_nista_ne_znaci = False
                End If

                If odnos_nista_ne_znaci = True And se.Odnos <> odnos Then
                    odnos_nista_ne_znaci = False
                End If

                If otpad_nista_ne_znaci = True And se.ProcenatOtpada <> otpad Then
                    otpad_nista_ne_znaci = False
                End If
            Next j

            ' The list box is cleared first, so differing materials leave nothing selected. If the
            ' shared id is -1, no item matches and nothing is selected either.
            Me.ListBox_sirovine.SelectedIndices.Clear()
            If sirovina_nista_ne_znaci = True Then
                For i = 0 To (Me.ListBox_sirovine.Items.Count - 1)
                    If CType(Me.ListBox_sirovine.Items(i), UredjeniPar).Drugi = id_sirovina Then
                        Me.ListBox_sirovine.SelectedIndices.Add(i)
                        Exit For
                    End If
                Next i
            End If

            If odnos_nista_ne_znaci = True Then
                Me.XTextBox_odnos.Text = odnos
            Else
                Me.XTextBox_odnos.Text = "0"
            End If

            If otpad_nista_ne_znaci = True Then
                Me.XTextBox_procenat_otpada.Text = otpad
            Else
                Me.XTextBox_procenat_otpada.Text = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles range selections, such as a shift-click, which are reported as one inclusive index
    ''' span. The same shared-value logic then runs over the span, compared with the entry at
    ''' StartIndex.
    ''' </summary>
    Private Sub ListView_elementi_VirtualItemsSelectionRangeChanged(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ListViewVirtualItemsSelectionRangeChangedEventArgs) _
            Handles ListView_elementi.VirtualItemsSelectionRangeChanged
        ' The range is inclusive from StartIndex to EndIndex. Like SelectedIndexChanged, this
        ' also enables GroupBox_sirovine.
        Me.XButton_pridruzi.Enabled = e.IsSelected
        Me.XButton_razdruzi.Enabled = e.IsSelected
        Me.GroupBox_sirovine.Enabled = e.IsSelected

        If e.IsSelected = True Then
            Dim otpad_nista_ne_znaci As Boolean = True
            Dim odnos_nista_ne_znaci As Boolean = True
            Dim sirovina_nista_ne_znaci As Boolean = True
            Dim odnos As Double = _sirovineElemenata(e.StartIndex).Odnos
            Dim otpad As Double = _sirovineElemenata(e.StartIndex).ProcenatOtpada
            Dim id_sirovina As Integer = _sirovineElemenata(e.StartIndex).ID_sirovine
            Dim j As Integer
            Dim se As SirovineElementi
            Dim i As Integer

            For j = (e.StartIndex + 1) To e.EndIndex
                se = _sirovineElemenata(j)
                If sirovina_nista_ne_znaci = True And se.ID_sirovine <> id_sirovina Then
                    sirovina_nista_ne_znaci = False
                End If

                If odnos_nista_ne_znaci = True And se.Odnos <> odnos Then
                    odnos_nista_ne_znaci = False
                End If

                If otpad_nista_ne_znaci = True And se.ProcenatOtpada <> otpad Then
                    otpad_nista_ne_znaci = False
                End If
            Next j

            Me.ListBox_sirovine.SelectedIndices.Clear()
            If sirovina_nista_ne_znaci = True Then
                For i = 0 To (Me.ListBox_sirovine.Items.Count - 1)
                    If CType(Me.ListBox_sirovine.Items(i), UredjeniPar).Drugi = id_sirovina Then
                        Me.ListBox_sirovine.SelectedIndices.Add(i)
                        Exit For
                    End If
                Next i
            End If

            If odnos_nista_ne_znaci = True Then
                Me.XTextBox_odnos.Text = odnos
            Else
                Me.XTextBox_odnos.Text = "0"
            End If

            If otpad_nista_ne_znaci = True Then
                Me.XTextBox_procenat_otpada.Text = otpad
            Else
                Me.XTextBox_procenat_otpada.Text = "0"
            End If
        End If
    End Sub

End Class
