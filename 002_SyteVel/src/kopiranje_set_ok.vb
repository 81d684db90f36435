' Copies one set, identified by group and type IDs, under a new name. The copy button validates
' the name and then works inside one transaction: it takes the highest TIP_OK ID, inserts a new
' TIP_OK row cloned from the source with that ID plus one, and clones the source's SET_OK rows to
' it. After each step it checks the connection's Errors collection and rolls back on any entry.
' The form unregisters from the main frame and closes only after a commit.
Option Strict Off
Option Explicit On
Imports SourceGrid2
Partial Friend Class kopiranje_set_ok
	Inherits LocalizedForm

    'deklaracije varijabli
    Dim KopiranjeSet As New ADODB.Recordset
    Dim komandaCom As New ADODB.Command
    Dim strSQL As String
    Dim id_grp_ok As Integer
    Dim id_set_ok As Integer
    Dim loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Leaves loadForm True, so Load localizes and registers the form; the original name shown here
    ''' is what the new name is compared against.
    ''' </summary>
    Public Sub New(ByVal id_grp_ok As Integer, ByVal naziv_set_ok As String, ByVal id_set_ok As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id_grp_ok = id_grp_ok
        Me.id_set_ok = id_set_ok
        txt_orig_serija.Text = naziv_set_ok
         
    End Sub

    Private Sub btn_kopiranje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_kopiranje.Click

        ' An empty name, or one equal to the original in a case-sensitive compare, is rejected
        ' with a translated message before any database work starts.
        If String.IsNullOrEmpty(txt_naziv.Text) Then

            MsgBox(deklaracije.Prevedi(1421))
            Exit Sub


        ElseIf String.Compare(txt_orig_serija.Text, txt_naziv.Text) = 0 Then

            MsgBox(deklaracije.Prevedi(1422))
            Exit Sub

        End If

        ' Stays 0 when TIP_OK is empty, so the first copy gets ID 1.
        Dim last_id_tip_ok As Integer = 0

        With MainFrame.DefInstance.conn

            .Errors.Clear()
            .BeginTrans()

            ' Sorting in descending order puts the highest ID first; for example, with IDs 3, 9
            ' and 17 the new type gets 18.
            strSQL = "SELECT ID_TIP_OK FROM TIP_OK " & _
                "ORDER BY ID_TIP_OK DESC"

            KopiranjeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KopiranjeSet

                If .BOF = False And .EOF = False Then
                    .MoveFirst()

                    last_id_tip_ok = Integer.Parse(CStr(.Fields("ID_TIP_OK").Value))

                End If

            End With

            KopiranjeSet.Close()

            ' On a rollback the form stays open, so the user can retry or cancel.
            If .Errors.Count > 0 Then

                .RollbackTrans()
                Exit Sub

            End If

            ' Quotes in the name are doubled so it stays a valid SQL literal; the group and symbol
            ' are taken from the source row.
            strSQL = "INSERT INTO TIP_OK (ID_TIP_OK, ID_GRP_OK, NAZIV_TIP, ID_SIMBOL) " & _
                "SELECT " & last_id_tip_ok + 1 & ", ID_GRP_OK, '" & txt_naziv.Text.Replace("'", "''") & "', ID_SIMBOL "
            strSQL = strSQL & " FROM TIP_OK WHERE ID_GRP_OK = " & id_grp_ok & " AND ID_TIP_OK = " & id_set_ok

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
            komandaCom.CommandText = strSQL

            komandaCom.Execute()

            If .Errors.Count > 0 Then

                .RollbackTrans()
                Exit Sub

            End If

            ' Copies every SET_OK row of the source type, changing only the type ID to the new
            ' one.
            strSQL = "INSERT INTO SET_OK ( ID_TIP_OK, DIMENZIJA, ID_NEZ_DELA, ID_GRP_OK, ID_VRSTE_OK ) "
            strSQL = strSQL & "SELECT " & last_id_tip_ok + 1 & ", DIMENZIJA, ID_NEZ_DELA, ID_GRP_OK, ID_VRSTE_OK FROM SET_OK "
            strSQL = strSQL & "WHERE ID_GRP_OK = " & id_grp_ok & " AND ID_TIP_OK = " & id_set_ok & " "

            komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)

            komandaCom.CommandText = strSQL

            komandaCom.Execute()

            If .Errors.Count > 0 Then

                .RollbackTrans()
                Exit Sub

            End If

            .CommitTrans()

            MainFrame.VB7Forms.Forms.Remove(Me)

            Me.Close()

        End With



    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub
    Private Sub PromeniText(ByRef txt As String)

        lbl_status.Text = txt

    End Sub

    Private Sub kopiranje_grp_prof_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)

    End Sub

    Private Sub kopiranje_grp_prof_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Focus goes to the name box once the form is visible, since that is the only field the
        ' user must fill in.
        txt_naziv.Focus()
    End Sub
End Class
