''' <summary>
''' A dialog for assigning a material type to profiles, additional profiles and KITLAJSNA rows, one
''' profile group at a time. On load it reads the material types into a dictionary and a list box.
''' It then reads every element into one filterable collection and fills the group combo, whose
''' selection builds the filter that the virtual ListView draws from. Assigning a type only flags
''' rows in memory. OK writes every flagged row to its own table in one transaction on the shared
''' MainFrame connection.
''' </summary>
Public Class ProfiliVrsteMaterijala

    ''' <summary>
    ''' One loaded row of any of the three element kinds. ID_gl_prof holds that row's key in its own
    ''' table (GL_PROF, DOD_PROF or KITLAJSNA), and Tip tells which table it is.
    ''' </summary>
    Private Class PridruzivanjaVrsteMaterijala

        Private _id_gl_prof As Integer
        Private _id_grp_prof As Integer
        Private _naziv_profila As String
        Private _sifra_profila As String
        Private _id_vrste_materijala As Integer
        Private _tip As RadnaMestaPridruzivanje.TipElementa
        Private _roletna As Boolean
        ''' <summary>
        ''' Starts False and turns True on any write to Id_vrsta_materijala; the save loop writes
        ''' back only rows where it is True.
        ''' </summary>
        Private _promena As Boolean = False

        Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer,
                       ByVal naziv As String, ByVal sifra As String,
                       ByVal id_vrste_materijala As Integer,
                       ByVal roletna As Boolean,
                       ByVal tip As RadnaMestaPridruzivanje.TipElementa)

            Me._id_gl_prof = id_gl_prof
            Me._id_grp_prof = id_grp_prof
            Me._naziv_profila = naziv
            Me._sifra_profila = sifra
            Me._id_vrste_materijala = id_vrste_materijala
            Me._roletna = roletna
            Me._tip = tip

        End Sub

        ''' <summary>
        ''' Always formats the GL_PROF statement, whatever Tip is; the save loop in XButtonOK_Click
        ''' builds its own statement per Tip.
        ''' </summary>
        Public ReadOnly Property UpdateString() As String
            Get
                Return String.Format("UPDATE GL_PROF SET ID_VRSTA_MATERIJALA = {0} WHERE ID_GL_PROF = {1}",
                                     Me._id_vrste_materijala, Me._id_gl_prof)
            End Get
        End Property

        Public ReadOnly Property ID_grp_prof() As Integer
            Get
                Return Me._id_grp_prof
            End Get
        End Property

        Public ReadOnly Property ID_gl_prof() As Integer
            Get
                Return Me._id_gl_prof
            End Get
        End Property

        Public ReadOnly Property Naziv() As String
            Get
                Return Me._naziv_profila
            End Get
        End Property

        Public ReadOnly Property Sifra() As String
            Get
                Return Me._sifra_profila
            End Get
        End Property

        Public Property Id_vrsta_materijala() As Integer
            Get
                Return Me._id_vrste_materijala
            End Get
            Set(ByVal Value As Integer)
                ' The flag is set even when the new value equals the old one, so re-assigning the
                ' same type still makes the row count as changed and be updated.
                Me._promena = True
                Me._id_vrste_materijala = Value
            End Set
        End Property

        Public ReadOnly Property Roletna() As Boolean
            Get
                Return Me._roletna
            End Get
        End Property

        ''' <summary>
        ''' Read by XButtonOK_Click to decide whether to ask for confirmation and which rows to
        ''' update.
        ''' </summary>
        Public ReadOnly Property Promena() As Boolean
            Get
                Return Me._promena
            End Get
        End Property

        Public ReadOnly Property Tip() As RadnaMestaPridruzivanje.TipElementa
            Get
                Return Me._tip
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Narrows the list by the Roletna flag: all rows, only rows with Roletna False, or only rows
    ''' with Roletna True.
    ''' </summary>
    Private Enum TipPrikaza
        tp_sve
        tp_profili
        tp_roletne
    End Enum

    ''' <summary>
    ''' Material type id to display name. RetrieveVirtualItem looks up every shown row's id here, so
    ''' each row's id must be a key or that lookup throws.
    ''' </summary>
    Private _vrste_materijala As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' -1 means no group was given, and PopuniComboGrpProf then selects the first group; otherwise
    ''' it is the group to preselect and, later, the one in the filter.
    ''' </summary>
    Private _id_grp_prof As Integer = -1

    Private strSQL As String = String.Empty

    ''' <summary>
    ''' The command and recordset are shared by every query and update; each reader closes the
    ''' recordset before the next one opens it.
    ''' </summary>
    Private comm As New ADODB.Command
    Private recordset As New ADODB.RecordSet

    ''' <summary>
    ''' Holds all loaded rows of every kind and group. Its Filter decides which rows Count and the
    ''' indexer expose, so ListView indices are positions in the filtered view.
    ''' </summary>
    Private _profili As New LorroDor.Common.BindingListViewCollection.BindingListViewCollection(Of PridruzivanjaVrsteMaterijala)

    ''' <summary>
    ''' The display mode and the element kind together with _id_grp_prof make up the filter built in
    ''' PopuniListViewProfila.
    ''' </summary>
    Private _tipPrikaza As TipPrikaza = TipPrikaza.tp_sve
    Private _tipElementa As RadnaMestaPridruzivanje.TipElementa = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL

    ''' <summary>
    ''' When False, the Load handler returns at once and nothing is read or filled.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Builds the form with no preset group; passing False leaves it unfilled.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        Me.InitializeComponent()

        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Preselects the group with this id when the combo is filled; loadForm stays True.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer)
        Me.InitializeComponent()

        Me._id_grp_prof = id_grp_prof

    End Sub

    Private Sub ProfiliVrsteMaterijala_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Me.loadForm Then Return

        Me.ApplyLocalization(0)

        Me.ListView_profili.Columns.Add(deklaracije.Prevedi(245), 100, HorizontalAlignment.Left)
        Me.ListView_profili.Columns.Add(deklaracije.Prevedi(244), 100, HorizontalAlignment.Left)
        Me.ListView_profili.Columns.Add(deklaracije.Prevedi(1267), 100, HorizontalAlignment.Left)

        ' The material names must be loaded first, because the list's redraw reads them for every
        ' visible row.
        Me.PopuniVrsteMaterijala()
        ' The rows must exist before the combo is filled, since selecting a group sets the filter
        ' and the list size from this collection.
        Me.PopuniBindingListuSvihProfila()
        Me.PopuniComboGrpProf()

        ' Mono sizes a column to its content by enumerating Items, which a virtual list refuses when
        ' it is empty; so an empty list keeps the widths given above.
        If Me.ListView_profili.VirtualListSize > 0 Then Me.ListView_profili.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

    'Update-e vrste materijala u bazi.
    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click

        ' Becomes True at the first flagged row; the loop stops there because one is enough to ask
        ' for confirmation.
        Dim changes As Boolean = False
        ' The filter is cleared so the loop sees every loaded row, not only the visible series and
        ' type. Rows changed under an earlier filter would otherwise never be saved. The filter is
        ' put back whenever the dialog stays open.
        Dim filter As String = Me._profili.Filter
        Me._profili.Filter = String.Empty

        For Each p As PridruzivanjaVrsteMaterijala In Me._profili
            If p.Promena = True Then
                changes = True
                Exit For
            End If
        Next

        ' With nothing flagged, no SQL runs and the dialog still closes with OK.
        If changes Then

            If MsgBox(deklaracije.Prevedi(1269), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Me._profili.Filter = filter
                Return
            End If

            ' Clearing the error collection first means any error counted below comes from these
            ' updates.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()

            ' Each flagged row is updated on its own inside the transaction, and the error count
            ' is checked after every row.
            For Each p As PridruzivanjaVrsteMaterijala In Me._profili
                If p.Promena = True Then
                    ' ID_gl_prof is matched against the key column of the row's own table, for
                    ' example ID_DOD_PROF for a TE_DOD_PROFIL row.
                    Select Case p.Tip
                        Case RadnaMestaPridruzivanje.TipElementa.TE_PROFIL
                            Me.strSQL = String.Format("UPDATE GL_PROF SET ID_VRSTA_MATERIJALA = {0} WHERE ID_GL_PROF = {1}",
                                                 p.Id_vrsta_materijala, p.ID_gl_prof)
                        Case RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL
                            Me.strSQL = String.Format("UPDATE DOD_PROF SET ID_VRSTA_MATERIJALA = {0} WHERE ID_DOD_PROF = {1}",
                                                 p.Id_vrsta_materijala, p.ID_gl_prof)
                        Case RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA
                            Me.strSQL = String.Format("UPDATE KITLAJSNA SET ID_VRSTA_MATERIJALA = {0} WHERE ID_KITLAJSNE = {1}",
                                                 p.Id_vrsta_materijala, p.ID_gl_prof)
                    End Select
                    Me.comm.ActiveConnection = MainFrame.DefInstance.conn
                    Me.comm.CommandText = Me.strSQL
                    Me.comm.Execute()
                End If

                ' On the first error the whole transaction is rolled back, so no earlier update in
                ' this save stays.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Console.Write("Greska u transkaciji!!!")
                    Exit For
                End If

            Next

            ' When the loop ended on errors, the commit is skipped, the filter is restored and the
            ' dialog stays open with the rows still flagged.
            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                Me._profili.Filter = filter
                Return
            End If
            MainFrame.DefInstance.conn.CommitTrans()

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub XButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged

        ' Clearing the items sets the index to -1 and raises this event, and the guard ignores
        ' that case.
        If Me.ComboBox_grp_prof.SelectedIndex < 0 Then Return

        ' Drugi of the combo's pair is the group id; the filter is rebuilt with it.
        Me._id_grp_prof = DirectCast(Me.ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi

        Me.PopuniListViewProfila()

    End Sub

    'Popunjava listview
    Private Sub ListView_profili_RetrieveVirtualItem(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) _
            Handles ListView_profili.RetrieveVirtualItem

        ' The guard returns without setting e.Item for an index outside the filtered collection.
        If e.ItemIndex < 0 Or e.ItemIndex >= Me._profili.Count Then Return

        Dim pvm As PridruzivanjaVrsteMaterijala = Me._profili(e.ItemIndex)
        Dim s(3) As String

        s(0) = pvm.Sifra
        s(1) = pvm.Naziv
        ' The third column shows the type's name, not its id; an id with no dictionary entry
        ' throws KeyNotFoundException here.
        s(2) = Me._vrste_materijala(pvm.Id_vrsta_materijala)

        e.Item = New ListViewItem(s)

    End Sub

    Private Sub XRadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton1.CheckedChanged

        If Me.XRadioButton1.Checked Then

            Me._tipPrikaza = TipPrikaza.tp_sve
            Me.PopuniListViewProfila()

        End If

    End Sub

    Private Sub XRadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton2.CheckedChanged

        If Me.XRadioButton2.Checked Then

            Me._tipPrikaza = TipPrikaza.tp_profili
            Me.PopuniListViewProfila()

        End If

    End Sub

    Private Sub XRadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton3.CheckedChanged

        If Me.XRadioButton3.Checked Then

            Me._tipPrikaza = TipPrikaza.tp_roletne
            Me.PopuniListViewProfila()

        End If

    End Sub

    Private Sub XButton_pridruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_pridruzi.Click

        If Me.ListView_profili.SelectedIndices.Count = 0 Then Return
        If Me.ListBox_vrste_mat.SelectedIndex < 0 Then Return

        ' Selected indices are positions in the filtered view, so they pick the same rows the user
        ' sees.
        For Each i As Integer In Me.ListView_profili.SelectedIndices
            ' Every selected row gets the list box's chosen id and is flagged for saving; nothing
            ' is written to the database until OK.
            Me._profili(i).Id_vrsta_materijala = DirectCast(Me.ListBox_vrste_mat.SelectedItem, UredjeniPar).Drugi
        Next

        ' Setting the size to 0 and back makes the virtual list drop its rows and ask
        ' RetrieveVirtualItem again, so the new type names appear.
        Me.ListView_profili.VirtualListSize = 0
        Me.ListView_profili.VirtualListSize = Me._profili.Count

    End Sub

    'Punjenje popup liste za grupe profila
    Private Sub PopuniComboGrpProf()

        Me.ComboBox_grp_prof.Items.Clear()

        Me.strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"

        ' Each group becomes a pair of its name and its id.
        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        Dim i As Integer

        With Me.recordset
            ' An empty result is skipped before MoveFirst; with no rows, the method returns after
            ' closing and leaves the combo unselected.
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    Me.ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString,
                                                    Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
                    .MoveNext()
                Loop Until .EOF

            End If
        End With

        Me.recordset.Close()

        If Me.ComboBox_grp_prof.Items.Count = 0 Then Return

        ' A preset id that no item matches leaves SelectedIndex at -1, so the handler call below
        ' returns at its guard and the list stays unfiltered and unsized.
        If Me._id_grp_prof <> -1 Then

            For i = 0 To Me.ComboBox_grp_prof.Items.Count - 1
                If DirectCast(Me.ComboBox_grp_prof.Items(i), UredjeniPar).Drugi = Me._id_grp_prof Then
                    Me.ComboBox_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next

        Else
            Me.ComboBox_grp_prof.SelectedIndex = 0

        End If
        ' Called directly as well, so the filter and list size are set once the combo is filled,
        ' even if setting the index raised the event already.
        Me.ComboBox_grp_prof_SelectedIndexChanged(Me.ComboBox_grp_prof, Nothing)
    End Sub

    'Ovo je dugacka funkcija, koja ucitava podatke o svim profilima.
    Private Sub PopuniBindingListuSvihProfila()

        ' Rows are added with the filter cleared, and the earlier filter is put back at the end.
        ' Rows are appended; the collection is not emptied first.
        Dim filter As String = Me._profili.Filter
        Me._profili.Filter = String.Empty

        Dim id_grp_prof, id_gl_prof, id_vrsta_materijala As Integer
        Dim naziv_profila, sifra_profila As String

        ' Main profiles with ID_TIP_PROF below 256 are loaded with Roletna False.
        Me.strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, GL_PROF.ID_VRSTA_MATERIJALA "
        Me.strSQL += String.Format("FROM GL_PROF WHERE GL_PROF.ID_TIP_PROF < 256")

        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = CInt(.Fields("ID_GRP_PROF").Value)
                    id_gl_prof = CInt(.Fields("ID_GL_PROF").Value)
                    naziv_profila = .Fields("IME_GL_PROF").Value.ToString
                    sifra_profila = .Fields("SIFRA_GL_PROF").Value.ToString
                    ' CInt throws on a null column value, so every row read here needs
                    ' ID_GRP_PROF, the key and ID_VRSTA_MATERIJALA filled.
                    id_vrsta_materijala = CInt(.Fields("ID_VRSTA_MATERIJALA").Value)

                    Me._profili.Add(New PridruzivanjaVrsteMaterijala(id_grp_prof, id_gl_prof,
                                                                     naziv_profila, sifra_profila,
                                                                     id_vrsta_materijala, False,
                                                                     RadnaMestaPridruzivanje.TipElementa.TE_PROFIL))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        ' Main profiles with ID_TIP_PROF of 1024 or more, except the two listed values, are loaded
        ' with Roletna True; values from 256 to 1023 are not loaded at all.
        Me.strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, GL_PROF.ID_VRSTA_MATERIJALA "
        Me.strSQL += String.Format("FROM GL_PROF WHERE GL_PROF.ID_TIP_PROF >= 1024 " _
                                   & " AND GL_PROF.ID_TIP_PROF NOT IN ( 32768, 1073741824 )")
        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = CInt(.Fields("ID_GRP_PROF").Value)
                    id_gl_prof = CInt(.Fields("ID_GL_PROF").Value)
                    naziv_profila = .Fields("IME_GL_PROF").Value.ToString
                    sifra_profila = .Fields("SIFRA_GL_PROF").Value.ToString
                    id_vrsta_materijala = CInt(.Fields("ID_VRSTA_MATERIJALA").Value)

                    Me._profili.Add(New PridruzivanjaVrsteMaterijala(id_grp_prof, id_gl_prof,
                                                                     naziv_profila, sifra_profila,
                                                                     id_vrsta_materijala, True,
                                                                     RadnaMestaPridruzivanje.TipElementa.TE_PROFIL))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        ' Additional profiles with NAMENA 0 get Roletna False; the next query loads NAMENA 1 with
        ' Roletna True. Other NAMENA values are not loaded.
        Me.strSQL = "SELECT ID_GRP_PROF, ID_DOD_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, ID_VRSTA_MATERIJALA FROM DOD_PROF WHERE NAMENA = 0 ORDER BY SIFRA_DOD_PROF"
        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = CInt(.Fields("ID_GRP_PROF").Value)
                    id_gl_prof = CInt(.Fields("ID_DOD_PROF").Value)
                    naziv_profila = .Fields("NAZIV_DOD_PROF").Value.ToString
                    sifra_profila = .Fields("SIFRA_DOD_PROF").Value.ToString
                    id_vrsta_materijala = CInt(.Fields("ID_VRSTA_MATERIJALA").Value)

                    Me._profili.Add(New PridruzivanjaVrsteMaterijala(id_grp_prof, id_gl_prof,
                                                                     naziv_profila, sifra_profila,
                                                                     id_vrsta_materijala, False,
                                                                     RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        Me.strSQL = "SELECT ID_GRP_PROF, ID_DOD_PROF, NAZIV_DOD_PROF, SIFRA_DOD_PROF, ID_VRSTA_MATERIJALA FROM DOD_PROF WHERE NAMENA = 1 ORDER BY SIFRA_DOD_PROF"
        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = CInt(.Fields("ID_GRP_PROF").Value)
                    id_gl_prof = CInt(.Fields("ID_DOD_PROF").Value)
                    naziv_profila = .Fields("NAZIV_DOD_PROF").Value.ToString
                    sifra_profila = .Fields("SIFRA_DOD_PROF").Value.ToString
                    id_vrsta_materijala = CInt(.Fields("ID_VRSTA_MATERIJALA").Value)

                    Me._profili.Add(New PridruzivanjaVrsteMaterijala(id_grp_prof, id_gl_prof,
                                                                     naziv_profila, sifra_profila,
                                                                     id_vrsta_materijala, True,
                                                                     RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        ' KITLAJSNA rows are all loaded with Roletna False, so the Roletna filter is never applied
        ' to them.
        Me.strSQL = "SELECT *" _
                    & " FROM KITLAJSNA ORDER BY NAZIV_KITLAJSNE"
        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = CInt(.Fields("ID_GRP_PROF").Value)
                    id_gl_prof = CInt(.Fields("ID_KITLAJSNE").Value)
                    ' The name goes into Sifra and Naziv is left empty, so the first column shows
                    ' the name and the second stays blank.
                    naziv_profila = String.Empty
                    sifra_profila = .Fields("NAZIV_KITLAJSNE").Value.ToString
                    id_vrsta_materijala = CInt(.Fields("ID_VRSTA_MATERIJALA").Value)

                    Me._profili.Add(New PridruzivanjaVrsteMaterijala(id_grp_prof, id_gl_prof,
                                                                     naziv_profila, sifra_profila,
                                                                     id_vrsta_materijala, False,
                                                                     RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        ' Filters are put back after all five queries.
        Me._profili.Filter = filter

    End Sub

    'Popunjavanje liste vrste materijala
    Private Sub PopuniVrsteMaterijala()

        Me.strSQL = "SELECT * FROM VRSTA_MATERIJALA ORDER BY ID_VRSTA_MATERIJALA ASC"

        Me.recordset.Open(Me.strSQL, MainFrame.DefInstance.conn)

        With Me.recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Add throws if the table returns the same id twice.
                    Me._vrste_materijala.Add(Integer.Parse(CStr(.Fields("ID_VRSTA_MATERIJALA").Value)),
                                             .Fields("NAZIV").Value.ToString)
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        Me.recordset.Close()

        ' Ids 0 to 4 get localized names after the table is read, overwriting a table name with
        ' the same id or adding the key if it is missing.
        Me._vrste_materijala(0) = deklaracije.Prevedi(1270)
        Me._vrste_materijala(1) = deklaracije.Prevedi(1271)
        Me._vrste_materijala(2) = deklaracije.Prevedi(1272)
        Me._vrste_materijala(3) = deklaracije.Prevedi(1273)
        Me._vrste_materijala(4) = deklaracije.Prevedi(1274)

        ' The list box gets one pair per dictionary key, name first and id as Drugi, which
        ' XButton_pridruzi_Click assigns.
        For Each id_vrste_mat As Integer In Me._vrste_materijala.Keys
            Me.ListBox_vrste_mat.Items.Add(New UredjeniPar(Me._vrste_materijala(id_vrste_mat), id_vrste_mat))
        Next

    End Sub

    Private Sub PopuniListViewProfila()

        Dim filter As String = String.Empty

        ' Example: group 5, additional profiles, roletna mode gives "ID_grp_prof = 5 and Tip =
        ' TE_DOD_PROFIL and Roletna = True", since String.Format writes the enum by name and the
        ' Boolean as True or False.
        filter = String.Format("ID_grp_prof = {0} and Tip = {1}", Me._id_grp_prof, Me._tipElementa)

        ' The Roletna part is added only outside "all" mode and never for KITLAJSNA, which ignores
        ' the display mode.
        If Me._tipElementa <> RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA AndAlso
            Me._tipPrikaza <> TipPrikaza.tp_sve Then filter &= String.Format(" and Roletna = {0}",
                                                                      (Me._tipPrikaza = TipPrikaza.tp_roletne))

        Me._profili.Filter = filter

        ' Scrolls back to the first row while the old size is still above zero, before the size
        ' changes to the filtered count.
        If Me.ListView_profili.VirtualListSize > 0 Then Me.ListView_profili.EnsureVisible(0)
        ' The virtual list shows exactly the filtered count; RetrieveVirtualItem then reads rows
        ' by these positions.
        Me.ListView_profili.VirtualListSize = Me._profili.Count

    End Sub

    Private Sub XRadioButton_tip_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_profili.CheckedChanged

        If Me.XRadioButton_tip_profili.Checked Then

            Me._tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL

            ' The display-mode group is shown for both profile kinds and hidden for KITLAJSNA,
            ' whose rows the Roletna filter never uses.
            Me.GroupBox_prikaz.Visible = True
            Me.PopuniListViewProfila()

        End If

    End Sub

    Private Sub XRadioButton_tip_dod_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_dod_profili.CheckedChanged

        If Me.XRadioButton_tip_dod_profili.Checked Then

            Me._tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL

            Me.GroupBox_prikaz.Visible = True
            Me.PopuniListViewProfila()

        End If

    End Sub

    Private Sub XRadioButton_tip_kitlajsne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_kitlajsne.CheckedChanged

        If Me.XRadioButton_tip_kitlajsne.Checked Then

            Me._tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA

            ' Hidden because the filter skips the display mode for KITLAJSNA; the stored mode
            ' still applies after switching back to profiles.
            Me.GroupBox_prikaz.Visible = False
            Me.PopuniListViewProfila()

        End If

    End Sub

End Class
