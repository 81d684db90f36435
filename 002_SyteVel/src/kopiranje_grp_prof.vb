' Copies a whole profile group, given by its ID, into a new group under a name the user types,
' inside one ADO transaction on MainFrame's shared connection. The copy button first runs one
' lookup per table to compute an ID offset that lifts every copied key above that table's current
' maximum. It then inserts the new GRP_PROF row and copies each dependent table with INSERT ...
' SELECT, adding the same offsets to keys and to the foreign keys that point at them, so the
' copied rows refer to each other rather than to the source rows. After most steps a non-empty
' Errors collection on the connection rolls the whole copy back and returns with the dialog still
' open. All lookups must run before the first insert, because inserts raise the maxima the offsets
' are based on; on success the transaction is committed, the main list refreshed and the dialog
' unregistered and closed.
Option Strict Off
Option Explicit On
Imports ADODB
''' <summary>
''' Dialog built either with a source group's ID and name, which the copy needs, or with only a
''' loadForm flag, in which case the source ID stays 0 and the Load handler can be told to do
''' nothing.
''' </summary>
Friend Class kopiranje_grp_prof
	Inherits LocalizedForm
	''' <summary>
	''' One recordset is reused for every lookup in the copy, so each Open below is paired with a
	''' Close before the next query; an ADO recordset cannot be opened a second time while it is
	''' still open.
	''' </summary>
	Dim KopiranjeSet As New ADODB.RecordSet
	''' <summary>
	''' Shared by all INSERT statements; CommandText and ActiveConnection are set again before each
	''' Execute, so no state from one step carries into the next.
	''' </summary>
	Dim komandaCom As New ADODB.Command
	''' <summary>
	''' Name of the source group; the Load handler copies it into txt_orig_serija, and the text of
	''' that box later goes into the lock-file message.
	''' </summary>
	Dim naziv_serije As String
	''' <summary>
	''' Holds the SQL being built; each step starts it over with an assignment and then appends
	''' pieces, so a missed first assignment would glue two statements together.
	''' </summary>
	Dim strSQL As String
	''' <summary>
	''' ID of the source group. Every SELECT in the copy filters on it, so it must name an existing
	''' group; the loadForm constructor leaves it at 0.
	''' </summary>
	Dim id_grp_prof As Integer
    ''' <summary>
    ''' When False, the Load handler returns at once, skipping localization, registration in
    ''' VB7Forms and filling in the source name.
    ''' </summary>
    Dim loadForm As Boolean = True
	
	
	''' <summary>
	''' Builds the dialog without a source group; passing False leaves it unlocalized and
	''' unregistered because the Load handler exits early.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		
		'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
		
		
	End Sub
	''' <summary>
	''' Builds the copy dialog for one source group; loadForm keeps its True default, so Load
	''' localizes the form, registers it and shows the source name.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer, ByVal naziv As String)
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.id_grp_prof = id_grp_prof
		naziv_serije = naziv
		
		
	End Sub
	
	''' <summary>
	''' Runs the whole copy: validate the new name, ask for confirmation, begin a transaction,
	''' compute per-table offsets, pick the new group ID, insert the copied rows table by table,
	''' then commit. Each Exit Sub after BeginTrans is preceded by RollbackTrans, and the order of
	''' inserts matters because later statements select source rows through joins and copy
	''' references that must match rows already copied.
	''' </summary>
	Private Sub btn_kopiranje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiranje.Click
		' New group ID, one above the highest existing one; it stays 0 if GRP_PROF returns no
		' rows.
		Dim nova_sifra_grp_prof As Integer
		' Offsets added to source IDs. Each is the table's maximum ID minus the smallest ID being
		' copied plus one, or 0 when the table has no rows at all.
		Dim identMinGUME, identMinKitLajsna, identMinSisKitLajsna, identMinOJ_prof As Integer
		Dim identMinGLPROF, identMinDODPROF, identMinSISRAM, identMinSISKRILO, identMinSISSTAKLO As Integer
		Dim identMinIZVODJENJE, identMinSIS_ROLETNE, identMinIZV_ROLETNE, identMinOPREME, identMinFOLIJE As Integer
		' These offsets are computed exactly like the identMin values; the min/max prefixes in
		' their names make no difference to the formula.
		Dim min_rasterID, max_detaljaID, max_RasterRoletnaID, max_detaljaRoletnaID As Integer
		Dim max_dorada_pozicije, max_dorada_roletne As Integer
		
		
		
		
		' An empty name stops the copy before any transaction is started, so nothing needs rolling
		' back.
		If txt_naziv.Text = "" Then
			MsgBox(Prevedi(463), MsgBoxStyle.OKOnly)
			Exit Sub
		Else
			
			' Declining the confirmation also returns before BeginTrans and leaves the database
			' untouched.
			If MsgBox(Prevedi(464), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
			
			
			' Cleared first because every checked step below tests Errors.Count > 0 to decide on
			' rollback; entries left over from earlier work on the shared connection would
			' otherwise abort the copy at the first check.
			MainFrame.DefInstance.conn.Errors.Clear()
			' Everything from here up to CommitTrans runs in this single transaction, so a
			' rollback at any checked step undoes all inserts made before it, including the new
			' GRP_PROF row.
			MainFrame.DefInstance.conn.BeginTrans()
			' Status text for each stage goes through PromeniText into lbl_status; the Refresh
			' calls after later updates repaint the form, since the copy runs synchronously inside
			' the click handler.
			PromeniText(Prevedi(465))
			'------------------------------------------------------------------------------------
			' ovde zapocinje petlja za kopiranje
			' prvo je potrebno obezbediti ID-eve i naci prvi slobodan ID
			'------------------------------------------------------------------------------------
			
			' KORAK PRVI Precizno izdvojiti vrednosti za prvi slobodan ID
			
			identMinSisKitLajsna = 0
			' Every offset starts at 0, so a table whose lookup yields no row leaves copied IDs
			' unchanged rather than shifted by a stale value.
			identMinGUME = 0
			identMinKitLajsna = 0
			identMinOJ_prof = 0
			identMinGLPROF = 0
			identMinSISKRILO = 0
			identMinDODPROF = 0
			identMinSISRAM = 0
			identMinSISSTAKLO = 0
			identMinIZVODJENJE = 0
			identMinSIS_ROLETNE = 0
			identMinIZV_ROLETNE = 0
			identMinOPREME = 0
			identMinFOLIJE = 0
			min_rasterID = 0
			max_detaljaID = 0
			max_RasterRoletnaID = 0
			max_detaljaRoletnaID = 0
			max_dorada_pozicije = 0
			max_dorada_roletne = 0
			
			
			' MAX is taken over the whole table, MIN only over the source group's rows. Example:
			' SIS_GUMA IDs go up to 120 and the source group's rows are 40..60, so the offset is
			' 120 - 40 + 1 = 81 and they are copied as 121..141, just above every existing ID,
			' with gaps and order preserved.
			strSQL = "SELECT (SELECT MAX(ID_GUME) FROM SIS_GUMA) AS MAX, MIN(ID_GUME) AS MIN FROM SIS_GUMA "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With KopiranjeSet
				' An aggregate query returns one row even when nothing matches, so this branch
				' normally runs; the BOF/EOF test only guards the field reads.
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					' NULLs count as 0. With no rows in the source group MIN is NULL and the
					' offset becomes MAX + 1, e.g. 120 + 1 = 121, still above every ID; when the
					' table is empty both are NULL and the offset is 0.
					identMinGUME = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			' Closed before the next Open reuses the same recordset object.
			KopiranjeSet.Close()
			' The same rollback-and-return check follows most steps; the form is not closed, so
			' the user can change the name and try again.
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' KITLAJSNA offset. Besides shifting KITLAJSNA's own keys it is added to ID_GORE,
			' ID_DOLE, ID_LEVO and ID_DESNO of SIS_KITLAJSNA, so those side references land on the
			' copied KITLAJSNA rows.
			strSQL = "SELECT (SELECT MAX(ID_KITLAJSNE) FROM KITLAJSNA) AS MAX, MIN(ID_KITLAJSNE) AS MIN FROM KITLAJSNA "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinKitLajsna = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' SIS_KITLAJSNA offset, later reused for SIS_STAKLO.ID_KIT_LAJSNE and for SIS_DOD rows
			' with TIP_SISTEMA 3.
			strSQL = "SELECT (SELECT MAX(ID_SIS_KITLAJSNE) FROM SIS_KITLAJSNA) AS MAX, MIN(ID_SIS_KITLAJSNE) AS MIN FROM SIS_KITLAJSNA "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinSisKitLajsna = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			' OJ_PROF offset, reused for the six SIR_ID_OJ/VIS_ID_OJ columns of BOJE_PROF_OJ and
			' for PRID_DOD_EL and OPREMA_DOD_EL rows of type 2.
			strSQL = "SELECT (SELECT MAX(ID_OJ_PROF) FROM OJ_PROF) AS MAX,  MIN(ID_OJ_PROF) AS MIN FROM OJ_PROF "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinOJ_prof = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			'-- dohvatiti  minimalni max broj polja iz tabele gl_prof
			strSQL = "SELECT (SELECT MAX(ID_GL_PROF) FROM GL_PROF) AS MAX,  MIN(ID_GL_PROF) AS MIN FROM GL_PROF "
			' GL_PROF offset, the most widely reused: it shifts the PROF_* columns of SIS_RAM and
			' SIS_KRILO, SIS_SPR keys, the profile columns of SIS_ROLETNE, type 0 rows of
			' PRID_DOD_EL and OPREMA_DOD_EL, and several columns of SISTEMI_ZA_KONVERZIJU.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinGLPROF = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			'--dohvatiti maximalno polje iz tabele dod_prof
			strSQL = "SELECT (SELECT MAX(ID_DOD_PROF) FROM DOD_PROF) AS MAX, MIN(ID_DOD_PROF) AS MIN FROM DOD_PROF "
			' DOD_PROF offset, reused for BOJE_DOD_PROF and for type 6 rows of PRID_DOD_EL and
			' OPREMA_DOD_EL.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinDODPROF = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'--dohvatiti maximalno polje iz tabele sis_ram
			strSQL = "SELECT (SELECT MAX(ID_SIS_RAM) FROM SIS_RAM) AS MAX, MIN(ID_SIS_RAM) AS MIN FROM SIS_RAM "
			' SIS_RAM offset, reused wherever a system reference carries TIP_SISTEMA 0, and for
			' ID_SIS_RAM columns in RASTER_POZICIJE and SISTEMI_ZA_KONVERZIJU.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinSISRAM = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'--dohvatiti maximalno polje iz tabele sis_krilo
			strSQL = "SELECT (SELECT MAX(ID_SIS_KRILO) FROM SIS_KRILO) AS MAX, MIN(ID_SIS_KRILO) AS MIN FROM SIS_KRILO "
			' SIS_KRILO offset, the counterpart for TIP_SISTEMA 1 and for ID_SIS_KRILO columns
			' elsewhere.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinSISKRILO = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'--dohvatiti maximalno polje iz tabele sis_staklo
			strSQL = "SELECT (SELECT MAX(ID_SIS_STAKLA) FROM SIS_STAKLO) AS MAX, MIN(ID_SIS_STAKLA) AS MIN FROM SIS_STAKLO "
			' SIS_STAKLO offset, used for TIP_SISTEMA 2, for both link tables RAMOVI_STAKLA and
			' KRILA_STAKLA, and for the ID_SIS_STAKLA/ID_SIS_STAKLO columns in raster and
			' conversion tables.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinSISSTAKLO = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' IZVODJENJA offset, applied to IZVODJENJA keys, to variant IDs in the type 0..2 rows
			' of IZVODJENJA_SISTEMA and to SISTEMI_ZA_KONVERZIJU.ID_IZVODJENJA.
			strSQL = "SELECT (SELECT MAX(ID_IZVODJENJA) FROM IZVODJENJA) AS MAX, MIN(ID_IZVODJENJA) AS MIN FROM IZVODJENJA "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinIZVODJENJE = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'-------------------------------------------------------------------------
			'-------KORAK 2.1- dodajem tabele izradjene za roletne ovde zbog ID-eva
			'-------------------------------------------------------------------------
			strSQL = "SELECT (SELECT MAX(ID_SIS_ROLETNE) FROM SIS_ROLETNE) AS MAX, MIN(ID_SIS_ROLETNE) AS MIN FROM SIS_ROLETNE "
			' SIS_ROLETNE offset, used for TIP_SISTEMA 4 in SIS_DOD, for type 3 rows of
			' IZVODJENJA_SISTEMA and for the ID_SIS_ROLETNE columns of the roller raster and
			' conversion tables.
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinSIS_ROLETNE = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' IZVODJENJA_ROLETNE keys also use the column name ID_IZVODJENJA, but this offset is
			' computed from IZVODJENJA_ROLETNE alone and is kept apart from identMinIZVODJENJE.
			strSQL = "SELECT (SELECT MAX(ID_IZVODJENJA) FROM IZVODJENJA_ROLETNE) AS MAX, MIN(ID_IZVODJENJA) AS MIN FROM IZVODJENJA_ROLETNE "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinIZV_ROLETNE = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			' No Errors test comes between this lookup and the OPREME query that follows.
			KopiranjeSet.Close()
			'ako je vracena vrednost 0 ne mora da se prijavljuje greska
			
			strSQL = "SELECT (SELECT MAX(ID_OPREME) FROM OPREME ) AS MAX, MIN(ID_OPREME) AS MIN FROM OPREME "
			' The OPREME and FOLIJE lookups have no WHERE, so MIN is over the whole table; the
			' offset MAX - MIN + 1 still lifts every copied ID above MAX. Example: IDs 5..90 give
			' 86, so a source ID of 5 becomes 91.
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinOPREME = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			strSQL = "SELECT (SELECT MAX(ID_FOLIJE) FROM FOLIJE ) AS MAX, MIN(ID_FOLIJE) AS MIN FROM FOLIJE "
			' Same whole-table form as OPREME; the copy near the end still selects only the source
			' group's FOLIJE rows.
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					identMinFOLIJE = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			' RASTER_POZICIJE offset, also added to RASTER_POZICIJE_DETALJ.ID_RASTERA so copied
			' detail rows attach to copied rasters.
			strSQL = "SELECT (SELECT MAX(ID_RASTERA) FROM RASTER_POZICIJE) AS MAX, MIN(ID_RASTERA) AS MIN FROM RASTER_POZICIJE "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					min_rasterID = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			' Whole-table lookup like OPREME's, since detail rows are selected later only through
			' their raster's group.
			strSQL = "SELECT (SELECT MAX(ID_DETALJA) FROM RASTER_POZICIJE_DETALJ) AS MAX, MIN(ID_DETALJA) AS MIN FROM RASTER_POZICIJE_DETALJ "
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					max_detaljaID = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' RASTER_ROLETNE offset, reused for RASTER_ROLETNE_DETALJ.ID_RASTERA and
			' DOSTUPNE_DORADE_ZA_RASTER.ID_RASTERA.
			strSQL = "SELECT (SELECT MAX(ID_RASTERA) FROM RASTER_ROLETNE) AS MAX, MIN(ID_RASTERA) AS MIN FROM RASTER_ROLETNE "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					max_RasterRoletnaID = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			' Whole-table lookup for roller raster detail rows, which likewise reach the source
			' group only through RASTER_ROLETNE.
			strSQL = "SELECT (SELECT MAX(ID_DETALJA) FROM RASTER_ROLETNE_DETALJ) AS MAX, MIN(ID_DETALJA) AS MIN FROM RASTER_ROLETNE_DETALJ "
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					max_detaljaRoletnaID = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' DORADE_POZICIJE offset, reused for CENE_DORADA_POZICIJE.ID_DORADE.
			strSQL = "SELECT (SELECT MAX(ID_DORADE) FROM DORADE_POZICIJE) AS MAX, MIN(ID_DORADE) AS MIN FROM DORADE_POZICIJE "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					max_dorada_pozicije = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' DORADE_ROLETNE offset, reused for CENE_DORADA_ROLETNI and for
			' DOSTUPNE_DORADE_ZA_RASTER.ID_DORADE.
			strSQL = "SELECT (SELECT MAX(ID_DORADE) FROM DORADE_ROLETNE) AS MAX, MIN(ID_DORADE) AS MIN FROM DORADE_ROLETNE "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					max_dorada_roletne = IIf(IsDBNull(.Fields("max").Value), 0, .Fields("max").Value) - IIf(IsDBNull(.Fields("Min").Value), 0, .Fields("Min").Value) + 1
					
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' odredimo broj ID_grp_prof za novu seriju koju kopiramo
			' KORAK DRUGI - unos podatka u tabelu grp_prof
			strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF ORDER BY ID_GRP_PROF DESC"
			' The first row of the descending list is the highest group ID, and the new group gets
			' one more, e.g. highest 17 gives 18. No offset is needed here because exactly one
			' group row is added.
			KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)
			With KopiranjeSet
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					
					' Read through CStr and Integer.Parse so the field's numeric type ends up as
					' Integer.
					nova_sifra_grp_prof = Integer.Parse(CStr(.Fields("id_grp_prof").Value)) + 1
				End If
			End With
			KopiranjeSet.Close()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			' Inserting through a SELECT on the source row means nothing is inserted when the
			' source ID has no GRP_PROF row. The name goes in as a literal with each single quote
			' doubled, so a name containing ' stays one SQL string.
			strSQL = "INSERT INTO GRP_PROF ( ID_GRP_PROF, IME_GRP_PROF ) "
			strSQL = strSQL & "SELECT " & nova_sifra_grp_prof & ", '" & Replace(txt_naziv.Text, "'", "''") & "' FROM GRP_PROF "
			strSQL = strSQL + "WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			' The shared connection is assigned before each Execute; all inserts run on it and
			' therefore inside the open transaction.
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			' KORAK TRECI - Brise se i ovaj korak
			
			' brise se u formi prozor .frmKoefImpOsnPrice
			
			
			
			' KORAK CETVRTI - mora se vrsiti unos prema modelu u tabele
			' KORAK CETVRTI - tabela grp_prof_boje
			
			PromeniText(Prevedi(466))
			' Repaints so the new status text is visible while the long synchronous inserts run.
			Refresh()
			' GRP_PROF_BOJE rows only receive the new group ID; ID_BOJE and the other columns are
			' copied as they are, since these tables are not renumbered.
			strSQL = "INSERT INTO GRP_PROF_BOJE ( ID_GRP_PROF, ID_BOJE, SIFRA_BOJE, KUTIJA, VODJICA, LAMELICA, ZAVRSNA_LAMELICA, GUMA, SPOJNICA, OSNOVNA, POGONSKI_MEHANIZAM, NEUTRAL, PROFILI, STANDARDNA ) "
			strSQL = strSQL + "SELECT " & nova_sifra_grp_prof & ", ID_BOJE, SIFRA_BOJE, KUTIJA, VODJICA, LAMELICA, ZAVRSNA_LAMELICA, GUMA, SPOJNICA, OSNOVNA, POGONSKI_MEHANIZAM, NEUTRAL, PROFILI, STANDARDNA FROM "
			strSQL = strSQL + "GRP_PROF_BOJE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(467))
			Refresh()
			
			' KORAK ŠESTI - Tabela SIS_GUMA (svaka prethodno postojeca vre.id_gume uvecava se za vre.identMinGUME
			strSQL = "INSERT INTO SIS_GUMA ( ID_GUME, NAZIV_GUME, ID_GRP_PROF, RABATNA_GRUPA, PUTANJA_SLIKE, RADNA_MESTA) "
			' Each copied gasket gets ID_GUME plus identMinGUME; with offset 81, ID 45 becomes
			' 126. Every later statement that refers to gaskets adds the same offset, so
			' references in the copy point at these new rows.
			strSQL = strSQL + "SELECT " & identMinGUME & " + ID_GUME, NAZIV_GUME, "
			strSQL = strSQL & nova_sifra_grp_prof & ", RABATNA_GRUPA, PUTANJA_SLIKE, RADNA_MESTA FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(468))
			Refresh()
			' Colour rows are selected through the join to SIS_GUMA limited to the source group;
			' the gaskets just inserted carry the new group ID and are not matched again, so
			' nothing is copied twice.
			strSQL = "INSERT INTO BOJE_GUMA ( ID_GUME, ID_BOJE, CENA, ID_SPEC_BOJE ) "
			strSQL = strSQL & "SELECT  " & identMinGUME & " + BOJE_GUMA.ID_GUME, BOJE_GUMA.ID_BOJE, "
			strSQL = strSQL & "BOJE_GUMA.CENA, BOJE_GUMA.ID_SPEC_BOJE FROM BOJE_GUMA INNER JOIN SIS_GUMA ON "
			strSQL = strSQL + "BOJE_GUMA.ID_GUME = SIS_GUMA.ID_GUME WHERE SIS_GUMA.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(469))
			Refresh()
			
			' KITLAJSNA rows are copied with the KITLAJSNA offset and the new group ID, keeping
			' name, image path, work places and material.
			strSQL = "INSERT INTO KITLAJSNA ( ID_KITLAJSNE, NAZIV_KITLAJSNE, ID_GRP_PROF, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, SPEC_TEZ) "
			strSQL = strSQL + "SELECT " & identMinKitLajsna & " + ID_KITLAJSNE, NAZIV_KITLAJSNE, "
			strSQL = strSQL & nova_sifra_grp_prof & ",PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, SPEC_TEZ FROM KITLAJSNA WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			PromeniText(Prevedi(470))
			Refresh()
			' The offset is added to KITLAJSNA.ID_KITLAJSNE, which equals
			' BOJE_KITLAJSNA.ID_KITLAJSNE through the join, so each colour row follows its copied
			' strip.
			strSQL = "INSERT INTO BOJE_KITLAJSNA ( ID_KITLAJSNE, ID_BOJE, CENA, RABATNA_GRUPA ) "
			strSQL = strSQL & "SELECT  " & identMinKitLajsna & " + KITLAJSNA.ID_KITLAJSNE, BOJE_KITLAJSNA.ID_BOJE, "
			strSQL = strSQL & "BOJE_KITLAJSNA.CENA, BOJE_KITLAJSNA.RABATNA_GRUPA FROM BOJE_KITLAJSNA INNER JOIN KITLAJSNA ON "
			strSQL = strSQL + "BOJE_KITLAJSNA.ID_KITLAJSNE = KITLAJSNA.ID_KITLAJSNE WHERE KITLAJSNA.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(471))
			Refresh()
			' The row's own key takes the SIS_KITLAJSNA offset, while ID_GORE, ID_DOLE, ID_LEVO
			' and ID_DESNO point into KITLAJSNA and take identMinKitLajsna; the GO_DE through
			' DE_DO columns are copied unchanged.
			strSQL = "INSERT INTO SIS_KITLAJSNA ( ID_SIS_KITLAJSNE, ID_GRP_PROF, "
			strSQL = strSQL & "NAZIV_SIS_KITLAJSNE, ID_GORE, ID_DOLE, ID_LEVO, ID_DESNO, "
			strSQL = strSQL & "GO_DE, GO_LE, DO_DE, DO_LE, LE_GO, LE_DO, DE_GO, DE_DO ) "
			strSQL = strSQL & "SELECT " & identMinSisKitLajsna & " + ID_SIS_KITLAJSNE , "
			strSQL = strSQL & nova_sifra_grp_prof & ", NAZIV_SIS_KITLAJSNE, "
			strSQL = strSQL & identMinKitLajsna & " + ID_GORE , "
			strSQL = strSQL & identMinKitLajsna & " + ID_DOLE , "
			strSQL = strSQL & identMinKitLajsna & " + ID_LEVO , "
			strSQL = strSQL & identMinKitLajsna & " + ID_DESNO , "
			strSQL = strSQL & "GO_DE, "
			strSQL = strSQL & "GO_LE, "
			strSQL = strSQL & "DO_DE, "
			strSQL = strSQL & "DO_LE, "
			strSQL = strSQL & "LE_GO, LE_DO, DE_GO, "
			strSQL = strSQL & "DE_DO FROM SIS_KITLAJSNA WHERE ID_GRP_PROF =" & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(472))
			Refresh()
			' OJ_PROF rows keep their names, prices and lengths and only get shifted keys and the
			' new group ID.
			strSQL = "INSERT INTO OJ_PROF ( ID_OJ_PROF, NAZIV_OJ, FOR_OJ, CENA, "
			strSQL = strSQL & "RABATNA_GRUPA, ID_GRP_PROF, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, DEBLJINA_NOZA ) "
			strSQL = strSQL & "SELECT " & identMinOJ_prof & " + ID_OJ_PROF, "
			strSQL = strSQL & "NAZIV_OJ, "
			strSQL = strSQL & "FOR_OJ, CENA, RABATNA_GRUPA, "
			strSQL = strSQL & nova_sifra_grp_prof & ", NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, DEBLJINA_NOZA FROM OJ_PROF WHERE ID_GRP_PROF =" & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(473))
			Refresh()
			' GL_PROF must be copied before SIS_RAM, SIS_KRILO, SIS_SPR, SIS_ROLETNE and
			' PRID_DOD_EL, whose copies carry references shifted by the same GL_PROF offset.
			strSQL = "INSERT INTO GL_PROF ( ID_GL_PROF, ID_GRP_PROF, IME_GL_PROF, "
			strSQL = strSQL & "SIFRA_GL_PROF, SIR_GL_PROF, UNSIR_GL_PROF, DEB_GL_PROF, "
			strSQL = strSQL & "FALC, PREP_KRILO, PREP_SPOJ, NA, PR, KO, UP, "
			strSQL = strSQL & "ID_GUME1, PREP_GUME1, ID_GUME2, PREP_GUME2, PREP_OKOVA, "
			strSQL = strSQL & "PREP_STAKLA, ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + ID_GL_PROF, "
			strSQL = strSQL & nova_sifra_grp_prof & " , "
			strSQL = strSQL & "IME_GL_PROF, SIFRA_GL_PROF, "
			strSQL = strSQL & "SIR_GL_PROF, UNSIR_GL_PROF, "
			strSQL = strSQL & "DEB_GL_PROF, FALC, PREP_KRILO, "
			strSQL = strSQL & "PREP_SPOJ, NA, PR, KO, UP, "
			' IIF here is part of the SQL text and is evaluated by the database: 0 stays 0 and any
			' other value is shifted by the gasket offset, e.g. 0 stays 0 and 45 becomes 126 with
			' offset 81.
			strSQL = strSQL & "IIF( ID_GUME1 <> 0,  " & identMinGUME & " + ID_GUME1, 0), "
			strSQL = strSQL & "PREP_GUME1, "
			strSQL = strSQL & "IIF( ID_GUME2 <> 0,  " & identMinGUME & " + ID_GUME2, 0), "
			strSQL = strSQL & "PREP_GUME2, "
			strSQL = strSQL & "PREP_OKOVA, PREP_STAKLA, "
			strSQL = strSQL & "ID_TIP_PROF, SPEC_TEZ, NOMINALNA_DUZINA, PUTANJA_SLIKE, RADNA_MESTA, ID_VRSTA_MATERIJALA, DEBLJINA_NOZA, PRVI_REZ, DOD_GUBITAK, MINIMALNA_NOMINALNA, KORAK_KONTRA_OPTIMIZACIJE FROM GL_PROF WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			
			PromeniText(Prevedi(474))
			Refresh()
			' The GL_PROF offset goes on the key and the OJ_PROF offset on each of the six
			' SIR_ID_OJ/VIS_ID_OJ columns, each shifted unconditionally; the SIR_DO/VIS_DO limits
			' and prices are copied as they are.
			strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, SIR_DO1, "
			strSQL = strSQL & "SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
			strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, "
			strSQL = strSQL & "VIS_ID_OJ3, ID_SPEC_BOJE, RABATNA_GRUPA ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + BOJE_PROF_OJ.ID_GL_PROF, "
			strSQL = strSQL & "BOJE_PROF_OJ.ID_BOJE, "
			strSQL = strSQL & "BOJE_PROF_OJ.CENA, "
			strSQL = strSQL & "BOJE_PROF_OJ.SIR_DO1, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.SIR_ID_OJ1, "
			strSQL = strSQL & "BOJE_PROF_OJ.SIR_DO2, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.SIR_ID_OJ2, "
			strSQL = strSQL & "BOJE_PROF_OJ.SIR_DO3, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.SIR_ID_OJ3, "
			strSQL = strSQL & "BOJE_PROF_OJ.VIS_DO1, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.VIS_ID_OJ1, "
			strSQL = strSQL & "BOJE_PROF_OJ.VIS_DO2, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.VIS_ID_OJ2, "
			strSQL = strSQL & "BOJE_PROF_OJ.VIS_DO3, "
			strSQL = strSQL & identMinOJ_prof & " + BOJE_PROF_OJ.VIS_ID_OJ3, "
			strSQL = strSQL & "BOJE_PROF_OJ.ID_SPEC_BOJE, "
			strSQL = strSQL & "BOJE_PROF_OJ.RABATNA_GRUPA "
			strSQL = strSQL & "FROM BOJE_PROF_OJ INNER JOIN GL_PROF ON BOJE_PROF_OJ.ID_GL_PROF ="
			strSQL = strSQL & "GL_PROF.ID_GL_PROF WHERE GL_PROF.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(475))
			Refresh()
			' DOD_PROF rows are copied with the DOD_PROF offset and the new group ID; all
			' descriptive columns stay as they are.
			strSQL = "INSERT INTO DOD_PROF ( ID_DOD_PROF, ID_GRP_PROF, NAZIV_DOD_PROF, "
			strSQL = strSQL & "SIFRA_DOD_PROF, JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA ) "
			strSQL = strSQL & "SELECT " & identMinDODPROF & " + ID_DOD_PROF, "
			strSQL = strSQL & nova_sifra_grp_prof & ", NAZIV_DOD_PROF, SIFRA_DOD_PROF, "
			strSQL = strSQL & "JED_MERE, RABATNA_GRUPA, NAMENA, RADNA_MESTA, PLASTIFIKACIJA, FOLIJA, ID_ULOGA, ID_VRSTA_MATERIJALA "
			strSQL = strSQL & "FROM DOD_PROF WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(476))
			Refresh()
			' Colour rows for DOD_PROF are reached through the join on the source group's DOD_PROF
			' rows and follow them with the same offset.
			strSQL = "INSERT INTO BOJE_DOD_PROF ( ID_DOD_PROF, ID_BOJE, CENA, "
			strSQL = strSQL & "ID_SPEC_BOJE ) "
			strSQL = strSQL & "SELECT " & identMinDODPROF & " + BOJE_DOD_PROF.ID_DOD_PROF, "
			strSQL = strSQL & "BOJE_DOD_PROF.ID_BOJE, "
			strSQL = strSQL & "BOJE_DOD_PROF.CENA, BOJE_DOD_PROF.ID_SPEC_BOJE "
			strSQL = strSQL & "FROM DOD_PROF INNER JOIN BOJE_DOD_PROF ON "
			strSQL = strSQL & "DOD_PROF.ID_DOD_PROF = BOJE_DOD_PROF.ID_DOD_PROF "
			strSQL = strSQL & "WHERE (((DOD_PROF.ID_GRP_PROF)=" & id_grp_prof & "))"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(477))
			Refresh()
			' Six PROF_* columns reference GL_PROF rows and take identMinGLPROF; the POV_* columns
			' are copied unchanged. GL_PROF has already been copied above.
			strSQL = "INSERT INTO SIS_RAM ( ID_SIS_RAM, ID_GRP_PROF, IME_SIS_RAM, "
			strSQL = strSQL & "PROF_GO, PROF_DO, PROF_LE, PROF_DE, PROF_ST, "
			strSQL = strSQL & "PROF_PR, POV_DO_LE, POV_DO_DE, POV_GO_LE, POV_GO_DE, "
			strSQL = strSQL & "POV_LE_DO, POV_LE_GO, POV_DE_DO, POV_DE_GO, POV_ST_DO, "
			strSQL = strSQL & "POV_ST_GO, POV_PR_LE, POV_PR_DE ) "
			strSQL = strSQL & "SELECT " & identMinSISRAM & " + ID_SIS_RAM, "
			strSQL = strSQL & nova_sifra_grp_prof & ", IME_SIS_RAM, "
			strSQL = strSQL & identMinGLPROF & " + PROF_GO, "
			strSQL = strSQL & identMinGLPROF & " + PROF_DO, "
			strSQL = strSQL & identMinGLPROF & " + PROF_LE, "
			strSQL = strSQL & identMinGLPROF & " + PROF_DE, "
			strSQL = strSQL & identMinGLPROF & " + PROF_ST, "
			strSQL = strSQL & identMinGLPROF & " + PROF_PR, "
			strSQL = strSQL & "POV_DO_LE, POV_DO_DE, POV_GO_LE, "
			strSQL = strSQL & "POV_GO_DE, POV_LE_DO, POV_LE_GO, "
			strSQL = strSQL & "POV_DE_DO, POV_DE_GO, POV_ST_DO, "
			strSQL = strSQL & "POV_ST_GO, POV_PR_LE, POV_PR_DE "
			strSQL = strSQL & "FROM SIS_RAM WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			PromeniText(Prevedi(478))
			Refresh()
			' Seven PROF_* columns, including PROF_OB1, PROF_OB2 and PROF_LS, take the GL_PROF
			' offset; POV_* columns and PODIZANJE_DRUGOG_OTVARANJA are copied unchanged.
			strSQL = "INSERT INTO SIS_KRILO ( ID_SIS_KRILO, ID_GRP_PROF, IME_SIS_KRILO, "
			strSQL = strSQL & "PROF_GO, PROF_DO, PROF_LE, PROF_DE, PROF_OB1, PROF_OB2, "
			strSQL = strSQL & "PROF_LS, POV_DO_LE, POV_DO_DE, POV_GO_LE, POV_GO_DE, "
			strSQL = strSQL & "POV_LE_DO, POV_LE_GO, POV_DE_DO, "
			strSQL = strSQL & "POV_DE_GO, POV_LS_DO, POV_LS_GO, PODIZANJE_DRUGOG_OTVARANJA ) "
			strSQL = strSQL & "SELECT " & identMinSISKRILO & " + ID_SIS_KRILO, "
			strSQL = strSQL & nova_sifra_grp_prof & ", IME_SIS_KRILO, "
			strSQL = strSQL & identMinGLPROF & " + PROF_GO, "
			strSQL = strSQL & identMinGLPROF & " + PROF_DO, "
			strSQL = strSQL & identMinGLPROF & " + PROF_LE, "
			strSQL = strSQL & identMinGLPROF & " + PROF_DE, "
			strSQL = strSQL & identMinGLPROF & " + PROF_OB1, "
			strSQL = strSQL & identMinGLPROF & " + PROF_OB2, "
			strSQL = strSQL & identMinGLPROF & " + PROF_LS, "
			strSQL = strSQL & "POV_DO_LE, POV_DO_DE, "
			strSQL = strSQL & "POV_GO_LE, POV_GO_DE, "
			strSQL = strSQL & "POV_LE_DO, POV_LE_GO, "
			strSQL = strSQL & "POV_DE_DO, POV_DE_GO, "
			strSQL = strSQL & "POV_LS_DO, POV_LS_GO, PODIZANJE_DRUGOG_OTVARANJA "
			strSQL = strSQL & "FROM SIS_KRILO WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(479))
			Refresh()
			' SIS_SPR rows are keyed by a GL_PROF ID, so they take the GL_PROF offset plus the new
			' group ID, with the other columns copied.
			strSQL = "INSERT INTO SIS_SPR ( ID_GL_PROF, DELI_STAKLO, POV_DE, POV_LE, "
			strSQL = strSQL & "POV_GO, POV_DO, ID_GRP_PROF ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + ID_GL_PROF, "
			strSQL = strSQL & "DELI_STAKLO, POV_DE, POV_LE, "
			strSQL = strSQL & "POV_GO, POV_DO, " & nova_sifra_grp_prof
			strSQL = strSQL & " FROM SIS_SPR WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(480))
			Refresh()
			' ID_KIT_LAJSNE takes the SIS_KITLAJSNA offset, the two gasket columns keep 0 as 0 and
			' are otherwise shifted by the gasket offset, and ID_STAKLA and the ID_STAKLA_*
			' columns are copied unchanged.
			strSQL = "INSERT INTO SIS_STAKLO ( ID_SIS_STAKLA, NAZIV_SIS_STAKLA, "
			strSQL = strSQL & "ID_STAKLA, ID_GRP_PROF, ID_KIT_LAJSNE, ID_GUME_SPOLJA, "
			strSQL = strSQL & "PREP_GUME_SPOLJA, ID_GUME_UNUTRA, PREP_GUME_UNUTRA, ID_STAKLA_SPOLJA, ID_STAKLA_UNUTRA,"
			strSQL = strSQL & "ORIJENTACIJA, ORIJENTACIJA_SPOLJA, ORIJENTACIJA_UNUTRA, STANDARD ) "
			strSQL = strSQL & "SELECT " & identMinSISSTAKLO & " + ID_SIS_STAKLA, "
			strSQL = strSQL & "NAZIV_SIS_STAKLA, ID_STAKLA, "
			strSQL = strSQL & nova_sifra_grp_prof & ", "
			strSQL = strSQL & identMinSisKitLajsna & " + ID_KIT_LAJSNE, "
			strSQL = strSQL & "IIF( ID_GUME_SPOLJA <> 0, " & identMinGUME & " + ID_GUME_SPOLJA, 0 ), "
			strSQL = strSQL & "PREP_GUME_SPOLJA, "
			strSQL = strSQL & "IIF( ID_GUME_UNUTRA <> 0, " & identMinGUME & " + ID_GUME_UNUTRA, 0 ), "
			strSQL = strSQL & "PREP_GUME_UNUTRA, ID_STAKLA_SPOLJA, ID_STAKLA_UNUTRA,"
			strSQL = strSQL & "ORIJENTACIJA, ORIJENTACIJA_SPOLJA, ORIJENTACIJA_UNUTRA, STANDARD FROM SIS_STAKLO "
			strSQL = strSQL & "WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(481))
			Refresh()
			' Link rows are copied only where both the SIS_RAM and the SIS_STAKLO row belong to
			' the source group, matched by group and by ID; both ends are then shifted by their
			' own offsets.
			strSQL = "INSERT INTO RAMOVI_STAKLA ( ID_SIS_RAM, ID_SIS_STAKLA ) "
			strSQL = strSQL & "SELECT " & identMinSISRAM & " + RAMOVI_STAKLA.ID_SIS_RAM, "
			strSQL = strSQL & identMinSISSTAKLO & " + RAMOVI_STAKLA.ID_SIS_STAKLA "
			strSQL = strSQL & "FROM SIS_STAKLO INNER JOIN (SIS_RAM INNER JOIN "
			strSQL = strSQL & "RAMOVI_STAKLA ON SIS_RAM.ID_SIS_RAM = "
			strSQL = strSQL & "RAMOVI_STAKLA.ID_SIS_RAM) ON (SIS_STAKLO.ID_GRP_PROF "
			strSQL = strSQL & "= SIS_RAM.ID_GRP_PROF) AND (SIS_STAKLO.ID_SIS_STAKLA "
			strSQL = strSQL & "= RAMOVI_STAKLA.ID_SIS_STAKLA) "
			strSQL = strSQL & "WHERE (((SIS_RAM.ID_GRP_PROF)= " & id_grp_prof & "))"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(482))
			Refresh()
			' Same pattern for KRILA_STAKLA: SIS_KRILO and SIS_STAKLO rows of the source group,
			' each end shifted by its own offset.
			strSQL = "INSERT INTO KRILA_STAKLA ( ID_SIS_KRILO, ID_SIS_STAKLA ) "
			strSQL = strSQL & "SELECT " & identMinSISKRILO & " + KRILA_STAKLA.ID_SIS_KRILO, "
			strSQL = strSQL & identMinSISSTAKLO & " + KRILA_STAKLA.ID_SIS_STAKLA "
			strSQL = strSQL & "FROM SIS_STAKLO INNER JOIN (SIS_KRILO INNER JOIN "
			strSQL = strSQL & "KRILA_STAKLA ON SIS_KRILO.ID_SIS_KRILO = "
			strSQL = strSQL & "KRILA_STAKLA.ID_SIS_KRILO) ON (SIS_KRILO.ID_GRP_PROF "
			strSQL = strSQL & "= SIS_STAKLO.ID_GRP_PROF) AND (SIS_STAKLO.ID_SIS_STAKLA "
			strSQL = strSQL & "= KRILA_STAKLA.ID_SIS_STAKLA) "
			strSQL = strSQL & "WHERE (((SIS_KRILO.ID_GRP_PROF)=" & id_grp_prof & "))"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(483))
			Refresh()
			' The four PRID_DOD_EL inserts split rows by TIP_DOD_EL because ID_DOD_EL points into
			' a different table per type, as the offset each adds shows: 0 uses GL_PROF's, 2
			' OJ_PROF's, 4 SIS_GUMA's and 6 DOD_PROF's. Rows with any other TIP_DOD_EL value are
			' not copied.
			strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + PRID_DOD_EL.ID_GL_PROF, "
			strSQL = strSQL & identMinGLPROF & " + PRID_DOD_EL.ID_DOD_EL, "
			strSQL = strSQL & "PRID_DOD_EL.TIP_DOD_EL, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.FORMULA "
			strSQL = strSQL & " FROM PRID_DOD_EL INNER JOIN GL_PROF ON PRID_DOD_EL.ID_GL_PROF = GL_PROF.ID_GL_PROF "
			strSQL = strSQL & "WHERE PRID_DOD_EL.TIP_DOD_EL= 0 AND GL_PROF.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Type 2 rows: the element ID is shifted with the OJ_PROF offset while the owning
			' profile keeps the GL_PROF offset.
			strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + PRID_DOD_EL.ID_GL_PROF, "
			strSQL = strSQL & identMinOJ_prof & " + PRID_DOD_EL.ID_DOD_EL, "
			strSQL = strSQL & "PRID_DOD_EL.TIP_DOD_EL, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.FORMULA "
			strSQL = strSQL & " FROM PRID_DOD_EL INNER JOIN GL_PROF ON PRID_DOD_EL.ID_GL_PROF = GL_PROF.ID_GL_PROF "
			strSQL = strSQL & "WHERE PRID_DOD_EL.TIP_DOD_EL= 2 AND GL_PROF.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			' Type 4 rows refer to gaskets and take the gasket offset.
			strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + PRID_DOD_EL.ID_GL_PROF, "
			strSQL = strSQL & identMinGUME & " + PRID_DOD_EL.ID_DOD_EL, "
			strSQL = strSQL & "PRID_DOD_EL.TIP_DOD_EL, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.FORMULA "
			strSQL = strSQL & " FROM PRID_DOD_EL INNER JOIN GL_PROF ON PRID_DOD_EL.ID_GL_PROF = GL_PROF.ID_GL_PROF "
			strSQL = strSQL & "WHERE PRID_DOD_EL.TIP_DOD_EL= 4 AND GL_PROF.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Type 6 rows refer to DOD_PROF and take its offset.
			strSQL = "INSERT INTO PRID_DOD_EL ( ID_GL_PROF, ID_DOD_EL, TIP_DOD_EL, VISESTRUKI, FORMULA ) "
			strSQL = strSQL & "SELECT " & identMinGLPROF & " + PRID_DOD_EL.ID_GL_PROF, "
			strSQL = strSQL & identMinDODPROF & " + PRID_DOD_EL.ID_DOD_EL, "
			strSQL = strSQL & "PRID_DOD_EL.TIP_DOD_EL, PRID_DOD_EL.VISESTRUKI, PRID_DOD_EL.FORMULA "
			strSQL = strSQL & " FROM PRID_DOD_EL INNER JOIN GL_PROF ON PRID_DOD_EL.ID_GL_PROF = GL_PROF.ID_GL_PROF "
			strSQL = strSQL & "WHERE PRID_DOD_EL.TIP_DOD_EL= 6 AND GL_PROF.ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(484))
			Refresh()
			' Variants are copied with their BOJA_* columns unchanged; only the key and group ID
			' change.
			strSQL = "INSERT INTO IZVODJENJA ( ID_IZVODJENJA, NAZIV, ID_GRP_PROF, "
			strSQL = strSQL & "BOJA_RAMA, BOJA_PRAGA, BOJA_STUBA, BOJA_GUME_RAMA, "
			strSQL = strSQL & "BOJA_KRILA, BOJA_GUME_KRILA, BOJA_KITLAJSNI, "
			strSQL = strSQL & "BOJA_GUME_STAKLA, BOJA_SPROSNI, BOJA_STUBA_KRILA, BOJA_DODATNIH_ELEMENATA ) "
			strSQL = strSQL & "SELECT " & identMinIZVODJENJE & " + ID_IZVODJENJA, "
			strSQL = strSQL & "NAZIV, " & nova_sifra_grp_prof & ", "
			strSQL = strSQL & "BOJA_RAMA, BOJA_PRAGA, "
			strSQL = strSQL & "BOJA_STUBA, BOJA_GUME_RAMA, "
			strSQL = strSQL & "BOJA_KRILA, BOJA_GUME_KRILA, "
			strSQL = strSQL & "BOJA_KITLAJSNI, "
			strSQL = strSQL & "BOJA_GUME_STAKLA, BOJA_SPROSNI, BOJA_STUBA_KRILA, BOJA_DODATNIH_ELEMENATA "
			strSQL = strSQL & "FROM IZVODJENJA WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(485))
			Refresh()
			' Rows with TIP_SISTEMA 0 link a variant to a SIS_RAM row; the joins keep only rows
			' whose variant and frame are both in the source group. The next two inserts do the
			' same for SIS_KRILO (type 1) and SIS_STAKLO (type 2), and type 3 follows later for
			' roller systems.
			strSQL = "INSERT INTO IZVODJENJA_SISTEMA ( ID_IZVODJENJA, ID_SISTEMA, TIP_SISTEMA ) "
			strSQL = strSQL & "SELECT " & identMinIZVODJENJE & " + IZVODJENJA_SISTEMA.ID_IZVODJENJA, "
			strSQL = strSQL & identMinSISRAM & " + IZVODJENJA_SISTEMA.ID_SISTEMA , "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.TIP_SISTEMA "
			strSQL = strSQL & "FROM IZVODJENJA INNER JOIN "
			strSQL = strSQL & "(SIS_RAM INNER JOIN IZVODJENJA_SISTEMA ON "
			strSQL = strSQL & "SIS_RAM.ID_SIS_RAM = IZVODJENJA_SISTEMA.ID_SISTEMA) ON "
			strSQL = strSQL & "(IZVODJENJA.ID_GRP_PROF = SIS_RAM.ID_GRP_PROF) AND "
			strSQL = strSQL & "(IZVODJENJA.ID_IZVODJENJA = "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.ID_IZVODJENJA) "
			strSQL = strSQL & "WHERE (((SIS_RAM.ID_GRP_PROF)= " & id_grp_prof & " ) AND "
			strSQL = strSQL & "((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0)) "
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Type 1: the system ID is shifted by the SIS_KRILO offset.
			strSQL = "INSERT INTO IZVODJENJA_SISTEMA ( ID_IZVODJENJA, ID_SISTEMA, TIP_SISTEMA ) "
			strSQL = strSQL & "SELECT " & identMinIZVODJENJE & " + IZVODJENJA_SISTEMA.ID_IZVODJENJA , "
			strSQL = strSQL & identMinSISKRILO & " + IZVODJENJA_SISTEMA.ID_SISTEMA, "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.TIP_SISTEMA "
			strSQL = strSQL & "FROM IZVODJENJA INNER JOIN "
			strSQL = strSQL & "(SIS_KRILO INNER JOIN IZVODJENJA_SISTEMA ON "
			strSQL = strSQL & "SIS_KRILO.ID_SIS_KRILO = IZVODJENJA_SISTEMA.ID_SISTEMA) ON "
			strSQL = strSQL & "(IZVODJENJA.ID_GRP_PROF = SIS_KRILO.ID_GRP_PROF) AND "
			strSQL = strSQL & "(IZVODJENJA.ID_IZVODJENJA = "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.ID_IZVODJENJA) "
			strSQL = strSQL & "WHERE (((SIS_KRILO.ID_GRP_PROF)= " & id_grp_prof & " ) AND "
			strSQL = strSQL & "((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1)) "
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Type 2: the system ID is shifted by the SIS_STAKLO offset.
			strSQL = "INSERT INTO IZVODJENJA_SISTEMA ( ID_IZVODJENJA, ID_SISTEMA, TIP_SISTEMA ) "
			strSQL = strSQL & "SELECT " & identMinIZVODJENJE & " + IZVODJENJA_SISTEMA.ID_IZVODJENJA, "
			strSQL = strSQL & identMinSISSTAKLO & " + IZVODJENJA_SISTEMA.ID_SISTEMA, "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.TIP_SISTEMA "
			strSQL = strSQL & "FROM IZVODJENJA INNER JOIN "
			strSQL = strSQL & "(SIS_STAKLO INNER JOIN IZVODJENJA_SISTEMA ON "
			strSQL = strSQL & "SIS_STAKLO.ID_SIS_STAKLA = IZVODJENJA_SISTEMA.ID_SISTEMA) ON "
			strSQL = strSQL & "(IZVODJENJA.ID_GRP_PROF = SIS_STAKLO.ID_GRP_PROF) AND "
			strSQL = strSQL & "(IZVODJENJA.ID_IZVODJENJA = "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.ID_IZVODJENJA) "
			strSQL = strSQL & "WHERE (((SIS_STAKLO.ID_GRP_PROF)= " & id_grp_prof & " ) AND "
			strSQL = strSQL & "((IZVODJENJA_SISTEMA.TIP_SISTEMA)=2)) "
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			PromeniText(Prevedi(486))
			Refresh()
			' Thirteen profile references in SIS_ROLETNE, among them ID_VIRT_KUTIJE and
			' ID_DRUGE_LAMELICE, take the GL_PROF offset; sizes, counts and the height limits are
			' copied unchanged.
			strSQL = "INSERT INTO SIS_ROLETNE ( ID_SIS_ROLETNE, ID_GRP_PROF, "
			strSQL = strSQL & "IME_SIS_ROLETNE, ID_VIRT_KUTIJE, ID_VIRT_PODELE, "
			strSQL = strSQL & "ID_KUT_GO, ID_KUT_DO, ID_KUT_LE, ID_KUT_DE, "
			strSQL = strSQL & "ID_VIRT_OKLAGIJE, ID_SPOJNICE, ID_LAMELICE, ID_PRVE_LAMELICE, "
			strSQL = strSQL & "ID_VODJICE_KRAJEVA, ID_VODJICE_STUBA, VISINA_KUT, "
			strSQL = strSQL & "SIRINA_POKLOPCA, SIRINA_JED_POD, SIRINA_DVO_POD, "
			strSQL = strSQL & "DVE_JEDNOSTRANE_VODJICE, DVE_JEDNOSTRANE_PODELE, FOR_LAMELICA_KOM, MAKSIMALNA_VISINA, SIRINA_KUTIJE, "
			strSQL = strSQL & " ID_DRUGE_LAMELICE, DO_GR_VISINE, PREKO_GR_VISINE, GR_VISINA ) "
			strSQL = strSQL & "SELECT " & identMinSIS_ROLETNE & " + ID_SIS_ROLETNE, "
			strSQL = strSQL & nova_sifra_grp_prof & ", IME_SIS_ROLETNE, "
			strSQL = strSQL & identMinGLPROF & " + ID_VIRT_KUTIJE, "
			strSQL = strSQL & identMinGLPROF & " + ID_VIRT_PODELE, "
			strSQL = strSQL & identMinGLPROF & " + ID_KUT_GO, "
			strSQL = strSQL & identMinGLPROF & " + ID_KUT_DO, "
			strSQL = strSQL & identMinGLPROF & " + ID_KUT_LE, "
			strSQL = strSQL & identMinGLPROF & " + ID_KUT_DE, "
			strSQL = strSQL & identMinGLPROF & " + ID_VIRT_OKLAGIJE, "
			strSQL = strSQL & identMinGLPROF & " + ID_SPOJNICE, "
			strSQL = strSQL & identMinGLPROF & " + ID_LAMELICE, "
			strSQL = strSQL & identMinGLPROF & " + ID_PRVE_LAMELICE, "
			strSQL = strSQL & identMinGLPROF & " + ID_VODJICE_KRAJEVA, "
			strSQL = strSQL & identMinGLPROF & " + ID_VODJICE_STUBA, VISINA_KUT, SIRINA_POKLOPCA , "
			strSQL = strSQL & "SIRINA_JED_POD, SIRINA_DVO_POD, DVE_JEDNOSTRANE_VODJICE, "
			strSQL = strSQL & "DVE_JEDNOSTRANE_PODELE, FOR_LAMELICA_KOM, MAKSIMALNA_VISINA, SIRINA_KUTIJE, "
			strSQL = strSQL & identMinGLPROF & " + ID_DRUGE_LAMELICE, "
			strSQL = strSQL & " DO_GR_VISINE, "
			strSQL = strSQL & " PREKO_GR_VISINE, "
			strSQL = strSQL & " GR_VISINA "
			strSQL = strSQL & " FROM SIS_ROLETNE "
			strSQL = strSQL & " WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			
			PromeniText(Prevedi(487))
			Refresh()
			' Roller variants get their own offset and the new group ID; the ID_BOJE_* colour
			' columns are copied as they are.
			strSQL = "INSERT INTO IZVODJENJA_ROLETNE (ID_IZVODJENJA, NAZIV, ID_GRP_PROF, "
			strSQL = strSQL & "ID_BOJE_KUTIJE_GORE, ID_BOJE_KUTIJE_DOLE, ID_BOJE_KUTIJE_SPOLJA, ID_BOJE_KUTIJE_IZNUTRA, ID_BOJE_LAMELICE, ID_BOJE_PRVE_LAMELICE, "
			strSQL = strSQL & "ID_BOJE_VODJICE_KRAJEVA, ID_BOJE_VODJICE_PODELA, ID_BOJE_SPOJNICE, ID_BOJE_GUME, ID_BOJE_DRUGE_LAMELICE ) "
			strSQL = strSQL & "SELECT " & identMinIZV_ROLETNE & " + ID_IZVODJENJA "
			strSQL = strSQL & ", NAZIV, " & nova_sifra_grp_prof
			strSQL = strSQL & " ,ID_BOJE_KUTIJE_GORE, ID_BOJE_KUTIJE_DOLE, ID_BOJE_KUTIJE_SPOLJA, ID_BOJE_KUTIJE_IZNUTRA, ID_BOJE_LAMELICE, ID_BOJE_PRVE_LAMELICE, "
			strSQL = strSQL & "ID_BOJE_VODJICE_KRAJEVA, ID_BOJE_VODJICE_PODELA, ID_BOJE_SPOJNICE, ID_BOJE_GUME, ID_BOJE_DRUGE_LAMELICE "
			strSQL = strSQL & "FROM IZVODJENJA_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' OPREME rows are copied before OPREMA_DOD_EL, SIS_DOD, the finishing tables and
			' ROLETNE_ZA_KONVERZIJU, which all shift their equipment references by this same
			' offset.
			strSQL = "INSERT INTO OPREME ( ID_OPREME, NAZIV_OPREME, ID_GRP_PROF, ID_VRSTE, TIP_ELEMENTA_ZA_BOJU, ULOGA ) "
			strSQL = strSQL & "SELECT " & identMinOPREME & " + ID_OPREME, "
			strSQL = strSQL & "NAZIV_OPREME, " & nova_sifra_grp_prof & ", ID_VRSTE, TIP_ELEMENTA_ZA_BOJU, ULOGA"
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' OPREMA_DOD_EL uses the same type-to-table mapping as PRID_DOD_EL, and rows are
			' picked through a subquery over the source group's OPREME IDs. Of these four inserts,
			' only the last is followed by an Errors check.
			strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI ) "
			strSQL = strSQL & "SELECT " & identMinOPREME & " + ID_OPREME, "
			strSQL = strSQL & identMinGLPROF & " + ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI "
			strSQL = strSQL & " FROM OPREMA_DOD_EL WHERE ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_DOD_EL = 0"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			
			strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI ) "
			strSQL = strSQL & "SELECT " & identMinOPREME & " + ID_OPREME, "
			strSQL = strSQL & identMinOJ_prof & " + ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI "
			strSQL = strSQL & " FROM OPREMA_DOD_EL WHERE ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_DOD_EL = 2"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			
			strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI ) "
			strSQL = strSQL & "SELECT " & identMinOPREME & " + ID_OPREME, "
			strSQL = strSQL & identMinGUME & " + ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI "
			strSQL = strSQL & " FROM OPREMA_DOD_EL WHERE ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_DOD_EL = 4"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			
			strSQL = "INSERT INTO OPREMA_DOD_EL ( ID_OPREME, ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI ) "
			strSQL = strSQL & "SELECT " & identMinOPREME & " + ID_OPREME, "
			strSQL = strSQL & identMinDODPROF & " + ID_DOD_EL, TIP_DOD_EL, FORMULA, VISESTRUKI "
			strSQL = strSQL & " FROM OPREMA_DOD_EL WHERE ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_DOD_EL = 6"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' SIS_DOD rows are chosen by their equipment belonging to the source group and split
			' by TIP_SISTEMA, which picks the system offset: 0 SIS_RAM, 1 SIS_KRILO, 2 SIS_STAKLO,
			' 3 SIS_KITLAJSNA, 4 SIS_ROLETNE. The literal written equals the filter value, so the
			' type is preserved.
			strSQL = "INSERT INTO SIS_DOD ( ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT ) "
			strSQL = strSQL & "SELECT " & identMinSISRAM & " + ID_SISTEMA, 0, "
			strSQL = strSQL & identMinOPREME & " + ID_OPREME, DEFAULT FROM SIS_DOD WHERE "
			strSQL = strSQL & "ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_SISTEMA = 0"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			strSQL = "INSERT INTO SIS_DOD ( ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT ) "
			strSQL = strSQL & "SELECT " & identMinSISKRILO & " + ID_SISTEMA, 1, "
			strSQL = strSQL & identMinOPREME & " + ID_OPREME, DEFAULT FROM SIS_DOD WHERE "
			strSQL = strSQL & "ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_SISTEMA = 1"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			strSQL = "INSERT INTO SIS_DOD ( ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT ) "
			strSQL = strSQL & "SELECT " & identMinSISSTAKLO & " + ID_SISTEMA, 2, "
			strSQL = strSQL & identMinOPREME & " + ID_OPREME, DEFAULT FROM SIS_DOD WHERE "
			strSQL = strSQL & "ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_SISTEMA = 2"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			strSQL = "INSERT INTO SIS_DOD ( ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT ) "
			strSQL = strSQL & "SELECT " & identMinSisKitLajsna & " + ID_SISTEMA, 3, "
			strSQL = strSQL & identMinOPREME & " + ID_OPREME, DEFAULT FROM SIS_DOD WHERE "
			strSQL = strSQL & "ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_SISTEMA = 3"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			strSQL = "INSERT INTO SIS_DOD ( ID_SISTEMA, TIP_SISTEMA, ID_OPREME, DEFAULT ) "
			strSQL = strSQL & "SELECT " & identMinSIS_ROLETNE & " + ID_SISTEMA, 4, "
			strSQL = strSQL & identMinOPREME & " + ID_OPREME, DEFAULT FROM SIS_DOD WHERE "
			strSQL = strSQL & "ID_OPREME IN ( SELECT ID_OPREME "
			strSQL = strSQL & " FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof & ") AND TIP_SISTEMA = 4"
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Operations keep their ID_OPERACIJE unchanged and only the group changes, e.g.
			' operation 3 of group 17 is copied as operation 3 of group 18.
			strSQL = "INSERT INTO OPERACIJE ( ID_GRP_PROF, ID_OPERACIJE, NAZIV, SIFRA, FORMULA, JED_CENA, FAKTOR, DEFAULT, PRIPADNOST ) "
			strSQL = strSQL & "SELECT " & nova_sifra_grp_prof & ", ID_OPERACIJE, NAZIV, SIFRA, FORMULA, JED_CENA, FAKTOR, DEFAULT, PRIPADNOST "
			strSQL = strSQL & " FROM OPERACIJE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Type 3 links roller variants to roller systems; it runs after both SIS_ROLETNE and
			' IZVODJENJA_ROLETNE are copied, and the joins restrict it to rows whose variant and
			' system are both in the source group.
			strSQL = "INSERT INTO IZVODJENJA_SISTEMA ( ID_IZVODJENJA, ID_SISTEMA, TIP_SISTEMA ) "
			strSQL = strSQL & "SELECT " & identMinIZV_ROLETNE & " + IZVODJENJA_SISTEMA.ID_IZVODJENJA , "
			strSQL = strSQL & identMinSIS_ROLETNE & " + IZVODJENJA_SISTEMA.ID_SISTEMA, "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.TIP_SISTEMA "
			strSQL = strSQL & "FROM IZVODJENJA_ROLETNE INNER JOIN "
			strSQL = strSQL & "(SIS_ROLETNE INNER JOIN IZVODJENJA_SISTEMA ON "
			strSQL = strSQL & "SIS_ROLETNE.ID_SIS_ROLETNE = IZVODJENJA_SISTEMA.ID_SISTEMA) ON "
			strSQL = strSQL & "(IZVODJENJA_ROLETNE.ID_GRP_PROF = SIS_ROLETNE.ID_GRP_PROF) AND "
			strSQL = strSQL & "(IZVODJENJA_ROLETNE.ID_IZVODJENJA = "
			strSQL = strSQL & "IZVODJENJA_SISTEMA.ID_IZVODJENJA) "
			strSQL = strSQL & "WHERE (((SIS_ROLETNE.ID_GRP_PROF)= " & id_grp_prof & " ) AND "
			strSQL = strSQL & "((IZVODJENJA_SISTEMA.TIP_SISTEMA)=3)) "
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' FOLIJE rows get the whole-table offset computed earlier and the new group ID.
			strSQL = "INSERT INTO FOLIJE ( ID_FOLIJE, ID_GRP_PROF, NAZIV, SIFRA, TIP_FOLIJE, CENA, STANDARDNA ) "
			strSQL = strSQL & "SELECT " & identMinFOLIJE & " + ID_FOLIJE , "
			strSQL = strSQL & nova_sifra_grp_prof & ", "
			strSQL = strSQL & "NAZIV, SIFRA, TIP_FOLIJE, CENA, STANDARDNA "
			strSQL = strSQL & "FROM FOLIJE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.CommandText = strSQL
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Each raster row keeps its name and frame size; its three system references are
			' shifted by the frame, sash and glazing offsets.
			strSQL = "INSERT INTO RASTER_POZICIJE ( ID_RASTERA, ID_GRP_PROF, ID_SIS_RAM, "
			strSQL = strSQL & "ID_SIS_KRILO, ID_SIS_STAKLA, NAZIV, OPIS, SIRINA_RAMA, VISINA_RAMA ) "
			strSQL = strSQL & "SELECT " & min_rasterID & " + ID_RASTERA, " & nova_sifra_grp_prof
			strSQL = strSQL & ", ID_SIS_RAM + " & identMinSISRAM
			strSQL = strSQL & ", ID_SIS_KRILO + " & identMinSISKRILO
			strSQL = strSQL & ", ID_SIS_STAKLA + " & identMinSISSTAKLO
			strSQL = strSQL & ", NAZIV, OPIS, SIRINA_RAMA, VISINA_RAMA "
			strSQL = strSQL & "FROM RASTER_POZICIJE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Detail rows are reached through their source raster, and each gets two offsets: its
			' own key and its raster reference, so it attaches to the copied raster.
			strSQL = "INSERT INTO RASTER_POZICIJE_DETALJ ( ID_DETALJA, ID_RASTERA, SIRINA, VISINA, "
			strSQL = strSQL & "CENA_FIKS, CENA_JEDNOKRILNI, CENA_DVOKRILNI, SIFRA_FIKS, SIFRA_JEDNOKRILNI, SIFRA_DVOKRILNI ) "
			strSQL = strSQL & "SELECT " & max_detaljaID & " + RASTER_POZICIJE_DETALJ.ID_DETALJA, " & min_rasterID & " + RASTER_POZICIJE_DETALJ.ID_RASTERA"
			strSQL = strSQL & ", RASTER_POZICIJE_DETALJ.SIRINA, RASTER_POZICIJE_DETALJ.VISINA, RASTER_POZICIJE_DETALJ.CENA_FIKS, "
			strSQL = strSQL & "RASTER_POZICIJE_DETALJ.CENA_JEDNOKRILNI, RASTER_POZICIJE_DETALJ.CENA_DVOKRILNI, RASTER_POZICIJE_DETALJ.SIFRA_FIKS, "
			strSQL = strSQL & "RASTER_POZICIJE_DETALJ.SIFRA_JEDNOKRILNI, RASTER_POZICIJE_DETALJ.SIFRA_DVOKRILNI "
			strSQL = strSQL & "FROM RASTER_POZICIJE_DETALJ INNER JOIN RASTER_POZICIJE ON (RASTER_POZICIJE_DETALJ.ID_RASTERA = RASTER_POZICIJE.ID_RASTERA) "
			strSQL = strSQL & "WHERE RASTER_POZICIJE.ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Roller rasters keep name and description; their system reference takes the
			' SIS_ROLETNE offset.
			strSQL = "INSERT INTO RASTER_ROLETNE ( ID_RASTERA, ID_GRP_PROF, ID_SIS_ROLETNE, NAZIV, OPIS ) "
			strSQL = strSQL & "SELECT " & max_RasterRoletnaID & " + ID_RASTERA, " & nova_sifra_grp_prof
			strSQL = strSQL & ", ID_SIS_ROLETNE + " & identMinSIS_ROLETNE
			strSQL = strSQL & ", NAZIV, OPIS "
			strSQL = strSQL & "FROM RASTER_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Same two-offset pattern as RASTER_POZICIJE_DETALJ, using the roller raster and
			' roller detail offsets.
			strSQL = "INSERT INTO RASTER_ROLETNE_DETALJ ( ID_DETALJA, ID_RASTERA, SIRINA, VISINA, CENA, SIFRA ) "
			strSQL = strSQL & "SELECT " & max_detaljaRoletnaID & " + RASTER_ROLETNE_DETALJ.ID_DETALJA, " & max_RasterRoletnaID & " + RASTER_ROLETNE_DETALJ.ID_RASTERA"
			strSQL = strSQL & ", RASTER_ROLETNE_DETALJ.SIRINA, RASTER_ROLETNE_DETALJ.VISINA, RASTER_ROLETNE_DETALJ.CENA, RASTER_ROLETNE_DETALJ.SIFRA "
			strSQL = strSQL & "FROM RASTER_ROLETNE_DETALJ INNER JOIN RASTER_ROLETNE ON (RASTER_ROLETNE_DETALJ.ID_RASTERA = RASTER_ROLETNE.ID_RASTERA) "
			strSQL = strSQL & "WHERE RASTER_ROLETNE.ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' The value -1 in ID_OPREME or ID_GL_PROF is kept as is and any other value is
			' shifted; e.g. with a GL_PROF offset of 300, -1 stays -1 and 12 becomes 312.
			strSQL = "INSERT INTO DORADE_POZICIJE ( ID_DORADE, NAZIV, SIFRA, ID_GRP_PROF, JEDINICA_MERE, FORMULA, CENA, ID_OPREME, TIP_DORADE, ID_GL_PROF) "
			strSQL = strSQL & "SELECT " & max_dorada_pozicije & " + ID_DORADE, NAZIV, SIFRA, " & nova_sifra_grp_prof & ", JEDINICA_MERE, FORMULA, CENA, "
			strSQL = strSQL & "IIf(ID_OPREME = -1, -1, ID_OPREME + " & identMinOPREME & " ), TIP_DORADE, IIF(ID_GL_PROF = -1, -1, ID_GL_PROF + " & identMinGLPROF & ") "
			strSQL = strSQL & "FROM DORADE_POZICIJE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Here ID_OPREME is always shifted by the OPREME offset, with no -1 test.
			strSQL = "INSERT INTO DORADE_ROLETNE ( ID_DORADE, NAZIV, SIFRA, ID_GRP_PROF, JEDINICA_MERE, FORMULA, CENA, ID_OPREME, PODELA) "
			strSQL = strSQL & "SELECT " & max_dorada_roletne & " + ID_DORADE, NAZIV, SIFRA, " & nova_sifra_grp_prof & ", JEDINICA_MERE, FORMULA, CENA, "
			strSQL = strSQL & "ID_OPREME + " & identMinOPREME & ", PODELA "
			strSQL = strSQL & "FROM DORADE_ROLETNE WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Rows are selected through the source group's RASTER_ROLETNE; ID_DORADE takes the
			' DORADE_ROLETNE offset and ID_RASTERA the RASTER_ROLETNE offset.
			strSQL = "INSERT INTO DOSTUPNE_DORADE_ZA_RASTER ( ID_DORADE, ID_RASTERA) "
			strSQL = strSQL & "SELECT " & max_dorada_roletne & " + DOSTUPNE_DORADE_ZA_RASTER.ID_DORADE, DOSTUPNE_DORADE_ZA_RASTER.ID_RASTERA + " & max_RasterRoletnaID
			strSQL = strSQL & " FROM DOSTUPNE_DORADE_ZA_RASTER INNER JOIN RASTER_ROLETNE ON (DOSTUPNE_DORADE_ZA_RASTER.ID_RASTERA = RASTER_ROLETNE.ID_RASTERA) "
			strSQL = strSQL & "WHERE RASTER_ROLETNE.ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Price rows follow their copied DORADE_POZICIJE row by the same offset, with
			' ID_KLIJENTA and CENA copied unchanged.
			strSQL = "INSERT INTO CENE_DORADA_POZICIJE ( ID_DORADE, ID_KLIJENTA, CENA ) "
			strSQL = strSQL & "SELECT " & max_dorada_pozicije & " + CENE_DORADA_POZICIJE.ID_DORADE, CENE_DORADA_POZICIJE.ID_KLIJENTA, CENE_DORADA_POZICIJE.CENA "
			strSQL = strSQL & "FROM CENE_DORADA_POZICIJE INNER JOIN DORADE_POZICIJE ON (CENE_DORADA_POZICIJE.ID_DORADE = DORADE_POZICIJE.ID_DORADE) "
			strSQL = strSQL & "WHERE DORADE_POZICIJE.ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' The same pattern for DORADE_ROLETNE prices.
			strSQL = "INSERT INTO CENE_DORADA_ROLETNI ( ID_DORADE, ID_KLIJENTA, CENA ) "
			strSQL = strSQL & "SELECT " & max_dorada_roletne & " + CENE_DORADA_ROLETNI.ID_DORADE, CENE_DORADA_ROLETNI.ID_KLIJENTA, CENE_DORADA_ROLETNI.CENA "
			strSQL = strSQL & "FROM CENE_DORADA_ROLETNI INNER JOIN DORADE_ROLETNE ON (CENE_DORADA_ROLETNI.ID_DORADE = DORADE_ROLETNE.ID_DORADE) "
			strSQL = strSQL & "WHERE DORADE_ROLETNE.ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Each conversion row is rewritten with the offset of the table its column points to:
			' variant, frame, sash and glazing systems by their own offsets, and the adapter,
			' extension, connector and bar columns by the GL_PROF offset.
			strSQL = "INSERT INTO SISTEMI_ZA_KONVERZIJU ( ID_GRP_PROF, ID_IZVODJENJA, ID_SIS_RAM, ID_SIS_KRILO, ID_SIS_STAKLO, ID_SIS_RAM_V, ID_SIS_KRILO_V, "
			strSQL = strSQL & "ID_ADAPTER_RAM, ID_ADAPTER_KRILO, ID_PRODUZETAK, ID_SPOJNICA, ID_PRECKA_STAKLA, ID_SIS_STAKLO_FIKS, ID_PRECKA_KRILA) "
			strSQL = strSQL & "SELECT " & nova_sifra_grp_prof & ", ID_IZVODJENJA + " & identMinIZVODJENJE
			strSQL = strSQL & ", ID_SIS_RAM + " & identMinSISRAM & ", ID_SIS_KRILO + " & identMinSISKRILO
			strSQL = strSQL & ", ID_SIS_STAKLO + " & identMinSISSTAKLO & ", ID_SIS_RAM_V + " & identMinSISRAM
			strSQL = strSQL & ", ID_SIS_KRILO_V + " & identMinSISKRILO & ", ID_ADAPTER_RAM + " & identMinGLPROF
			strSQL = strSQL & ", ID_ADAPTER_KRILO + " & identMinGLPROF & ", ID_PRODUZETAK + " & identMinGLPROF
			strSQL = strSQL & ", ID_SPOJNICA + " & identMinGLPROF & ", ID_PRECKA_STAKLA + " & identMinGLPROF
			strSQL = strSQL & ", ID_SIS_STAKLO_FIKS + " & identMinSISSTAKLO & ", ID_PRECKA_KRILA + " & identMinGLPROF
			strSQL = strSQL & " FROM SISTEMI_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' The four equipment columns take the OPREME offset, while the system and variant
			' columns take the roller offsets.
			strSQL = "INSERT INTO ROLETNE_ZA_KONVERZIJU ( ID_GRP_PROF, ID_SIS_ROLETNE, ID_IZVODJENJA, ID_KURBLA, ID_MOTOR, ID_GURTNA, ID_KOMARNIK) "
			strSQL = strSQL & "SELECT " & nova_sifra_grp_prof & ", ID_SIS_ROLETNE + " & identMinSIS_ROLETNE & ",ID_IZVODJENJA + " & identMinIZV_ROLETNE
			strSQL = strSQL & ", ID_KURBLA + " & identMinOPREME & ", ID_MOTOR + " & identMinOPREME
			strSQL = strSQL & ", ID_GURTNA + " & identMinOPREME & ", ID_KOMARNIK + " & identMinOPREME
			strSQL = strSQL & " FROM ROLETNE_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & id_grp_prof
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'--------------------------------------------------------------------------------------
			PromeniText(Prevedi(488))
			Refresh()
			' Cross joining GRP_PROF filtered to the new ID supplies that ID as a column, so this
			' relies on the GRP_PROF row inserted at the start. Parts whose
			' POJED_DEL.VEZAN_ZA_GRP_PROF is 1 are copied with CENA and RABATNA_GRUPA reset to 0.
			strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, "
			strSQL = strSQL & "ID_BOJE, SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT "
			strSQL = strSQL & "GRP_PROF.ID_GRP_PROF, OKOVI_SIFRE.ID_GRP_OK, "
			strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL , OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, "
			strSQL = strSQL & "0 , 0, OKOVI_SIFRE.INT_SIFRA_DELA FROM GRP_PROF, POJED_DEL INNER JOIN OKOVI_SIFRE ON "
			strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) AND "
			strSQL = strSQL & "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL)"
			strSQL = strSQL & "WHERE (((GRP_PROF.ID_GRP_PROF)=" & nova_sifra_grp_prof & ") AND "
			strSQL = strSQL & "((OKOVI_SIFRE.ID_GRP_PROF)=" & id_grp_prof & ")) AND "
			strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 1"
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			
			' Parts with VEZAN_ZA_GRP_PROF 0 are copied keeping their price and RABATNA_GRUPA;
			' other values of that flag are not copied by either insert.
			strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, "
			strSQL = strSQL & "ID_BOJE, SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT "
			strSQL = strSQL & "GRP_PROF.ID_GRP_PROF, OKOVI_SIFRE.ID_GRP_OK, "
			strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL , OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, "
			strSQL = strSQL & "OKOVI_SIFRE.CENA, OKOVI_SIFRE.RABATNA_GRUPA, OKOVI_SIFRE.INT_SIFRA_DELA FROM GRP_PROF, POJED_DEL INNER JOIN OKOVI_SIFRE ON "
			strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) AND "
			strSQL = strSQL & "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL)"
			strSQL = strSQL & "WHERE (((GRP_PROF.ID_GRP_PROF)=" & nova_sifra_grp_prof & ") AND "
			strSQL = strSQL & "((OKOVI_SIFRE.ID_GRP_PROF)=" & id_grp_prof & ")) AND "
			strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 0"
			komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
				Exit Sub
			End If
			'-----------------------------------------------------------------------------------
			
			MainFrame.DefInstance.conn.CommitTrans()

            ' Reached only after every checked step found no errors and the commit has made all
            ' inserts permanent; NapraviLockFajl then gets a message made from translated text,
            ' the source name and the new name.
            deklaracije.NapraviLockFajl(0, Prevedi(489) & " " & txt_orig_serija.Text _
                    & " u  grupu " & txt_naziv.Text)

            ' Clears the status label once the copy is finished.
            PromeniText("")

			
			MsgBox(Prevedi(458), 0)
			
			' Asks OpenPro on the main window to refresh its list, so the new group can show up
			' there.
			MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
            ' Removed from VB7Forms before Close, undoing the Add made in the Load handler.
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.Close()
			
			
		End If
		
	End Sub
	
	''' <summary>
	''' Cancel closes without ever starting a transaction, so the database is left untouched.
	''' </summary>
	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
	End Sub
	
	''' <summary>
	''' Single place where the status label is set; each stage of the copy calls it with translated
	''' text.
	''' </summary>
	Private Sub PromeniText(ByRef txt As String)
		lbl_status.Text = txt
		
	End Sub
	
	''' <summary>
	''' Localizes the form, registers it in VB7Forms and shows the source name; both buttons later
	''' remove it from VB7Forms. With loadForm False all of this is skipped.
	''' </summary>
	Private Sub kopiranje_grp_prof_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub

		ApplyLocalization(0)		
		MainFrame.VB7Forms.Forms.Add(Me)
		txt_orig_serija.Text = naziv_serije
	End Sub
    ''' <summary>
    ''' Puts the cursor in the new-name box once the form is shown, since that name is the only
    ''' input the copy needs.
    ''' </summary>
    Private Sub kopiranje_grp_prof_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        txt_naziv.Focus()
    End Sub
End Class
