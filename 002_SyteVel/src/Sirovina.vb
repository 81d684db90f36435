Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Dialog that creates or changes one row of SIROVINE (a raw material): its name and code. An id of
''' -1 makes a new row.
''' </summary>
Friend Class Sirovina
    Inherits LocalizedForm
    ''' <summary>
    ''' Reused on every click of Unesi, so the parameter list is emptied before each execution.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim sirovinaSet As New ADODB.RecordSet
    Dim strSQL As String
    Dim id_sirovine As Integer
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    ''' <summary>
    ''' With False, Load returns at once: the form is not registered in VB7Forms and the text boxes
    ''' stay empty.
    ''' </summary>
    Dim loadForm As Boolean = True

    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_sirovine As Integer)
        InitializeComponent()
        Me.id_sirovine = id_sirovine
        ' -1 gives sk_novo and keeps -1 until the save computes a real id; any other id loads and
        ' updates that row.
        stanje = IIf(id_sirovine = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub

    Private Sub Sirovina_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        If stanje = StanjeKontrole.sk_promena Then
            ' The id is joined into the text as an integer; when no row has that id, both boxes
            ' stay empty.
            sirovinaSet.Open("SELECT NAZIV, SIFRA FROM SIROVINE WHERE ID_SIROVINE = " & id_sirovine, MainFrame.DefInstance.conn)
            With sirovinaSet
                If Not .BOF And Not .EOF Then
                    txt_naziv.Text = .Fields("NAZIV").Value.ToString
                    txt_sifra.Text = .Fields("SIFRA").Value.ToString
                End If
            End With
            sirovinaSet.Close()
        End If
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        ' Name and code are both needed; nothing is saved without them.
        If txt_naziv.Text = String.Empty Or txt_sifra.Text = String.Empty Then
            MsgBox(Prevedi(256))
            Exit Sub
        End If

        If stanje = StanjeKontrole.sk_novo Then
            ' The new id is the highest id plus one, or 1 for an empty table.
            id_sirovine = 1
            sirovinaSet.Open("SELECT MAX(ID_SIROVINE) AS MAX_ID FROM SIROVINE", MainFrame.DefInstance.conn)
            With sirovinaSet
                If Not .BOF And Not .EOF Then
                    ' With a highest id of 12 the new row gets 13.
                    If Not IsDBNull(.Fields("MAX_ID").Value) Then id_sirovine = CInt(.Fields("MAX_ID").Value) + 1
                End If
            End With
            sirovinaSet.Close()
            ' Name and code are bound to the two placeholders in the order the parameters are
            ' appended below.
            strSQL = "INSERT INTO SIROVINE (ID_SIROVINE, NAZIV, SIFRA) VALUES (" & id_sirovine & ", ?, ?)"
        Else
            strSQL = "UPDATE SIROVINE SET NAZIV = ?, SIFRA = ? WHERE ID_SIROVINE = " & id_sirovine
        End If

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        ' Removes the parameters of an earlier click, so exactly two are bound.
        Do While komandaCom.Parameters.Count > 0
            komandaCom.Parameters.Delete(0)
        Loop
        ' The declared size is the text length plus one: "Lim" gives 4.
        komandaCom.Parameters.Append(komandaCom.CreateParameter("NAZIV", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_naziv.Text) + 1, txt_naziv.Text))
        komandaCom.Parameters.Append(komandaCom.CreateParameter("SIFRA", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_sifra.Text) + 1, txt_sifra.Text))
        komandaCom.Execute()

        ' Passes 0 for a new raw material and 1 for a changed one, with a translated text and the
        ' name.
        NapraviLockFajl(IIf(stanje = StanjeKontrole.sk_novo, 0, 1), Prevedi(1346) & " " & txt_naziv.Text)
        ' Runs only after Execute returns; an exception leaves the dialog open and registered.
        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        ' Closes without writing anything, unregistering the form as a successful save does.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
