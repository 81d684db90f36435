' Creates a new profile group or renames an existing one, depending on the id given to the
' constructor, where -1 means a new group. On load it shows two extra labels only for a new group,
' sets the confirm button's caption and reads the stored name into txt_naziv. Confirming a new
' group runs a chain of inserts inside one connection transaction; each new key is the table's
' highest key plus one, and part codes are then copied from the previous highest group. Both paths
' then point MainFrame's OpenPro at the group, refresh its list, write a lock file, and remove the
' form from MainFrame.VB7Forms before closing it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class grupe_profila
	Inherits LocalizedForm
	''' <summary>
	''' Shared SQL buffer that every query in the form overwrites before it runs.
	''' </summary>
	Dim strSQL As String
	Dim unos As String
	''' <summary>
	''' One recordset serves every SELECT here, so each Open must be matched by a Close before the
	''' next Open, because ADO refuses to open a recordset that is already open.
	''' </summary>
	Dim grupaSet As New ADODB.Recordset
	
	Dim stanje As String
	
	''' <summary>
	''' Id of the group being edited: -1 for a new group, and 0 when the Boolean constructor is
	''' used.
	''' </summary>
	Dim _id_grp_prof As Integer
	Dim _novaGrupa As Boolean = False

    ''' <summary>
    ''' One command serves every INSERT and UPDATE; its connection is assigned again before each
    ''' Execute.
    ''' </summary>
    Private komandaCom As New ADODB.Command
    Private loadForm As Boolean = True

    ''' <summary>
    ''' With this constructor _novaGrupa stays False; passing False makes the Load handler return
    ''' before it localizes, registers or fills the form.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        _id_grp_prof = id_grp_prof
        ' An id of -1 switches the whole form into create mode: the labels, the button caption and
        ' the insert path in btn_unesi_Click.
        _novaGrupa = (id_grp_prof = -1)
    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
    ' Every Close in this form is preceded by this removal, which keeps MainFrame's list of open
    ' forms matching the forms that are actually shown.
    MainFrame.VB7Forms.Forms.Remove(Me)

		Me.Close()
		
	End Sub
	
	Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click
        Dim grupaBrojProf, id_OJ_PROF As Integer
        Dim id_gl_prof As Integer

        ' An empty name stops both the create and the rename path before any database work.
        If txt_naziv.Text = "" Then
            MsgBox(Prevedi(373))
            Exit Sub
        End If

		If _novaGrupa Then
            If MsgBox(Prevedi(374), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' Errors is cleared so that each later count reflects only this transaction; any
                ' error rolls back every earlier insert and returns with the dialog still open.
                MainFrame.DefInstance.conn.Errors.Clear()
                MainFrame.DefInstance.conn.BeginTrans()
                ' Sorting descending makes the first row the highest id; for example, 7 gives a
                ' new group id of 8, and an empty table leaves grupaBrojProf at 0, so the new id
                ' is 1.
                strSQL = "SELECT ID_GRP_PROF FROM GRP_PROF ORDER BY ID_GRP_PROF DESC"
                grupaSet.Open(strSQL, MainFrame.DefInstance.conn)
                With grupaSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        grupaBrojProf = Integer.Parse(.Fields("id_grp_prof").Value)
                    End If
                End With
                grupaSet.Close()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                strSQL = "INSERT INTO GRP_PROF VALUES ( " & CStr(grupaBrojProf + 1)
                ' Single quotes are doubled so that a name such as a'b is stored as typed instead
                ' of ending the SQL literal.
                strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''") & "')"

                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                ' The colour row uses the same new group id as the GRP_PROF row just inserted.
                strSQL = "INSERT INTO GRP_PROF_BOJE VALUES ( " & CStr(grupaBrojProf + 1)
                strSQL = strSQL & ", 0, '', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)"

                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                'dodaj zapis u oj_profili
                strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF ORDER BY ID_OJ_PROF DESC"
                ' The same highest-plus-one rule gives the OJ_PROF id; grp_boje_prof_oj keeps that
                ' new id for the BOJE_PROF_OJ row below.
                grupaSet.Open(strSQL, MainFrame.DefInstance.conn)
                With grupaSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_OJ_PROF = Integer.Parse(.Fields("id_oj_prof").Value)
                    End If
                End With
                grupaSet.Close()
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                Dim grp_boje_prof_oj As Integer
                grp_boje_prof_oj = id_OJ_PROF + 1

                ' The new OJ_PROF row is linked to the new group through grupaBrojProf + 1; the
                ' name comes from Prevedi(1425).
                strSQL = "INSERT INTO OJ_PROF VALUES (" & CStr(id_OJ_PROF + 1)
                strSQL = strSQL & ", '" & Replace(Prevedi(1425), "'", "''") & "', '0', 0, 0, "
                strSQL = strSQL & CStr(grupaBrojProf + 1) & ", 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0 )"
                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)

                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' Reset so that an empty GL_PROF table yields a new id of 1.
                id_gl_prof = 0

                strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                grupaSet.Open(strSQL, MainFrame.DefInstance.conn)
                With grupaSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_gl_prof = Integer.Parse(.Fields("id_gl_prof").Value)

                    End If
                End With
                grupaSet.Close()

                ' The new GL_PROF row takes the next id, points at the new group and fills its
                ' remaining columns with fixed defaults.
                strSQL = "INSERT INTO GL_PROF VALUES (" & CType(id_gl_prof + 1, String) & ", " & CType(grupaBrojProf + 1, String)
                strSQL = strSQL & ", '" & Replace(Prevedi(1025), "'", "''") & "'"

                strSQL = strSQL & ", '0'"

                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0, 0, 0, '0"
                strSQL = strSQL & "', '0"
                strSQL = strSQL & "', '0"
                strSQL = strSQL & "', '0"
                strSQL = strSQL & "', 0"
                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0"
                strSQL = strSQL & ", 0, 0, 2147483647"
                strSQL = strSQL & ", 0, 0, '', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"

                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                'insert za boje profila
                strSQL = "INSERT INTO BOJE_PROF_OJ VALUES (" & CStr(id_gl_prof + 1) & ", 0 ,0 "
                ' The row is keyed by the new GL_PROF id and repeats the new OJ_PROF id six times;
                ' for example, GL 12 and OJ 5 give (12, 0, 0, 6000, 5, 0, 5, 0, 5, 6000, 5, 0, 5,
                ' 0, 5, 0, 0).
                strSQL = strSQL & ", 6000, " & CStr(grp_boje_prof_oj)
                strSQL = strSQL & ", 0, " & CStr(grp_boje_prof_oj)
                strSQL = strSQL & ", 0, " & CStr(grp_boje_prof_oj)
                strSQL = strSQL & ", 6000, " & CStr(grp_boje_prof_oj)
                strSQL = strSQL & ", 0, " & CStr(grp_boje_prof_oj)
                strSQL = strSQL & ", 0, " & CStr(grp_boje_prof_oj) & ", 0, 0)"


                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' Copying happens only when a group existed before; the source is grupaBrojProf,
                ' the old highest id, so with 7 the rows of group 7 are copied to group 8.
                If grupaBrojProf > 0 Then
                    'kopiraj za sifre dodatnog paketa profila
                    strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, "
                    ' The cross join with GRP_PROF, filtered to the new id, puts the new group id
                    ' on each copied row; for parts with VEZAN_ZA_GRP_PROF = 1, the codes come
                    ' from POJED_DEL and price and rebate group are set to 0.
                    strSQL = strSQL & "ID_BOJE, SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT "
                    strSQL = strSQL & "GRP_PROF.ID_GRP_PROF, OKOVI_SIFRE.ID_GRP_OK, "
                    strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL , OKOVI_SIFRE.ID_BOJE, POJED_DEL.SIFRA_DELA, "
                    strSQL = strSQL & "0 , 0, POJED_DEL.INT_SIFRA_DELA FROM GRP_PROF, POJED_DEL INNER JOIN OKOVI_SIFRE ON "
                    strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) AND "
                    strSQL = strSQL & "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL)"
                    strSQL = strSQL & "WHERE (((GRP_PROF.ID_GRP_PROF)=" & CType(grupaBrojProf + 1, String) & ") AND "
                    strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 1 AND "
                    strSQL = strSQL & "((OKOVI_SIFRE.ID_GRP_PROF)=" & CType(grupaBrojProf, String) & "))"

                    komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    ' Parts with VEZAN_ZA_GRP_PROF = 0 are copied with the source group's codes,
                    ' price and rebate group unchanged.
                    strSQL = "INSERT INTO OKOVI_SIFRE ( ID_GRP_PROF, ID_GRP_OK, ID_POJED_DEL, "
                    strSQL = strSQL & "ID_BOJE, SIFRA_DELA, CENA, RABATNA_GRUPA, INT_SIFRA_DELA ) SELECT "
                    strSQL = strSQL & "GRP_PROF.ID_GRP_PROF, OKOVI_SIFRE.ID_GRP_OK, "
                    strSQL = strSQL & "OKOVI_SIFRE.ID_POJED_DEL , OKOVI_SIFRE.ID_BOJE, OKOVI_SIFRE.SIFRA_DELA, "
                    strSQL = strSQL & "OKOVI_SIFRE.CENA , OKOVI_SIFRE.RABATNA_GRUPA, OKOVI_SIFRE.INT_SIFRA_DELA FROM GRP_PROF, POJED_DEL INNER JOIN OKOVI_SIFRE ON "
                    strSQL = strSQL & "(POJED_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) AND "
                    strSQL = strSQL & "(POJED_DEL.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL)"
                    strSQL = strSQL & "WHERE (((GRP_PROF.ID_GRP_PROF)=" & CType(grupaBrojProf + 1, String) & ") AND "
                    strSQL = strSQL & "POJED_DEL.VEZAN_ZA_GRP_PROF = 0 AND "
                    strSQL = strSQL & "((OKOVI_SIFRE.ID_GRP_PROF)=" & CType(grupaBrojProf, String) & "))"

                    komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If

                ' Commit is reached only after every step has left Errors empty; OpenPro then
                ' switches to the new group and refreshes its list.
                MainFrame.DefInstance.conn.CommitTrans()
                MainFrame.DefInstance.OpenPro.id_radne_grp_prof = grupaBrojProf + 1
                MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

                ' The first argument is 0 after creating a group and 1 after renaming one.
                deklaracije.NapraviLockFajl(0, Prevedi(56) & " " & txt_naziv.Text)

                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            If MsgBox(Prevedi(375), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' A rename is a single UPDATE that runs outside a transaction, and Errors is not
                ' checked afterwards.
                strSQL = "UPDATE GRP_PROF SET IME_GRP_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "' WHERE ID_GRP_PROF = " & CType(_id_grp_prof, String)
                komandaCom.Let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = strSQL
                komandaCom.Execute()

                MainFrame.DefInstance.OpenPro.id_radne_grp_prof = _id_grp_prof
                MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

                deklaracije.NapraviLockFajl(1, Prevedi(56) & " " & txt_naziv.Text)
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            Else
            End If
        End If

    End Sub
	
	Private Sub PopuniPodatke()
		' For a new group the id is -1, so no row is found and txt_naziv keeps its designer text.
		strSQL = "SELECT IME_GRP_PROF FROM GRP_PROF WHERE ID_GRP_PROF = " & CType(_id_grp_prof, String)
        grupaSet.Open(strSQL, MainFrame.DefInstance.conn)
		
		With grupaSet
			If Not .BOF And Not .EOF Then
				.MoveFirst()
				
				txt_naziv.Text = .Fields("IME_GRP_PROF").Value.ToString
				
			End If
		End With
		
		grupaSet.Close()
		
	End Sub
	
	Private Sub grupe_profila_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        ' Skipped setup also means the form never enters MainFrame.VB7Forms, even though the
        ' buttons still remove it from that list.
        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)
		
		Call MainFrame.VB7Forms.Forms.Add(Me)
		
		' The two labels appear only when a group is being created.
		label1.Visible = _novaGrupa
		Label5.Visible = _novaGrupa
		
        ' IIf evaluates both Prevedi calls and returns 372 text for a new group and 394 text for a
        ' rename.
        btn_unesi.Text = IIf(_novaGrupa, Prevedi(372), Prevedi(394))
        
		PopuniPodatke()
		
	End Sub
End Class
