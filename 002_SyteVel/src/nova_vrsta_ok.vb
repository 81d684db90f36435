' Lets the user create or edit one row of VRSTE_OK for a given ID_GRP_OK. The constructor's id
' decides the mode: -1 means a new row, any other value means edit. Load then calls PromeniStanje,
' which either resets the controls or fills them from the existing row. btn_unesi checks the
' formula and then either inserts the row plus one VRSTE_OK_KLIJENTI row per client, or updates
' VRSTE_OK and POJED_DEL inside a transaction. Finally it refreshes OpenPro's combo and closes.
' strSQL, komandaCom and VrstaSet are shared buffers that each method rebuilds, opens and closes
' in turn.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Friend Class nova_vrsta_ok
	Inherits LocalizedForm
	

	''' <summary>
	''' Every method reassigns this before use, so it never carries a query from one call to the
	''' next.
	''' </summary>
	Dim strSQL As String
	
	
	Public _id_vrsta_ok As Integer
	Public _id_grp_ok As Integer
	Dim komandaCom As New Command
	''' <summary>
	''' Each use opens and then closes this recordset in the same method, because an ADODB recordset
	''' that is still open cannot be opened again.
	''' </summary>
	Dim VrstaSet As New Recordset
    ''' <summary>
    ''' Only the value sk_novo is checked, so this default, like sk_promena, makes PromeniStanje
    ''' load a row as if editing.
    ''' </summary>
    Dim stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    Public _klijentskaVrsta As Boolean = False
    ''' <summary>
    ''' When False, the Load handler exits at once, so no controls are filled and the form is not
    ''' registered in VB7Forms.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' This constructor leaves both ids at 0 and stanje at its default.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

	Public Sub New(ByVal id_vrsta_ok As Integer, ByVal id_grp_ok As Integer, ByVal klijentskaVrsta As Integer)
        MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		_id_grp_ok = id_grp_ok
		_id_vrsta_ok = id_vrsta_ok
        ' Option Strict is Off, so the Integer converts to Boolean: 0 gives False and any other
        ' value gives True.
        _klijentskaVrsta = klijentskaVrsta
		If _id_vrsta_ok = -1 Then
			stanje = deklaracije.StanjeKontrole.sk_novo
		Else
			stanje = deklaracije.StanjeKontrole.sk_promena
		End If
	End Sub
	
	''' <summary>
	''' st is ByRef but is never reassigned.
	''' </summary>
	Public Sub PromeniStanje(ByRef st As deklaracije.StanjeKontrole)
		
		On Error GoTo Err_Handler
		
		stanje = st
		ApplyLocalization(stanje)

		' A new row starts with the first size option selected and empty name and formula.
		If st = deklaracije.StanjeKontrole.sk_novo Then
			rd_sirina.Checked = True
			rd_visina.Checked = False
			rd_sirina_VM.Checked = False
			rd_visina_VM.Checked = False
			txt_naziv.Text = "" 
			txtFormula.Text = ""
		Else
			
			strSQL = "SELECT NAZIV_VRSTE_OK, PROMENA_VELICINE, USLOV_POJAVLJIVANJA FROM VRSTE_OK WHERE ID_VRSTE_OK = " & _id_vrsta_ok
			strSQL = strSQL & " AND ID_GRP_OK = " & _id_grp_ok
			VrstaSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With VrstaSet
				
				' If no row matches, the controls keep whatever values they already had.
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					txt_naziv.Text = CObj(.Fields("NAZIV_VRSTE_OK").Value).ToString()
					txtFormula.Text = CObj(.Fields("USLOV_POJAVLJIVANJA").Value).ToString()
                    ' PROMENA_VELICINE selects one of four radio buttons: 0 is rd_sirina, 1 is
                    ' rd_visina, 2 is rd_sirina_VM, and any other value is rd_visina_VM. A value
                    ' that cannot be parsed raises an error, which Err_Handler reports.
                    If Integer.Parse(.Fields("PROMENA_VELICINE").Value) = 0 Then
                        rd_sirina.Checked = True
                        rd_visina.Checked = False
                        rd_sirina_VM.Checked = False
                        rd_visina_VM.Checked = False
                    ElseIf Integer.Parse(.Fields("PROMENA_VELICINE").Value) = 1 Then
                        rd_sirina.Checked = False
                        rd_visina.Checked = True
                        rd_sirina_VM.Checked = False
                        rd_visina_VM.Checked = False
                    ElseIf Integer.Parse(.Fields("PROMENA_VELICINE").Value) = 2 Then
                        rd_sirina.Checked = False
                        rd_visina.Checked = False
                        rd_sirina_VM.Checked = True
                        rd_visina_VM.Checked = False
                    Else
                        rd_sirina.Checked = False
                        rd_visina.Checked = False
                        rd_sirina_VM.Checked = False
                        rd_visina_VM.Checked = True
                    End If
				End If
			End With
			
			VrstaSet.Close()
			
			' The caption is set only when a row was loaded, not for a new one.
			Me.Text = deklaracije.Prevedi(571)
		End If
		
Exit_Err_Handler: 
		
		Exit Sub
		
Err_Handler: 
		MsgBox(deklaracije.Prevedi(121))
		
		Resume Exit_Err_Handler
		
	End Sub
	
	Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
		' This undoes the Add in the Load handler.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub
	
	Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click
		Dim id_vrsta_ok As Integer
        Dim akcija As Short
        Dim komentar As String

        On Error GoTo Err_Handler

        ' Because And is used, ProveraFormule runs even on an empty formula, but only a non-empty
        ' formula that fails the check is rejected.
        If Not String.IsNullOrEmpty(txtFormula.Text) And Not deklaracije.ProveraFormule(txtFormula.Text) Then
            MsgBox(deklaracije.Prevedi(590))
            Exit Sub
        End If

		If stanje = deklaracije.StanjeKontrole.sk_novo Then
			
			If txt_naziv.Text = "" Then
				MsgBox(deklaracije.Prevedi(572))
                Exit Sub

            ElseIf MsgBox(deklaracije.Prevedi(573), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub

            End If
			
			' The new id is the highest existing id plus 1. For example, a highest id of 41 gives
			' 42, and an empty table gives 1.
			id_vrsta_ok = 0
			strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK ORDER BY ID_VRSTE_OK DESC"
			VrstaSet.Open(strSQL, MainFrame.DefInstance.conn)
			
			With VrstaSet
				
				If Not .BOF And Not .EOF Then
					.MoveFirst()
					id_vrsta_ok = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
				End If
			End With
			
			VrstaSet.Close()
			
			' The values are positional: id, name, PROMENA_VELICINE code (same 0–3 mapping as in
			' PromeniStanje), group, 0, formula.
			strSQL = "INSERT INTO VRSTE_OK VALUES (" & (id_vrsta_ok + 1)
			' Doubling quotes keeps the literal closed, so O'Neil is sent as O''Neil.
			strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
			If rd_sirina.Checked = True Then
                strSQL = strSQL & "', 0," & _id_grp_ok & ", 0,"
            ElseIf rd_visina.Checked = True Then
                strSQL = strSQL & "', 1," & _id_grp_ok & ", 0,"
            ElseIf rd_sirina_VM.Checked = True Then
                strSQL = strSQL & "', 2," & _id_grp_ok & ", 0,"
            Else
                strSQL = strSQL & "', 3," & _id_grp_ok & ", 0,"
            End If

            strSQL = strSQL & " '" & Replace(txtFormula.Text, "'", "''") & "' )"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

			komandaCom.CommandText = strSQL
			komandaCom.Execute()

            ' This adds one row for each client except id -1, using the new id as both the default
            ' and the client-specific kind.
            strSQL = "INSERT INTO VRSTE_OK_KLIJENTI (ID_KLIJENTA, ID_VRSTE_OK_DEFAULT, ID_GRP_OK, ID_VRSTE_OK_KLIJENT) "
            strSQL += " SELECT ID_KLIJENTA, " & (id_vrsta_ok + 1) & ", " & _id_grp_ok & ", " & (id_vrsta_ok + 1)
            strSQL += " FROM KLIJENTI WHERE KLIJENTI.ID_KLIJENTA <> -1"
            komandaCom.CommandText = strSQL
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.Execute()

            ' akcija is 0 for an insert and 1 for an update, as passed to NapraviLockFajl together
            ' with the name.
            akcija = 0
            komentar = deklaracije.Prevedi(407) & " " & txt_naziv.Text
            deklaracije.NapraviLockFajl(akcija, komentar)
		Else
			
			If txt_naziv.Text = "" Then
				MsgBox(deklaracije.Prevedi(574))
                Exit Sub

            ElseIf MsgBox(deklaracije.Prevedi(575), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub

            End If
			
			' Clearing the collection first means the later Errors.Count checks reflect only the
			' statements in this transaction.
			MainFrame.DefInstance.conn.Errors.Clear()
			MainFrame.DefInstance.conn.BeginTrans()

			strSQL = "UPDATE VRSTE_OK SET NAZIV_VRSTE_OK = '" & Replace(txt_naziv.Text, "'", "''")
			If rd_sirina.Checked = True Then
                strSQL = strSQL & "', PROMENA_VELICINE = 0"
            ElseIf rd_visina.Checked = True Then
                strSQL = strSQL & "', PROMENA_VELICINE = 1"
            ElseIf rd_sirina_VM.Checked = True Then
                strSQL = strSQL & "', PROMENA_VELICINE = 2"
            Else
                strSQL = strSQL & "', PROMENA_VELICINE = 3"
            End If

            strSQL = strSQL & ", USLOV_POJAVLJIVANJA = '" & Replace(txtFormula.Text, "'", "''") & "' "

			strSQL = strSQL & " WHERE ID_VRSTE_OK = " & _id_vrsta_ok
			strSQL = strSQL & " AND ID_GRP_OK = " & _id_grp_ok
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

			komandaCom.CommandText = strSQL
			komandaCom.Execute()
			
			' On rollback the method exits and the form stays open, so the user can try again.
			If MainFrame.DefInstance.conn.Errors.Count > 0 Then
				MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub

            End If

            ' Renames the matching POJED_DEL rows so their name follows the edited kind.
            strSQL = "UPDATE POJED_DEL SET NAZIV_DELA = '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "' WHERE ID_VRSTE_OK = " & _id_vrsta_ok
            strSQL = strSQL & " AND ID_GRP_OK = " & _id_grp_ok
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub

            End If

            MainFrame.DefInstance.conn.CommitTrans()
            akcija = 1
            komentar = deklaracije.Prevedi(407) & " " & txt_naziv.Text
            deklaracije.NapraviLockFajl(akcija, komentar)
        End If

        ' The combo on OpenPro is reselected only after a successful insert or commit.
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

Exit_Err_Handler:

        Exit Sub

Err_Handler:
        MsgBox(deklaracije.Prevedi(121))

        Resume Exit_Err_Handler

    End Sub
	
	Private Sub nova_vrsta_ok_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(stanje)
        PromeniStanje(stanje)
		
		MainFrame.VB7Forms.Forms.Add(Me)

        ' For a client kind the name cannot be changed, though the size option and formula still
        ' can.
        txt_naziv.Enabled = Not _klijentskaVrsta

        txt_naziv.Focus()
		txt_naziv.SelectAll()

	End Sub
	
	Private Sub txtFormula_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFormula.KeyPress

        Dim sKeyAscii As Short = Asc(e.KeyChar)


        ' Character code 12 (Ctrl+L) opens the legend for the formula box.
        If sKeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txtFormula)
        End If


        ' A key with code 0 is marked handled, so it does not reach the text box.
        If sKeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
