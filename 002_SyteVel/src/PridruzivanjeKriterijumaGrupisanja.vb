''' <summary>
''' Lets the user attach user-defined grouping criteria to primary, secondary and additional
''' profiles and to kitlajsne, then writes those links back to the database. On load it reads the
''' criterion names and builds one in-memory entry per element by merging the rows of four
''' left-joined queries. It then fills the group combo, whose selection filters that collection. The
''' virtual ListView_profili draws its rows on demand from the filtered collection, and the assign
''' and unassign buttons edit the criterion lists of the selected rows and flag them as changed. OK
''' writes every flagged entry in one ADO transaction by deleting and reinserting its links; Cancel
''' closes without writing.
''' </summary>
Public Class PridruzivanjeKriterijumaGrupisanja
    Inherits LocalizedForm

    ''' <summary>
    ''' One element (profile, additional profile or kitlajsna) with the criterion ids currently
    ''' linked to it. Promena marks the entry for rewriting on OK, and Tip selects which link table
    ''' receives it.
    ''' </summary>
    Private Class PridruzivanjaKriterijuma
        Private _id_gl_prof As Integer
        Private _id_grp_prof As Integer
        Private _naziv_profila As String
        Private _sifra_profila As String
        ''' <summary>
        ''' Holds one id per criterion linked to the element; it starts empty when the element has
        ''' no links.
        ''' </summary>
        Private _id_kriterijuma As List(Of Integer)
        Private _tip As RadnaMestaPridruzivanje.TipElementa
        ''' <summary>
        ''' True for secondary profiles and for additional profiles whose NAMENA is non-zero. It is
        ''' the field tested by the "Roletna" part of the view filter.
        ''' </summary>
        Private _roletna As Boolean
        ''' <summary>
        ''' Starts False for loaded entries; only entries with True are deleted and reinserted on
        ''' OK.
        ''' </summary>
        Private _promena As Boolean = False

        Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer, ByVal naziv As String, ByVal sifra As String, ByVal id_kriterijuma As List(Of Integer), ByVal roletna As Boolean, ByVal tip As RadnaMestaPridruzivanje.TipElementa)
            Me._id_gl_prof = id_gl_prof
            Me._id_grp_prof = id_grp_prof
            Me._naziv_profila = naziv
            Me._sifra_profila = sifra
            Me._id_kriterijuma = id_kriterijuma
            Me._roletna = roletna
            Me._tip = tip
        End Sub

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

        ''' <summary>
        ''' Assigning a new list sets Promena, but editing the returned list in place does not, so
        ''' callers that mutate it must set Promena themselves.
        ''' </summary>
        Public Property Id_kriterijuma() As List(Of Integer)
            Get
                Return Me._id_kriterijuma
            End Get
            Set(ByVal value As List(Of Integer))
                Me._promena = True
                Me._id_kriterijuma = value
            End Set
        End Property

        Public ReadOnly Property Roletna() As Boolean
            Get
                Return Me._roletna
            End Get
        End Property

        Public Property Promena() As Boolean
            Get
                Return Me._promena
            End Get
            Set(ByVal value As Boolean)
                Me._promena = value
            End Set
        End Property

        Public ReadOnly Property Tip() As RadnaMestaPridruzivanje.TipElementa
            Get
                Return Me._tip
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Criterion id to criterion name, filled once by PopuniKriterijume. RetrieveVirtualItem looks
    ''' up every linked id here, so every id in an entry's list must be a key.
    ''' </summary>
    Private _nazivi_kriterijuma As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' Group currently chosen in ComboBox_grp_prof and used in the view filter. -1 means no group
    ''' is preselected, so PopuniComboGrpProf falls back to the first group.
    ''' </summary>
    Private _id_grp_prof As Integer = -1

    ''' <summary>
    ''' Shared by all query methods. Each method opens and closes the single recordset before the
    ''' next query, so these methods must not run nested.
    ''' </summary>
    Dim strSQL As String = String.Empty
    Dim comm As New ADODB.Command()
    Dim recordset As New ADODB.RecordSet

    ''' <summary>
    ''' Holds every element of all four kinds. Its Filter decides which entries the list view shows
    ''' and which index maps to which row, so the methods that must see everything clear the filter
    ''' first and restore it afterwards.
    ''' </summary>
    Private _profili As New LorroDor.Common.BindingListViewCollection.BindingListViewCollection(Of PridruzivanjaKriterijuma)

    Private _tipPrikaza As TipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_sve

    Private _tipElementa As RadnaMestaPridruzivanje.TipElementa = SyteVel.RadnaMestaPridruzivanje.TipElementa.TE_PROFIL

    ''' <summary>
    ''' When False, the Load handler returns at once, so no columns, criteria or elements are
    ''' loaded.
    ''' </summary>
    Private loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)
        ' Leaves loadForm as passed; _id_grp_prof keeps its initial -1.
        MyBase.New()
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Explicitly no preselected group, so the combo starts on its first item.
        Me._id_grp_prof = -1
    End Sub

    ''' <summary>
    ''' Which rows of non-kitlajsna elements are shown: tp_sve adds no condition, tp_profili adds
    ''' Roletna = False and tp_roletne adds Roletna = True.
    ''' </summary>
    Private Enum TipPrikaza As Integer
        tp_sve
        tp_profili
        tp_roletne
    End Enum

    Private Sub ProfiliVrsteMaterijala_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.loadForm Then
            Exit Sub
        End If

        ' Everything below builds on the data in order: criterion names must exist before any row
        ' is drawn, and all elements must be loaded before the combo selection filters them.
        Me.ApplyLocalization(0)

        'postavljanje kolona
        Me.ListView_profili.Columns.Add(Prevedi(245), 140, HorizontalAlignment.Left)
        Me.ListView_profili.Columns.Add(Prevedi(244), 100, HorizontalAlignment.Left)
        Me.ListView_profili.Columns.Add(Prevedi(1280), 130, HorizontalAlignment.Left)

        PopuniKriterijume()

        ' Runs before PopuniComboGrpProf because selecting a group immediately filters _profili
        ' and sizes the list view.
        PopuniBindingListuSvihProfila()

        PopuniComboGrpProf()
    End Sub

    Private Sub XButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonOK.Click
        ' The filter is lifted so the change scan and the save loop see entries of every group and
        ' type, not just the visible ones.
        Dim _imaPromena As Boolean = False
        Dim filter As String = Me._profili.Filter
        Me._profili.Filter = String.Empty
        For Each profil As PridruzivanjaKriterijuma In Me._profili
            If profil.Promena Then
                _imaPromena = True
                Exit For
            End If
        Next

        If _imaPromena Then
            ' Declining leaves the form open with the earlier view filter back in place and
            ' nothing written.
            If MsgBox(Prevedi(1269), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Me._profili.Filter = filter
                Exit Sub
            End If
            ' Clearing the error collection before the transaction makes the Errors.Count checks
            ' below reflect only statements run during this save.
            MainFrame.DefInstance.conn.Errors.Clear()
            MainFrame.DefInstance.conn.BeginTrans()
            For Each _profil As PridruzivanjaKriterijuma In Me._profili
                ' Each changed entry's links are replaced whole: delete every existing row for the
                ' element, then insert one row per current criterion. An entry with an empty list
                ' therefore ends with no links.
                If _profil.Promena Then
                    Select Case _profil.Tip
                        Case RadnaMestaPridruzivanje.TipElementa.TE_PROFIL
                            strSQL = "DELETE * FROM UD_GL_PROF WHERE ID_GL_PROF = " & _profil.ID_gl_prof
                            comm.ActiveConnection = MainFrame.DefInstance.conn
                            comm.CommandText = strSQL
                            comm.Execute()
                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                Console.Write("Greska u transkaciji!!!")
                                ' Any error rolls back the whole transaction; this leaves the
                                ' current loop.
                                Exit For
                            End If
                            For Each _id_kriterijuma As Integer In _profil.Id_kriterijuma
                                ' VALUES gives no column names, so this relies on the table's
                                ' column order: criterion id first, element id second.
                                strSQL = String.Format("INSERT INTO UD_GL_PROF VALUES ({0}, {1})", _id_kriterijuma, _profil.ID_gl_prof)
                                comm.ActiveConnection = MainFrame.DefInstance.conn
                                comm.CommandText = strSQL
                                comm.Execute()
                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                    MainFrame.DefInstance.conn.RollbackTrans()
                                    Console.Write("Greska u transkaciji!!!")
                                    Exit For
                                End If
                            Next
                        ' Additional profiles keep their element id in ID_gl_prof as well, so the
                        ' same property feeds UD_DOD_PROF.
                        Case RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL
                            strSQL = "DELETE * FROM UD_DOD_PROF WHERE ID_DOD_PROF = " & _profil.ID_gl_prof
                            comm.ActiveConnection = MainFrame.DefInstance.conn
                            comm.CommandText = strSQL
                            comm.Execute()
                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                Console.Write("Greska u transkaciji!!!")
                                Exit For
                            End If
                            For Each _id_kriterijuma As Integer In _profil.Id_kriterijuma
                                strSQL = String.Format("INSERT INTO UD_DOD_PROF VALUES ({0}, {1})", _id_kriterijuma, _profil.ID_gl_prof)
                                comm.ActiveConnection = MainFrame.DefInstance.conn
                                comm.CommandText = strSQL
                                comm.Execute()
                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                    MainFrame.DefInstance.conn.RollbackTrans()
                                    Console.Write("Greska u transkaciji!!!")
                                    Exit For
                                End If
                            Next
                        ' Kitlajsne also store their own id in ID_gl_prof.
                        Case RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA
                            strSQL = "DELETE * FROM UD_KITLAJSNA WHERE ID_KITLAJSNE = " & _profil.ID_gl_prof
                            comm.ActiveConnection = MainFrame.DefInstance.conn
                            comm.CommandText = strSQL
                            comm.Execute()
                            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                MainFrame.DefInstance.conn.RollbackTrans()
                                Console.Write("Greska u transkaciji!!!")
                                Exit For
                            End If
                            For Each _id_kriterijuma As Integer In _profil.Id_kriterijuma
                                strSQL = String.Format("INSERT INTO UD_KITLAJSNA VALUES ({0}, {1})", _id_kriterijuma, _profil.ID_gl_prof)
                                comm.ActiveConnection = MainFrame.DefInstance.conn
                                comm.CommandText = strSQL
                                comm.Execute()
                                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                                    MainFrame.DefInstance.conn.RollbackTrans()
                                    Console.Write("Greska u transkaciji!!!")
                                    Exit For
                                End If
                            Next
                    End Select
                End If
                ' An Exit For inside an insert loop only leaves that inner loop. This second check
                ' after each entry stops the outer loop too, so no further entries are written
                ' once an error occurred.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Console.Write("Greska u transkaciji!!!")
                    Exit For
                End If
            Next

            ' Commit only when no statement reported an error. Otherwise the first error is shown,
            ' the view filter is restored and the form stays open so the user can retry or cancel.
            If MainFrame.DefInstance.conn.Errors.Count = 0 Then
                MainFrame.DefInstance.conn.CommitTrans()
            Else
                MsgBox(MainFrame.DefInstance.conn.Errors(0))
                Me._profili.Filter = filter
                Exit Sub
            End If
        End If


        ' Reached when the save committed or when no entry was flagged; in the latter case nothing
        ' is written.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub XButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged
        ' Guards against the -1 index the combo has after being cleared or when nothing is
        ' selected.
        If Me.ComboBox_grp_prof.SelectedIndex < 0 Then Exit Sub

        ' UredjeniPar stores the group id in Drugi and the group name as the shown text.
        Me._id_grp_prof = CType(Me.ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
        PopuniListViewProfila()
    End Sub

    Private Sub ListView_profili_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles ListView_profili.RetrieveVirtualItem
        ' Virtual mode asks for rows by position in the filtered collection; positions outside it
        ' are ignored and leave e.Item unset.
        If e.ItemIndex < 0 Or e.ItemIndex >= Me._profili.Count Then
            Exit Sub
        End If

        Dim _profil As PridruzivanjaKriterijuma = Me._profili(e.ItemIndex)
        ' Four slots are allocated, but only the first three columns are filled; the last stays
        ' Nothing.
        Dim strings(3) As String
        strings(0) = _profil.Sifra
        strings(1) = _profil.Naziv

        Dim kriterijumi As String = String.Empty
        ' Builds the third column from criterion names. For ids {2, 5} named "A" and "B" the loop
        ' gives "A, B, " and the trim below gives "A, B".
        For Each _id_kriterijuma As Integer In _profil.Id_kriterijuma
            kriterijumi += String.Format("{0}, ", Me._nazivi_kriterijuma(_id_kriterijuma))
        Next

        ' Trims the trailing ", " only when something was added; an entry with no criteria shows
        ' an empty column.
        If kriterijumi.Length >= 2 Then
            kriterijumi = kriterijumi.Substring(0, kriterijumi.Length - 2)
        End If

        strings(2) = kriterijumi

        e.Item = New ListViewItem(strings)
    End Sub

    Private Sub XRadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton1.CheckedChanged
        If XRadioButton1.Checked Then
            Me._tipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_sve
            PopuniListViewProfila()
        End If
    End Sub

    Private Sub XRadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton2.CheckedChanged
        If XRadioButton2.Checked Then
            Me._tipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_profili
            PopuniListViewProfila()
        End If
    End Sub

    Private Sub XRadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton3.CheckedChanged
        If XRadioButton3.Checked Then
            Me._tipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_roletne
            PopuniListViewProfila()
        End If
    End Sub

    Private Sub XButton_pridruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_pridruzi.Click
        If Me.ListView_profili.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        ' Selected indices are positions in the filtered view, the same indexing
        ' RetrieveVirtualItem uses, so they address the visible entries.
        For Each indexItema As Integer In Me.ListView_profili.SelectedIndices
            ' Promena is set explicitly because the list is cleared and refilled in place, which
            ' bypasses the Id_kriterijuma setter.
            Me._profili(indexItema).Promena = True
            ' Assign replaces rather than adds: each selected element ends with exactly the
            ' criteria selected in ListBox_krit_grp, or none if none are selected.
            Me._profili(indexItema).Id_kriterijuma.Clear()

            For Each _pardrugi As UredjeniPar In Me.ListBox_krit_grp.SelectedItems
                Me._profili(indexItema).Id_kriterijuma.Add(_pardrugi.Drugi)
            Next
        Next

        ' Dropping the virtual size to zero and back makes the list view request its rows again,
        ' so the changed criteria column is redrawn.
        Me.ListView_profili.VirtualListSize = 0
        Me.ListView_profili.VirtualListSize = Me._profili.Count
    End Sub

    Private Sub XButton_razdruzi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XButton_razdruzi.Click
        If Me.ListView_profili.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        For Each indexItema As Integer In Me.ListView_profili.SelectedIndices
            ' Marked as changed even if none of the selected criteria was linked; such an entry is
            ' still deleted and reinserted unchanged on OK.
            Me._profili(indexItema).Promena = True

            For Each _pardrugi As UredjeniPar In Me.ListBox_krit_grp.SelectedItems
                ' Only the selected criteria are removed; the element's other links stay.
                If Me._profili(indexItema).Id_kriterijuma.Contains(_pardrugi.Drugi) Then
                    Me._profili(indexItema).Id_kriterijuma.Remove(_pardrugi.Drugi)
                End If
            Next
        Next

        Me.ListView_profili.VirtualListSize = 0
        Me.ListView_profili.VirtualListSize = Me._profili.Count
    End Sub

    Private Sub XRadioButton_tip_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_profili.CheckedChanged
        If Me.XRadioButton_tip_profili.Checked Then
            Me._tipElementa = SyteVel.RadnaMestaPridruzivanje.TipElementa.TE_PROFIL
            ' Profiles and additional profiles both use the roletna display options, so the
            ' display group stays visible.
            Me.GroupBox_prikaz.Visible = True
            PopuniListViewProfila()
        End If
    End Sub

    Private Sub XRadioButton_tip_dod_profili_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_dod_profili.CheckedChanged
        If Me.XRadioButton_tip_dod_profili.Checked Then
            Me._tipElementa = SyteVel.RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL
            Me.GroupBox_prikaz.Visible = True
            PopuniListViewProfila()
        End If
    End Sub

    Private Sub XRadioButton_tip_kitlajsne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_tip_kitlajsne.CheckedChanged
        If Me.XRadioButton_tip_kitlajsne.Checked Then
            Me._tipElementa = SyteVel.RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA
            ' Kitlajsne are always created with Roletna False, and PopuniListViewProfila skips the
            ' roletna condition for them, so the display options are hidden.
            Me.GroupBox_prikaz.Visible = False
            PopuniListViewProfila()
        End If
    End Sub

#Region "Sortiranje"


#End Region

    Private Sub PopuniComboGrpProf()
        Me.ComboBox_grp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        ' Loads every group into the combo. The id column arrives as an object and is parsed
        ' through its string form.
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me.ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString(), Integer.Parse(CType(.Fields("id_grp_prof").Value, String))))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        recordset.Close()

        If Me.ComboBox_grp_prof.Items.Count = 0 Then
            Exit Sub
        End If

        ' Reselects the group held in _id_grp_prof if it is among the items. If no item matches,
        ' the index stays -1 and the handler call below returns without filtering.
        If Not Me._id_grp_prof = -1 Then
            For i As Integer = 0 To Me.ComboBox_grp_prof.Items.Count - 1
                If CType(Me.ComboBox_grp_prof.Items.Item(i), UredjeniPar).Drugi = Me._id_grp_prof Then
                    Me.ComboBox_grp_prof.SelectedIndex = i
                    Exit For
                End If
            Next
        Else
            ' Selecting an index after Items.Clear changes it from -1 and raises
            ' SelectedIndexChanged, which already filters the view.
            Me.ComboBox_grp_prof.SelectedIndex = 0
        End If

        ' Runs the group handler once more so the view is filtered for the current combo selection
        ' after filling.
        ComboBox_grp_prof_SelectedIndexChanged(Me.ComboBox_grp_prof, Nothing)

    End Sub

    Private Sub PopuniBindingListuSvihProfila()
        ' The duplicate searches below must see entries of every group and type, so the filter is
        ' lifted for the load and restored at the end.
        Dim filter As String = Me._profili.Filter
        Me._profili.Filter = String.Empty

        Dim i As Integer
        Dim j As Integer

        'primarni profili
        strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, UD_GL_PROF.ID_UD_GRUPE "
        ' LEFT JOIN yields one row per linked criterion, or one row with a null ID_UD_GRUPE when
        ' there are none. Ordering by SIFRA keeps rows of one profile adjacent.
        strSQL += "FROM GL_PROF LEFT JOIN UD_GL_PROF ON (GL_PROF.ID_GL_PROF = UD_GL_PROF.ID_GL_PROF) WHERE GL_PROF.ID_TIP_PROF < 256 "
        strSQL += " ORDER BY GL_PROF.SIFRA_GL_PROF, UD_GL_PROF.ID_UD_GRUPE"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim id_grp_prof As Integer
        Dim id_gl_prof As Integer
        Dim naziv_profila As String
        Dim sifra_profila As String
        Dim id_kriterijuma As Integer

        Dim imaProfil As Boolean

        Dim zapis As PridruzivanjaKriterijuma

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = .Fields("ID_GRP_PROF").Value
                    id_gl_prof = .Fields("ID_GL_PROF").Value
                    naziv_profila = .Fields("IME_GL_PROF").Value.ToString()
                    sifra_profila = .Fields("SIFRA_GL_PROF").Value.ToString()

                    ' -1 marks a row from the outer side of the join, meaning the profile has no
                    ' criterion; such a row adds the entry but no id.
                    id_kriterijuma = -1
                    If Not IsDBNull(.Fields("ID_UD_GRUPE").Value) Then
                        id_kriterijuma = CType(.Fields("ID_UD_GRUPE").Value, Integer)
                    End If

                    imaProfil = False
                    ' Looks for an existing TE_PROFIL entry with this id. Exit For leaves i on the
                    ' match; with no match i ends at Count and is unused, because the else branch
                    ' below reads _profili(i) only after a match.
                    For i = 0 To _profili.Count - 1
                        If (_profili(i).ID_gl_prof = id_gl_prof) And (_profili(i).Tip = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL) Then
                            imaProfil = True
                            Exit For
                        End If
                    Next

                    If Not imaProfil Then
                        ' The first row of a profile creates the entry with Roletna False. Later
                        ' rows of the same profile only append their criterion in the else branch.
                        zapis = New PridruzivanjaKriterijuma(id_grp_prof, id_gl_prof, naziv_profila, sifra_profila, New List(Of Integer), False, RadnaMestaPridruzivanje.TipElementa.TE_PROFIL)

                        If Not id_kriterijuma = -1 Then
                            zapis.Id_kriterijuma.Add(id_kriterijuma)
                        End If

                        _profili.Add(zapis)
                    Else
                        If Not id_kriterijuma = -1 Then
                            _profili(i).Id_kriterijuma.Add(id_kriterijuma)
                        End If
                    End If

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recordset.Close()

        ' sekundarni profili
        strSQL = "SELECT GL_PROF.ID_GL_PROF, GL_PROF.ID_GRP_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, UD_GL_PROF.ID_UD_GRUPE "
        ' Same merge as above for the rows selected by these ID_TIP_PROF conditions, stored as
        ' TE_PROFIL with Roletna True. Their ID_TIP_PROF ranges do not overlap the first query's,
        ' so a match here can only be an earlier row of the same profile.
        strSQL += "FROM GL_PROF LEFT JOIN UD_GL_PROF ON (GL_PROF.ID_GL_PROF = UD_GL_PROF.ID_GL_PROF) WHERE GL_PROF.ID_TIP_PROF >= 1024  "
        strSQL += "AND GL_PROF.ID_TIP_PROF NOT IN ( 32768, 1073741824 )"
        strSQL += " ORDER BY GL_PROF.SIFRA_GL_PROF, UD_GL_PROF.ID_UD_GRUPE"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim imaProfilSek As Boolean
        Dim zapisSek As PridruzivanjaKriterijuma

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = .Fields("ID_GRP_PROF").Value
                    id_gl_prof = .Fields("ID_GL_PROF").Value
                    naziv_profila = .Fields("IME_GL_PROF").Value.ToString()
                    sifra_profila = .Fields("SIFRA_GL_PROF").Value.ToString()

                    id_kriterijuma = -1
                    If Not IsDBNull(.Fields("ID_UD_GRUPE").Value) Then
                        id_kriterijuma = CType(.Fields("ID_UD_GRUPE").Value, Integer)
                    End If

                    imaProfilSek = False
                    For j = 0 To _profili.Count - 1
                        ' Matching on TE_PROFIL also finds entries made by the first query, so a
                        ' profile id present in both results would get this row's criterion
                        ' appended rather than a second entry.
                        If (Me._profili(j).ID_gl_prof = id_gl_prof) And (Me._profili(j).Tip = RadnaMestaPridruzivanje.TipElementa.TE_PROFIL) Then
                            imaProfilSek = True
                            Exit For
                        End If
                    Next

                    If Not imaProfilSek Then
                        zapisSek = New PridruzivanjaKriterijuma(id_grp_prof, id_gl_prof, naziv_profila, sifra_profila, New List(Of Integer), True, RadnaMestaPridruzivanje.TipElementa.TE_PROFIL)

                        If Not id_kriterijuma = -1 Then
                            zapisSek.Id_kriterijuma.Add(id_kriterijuma)
                        End If

                        _profili.Add(zapisSek)
                    Else
                        If Not id_kriterijuma = -1 Then
                            _profili(j).Id_kriterijuma.Add(id_kriterijuma)
                        End If
                    End If

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recordset.Close()

        ' dodatni profili
        strSQL = "SELECT DOD_PROF.ID_GRP_PROF, DOD_PROF.ID_DOD_PROF, DOD_PROF.NAZIV_DOD_PROF, DOD_PROF.SIFRA_DOD_PROF, UD_DOD_PROF.ID_UD_GRUPE, DOD_PROF.NAMENA FROM "
        strSQL += "DOD_PROF LEFT JOIN UD_DOD_PROF ON (DOD_PROF.ID_DOD_PROF = UD_DOD_PROF.ID_DOD_PROF) "
        strSQL += " ORDER BY DOD_PROF.SIFRA_DOD_PROF, UD_DOD_PROF.ID_UD_GRUPE"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim tip_sekundarni As Boolean
        Dim imaProfilDod As Boolean
        Dim zapisDod As PridruzivanjaKriterijuma

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = .Fields("ID_GRP_PROF").Value
                    id_gl_prof = .Fields("ID_DOD_PROF").Value
                    naziv_profila = .Fields("NAZIV_DOD_PROF").Value.ToString()
                    sifra_profila = .Fields("SIFRA_DOD_PROF").Value.ToString()

                    id_kriterijuma = -1
                    If Not IsDBNull(.Fields("ID_UD_GRUPE").Value) Then
                        id_kriterijuma = CType(.Fields("ID_UD_GRUPE").Value, Integer)
                    End If

                    ' NAMENA 0 gives Roletna False, and any other value gives True, which decides
                    ' whether the element appears under tp_profili or tp_roletne.
                    tip_sekundarni = IIf(CType(.Fields("NAMENA").Value, Integer) = 0, False, True)

                    imaProfilDod = False
                    For j = 0 To _profili.Count - 1
                        ' Duplicates are searched only among TE_DOD_PROF entries, so an additional
                        ' profile may share a numeric id with a profile without merging.
                        If (Me._profili(j).ID_gl_prof = id_gl_prof) And (Me._profili(j).Tip = RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL) Then
                            imaProfilDod = True
                            Exit For
                        End If
                    Next

                    If Not imaProfilDod Then
                        zapisDod = New PridruzivanjaKriterijuma(id_grp_prof, id_gl_prof, naziv_profila, sifra_profila, New List(Of Integer), tip_sekundarni, RadnaMestaPridruzivanje.TipElementa.TE_DOD_PROFIL)

                        If Not id_kriterijuma = -1 Then
                            zapisDod.Id_kriterijuma.Add(id_kriterijuma)
                        End If

                        _profili.Add(zapisDod)
                    Else
                        If Not id_kriterijuma = -1 Then
                            _profili(j).Id_kriterijuma.Add(id_kriterijuma)
                        End If
                    End If

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recordset.Close()

        'kitlajsne
        strSQL = "SELECT KITLAJSNA.ID_GRP_PROF, KITLAJSNA.ID_KITLAJSNE, KITLAJSNA.NAZIV_KITLAJSNE, UD_KITLAJSNA.ID_UD_GRUPE FROM KITLAJSNA "
        strSQL += "LEFT JOIN UD_KITLAJSNA ON (KITLAJSNA.ID_KITLAJSNE = UD_KITLAJSNA.ID_KITLAJSNE) "
        strSQL += " ORDER BY KITLAJSNA.NAZIV_KITLAJSNE, UD_KITLAJSNA.ID_UD_GRUPE"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim imaKlt As Boolean
        Dim zapisKlt As PridruzivanjaKriterijuma

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_grp_prof = .Fields("ID_GRP_PROF").Value
                    id_gl_prof = .Fields("ID_KITLAJSNE").Value
                    sifra_profila = String.Empty
                    naziv_profila = .Fields("NAZIV_KITLAJSNE").Value.ToString()

                    id_kriterijuma = -1
                    If Not IsDBNull(.Fields("ID_UD_GRUPE").Value) Then
                        id_kriterijuma = CType(.Fields("ID_UD_GRUPE").Value, Integer)
                    End If

                    imaKlt = False
                    For j = 0 To _profili.Count - 1
                        If (Me._profili(j).ID_gl_prof = id_gl_prof) And (Me._profili(j).Tip = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA) Then
                            imaKlt = True
                            Exit For
                        End If
                    Next

                    If Not imaKlt Then
                        ' The name is passed in the sifra position and the empty string in the
                        ' naziv position, so the kitlajsna name appears in the first list column
                        ' and the second stays empty.
                        zapisKlt = New PridruzivanjaKriterijuma(id_grp_prof, id_gl_prof, sifra_profila, naziv_profila, New List(Of Integer), False, RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA)

                        If Not id_kriterijuma = -1 Then
                            zapisKlt.Id_kriterijuma.Add(id_kriterijuma)
                        End If

                        _profili.Add(zapisKlt)
                    Else
                        If Not id_kriterijuma = -1 Then
                            _profili(j).Id_kriterijuma.Add(id_kriterijuma)
                        End If
                    End If

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recordset.Close()

        ' Restores whatever filter was active before loading; on the first load this is the
        ' initial empty filter.
        Me._profili.Filter = filter
    End Sub

    Private Sub PopuniKriterijume()
        ' Loads every criterion except id 0, ordered by id. Dictionary.Add throws on a repeated
        ' id, so each ID_UD_GRUPE must be unique here.
        strSQL = "SELECT * FROM USER_DEFINED_GRUPE WHERE ID_UD_GRUPE <> 0 ORDER BY ID_UD_GRUPE ASC"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    Me._nazivi_kriterijuma.Add(Integer.Parse(CType(.Fields("ID_UD_GRUPE").Value, String)), .Fields("NAZIV").Value.ToString())

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recordset.Close()

        ' The list box offers criteria as UredjeniPar items, name shown and id in Drugi, which the
        ' assign and unassign buttons read back.
        For Each id_kriterijuma As Integer In Me._nazivi_kriterijuma.Keys
            Me.ListBox_krit_grp.AddItem(New UredjeniPar(Me._nazivi_kriterijuma(id_kriterijuma), id_kriterijuma))
        Next
    End Sub

    Private Sub PopuniListViewProfila()
        Dim filter As String = String.Empty
        ' For group 7, kind TE_PROFIL and tp_roletne this builds "ID_grp_prof = 7 and Tip =
        ' TE_PROFIL and Roletna = True"; the enum and Boolean are formatted as their names.
        filter = String.Format("ID_grp_prof = {0} and Tip = {1}", Me._id_grp_prof, Me._tipElementa)

        ' The Roletna condition is added only for profiles and additional profiles, and only when
        ' the display mode is not tp_sve.
        If Not Me._tipElementa = RadnaMestaPridruzivanje.TipElementa.TE_KITLAJSNA Then
            If Not Me._tipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_sve Then
                filter += String.Format(" and Roletna = {0}", Me._tipPrikaza = SyteVel.PridruzivanjeKriterijumaGrupisanja.TipPrikaza.tp_roletne)
            End If
        End If

        Me._profili.Filter = filter

        ' Scrolls to the top before resizing so the view starts on the first row of the new
        ' filter; an empty view is skipped.
        If Me.ListView_profili.VirtualListSize > 0 Then
            Me.ListView_profili.EnsureVisible(0)
        End If
        ' Sizing the virtual list to the filtered count drives which positions RetrieveVirtualItem
        ' will be asked for.
        Me.ListView_profili.VirtualListSize = Me._profili.Count
    End Sub

End Class
