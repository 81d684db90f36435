' A dialog for creating or editing one row of GRP_OK, holding a name and a code. The Integer
' constructor picks the mode from the id: -1 means new, anything else loads that row through
' PromeniStanje. Confirming a new group inserts the GRP_OK row, a default VRSTE_OK row and a
' GRP_OK_BOJE row inside one transaction. Confirming an edit runs a single UPDATE. Both paths set
' OpenPro.id_radne_grp_ok, call NapraviLockFajl, refresh the list and close the form.
Option Strict Off
Option Explicit On
Imports deklaracije
Friend Class nova_grp_ok
    Inherits LocalizedForm
    ''' <summary>
    ''' Reused for every statement, so each query overwrites the previous text.
    ''' </summary>
    Dim strSQL As String

    Public id_grp_ok As Integer

    ''' <summary>
    ''' One command and one recordset serve every query, so grupaSet must be closed before it is
    ''' opened again.
    ''' </summary>
    Dim komandaCom As New ADODB.Command

    Dim grupaSet As New ADODB.RecordSet

    ''' <summary>
    ''' Chooses the branch in btn_unesi_Click; it is set only through PromeniStanje.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano

    Dim loadForm As Boolean = True

    ''' <summary>
    ''' This constructor never calls PromeniStanje, so stanje stays sk_nedefinisano and
    ''' btn_unesi_Click takes the update branch with id_grp_ok at its default of 0.
    ''' </summary>
    Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        '    Required by Windows Form Designer
        InitializeComponent()

        Me.loadForm = loadForm
    End Sub

    Sub New(ByVal id_grp_ok As Integer)
        MyBase.New()

        '    Required by Windows Form Designer
        InitializeComponent()

        Me.id_grp_ok = id_grp_ok

        ' -1 marks a group that does not exist yet, so nothing is loaded.
        If id_grp_ok = -1 Then
            PromeniStanje(StanjeKontrole.sk_novo)
        Else
            PromeniStanje(StanjeKontrole.sk_promena)
        End If
    End Sub

    Public Sub PromeniStanje(ByRef st As StanjeKontrole)
        stanje = st

        ApplyLocalization(stanje)

        On Error GoTo greska

        ' Every state except sk_novo fills the text boxes from the stored row.
        If st <> StanjeKontrole.sk_novo Then

            strSQL = "SELECT NAZIV_GRP_OK, SIFRA_GRP_OK FROM GRP_OK WHERE ID_GRP_OK = " & id_grp_ok

            grupaSet.Open(strSQL, MainFrame.DefInstance.conn)

            With grupaSet
                ' If no row matches, the text boxes keep whatever they already held.
                If Not (.BOF Or .EOF) Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("NAZIV_GRP_OK").Value.ToString
                    ' A NULL code is shown as an empty box.
                    If Not IsDBNull(.Fields("sifra_grp_ok").Value) Then
                        txt_sifra.Text = .Fields("sifra_grp_ok").Value.ToString
                    Else
                        txt_sifra.Text = ""
                    End If
                End If
            End With

            grupaSet.Close()

            ' This runs from the constructor, before Load adds the form to the same collection.
            MainFrame.VB7Forms.Forms.Remove(Me)
        End If

kraj:
        Exit Sub
' Any runtime error shows message 121 and leaves through kraj.
greska:
        MsgBox(Prevedi(121))
        Resume kraj

    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        Me.Close()
    End Sub

    Private Sub btn_unesi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_unesi.Click

        On Error GoTo greska

        If stanje = StanjeKontrole.sk_novo Then

            If txt_naziv.Text = "" Then
                MsgBox(Prevedi(559))
                Exit Sub
            End If

            If MsgBox(Prevedi(560), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' These stay 0 on an empty table, so the first group gets id 1.
            Dim id As Integer = 0
            Dim idVrste As Integer = 0

            MainFrame.DefInstance.conn.Errors.Clear()
            ' All three inserts share this transaction, so a failed step leaves no partial group
            ' behind.
            MainFrame.DefInstance.conn.BeginTrans()

            'uzima poslednji ID u bazi
            strSQL = "SELECT ID_GRP_OK FROM GRP_OK ORDER BY ID_GRP_OK DESC"
            grupaSet.Open(strSQL, MainFrame.DefInstance.conn)

            With grupaSet
                If Not (.BOF Or .EOF) Then
                    .MoveFirst()
                    ' The query is sorted descending, so the first row holds the highest id. If it
                    ' is 7, the new group gets 8.
                    id = Integer.Parse(.Fields("id_grp_ok").Value)
                End If
            End With

            grupaSet.Close()
            'uzima poslednji ID u bazi

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            strSQL = "INSERT INTO GRP_OK VALUES (" & id + 1
            ' Apostrophes are doubled so the name stays inside the SQL string literal.
            strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
            strSQL = strSQL & "')"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            'uzima poslednji ID u bazi
            strSQL = "SELECT ID_VRSTE_OK FROM VRSTE_OK ORDER BY ID_VRSTE_OK DESC"
            grupaSet.Open(strSQL, MainFrame.DefInstance.conn)

            With grupaSet
                If Not (.BOF Or .EOF) Then
                    .MoveFirst()
                    idVrste = Integer.Parse(.Fields("ID_VRSTE_OK").Value)
                End If
            End With

            grupaSet.Close()
            'uzima poslednji ID u bazi

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If


            'ubacuje podrazumevanu vrstu
            strSQL = "INSERT INTO VRSTE_OK VALUES ( " & idVrste + 1
            strSQL = strSQL & ",'" & "Zavisni"
            strSQL = strSQL & "', 0, " & id + 1
            strSQL = strSQL & ", 0, '' )"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If


            'ubacuje boje ploce za trenutni program u bazu
            strSQL = "INSERT INTO GRP_OK_BOJE VALUES ( " & id + 1
            strSQL = strSQL & ", 0 , '' )"
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If

            ' This is set before the commit, so the value is already assigned even if the commit
            ' then raises an error.
            MainFrame.DefInstance.OpenPro.id_radne_grp_ok = id + 1

            MainFrame.DefInstance.conn.CommitTrans()

            ' The first argument is 0 for a new group and 1 for an update.
            NapraviLockFajl(0, Prevedi(281) & " " & txt_naziv.Text)

        Else
            ' The update branch uses no transaction and does not check conn.Errors.
            If txt_naziv.Text = "" Then
                MsgBox(Prevedi(561))
                Exit Sub
            End If

            If MsgBox(Prevedi(562), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If

            strSQL = "UPDATE GRP_OK SET NAZIV_GRP_OK = '" & Replace(txt_naziv.Text, "'", "''")
            strSQL = strSQL & "', SIFRA_GRP_OK = '" & Replace(txt_sifra.Text, "'", "''")
            strSQL = strSQL & "' WHERE ID_GRP_OK = " & id_grp_ok
            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL
            komandaCom.Execute()

            MainFrame.DefInstance.OpenPro.id_radne_grp_ok = id_grp_ok

            NapraviLockFajl(1, Prevedi(281) & " " & txt_naziv.Text)
        End If

        ' Both branches refresh the list before the form is removed and closed.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        MainFrame.VB7Forms.Forms.Remove(Me)

        Me.Close()

kraj:
        Exit Sub
greska:
        MsgBox(Prevedi(121))
        Resume kraj
    End Sub

    Private Sub nova_grp_ok_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form built with loadForm = False skips localization, registration and focus here.
        If loadForm = False Then
            Exit Sub
        End If

        ApplyLocalization(stanje)

        MainFrame.VB7Forms.Forms.Add(Me)

        txt_naziv.Focus()
        txt_naziv.SelectAll()
    End Sub

End Class 'nova_grp_ok
