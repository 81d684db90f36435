' Lets the user pick a profile group and one of its rasters. It then shows which finishing entries
' from DORADE_ROLETNE are linked to that raster in DOSTUPNE_DORADE_ZA_RASTER and which of the
' group's entries are still available. Choosing a group reloads the raster combo, and choosing a
' raster reloads both lists. A selection in either list fills the shared id collection, which the
' insert and remove buttons write inside one transaction. Every query reuses one form-level
' recordset and command, so the fill methods must run one after another, linked entries before
' available ones.
Option Strict Off
Option Explicit On
Imports ADODB
Friend Class DoradeRaster
	Inherits LocalizedForm
	
	Private Shared m_vb6FormDefInstance As DoradeRaster
	''' <summary>
	''' Set True only while DefInstance constructs a replacement form.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean
	
	''' <summary>
	''' Stays -1 until a constructor or the group combo supplies an id; PopuniComboGrpProf selects
	''' the entry whose id equals this value, so -1 normally leaves the group combo unselected.
	''' </summary>
	Private _id_grp_prof As Integer = -1
	Private _id_raster As Integer
	
	' kolekcija za pamcenje dorada
	' koje treba pridruziti odnosno izbaciti
	Private _doradeZaModifikaciju As New ArrayList
	
	''' <summary>
	''' Each fill method opens _recordset, reads it and closes it before returning, so no two fills
	''' may overlap.
	''' </summary>
	Private _comm As New Command
	Private _recordset As New RecordSet
	Private strSQL As String = String.Empty
    ''' <summary>
    ''' When False, the Load handler skips localization, registration with MainFrame and loading of
    ''' the group combo.
    ''' </summary>
    Dim loadForm As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub
	
	''' <summary>
	''' Presets group and raster so that loading the group combo selects both and, through the
	''' change handlers, fills the lists.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal id_rastera_roletne As Integer)
		
		Me.New()
		
		_id_grp_prof = id_grp_prof
		_id_raster = id_rastera_roletne
	End Sub
	
	''' <summary>
	''' Creates a new form when none is held or the held one has been disposed.
	''' </summary>
	Public Shared Property DefInstance() As DoradeRaster
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New DoradeRaster()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As DoradeRaster)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub btnIzbaci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnIzbaci.Click
		' Errors are cleared first so the count checked after each DELETE reflects only this
		' transaction; any error rolls back every delete already run and leaves lists and buttons
		' as they were.
		MainFrame.DefInstance.conn.Errors.Clear()
		MainFrame.DefInstance.conn.BeginTrans()
        For Each idDorade As Integer In _doradeZaModifikaciju
            strSQL = "DELETE * FROM DOSTUPNE_DORADE_ZA_RASTER WHERE " & "ID_DORADE = " & idDorade & " AND ID_RASTERA = " & _id_raster

            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                MsgBox("Error!")
                Exit Sub
            End If
        Next
		MainFrame.DefInstance.conn.CommitTrans()
		' Buttons are disabled because reloading both lists drops their selection; the linked list
		' is filled first because the available query depends on its item count.
		btnIzbaci.Enabled = False
		btnUnesi.Enabled = False
        Call popuniListuPridruzenihDorada()
        Call popuniListuDostupnihDorada()
		
		' Reached only after a successful commit, never after a rollback.
		deklaracije.NapraviLockFajl(0, String.Empty)
	End Sub
	
	Private Sub btnUnesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUnesi.Click
		
		MainFrame.DefInstance.conn.Errors.Clear()
		MainFrame.DefInstance.conn.BeginTrans()
        For Each idDorade As Integer In _doradeZaModifikaciju
            ' Example: ids 4 and 9 selected in the available list with raster 7 insert rows (4, 7)
            ' and (9, 7), with values in the table's column order since no columns are named.
            strSQL = "INSERT INTO DOSTUPNE_DORADE_ZA_RASTER VALUES (" & idDorade & ", " & _id_raster & ")"
            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                MsgBox("Error!")
                Exit Sub
            End If
        Next
		MainFrame.DefInstance.conn.CommitTrans()
		btnIzbaci.Enabled = False
		btnUnesi.Enabled = False
        Call popuniListuPridruzenihDorada()
        Call popuniListuDostupnihDorada()
		
		deklaracije.NapraviLockFajl(0, String.Empty)
	End Sub
	
	Private Sub btnZatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnZatvori.Click
		' Undoes the registration made in the Load handler before the form closes.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub
	
	
	Private Sub popuniListuDostupnihDorada()
		' popuniti list sa mogucnostima dorada
		strSQL = "SELECT DORADE_ROLETNE.ID_DORADE, DORADE_ROLETNE.NAZIV, " _
			& "DORADE_ROLETNE.SIFRA FROM DORADE_ROLETNE " _
			& "WHERE ID_GRP_PROF = " & _id_grp_prof
        ' The exclusion is added only when the linked list has items. Example: group 3, raster 7
        ' with entries 4 and 9 linked returns group 3's other entries; with nothing linked every
        ' entry of group 3 is returned.
        If Me.lstPridDorade.Items.Count > 0 Then
            strSQL = strSQL & " AND ID_DORADE NOT IN (" & _
            "SELECT DORADE_ROLETNE.ID_DORADE " & _
            "FROM DORADE_ROLETNE INNER JOIN DOSTUPNE_DORADE_ZA_RASTER " & _
            "ON DORADE_ROLETNE.ID_DORADE = DOSTUPNE_DORADE_ZA_RASTER.ID_DORADE " & _
            "WHERE DOSTUPNE_DORADE_ZA_RASTER.ID_RASTERA = " & _id_raster & ")"
        End If
        Me.lstDosDorade.Items.Clear()
		_recordset.Open(strSQL, MainFrame.DefInstance.conn)
		
		Dim rec As RecordSet = _recordset
		Dim newItem As String
		
        ' BOF and EOF both true means no rows, leaving the list empty.
        If Not rec.BOF And Not rec.EOF Then
            rec.MoveFirst()
            Do While Not rec.EOF
                newItem = rec.Fields("SIFRA").Value.ToString & " - " & rec.Fields("NAZIV").Value.ToString
                ' Each item pairs the text "SIFRA - NAZIV" with the id, which the selection
                ' handlers read back through Drugi.
                Me.lstDosDorade.Items.Add(New UredjeniPar(newItem, Integer.Parse(rec.Fields("ID_DORADE").Value)))
                rec.MoveNext()
            Loop
        End If
		
		rec = Nothing
        _recordset.Close()
	End Sub
	
	Private Sub popuniListuPridruzenihDorada()
		
		
		Dim newItem As String
        Me.lstPridDorade.Items.Clear()
		' Only the raster id filters this query; the group is not checked here.
		strSQL = "SELECT DORADE_ROLETNE.ID_DORADE, DORADE_ROLETNE.NAZIV, " _
			& "DORADE_ROLETNE.SIFRA " _
			& "FROM DORADE_ROLETNE INNER JOIN DOSTUPNE_DORADE_ZA_RASTER " _
			& "ON DORADE_ROLETNE.ID_DORADE = DOSTUPNE_DORADE_ZA_RASTER.ID_DORADE " _
			& "WHERE DOSTUPNE_DORADE_ZA_RASTER.ID_RASTERA = " & _id_raster
		_recordset.Open(strSQL, MainFrame.DefInstance.conn)
		
		Dim rec As RecordSet = _recordset
        If Not rec.BOF And Not rec.EOF Then
            rec.MoveFirst()
            Do While Not rec.EOF
                newItem = rec.Fields("SIFRA").Value.ToString & " - " & rec.Fields("NAZIV").Value.ToString
                Me.lstPridDorade.Items.Add(New UredjeniPar(newItem, Integer.Parse(rec.Fields("ID_DORADE").Value)))
                rec.MoveNext()
            Loop
        End If
		rec = Nothing
        _recordset.Close()
		
	End Sub
	
	''' <summary>
	''' Fills the group combo in name order, then selects the entry matching _id_grp_prof; setting
	''' SelectedIndex raises the group change handler, which reloads rasters and, through them, the
	''' lists.
	''' </summary>
	Public Sub PopuniComboGrpProf()
		Dim id_grp_prof As Integer
		Dim newItem As String
		Me.combo_grp_prof.Items.Clear()
        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF ORDER BY IME_GRP_PROF"
        _recordset.Open(strSQL, MainFrame.DefInstance.conn)

        Dim rec As RecordSet = _recordset
        If Not rec.BOF And Not rec.EOF Then
            rec.MoveFirst()
            Do While Not rec.EOF
                newItem = rec.Fields("IME_GRP_PROF").Value.ToString
                Me.combo_grp_prof.Items.Add(New UredjeniPar(newItem, Integer.Parse(rec.Fields("ID_GRP_PROF").Value)))
                rec.MoveNext()
            Loop
        End If
        rec = Nothing
        _recordset.Close()
		
        If Me.combo_grp_prof.Items.Count > 0 Then
            ' The loop does not stop at a match, so with duplicate ids the last one wins.
            For id_grp_prof = 0 To Me.combo_grp_prof.Items.Count - 1
                If DirectCast(Me.combo_grp_prof.Items(id_grp_prof), UredjeniPar).Drugi = _id_grp_prof Then
                    Me.combo_grp_prof.SelectedIndex = id_grp_prof
                End If
            Next id_grp_prof
        End If
		
	End Sub
	
	Public Sub PopuniComboRastera()
		Dim newItem As String
		Dim count As Integer
		' Clearing resets the selection, which the raster change handler ignores because it
		' requires a non-negative index.
		Me.combo_rasteri.Items.Clear()
		strSQL = "SELECT RASTER_ROLETNE.ID_RASTERA, RASTER_ROLETNE.NAZIV " & "FROM RASTER_ROLETNE " & "WHERE RASTER_ROLETNE.ID_GRP_PROF = " & _id_grp_prof
		_recordset.Open(strSQL, MainFrame.DefInstance.conn)
		
		Dim rec As RecordSet = _recordset
		If Not rec.BOF And Not rec.EOF Then
			rec.MoveFirst()
			Do While Not rec.EOF
				newItem = rec.Fields("NAZIV").Value.ToString
				Me.combo_rasteri.Items.Add(New UredjeniPar(newItem, Integer.Parse(rec.Fields("ID_RASTERA").Value)))
				rec.MoveNext()
			Loop
		End If
		rec = Nothing
		_recordset.Close()
		
		' If no raster id equals _id_raster, the combo stays unselected and the group handler then
		' clears the lists.
		If Me.combo_rasteri.Items.Count > 0 Then
			For count = 0 To Me.combo_rasteri.Items.Count - 1
				If DirectCast(Me.combo_rasteri.Items(count), UredjeniPar).Drugi = _id_raster Then
					Me.combo_rasteri.SelectedIndex = count
				End If
			Next count
		End If
		
	End Sub
	
	Private Sub DoradeRaster_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If


		Call ApplyLocalization(0)
		MainFrame.VB7Forms.Forms.Add(Me)

        Call PopuniComboGrpProf()
	End Sub
	
	''' <summary>
	''' Only the ids of the current selection are kept; deselecting everything leaves old ids in the
	''' collection but disables the button.
	''' </summary>
	Private Sub lstDosDorade_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDosDorade.SelectedIndexChanged
        If lstDosDorade.SelectedIndices.Count <> 0 Then
            ' Both lists share this one collection. A selection in either list replaces its
            ' contents and clears the other list's selection and button, so each button sends
            ' only the ids of its own list.
            lstPridDorade.ClearSelected()
            Me.btnIzbaci.Enabled = False
            _doradeZaModifikaciju.Clear()

            Dim tempPar As UredjeniPar
            For Each tempPar In lstDosDorade.SelectedItems
                _doradeZaModifikaciju.Add(tempPar.Drugi)
            Next
        End If
        Me.btnUnesi.Enabled = (Me.lstDosDorade.SelectedIndex >= 0)
	End Sub

    Private Sub lstPridDorade_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPridDorade.SelectedIndexChanged
        If lstPridDorade.SelectedIndices.Count <> 0 Then
            ' Clearing the other list raises its handler with no selection, which only disables
            ' that list's button.
            lstDosDorade.ClearSelected()
            Me.btnUnesi.Enabled = False
            _doradeZaModifikaciju.Clear()

            Dim tempPar As UredjeniPar
            For Each tempPar In lstPridDorade.SelectedItems
                _doradeZaModifikaciju.Add(tempPar.Drugi)
            Next
        End If
        Me.btnIzbaci.Enabled = (Me.lstPridDorade.SelectedIndex >= 0)
    End Sub


	Private Sub combo_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_grp_prof.SelectedIndexChanged
		If Me.combo_grp_prof.SelectedIndex >= 0 Then
			_id_grp_prof = DirectCast(Me.combo_grp_prof.SelectedItem, UredjeniPar).Drugi
			Call PopuniComboRastera()
			' Reached when no raster of the new group matched _id_raster, so lists and ids left
			' from the previous raster are dropped.
			If Me.combo_rasteri.SelectedIndex < 0 Then
				_doradeZaModifikaciju.Clear()
				Me.lstPridDorade.Items.Clear()
				Me.lstDosDorade.Items.Clear()
				btnIzbaci.Enabled = False
				btnUnesi.Enabled = False
			End If
		End If
	End Sub
	
	Private Sub combo_rasteri_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_rasteri.SelectedIndexChanged
		If Me.combo_rasteri.SelectedIndex >= 0 Then
			' Stored so later inserts, deletes and list queries use the chosen raster.
			_id_raster = DirectCast(Me.combo_rasteri.SelectedItem, UredjeniPar).Drugi
			Call popuniListuPridruzenihDorada()
            Call popuniListuDostupnihDorada()
		End If
	End Sub
End Class
