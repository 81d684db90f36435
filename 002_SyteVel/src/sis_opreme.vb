' A form for one system (id_sis, tipSistema) within the group id_grp_prof that moves OPREME rows
' between two lists. The left list holds the group's OPREME rows that have no SIS_DOD row for this
' system. The right list holds the ones that do, with the default row shown in brackets. Each
' button runs one INSERT, DELETE or UPDATE on SIS_DOD, then calls NapraviLockFajl, refills both
' lists and disables the buttons until something is selected again. All queries share one
' recordset and one command, so each query method must close the recordset before another one
' opens it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class sis_opreme
	Inherits LocalizedForm
	
	''' <summary>
	''' Every query method opens this recordset and closes it again before it returns, so these
	''' methods must not be called from inside each other's read loops.
	''' </summary>
	Dim sisOpremeSet As New ADODB.RecordSet
    Dim komandaCom As New ADODB.Command
	Dim strSQL As String
	
	Dim tipSistema As prid_dod_prof_sis.eTipSistema
	
	Dim id_sis As Integer
	Dim id_grp_prof As Integer
	
	''' <summary>
	''' The one-argument constructor can set this to False, which makes Load skip localization, form
	''' registration and list filling; id_grp_prof and id_sis then stay 0.
	''' </summary>
	Dim loadForm As Boolean = True
    Public Sub New(ByVal loadForm As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, _
                   ByVal id_sis As Integer, _
                   ByVal tipSistema As prid_dod_prof_sis.eTipSistema)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.id_grp_prof = id_grp_prof
        Me.id_sis = id_sis
        Me.tipSistema = tipSistema

    End Sub
	
	Private Sub btn_izbaci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_izbaci.Click
		
		If lstPridruzene.SelectedIndex < 0 Then Exit Sub
		
		' Drugi on the selected item holds the ID_OPREME value. Only the row for this system and
		' type is deleted.
		strSQL = "DELETE * FROM SIS_DOD WHERE ID_OPREME = " & CType(lstPridruzene.SelectedItem, UredjeniPar).Drugi
		strSQL = strSQL & " AND ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND TIP_SISTEMA = " & tipSistema
		
		komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
		komandaCom.CommandText = strSQL
		
        komandaCom.Execute()

        ' The code passed to NapraviLockFajl differs by action: 0 for insert, 1 for the default
        ' toggle, 2 for delete.
        Call NapraviLockFajl(2, deklaracije.Prevedi(694) & " " & CType(lstPridruzene.SelectedItem, UredjeniPar).Drugi)

        ' The removed item moves back to the left list, and the refill clears both selections,
        ' which is why all the buttons are disabled afterwards.
        PopuniLevuListu()
        PopuniDesnuListu()

        btn_unesi.Enabled = False
        btn_podrazumevana.Enabled = False
        btn_izbaci.Enabled = False


	End Sub
	
	Private Sub btn_nova_oprema_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_nova_oprema.Click
		
        Dim UI_IDkaSifra = New prid_dod_prof_sis(id_grp_prof, -1, "", prid_dod_prof_sis.eKoMeZvao.pridruzivanje)
        UI_IDkaSifra.ShowDialog()

        ' Only the left list is refilled here, because the right list depends only on the SIS_DOD
        ' rows of this system.
        PopuniLevuListu()

	End Sub

	Private Sub btn_podrazumevana_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_podrazumevana.Click
		
		Dim defVal As Integer
		
		' The current DEFAULT value is read so it can be flipped: 0 becomes 1, and any other value
		' becomes 0. If no row is found, defVal stays 0.
		strSQL = "SELECT DEFAULT FROM SIS_DOD WHERE ID_OPREME = " & CType(lstPridruzene.SelectedItem, UredjeniPar).Drugi
		strSQL = strSQL & " AND ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND TIP_SISTEMA = " & tipSistema
		
		sisOpremeSet.Open(strSQL, MainFrame.DefInstance.conn)
		With sisOpremeSet
			If (.BOF = False) And (.EOF = False) Then
				.MoveFirst()
				If Integer.Parse(CStr(.Fields("DEFAULT").Value)) = 0 Then
					defVal = 1
				Else
					defVal = 0
				End If
			End If
		End With
		sisOpremeSet.Close()
		
		' Only the selected row is updated and no other SIS_DOD row is reset, so after several
		' toggles more than one row, or none, can have DEFAULT = 1.
		strSQL = "UPDATE SIS_DOD SET DEFAULT = " & defVal & " WHERE ID_OPREME = " & CType(lstPridruzene.SelectedItem, UredjeniPar).Drugi
		strSQL = strSQL & " AND ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND TIP_SISTEMA = " & tipSistema
		
		komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
		komandaCom.CommandText = strSQL
		
        komandaCom.Execute()

        Call NapraviLockFajl(1, deklaracije.Prevedi(692) & " " & CType(lstPridruzene.SelectedItem, UredjeniPar).Drugi)

        PopuniLevuListu()
        PopuniDesnuListu()

        btn_unesi.Enabled = False
        btn_podrazumevana.Enabled = False

	End Sub
	
	Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click

		If lstDostupne.SelectedIndex < 0 Then Exit Sub
		
		Dim have_def As Boolean = False
		
		' have_def becomes True as soon as this system has any SIS_DOD row, whatever its DEFAULT
		' value is.
		strSQL = "SELECT ID_OPREME FROM SIS_DOD WHERE ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND TIP_SISTEMA = " & tipSistema
		
		sisOpremeSet.Open(strSQL, MainFrame.DefInstance.conn)
		With sisOpremeSet
			If (.BOF = False) And (.EOF = False) Then
				.MoveFirst()
				have_def = True
			End If
		End With
		sisOpremeSet.Close()
		
		' With no column list, the values must follow the table's column order: system id, type,
		' item id, default. For example, the first item added to an empty system is inserted with
		' default 1, and later items get 0.
		strSQL = "INSERT INTO SIS_DOD VALUES (" & id_sis
		strSQL = strSQL & ", " & tipSistema
		strSQL = strSQL & ", " & CType(lstDostupne.SelectedItem, UredjeniPar).Drugi
		If have_def Then
			strSQL = strSQL & ", 0)"
		Else
			strSQL = strSQL & ", 1)"
		End If
		
		komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
		komandaCom.CommandText = strSQL
		
        komandaCom.Execute()
        Call NapraviLockFajl(0, deklaracije.Prevedi(696) & " " & CType(lstDostupne.SelectedItem, UredjeniPar).Drugi)
        PopuniLevuListu()
        PopuniDesnuListu()
        btn_unesi.Enabled = False
        btn_podrazumevana.Enabled = False
        btn_izbaci.Enabled = False

	End Sub
	
	Private Sub btn_zavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zavrsi.Click
		' This undoes the Add done in Load.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub
	
	Private Sub sis_opreme_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then Exit Sub

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
		PopuniParametre()
	End Sub
	
	Sub PopuniParametre()
		
		PopuniLevuListu()
		PopuniDesnuListu()
		
	End Sub
	
	Sub PopuniLevuListu()
		
		lstDostupne.Items.Clear()
		
		' Returns the group's rows minus those already linked to this system, so no item appears
		' in both lists.
		strSQL = "SELECT ID_OPREME, NAZIV_OPREME FROM OPREME WHERE ID_GRP_PROF = " & id_grp_prof
		strSQL = strSQL & " AND ID_OPREME NOT IN ( SELECT ID_OPREME FROM SIS_DOD "
        strSQL = strSQL & " WHERE ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND TIP_SISTEMA = " & tipSistema & " )"
		
		sisOpremeSet.Open(strSQL, MainFrame.DefInstance.conn)
		With sisOpremeSet
			If (.BOF = False) And (.EOF = False) Then
				.MoveFirst()
                Do
                    ' UredjeniPar pairs the shown text with the ID_OPREME value, and the button
                    ' handlers read that value back through Drugi. The Do…Loop Until runs only
                    ' after the BOF/EOF check, so at least one row exists.
                    lstDostupne.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString, Integer.Parse(CStr(.Fields("id_opreme").Value))))
                    .MoveNext()
                Loop Until .EOF
			End If
		End With
		sisOpremeSet.Close()
		
	End Sub
	
	Private Sub PopuniDesnuListu()
		
		Dim tmpNaziv As String
		
		lstPridruzene.Items.Clear()

        strSQL = "SELECT SIS_DOD.ID_OPREME, OPREME.NAZIV_OPREME, SIS_DOD.DEFAULT FROM OPREME INNER JOIN "
		strSQL = strSQL & "  SIS_DOD ON OPREME.ID_OPREME = SIS_DOD.ID_OPREME WHERE "
		strSQL = strSQL & " SIS_DOD.ID_SISTEMA = " & id_sis
		strSQL = strSQL & " AND SIS_DOD.TIP_SISTEMA = " & tipSistema
		
		sisOpremeSet.Open(strSQL, MainFrame.DefInstance.conn)
		With sisOpremeSet
			If (.BOF = False) And (.EOF = False) Then
				.MoveFirst()
				Do 
					' A row with DEFAULT = 1 is shown as "[ name ]". Its id is kept unchanged, so
					' the SQL built from Drugi is not affected by the brackets.
					If Integer.Parse(CStr(.Fields("Default").Value)) = 1 Then
						tmpNaziv = "[ " & .Fields("NAZIV_OPREME").Value.ToString & " ]"
					Else
						tmpNaziv = CStr(.Fields("NAZIV_OPREME").Value)
					End If
					lstPridruzene.Items.Add(New UredjeniPar(tmpNaziv, Integer.Parse(CStr(.Fields("ID_OPREME").Value))))
					.MoveNext()
				Loop Until .EOF
			End If
		End With
		sisOpremeSet.Close()
		
	End Sub

	Private Sub lstDostupne_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDostupne.SelectedIndexChanged
		
		If lstDostupne.SelectedIndex < 0 Then Exit Sub
		
		' Selecting in the left list enables only insert, even if the right list still has a
		' selection.
		btn_unesi.Enabled = True
		btn_podrazumevana.Enabled = False
		btn_izbaci.Enabled = False
		
	End Sub
	
	Private Sub lstPridruzene_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstPridruzene.SelectedIndexChanged
		
		If lstPridruzene.SelectedIndex < 0 Then Exit Sub
		
		btn_unesi.Enabled = False
		' Selecting in the right list enables the toggle and delete buttons and disables insert.
		btn_podrazumevana.Enabled = True
		btn_izbaci.Enabled = True
		
	End Sub
End Class
