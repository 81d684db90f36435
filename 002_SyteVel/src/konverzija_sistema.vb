' Lets the user choose, for one profile series, the ram, krilo, glazing, adapter, extension,
' connector and mullion entries of its conversion system, and stores them as one
' SISTEMI_ZA_KONVERZIJU row. Load fills the series list, reads any existing row into _sistem, and
' then selects the series. That selection starts a chain of SelectedIndexChanged handlers: the
' series fills the executions, the execution fills the ram/krilo and profile combos, and ram/krilo
' changes fill the two glazing lists. Each fill either reselects the stored IDs, when _promena is
' set, or picks the first item. All queries share one recordset, so each query is closed before a
' selection change starts the next fill, and saving replaces the row inside one transaction.
Option Explicit On
Option Strict On

Imports ADODB

Public Class konverzija_sistema
	
	#Region "Deklaracije promenljivih"
	''' <summary>
	''' Series whose row is edited. The Integer constructor sets it; the Boolean one leaves it 0. It
	''' is used both to read the stored row and to preselect the series.
	''' </summary>
	Private _id_grp_prof As Integer
	''' <summary>
	''' True once Load found a stored row. Every fill method then reselects the IDs from _sistem
	''' instead of taking the first item. A stored ID that is no longer listed leaves that combo
	''' unselected, which blocks saving.
	''' </summary>
	Private _promena As Boolean = False
	Private _strSQL As String = String.Empty
	''' <summary>
	''' Reused for the DELETE and the INSERT of a save.
	''' </summary>
	Private _comm As New ADODB.Command
	''' <summary>
	''' One recordset shared by every query in the form. It must be closed before the next fill
	''' opens it, including fills started by a selection change.
	''' </summary>
	Private _recordset As New ADODB.RecordSet
	''' <summary>
	''' When False, Load returns at once, so no combo is filled and no handler is attached to the
	''' ram/krilo combos.
	''' </summary>
	Private loadForm As Boolean = True
	''' <summary>
	''' As a structure, Nothing gives every field 0, so id_grp_prof stays 0 unless Load read a row.
	''' XBtn_OK_Click relies on that to decide whether to delete first.
	''' </summary>
	Private _sistem As SistemZaKonverziju = Nothing
	''' <summary>
	''' Snapshot of the stored row, one field per SISTEMI_ZA_KONVERZIJU column, used only to
	''' reselect the saved choices.
	''' </summary>
	Private Structure SistemZaKonverziju
		Dim id_grp_prof As Integer
		Dim id_izvodjenja As Integer
		Dim id_sis_ram As Integer
		Dim id_sis_krilo As Integer
		Dim id_sis_staklo As Integer
		Dim id_sis_staklo_fix As Integer
		Dim id_sis_ram_vrata As Integer
		Dim id_sis_krilo_vrata As Integer
		Dim id_adapter_ram As Integer
		Dim id_adapter_krilo As Integer
		Dim id_produzetak As Integer
		Dim id_spojnica As Integer
		Dim id_precka_krilo As Integer
		Dim id_precka_staklo As Integer
	End Structure
	#End Region
	
	#Region "Konstruktori i dekstruktor"
	''' <summary>
	''' Sets only loadForm. _id_grp_prof stays 0, so when Load runs it reads series 0 and finds no
	''' series item to preselect.
	''' </summary>
	Public Sub New(ByVal loadForm As Boolean)
		InitializeComponent()
		
		Me.loadForm = loadForm
	End Sub
	
	''' <summary>
	''' Leaves loadForm True, so Load runs fully for the given series.
	''' </summary>
	Public Sub New(ByVal id_grp_prof As Integer)
		InitializeComponent()
		
		Me._id_grp_prof = id_grp_prof
	End Sub
	#End Region
	
	#Region "Forms Event Procedures"
	Private Sub konverzija_sistema_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		If Not Me.loadForm Then Exit Sub
			
		ApplyLocalization(0)
			
		' All four ram/krilo combos share one handler that refills both glazing lists. It is
		' attached before the series is selected at the end of Load, so the cascade reaches it.
		AddHandler ComboBox_ram.SelectedIndexChanged, AddressOf ComboBox_konstrukcije_SelectedIndexChanged
		AddHandler ComboBox_ramV.SelectedIndexChanged, AddressOf ComboBox_konstrukcije_SelectedIndexChanged
		AddHandler ComboBox_krilo.SelectedIndexChanged, AddressOf ComboBox_konstrukcije_SelectedIndexChanged
		AddHandler ComboBox_kriloV.SelectedIndexChanged, AddressOf ComboBox_konstrukcije_SelectedIndexChanged
		
		_strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		
		With _recordset
			' On an empty result BOF and EOF are both True, so the loop, which reads before
			' testing EOF, is skipped.
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					' The name is shown, and the ID is passed as the second value, which every
					' other method reads back as Drugi.
					ComboBox_serija_profila.Items.Add(New UredjeniPar(CStr(.Fields("IME_GRP_PROF").Value.ToString), Integer.Parse(CStr(.Fields("id_grp_prof").Value))))
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		' Closed before the next Open, as the shared recordset holds one open query at a time.
		_recordset.Close()
		
		_strSQL = "SELECT * FROM SISTEMI_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & _id_grp_prof
		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		
		With _recordset
			' Only the first matching row is read, and each column must parse as an Integer or
			' Load throws.
			If Not .BOF And Not .EOF Then
				_promena = True
				.MoveFirst()
				_sistem.id_grp_prof = _id_grp_prof
				_sistem.id_izvodjenja = Integer.Parse(CStr(.Fields("ID_IZVODJENJA").Value))
				_sistem.id_sis_ram = Integer.Parse(CStr(.Fields("ID_SIS_RAM").Value))
				_sistem.id_sis_krilo = Integer.Parse(CStr(.Fields("ID_SIS_KRILO").Value))
				_sistem.id_sis_staklo = Integer.Parse(CStr(.Fields("ID_SIS_STAKLO").Value))
				_sistem.id_sis_staklo_fix = Integer.Parse(CStr(.Fields("ID_SIS_STAKLO_FIKS").Value))
				_sistem.id_sis_ram_vrata = Integer.Parse(CStr(.Fields("ID_SIS_RAM_V").Value))
				_sistem.id_sis_krilo_vrata = Integer.Parse(CStr(.Fields("ID_SIS_KRILO_V").Value))
				_sistem.id_adapter_ram = Integer.Parse(CStr(.Fields("ID_ADAPTER_RAM").Value))
				_sistem.id_adapter_krilo = Integer.Parse(CStr(.Fields("ID_ADAPTER_KRILO").Value))
				_sistem.id_produzetak = Integer.Parse(CStr(.Fields("ID_PRODUZETAK").Value))
				_sistem.id_spojnica = Integer.Parse(CStr(.Fields("ID_SPOJNICA").Value))
				_sistem.id_precka_krilo = Integer.Parse(CStr(.Fields("ID_PRECKA_KRILA").Value))
				_sistem.id_precka_staklo = Integer.Parse(CStr(.Fields("ID_PRECKA_STAKLA").Value))
			Else
				_promena = False
			End If
		End With
		' Must be closed before the series is selected below, because that selection runs
		' PopuniIzvodjenja, which opens the same recordset.
		_recordset.Close()
		
		
		' setuju svoju prosledjenu serija profila
		For Each _par As UredjeniPar In ComboBox_serija_profila.Items
			' Selecting the item raises SelectedIndexChanged and starts the fill chain. If no
			' series matches, for example ID 0, nothing is selected and every other combo stays
			' empty.
			If _par.Drugi = _id_grp_prof Then
				ComboBox_serija_profila.SelectedItem = _par
				Exit For
			End If
		Next
		
	End Sub
	#End Region
	
	#Region "Combo Box Change Event Procedures"
	''' <summary>
	''' Fills the executions of the selected series and selects one. That selection in turn fills
	''' the ram/krilo and profile combos through ComboBox_izvodjenje_SelectedIndexChanged.
	''' </summary>
	Private Sub PopuniIzvodjenja()
		' Clearing also drops the selection, so a missing match below leaves the combo unselected.
		ComboBox_izvodjenje.Items.Clear()

		_strSQL = "SELECT * FROM IZVODJENJA WHERE ID_GRP_PROF = " & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					ComboBox_izvodjenje.Items.Add(New UredjeniPar(CStr(.Fields("NAZIV").Value.ToString), Integer.Parse(CStr(.Fields("ID_IZVODJENJA").Value))))
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		' Closed before any selection, since selecting starts the next fill, which reuses the
		' recordset.
		_recordset.Close()
		
		If _promena Then 
			' setuju svoje prosledjeno sto je u combo box
			For Each _par As UredjeniPar In ComboBox_izvodjenje.Items
				If _par.Drugi = _sistem.id_izvodjenja Then
					ComboBox_izvodjenje.SelectedItem = _par
					Exit For
				End If
			Next
		Else
			' Without a stored row the first execution is taken. An empty list stays unselected,
			' and the chain stops here.
			If ComboBox_izvodjenje.Items.Count > 0 Then ComboBox_izvodjenje.SelectedIndex = 0
		End If
		
	End Sub
	
	''' <summary>
	''' Saves the current choices, but only after each of the thirteen value combos has a selection
	''' and the user confirms.
	''' </summary>
	Private Sub XBtn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XBtn_OK.Click
		' Or evaluates every test. Any single missing selection is enough to show the translated
		' message and stop without touching the database.
		If IsNothing(ComboBox_izvodjenje.SelectedItem) Or IsNothing(ComboBox_ram.SelectedItem) Or IsNothing(ComboBox_ramV.SelectedItem) Or _
			IsNothing(ComboBox_krilo.SelectedItem) Or IsNothing(ComboBox_kriloV.SelectedItem) Or IsNothing(ComboBox_staklo.SelectedItem) Or _
			IsNothing(ComboBox_adapter_ram.SelectedItem) Or IsNothing(ComboBox_adapter_krilo.SelectedItem) Or _
			IsNothing(ComboBox_produzetak.SelectedItem) Or IsNothing(ComboBox_spojnica.SelectedItem) Or _
			IsNothing(ComboBox_precka_krila.SelectedItem) Or IsNothing(ComboBox_precka_stakla.SelectedItem) Or _
			IsNothing(ComboBox_staklo_fix.SelectedItem) Then
			MsgBox(deklaracije.Prevedi(1212))
			Exit Sub
		End If

		With Me
			If MsgBox(deklaracije.Prevedi(1059), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' Cleared so that the Count checks below see only errors raised by this save.
				MainFrame.DefInstance.conn.Errors.Clear()
				MainFrame.DefInstance.conn.BeginTrans()
			
				' Non-zero only when Load read a stored row. The rows of the currently selected
				' series are then deleted before the insert, so the series keeps a single row.
				If ._sistem.id_grp_prof <> 0 Then
					._strSQL = "DELETE * FROM SISTEMI_ZA_KONVERZIJU WHERE ID_GRP_PROF = " & CStr(CType(.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
					._comm.ActiveConnection = MainFrame.DefInstance.conn
					._comm.CommandText = ._strSQL
					._comm.Execute()
					' On an error the transaction is rolled back and the form stays open.
					If MainFrame.DefInstance.conn.Errors.Count > 0 Then
						MainFrame.DefInstance.conn.RollbackTrans()
						Exit Sub
					End If
				End If

				._strSQL = "INSERT INTO SISTEMI_ZA_KONVERZIJU ( ID_GRP_PROF, ID_IZVODJENJA, ID_SIS_RAM, ID_SIS_KRILO, ID_SIS_STAKLO, "
				._strSQL &= "ID_SIS_RAM_V, ID_SIS_KRILO_V, ID_ADAPTER_RAM, ID_ADAPTER_KRILO, ID_PRODUZETAK, ID_SPOJNICA, ID_PRECKA_KRILA, "
				._strSQL &= "ID_PRECKA_STAKLA, ID_SIS_STAKLO_FIKS ) "
				' The placeholders follow the column list order. For example, {4} is staklo for
				' ID_SIS_STAKLO, {5} is ramV for ID_SIS_RAM_V, and {13} is staklo_fix for
				' ID_SIS_STAKLO_FIKS, which is listed last.
				._strSQL &= String.Format(" VALUES ({0}, {1}, {2}, {3}, {4}, {5}, {6}, {7}, {8}, {9}, {10}, {11}, {12}, {13})", _
					CType(.ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_izvodjenje.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_ram.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_krilo.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_staklo.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_ramV.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_kriloV.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_adapter_ram.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_adapter_krilo.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_produzetak.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_spojnica.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_precka_krila.SelectedItem, UredjeniPar).Drugi, _
					CType(.ComboBox_precka_stakla.SelectedItem, UredjeniPar).Drugi, CType(.ComboBox_staklo_fix.SelectedItem, UredjeniPar).Drugi)
				
				._comm.ActiveConnection = MainFrame.DefInstance.conn
				._comm.CommandText = ._strSQL
				._comm.Execute()
				' A failed insert also undoes the delete above. The list is refreshed and the form
				' closed only after a commit.
				If MainFrame.DefInstance.conn.Errors.Count > 0 Then
					MainFrame.DefInstance.conn.RollbackTrans()
				Else
					MainFrame.DefInstance.conn.CommitTrans()
					'ovim osvezavam
					MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
		
					'ovo sklanjam formu
					.Close()
				End If
			End If
		End With
	End Sub
	
	Private Sub XBt_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XBt_Cancel.Click
		' ovo sklanjam formu
		Me.Close()
	End Sub
	
	Private Sub ComboBox_serija_profila_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_serija_profila.SelectedIndexChanged
		' Ignores changes that leave no series selected, since PopuniIzvodjenja casts
		' SelectedItem.
		If Not ComboBox_serija_profila.SelectedItem Is Nothing Then
			PopuniIzvodjenja()
		End If
	End Sub

	''' <summary>
	''' The ram/krilo combos are filled first, and their selections fill the glazing lists through
	''' ComboBox_konstrukcije_SelectedIndexChanged. PopuniProfile then fills the adapter, extension,
	''' connector and mullion lists, whose queries filter only by series.
	''' </summary>
	Private Sub ComboBox_izvodjenje_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_izvodjenje.SelectedIndexChanged
		If Not Me.ComboBox_izvodjenje.SelectedItem Is Nothing Then
			PopuniKonstrukcijeRamaIKrila()
			PopuniProfile()
		End If
	End Sub
	#End Region
	
	#Region "Popunjavanje combo boxeva"
	''' <summary>
	''' Fills six combos from three queries, all filtered by the selected series only. It then
	''' reselects the stored IDs or picks the first item of each.
	''' </summary>
	Private Sub PopuniProfile()
		Dim NajboljiIznos As String
		
		NajboljiIznos = "V_KUTIJA"
		
		ComboBox_adapter_ram.Items.Clear()
		ComboBox_adapter_krilo.Items.Clear()
		ComboBox_produzetak.Items.Clear()
		ComboBox_spojnica.Items.Clear()
		ComboBox_precka_krila.Items.Clear()
		ComboBox_precka_stakla.Items.Clear()
		
		' prvo proveram da li postoje profili za odredjenu seriju i njeno izvodjenje
		' da bih znao koje profile čitam
		_strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE "
		_strSQL &= " ID_GRP_PROF = " & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
		' Reads profiles whose type ID is below the one VratiTipProfilaLong returns for
		' "V_KUTIJA", plus those with type 2147483647 (Integer.MaxValue).
		' OpenPROmain2.ProveriTipProfila then sorts them into the lists.
		_strSQL &= " AND ( ID_TIP_PROF < " & CStr(VratiTipProfilaLong(NajboljiIznos))
		_strSQL &= " OR ID_TIP_PROF = 2147483647 ) "
		_strSQL &= "ORDER BY SIFRA_GL_PROF"

		Dim _potpisProfila As String
		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					_potpisProfila = CStr(.Fields("SIFRA_GL_PROF").Value.ToString) & " - " & CStr(.Fields("IME_GL_PROF").Value.ToString)

					' za spojnicu
					If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("ID_TIP_PROF").Value)), 4) Then
						ComboBox_spojnica.Items.Add(New UredjeniPar(_potpisProfila, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					End If

					' za produzetak
					If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("ID_TIP_PROF").Value)), 7) Then
						ComboBox_produzetak.Items.Add(New UredjeniPar(_potpisProfila, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					End If

					' adapter rama za adapter rama i adapater krila
					If OpenPROmain2.ProveriTipProfila(Integer.Parse(CStr(.Fields("ID_TIP_PROF").Value)), 6) Then
						' The same profiles feed both adapter combos, with a separate UredjeniPar
						' object for each combo.
						ComboBox_adapter_ram.Items.Add(New UredjeniPar(_potpisProfila, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
						ComboBox_adapter_krilo.Items.Add(New UredjeniPar(_potpisProfila, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					End If
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		_recordset.Close()
		
		'ovde radim kao kod profila samo što mi ništ nije bitno izvodjenje nego samo serija
		_strSQL = "SELECT SIS_SPR.ID_GL_PROF, GL_PROF.IME_GL_PROF, GL_PROF.SIFRA_GL_PROF, SIS_SPR.DELI_STAKLO "
		_strSQL &= "FROM GL_PROF INNER JOIN SIS_SPR ON (GL_PROF.ID_GL_PROF = SIS_SPR.ID_GL_PROF )  "
		_strSQL &= "WHERE SIS_SPR.ID_GRP_PROF = " & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
		_strSQL &= " ORDER BY GL_PROF.SIFRA_GL_PROF"
		Dim _potpis, _sifraGLprof As String
		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					_potpis = CStr(.Fields("SIFRA_GL_PROF").Value.ToString) & " - " & CStr(.Fields("IME_GL_PROF").Value.ToString)
					' DELI_STAKLO = 1 sends a row to precka_krila and any other value to
					' precka_stakla. The value must parse as an Integer.
					If Integer.Parse(CStr(.Fields("DELI_STAKLO").Value)) = 1 Then
						ComboBox_precka_krila.Items.Add(New UredjeniPar(_potpis, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					Else
						ComboBox_precka_stakla.Items.Add(New UredjeniPar(_potpis, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					End If
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		_recordset.Close()
		
		_strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF, ID_TIP_PROF FROM GL_PROF WHERE "
		_strSQL &= " ID_GRP_PROF = " & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi)
		_strSQL &= " AND ID_TIP_PROF = 2147483647 "  ' ovo je za prag
		_strSQL &= "ORDER BY SIFRA_GL_PROF"

		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)
		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					_sifraGLprof = CStr(.Fields("SIFRA_GL_PROF").Value.ToString) & " - " & CStr(.Fields("IME_GL_PROF").Value.ToString)

					' za prag
					ComboBox_precka_krila.Items.Add(New UredjeniPar(_sifraGLprof, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					ComboBox_precka_stakla.Items.Add(New UredjeniPar(_sifraGLprof, Integer.Parse(CStr(.Fields("ID_GL_PROF").Value))))
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		_recordset.Close()

		If _promena Then ' setuju svoje prosledjene vrednosti u combo box
			
			For Each _par As UredjeniPar In ComboBox_adapter_ram.Items
				If _par.Drugi = _sistem.id_adapter_ram Then
					ComboBox_adapter_ram.SelectedItem = _par
					Exit For
				End If
			Next
			' nazalost moram ovako, ne znam kako drugacije ovo zaobici zbog adaptera krila koji nece da prepozna konekciju i da proglasi i na drugom gde ima samo jedan id
			For Each _par As UredjeniPar In ComboBox_adapter_krilo.Items
				' Without Exit For the last matching item is selected. With distinct IDs that is
				' the same item a first-match search would pick.
				If _par.Drugi = _sistem.id_adapter_krilo Then
					ComboBox_adapter_krilo.SelectedItem = _par
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_produzetak.Items
				If _par.Drugi = _sistem.id_produzetak Then
					ComboBox_produzetak.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_spojnica.Items
				If _par.Drugi = _sistem.id_spojnica Then
					ComboBox_spojnica.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_precka_krila.Items
				If _par.Drugi = _sistem.id_precka_krilo Then
					ComboBox_precka_krila.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_precka_stakla.Items
				If _par.Drugi = _sistem.id_precka_staklo Then
					ComboBox_precka_stakla.SelectedItem = _par
					Exit For
				End If
			Next
		Else
			' Without a stored row, each non-empty list takes its first item. An empty list stays
			' unselected and blocks saving.
			If ComboBox_adapter_ram.Items.Count > 0 Then ComboBox_adapter_ram.SelectedIndex = 0
			If ComboBox_adapter_krilo.Items.Count > 0 Then ComboBox_adapter_krilo.SelectedIndex = 0
			If ComboBox_spojnica.Items.Count > 0 Then ComboBox_spojnica.SelectedIndex = 0
			If ComboBox_produzetak.Items.Count > 0 Then ComboBox_produzetak.SelectedIndex = 0
			If ComboBox_precka_krila.Items.Count > 0 Then ComboBox_precka_krila.SelectedIndex = 0
			If ComboBox_precka_stakla.Items.Count > 0 Then ComboBox_precka_stakla.SelectedIndex = 0
		End If
	End Sub
	
	''' <summary>
	''' Fills ram and ramV with the same ram systems, and krilo and kriloV with the same krilo
	''' systems. Both sets are linked to the selected execution through IZVODJENJA_SISTEMA
	''' (TIP_SISTEMA 0 for ram, 1 for krilo) and limited to the selected series.
	''' </summary>
	Private Sub PopuniKonstrukcijeRamaIKrila()
		ComboBox_ram.Items.Clear()
		ComboBox_ramV.Items.Clear()
		ComboBox_krilo.Items.Clear()
		ComboBox_kriloV.Items.Clear()
		
		' radim raw sql jer mi ne trebaju ni tabele ni forme zato sto unosim samo id ili jos preko SQL Builder-a-a

		_strSQL = "SELECT SIS_RAM.ID_SIS_RAM, SIS_RAM.IME_SIS_RAM FROM SIS_RAM INNER JOIN "
		_strSQL &= "IZVODJENJA_SISTEMA ON SIS_RAM.ID_SIS_RAM = IZVODJENJA_SISTEMA.ID_SISTEMA "
		_strSQL &= "WHERE (((IZVODJENJA_SISTEMA.ID_IZVODJENJA)= " & CStr(CType(ComboBox_izvodjenje.SelectedItem, UredjeniPar).Drugi) & " ) "
		_strSQL &= "AND ((IZVODJENJA_SISTEMA.TIP_SISTEMA)=0) "
		_strSQL &= "AND ((SIS_RAM.ID_GRP_PROF)=" & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi) & ")) "
		_strSQL &= "ORDER BY ID_SIS_RAM"

		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)

		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					ComboBox_ram.Items.Add(New UredjeniPar(CStr(.Fields("IME_SIS_RAM").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_RAM").Value))))
					ComboBox_ramV.Items.Add(New UredjeniPar(CStr(.Fields("IME_SIS_RAM").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_RAM").Value))))
					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		_recordset.Close()
		
		_strSQL = "SELECT SIS_KRILO.ID_SIS_KRILO, SIS_KRILO.IME_SIS_KRILO FROM SIS_KRILO INNER "
		_strSQL &= "JOIN IZVODJENJA_SISTEMA ON SIS_KRILO.ID_SIS_KRILO = IZVODJENJA_SISTEMA.ID_SISTEMA "
		_strSQL &= "WHERE (((IZVODJENJA_SISTEMA.ID_IZVODJENJA)= " & CStr(CType(ComboBox_izvodjenje.SelectedItem, UredjeniPar).Drugi) & ") "
		_strSQL &= "AND ((IZVODJENJA_SISTEMA.TIP_SISTEMA)=1) "
		_strSQL &= "AND ((SIS_KRILO.ID_GRP_PROF)=" & CStr(CType(ComboBox_serija_profila.SelectedItem, UredjeniPar).Drugi) & ")) ORDER BY ID_SIS_KRILO"

		_recordset.Open(_strSQL, MainFrame.DefInstance.conn)

		With _recordset
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				Do
					ComboBox_krilo.Items.Add(New UredjeniPar(CStr(.Fields("IME_SIS_KRILO").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_KRILO").Value))))
					ComboBox_kriloV.Items.Add(New UredjeniPar(CStr(.Fields("IME_SIS_KRILO").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_KRILO").Value))))

					.MoveNext()
				Loop While Not .EOF
			End If
		End With
		' Closed before any selection, since each selection below runs
		' ComboBox_konstrukcije_SelectedIndexChanged, which opens the recordset again.
		_recordset.Close()

		If _promena Then
			
			' setuju svoje prosledjene vrednosti u combo box
			For Each _par As UredjeniPar In ComboBox_ram.Items
				If _par.Drugi = _sistem.id_sis_ram Then
					ComboBox_ram.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_ramV.Items
				If _par.Drugi = _sistem.id_sis_ram_vrata Then
					ComboBox_ramV.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_krilo.Items
				If _par.Drugi = _sistem.id_sis_krilo Then
					ComboBox_krilo.SelectedItem = _par
					Exit For
				End If
			Next
			For Each _par As UredjeniPar In ComboBox_kriloV.Items
				If _par.Drugi = _sistem.id_sis_krilo_vrata Then
					ComboBox_kriloV.SelectedItem = _par
					Exit For
				End If
			Next
		Else
			' Setting ram first fires the handler while ramV and krilo are still unselected, so
			' both glazing fills exit. Setting ramV fires it again with both selected and fills
			' staklo_fix; krilo and kriloV then do the same for staklo.
			If ComboBox_ram.Items.Count > 0 Then
				ComboBox_ram.SelectedIndex = 0
				ComboBox_ramV.SelectedIndex = 0
			End If

			If ComboBox_krilo.Items.Count > 0 Then
				ComboBox_krilo.SelectedIndex = 0
				ComboBox_kriloV.SelectedIndex = 0
			End If
		End If

	End Sub

	''' <summary>
	''' Attached in Load to all four ram/krilo combos. It refills both glazing lists on any change,
	''' and each fill exits early until its own two combos are selected.
	''' </summary>
	Private Sub ComboBox_konstrukcije_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		PopuniKomboSisStaklo()
		PopuniKomboSisStakloFix()
	End Sub

	''' <summary>
	''' Lists only the glazing systems that KRILA_STAKLA links to both the selected krilo and
	''' kriloV.
	''' </summary>
	Private Sub PopuniKomboSisStaklo()
		'ovaj deo smo napravili iz razloga jer mogu postojati identična stakla stakla i vrata !!!

		If IsNothing(ComboBox_krilo.SelectedItem) Or IsNothing(ComboBox_kriloV.SelectedItem) Then
			Exit Sub
		End If

		' Index 0 is krilo and index 1 is kriloV, and the loop queries them in that order.
		Dim _listaIdova As New List(Of Integer)
		_listaIdova.Add(CType(ComboBox_krilo.SelectedItem, UredjeniPar).Drugi)
		_listaIdova.Add(CType(ComboBox_kriloV.SelectedItem, UredjeniPar).Drugi)

		Dim _lista1 As New List(Of UredjeniPar)
		Dim _lista2 As New List(Of UredjeniPar)
		Dim _zajednickaLista As List(Of UredjeniPar)

		' Pass 0 collects the krilo glasses in _lista2. Pass 1 moves them to _lista1 and keeps
		' each kriloV glass found there. For example, krilo glasses 5, 7, 9 and kriloV glasses 7,
		' 9, 11 give 7, 9, in the order of the kriloV query.
		For i As Integer = 0 To 1
			_lista1.Clear()
			_lista1.AddRange(_lista2)
			_lista2.Clear()

			_strSQL = "SELECT SIS_STAKLO.ID_SIS_STAKLA, SIS_STAKLO.NAZIV_SIS_STAKLA "
			_strSQL &= "FROM SIS_STAKLO INNER JOIN KRILA_STAKLA ON SIS_STAKLO.ID_SIS_STAKLA = KRILA_STAKLA.ID_SIS_STAKLA "
			_strSQL &= "WHERE KRILA_STAKLA.ID_SIS_KRILO = " & CStr(_listaIdova(i))
			_recordset.Open(_strSQL, MainFrame.DefInstance.conn)

			With _recordset
				' If either query returns no rows, _lista2 ends empty and the combo gets no items.
				If Not .BOF And Not .EOF Then
					'prolazim kroz combo box odabrani sistem i prebacujem u list bokse
					.MoveFirst()
					Do
						If i = 0 Then
							_lista2.Add(New UredjeniPar(CStr(.Fields("NAZIV_SIS_STAKLA").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_STAKLA").Value))))
						Else
							Dim _provera As Boolean = False
							Dim _parPom As UredjeniPar = Nothing

							For Each _par As UredjeniPar In _lista1
								If _par.Drugi = Integer.Parse(CStr(.Fields("ID_SIS_STAKLA").Value)) Then
									_provera = True
									_parPom = _par
									Exit For
								End If
							Next

							If _provera Then
								' Adds the pair already built from the krilo query rather than a
								' new one.
								_lista2.Add(_parPom)
							End If
						End If
						.MoveNext()
					Loop While Not .EOF
				End If
			End With
			_recordset.Close()
		Next

		_zajednickaLista = _lista2

		ComboBox_staklo.Items.Clear()
		For Each par As UredjeniPar In _zajednickaLista
			ComboBox_staklo.Items.Add(par)
		Next

		' With a stored row the saved ID is reselected. If that ID is not in the intersection, the
		' combo stays empty and saving is refused.
		If _promena Then
			For Each _par As UredjeniPar In ComboBox_staklo.Items
				If _par.Drugi = _sistem.id_sis_staklo Then
					ComboBox_staklo.SelectedItem = _par
					Exit For
				End If
			Next
		Else
			If ComboBox_staklo.Items.Count > 0 Then
				ComboBox_staklo.SelectedIndex = 0
			End If
		End If

	End Sub

	''' <summary>
	''' Builds the same intersection as PopuniKomboSisStaklo, but over RAMOVI_STAKLA for the
	''' selected ram and ramV, and fills staklo_fix.
	''' </summary>
	Private Sub PopuniKomboSisStakloFix()
		'ovaj deo smo napravili iz razloga jer mogu postojati identična stakla stakla i vrata !!!

		If IsNothing(ComboBox_ram.SelectedItem) Or IsNothing(ComboBox_ramV.SelectedItem) Then
			Exit Sub
		End If

		Dim _listaIdova As New List(Of Integer)
		_listaIdova.Add(CType(ComboBox_ram.SelectedItem, UredjeniPar).Drugi)
		_listaIdova.Add(CType(ComboBox_ramV.SelectedItem, UredjeniPar).Drugi)

		Dim _lista1 As New List(Of UredjeniPar)
		Dim _lista2 As New List(Of UredjeniPar)
		Dim _zajednickaLista As List(Of UredjeniPar)

		' Pass 0 reads the ram glasses, and pass 1 keeps only those ramV glasses also linked to
		' ram.
		For i As Integer = 0 To 1
			_lista1.Clear()
			_lista1.AddRange(_lista2)
			_lista2.Clear()

			_strSQL = "SELECT SIS_STAKLO.ID_SIS_STAKLA, SIS_STAKLO.NAZIV_SIS_STAKLA "
			_strSQL &= "FROM SIS_STAKLO INNER JOIN RAMOVI_STAKLA ON SIS_STAKLO.ID_SIS_STAKLA = RAMOVI_STAKLA.ID_SIS_STAKLA "
			_strSQL &= "WHERE RAMOVI_STAKLA.ID_SIS_RAM = " & CStr(_listaIdova(i))
			_recordset.Open(_strSQL, MainFrame.DefInstance.conn)

			With _recordset
				If Not .BOF And Not .EOF Then
					'prolazim kroz combo box odabrani sistem i prebacujem u list bokse
					.MoveFirst()
					Do
						If i = 0 Then
							_lista2.Add(New UredjeniPar(CStr(.Fields("NAZIV_SIS_STAKLA").Value.ToString), Integer.Parse(CStr(.Fields("ID_SIS_STAKLA").Value))))
						Else
							Dim _provera As Boolean = False
							Dim _parPom As UredjeniPar = Nothing

							For Each _par As UredjeniPar In _lista1
								If _par.Drugi = Integer.Parse(CStr(.Fields("ID_SIS_STAKLA").Value)) Then
									_provera = True
									_parPom = _par
									Exit For
								End If
							Next

							If _provera Then
								_lista2.Add(_parPom)
							End If
						End If
						.MoveNext()
					Loop While Not .EOF
				End If
			End With
			_recordset.Close()
		Next

		_zajednickaLista = _lista2

		ComboBox_staklo_fix.Items.Clear()
		For Each par As UredjeniPar In _zajednickaLista
			ComboBox_staklo_fix.Items.Add(par)
		Next

		' Reselects the stored fixed-glazing ID, or otherwise takes the first item when there is
		' one.
		If _promena Then
			For Each _par As UredjeniPar In ComboBox_staklo_fix.Items
				If _par.Drugi = _sistem.id_sis_staklo_fix Then
					ComboBox_staklo_fix.SelectedItem = _par
					Exit For
				End If
			Next
		Else
			If ComboBox_staklo_fix.Items.Count > 0 Then
				ComboBox_staklo_fix.SelectedIndex = 0
			End If
		End If

	End Sub
	#End Region
	
End Class
