Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Dialog that creates or renames one user defined grouping criterion (a row of
''' USER_DEFINED_GRUPE). An id of -1 makes a new row; id 0 is kept for the built-in group, so new
''' ids start at 1.
''' </summary>
Friend Class UserDefinedGrupe
    Inherits LocalizedForm
    Dim komandaCom As New ADODB.Command
    Dim grupeSet As New ADODB.RecordSet
    Dim strSQL As String
    Dim id_ud_grupe As Integer
    ''' <summary>
    ''' Stays sk_nedefinisano when the form is built with the Boolean constructor, so neither the
    ''' load nor the rename branch applies to it.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' With loadForm False, the Load handler returns at once, before localization, registration in
    ''' VB7Forms.Forms and any reading.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_ud_grupe As Integer)
        InitializeComponent()
        Me.id_ud_grupe = id_ud_grupe
        ' Example: -1 gives sk_novo and an insert on OK, while 5 gives sk_promena and a rename of
        ' row 5.
        stanje = IIf(id_ud_grupe = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub

    Private Sub UserDefinedGrupe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        If stanje = StanjeKontrole.sk_promena Then
            grupeSet.Open("SELECT NAZIV FROM USER_DEFINED_GRUPE WHERE ID_UD_GRUPE = " & id_ud_grupe, MainFrame.DefInstance.conn)
            With grupeSet
                If Not .BOF And Not .EOF Then txt_naziv.Text = .Fields("NAZIV").Value.ToString
            End With
            grupeSet.Close()
        End If
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        If txt_naziv.Text = String.Empty Then
            MsgBox(Prevedi(256))
            Exit Sub
        End If

        If stanje = StanjeKontrole.sk_novo Then
            ' 1 is the fallback when MAX returns NULL on an empty table. Otherwise the maximum
            ' plus one is used, so a MAX_ID of 4 gives 5.
            id_ud_grupe = 1
            grupeSet.Open("SELECT MAX(ID_UD_GRUPE) AS MAX_ID FROM USER_DEFINED_GRUPE", MainFrame.DefInstance.conn)
            With grupeSet
                If Not .BOF And Not .EOF Then
                    If Not IsDBNull(.Fields("MAX_ID").Value) Then id_ud_grupe = CInt(.Fields("MAX_ID").Value) + 1
                End If
            End With
            grupeSet.Close()
            ' Only the id is concatenated. The name goes through the ? parameter, so apostrophes
            ' in it need no doubling.
            strSQL = "INSERT INTO USER_DEFINED_GRUPE (ID_UD_GRUPE, NAZIV) VALUES (" & id_ud_grupe & ", ?)"
        Else
            strSQL = "UPDATE USER_DEFINED_GRUPE SET NAZIV = ? WHERE ID_UD_GRUPE = " & id_ud_grupe
        End If

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        ' The command is a field, so old parameters are removed first. This way only the one
        ' appended below fills the single ?.
        Do While komandaCom.Parameters.Count > 0
            komandaCom.Parameters.Delete(0)
        Loop
        ' The size is the text length plus one. An empty name never gets here because of the check
        ' above.
        komandaCom.Parameters.Append(komandaCom.CreateParameter("NAZIV", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_naziv.Text) + 1, txt_naziv.Text))
        komandaCom.Execute()

        ' The first argument is 0 for a new criterion and 1 for a rename.
        NapraviLockFajl(IIf(stanje = StanjeKontrole.sk_novo, 0, 1), " User defined groups " & txt_naziv.Text)
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        ' This is the counterpart of the Add made in the Load handler.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
