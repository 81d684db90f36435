Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Dialog that creates or changes one fittings set (a row of TIP_OK) of the fittings group selected
''' in the main dialog: its name and opening symbol. Opened from an opening-type node, the symbol is
''' that node's and cannot be changed; from the sets node it is chosen. An id of -1 makes a new row.
''' The parts of a set (SET_OK) are assigned in Nezavisni_delovi.
''' </summary>
Friend Class Setovi_okova
    Inherits LocalizedForm
    ''' <summary>
    ''' Created once per dialog and reused on every click of Unesi, so its parameters from a
    ''' previous click must be removed before new ones are appended.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    Dim setSet As New ADODB.RecordSet
    Dim strSQL As String
    Dim id_tip_ok As Integer
    Dim id_grp_ok As Integer
    Dim izabrano As OpenPROmain2.RADNI_ELEMENT
    ''' <summary>
    ''' Stays sk_nedefinisano when the form is built with the loadForm constructor.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    ''' <summary>
    ''' With False, Load returns at once, so the form is not added to VB7Forms and the symbol list
    ''' stays empty.
    ''' </summary>
    Dim loadForm As Boolean = True

    ' The symbols stored in TIP_OK.ID_SIMBOL, in the order of the opening-type nodes below.
    Private Shared ReadOnly simboli As String() = {"KIP", "KKIP", "O(D)", "O(L)", "ON(L)", "ON(D)", "PKO(L)", "PKO(D)", "KO(L)", "KO(D)", "KN(L)", "KN(D)", "H(L)", "H(D)", "NO", "P(V)", "P(H)", "KL(V)"}
    ''' <summary>
    ''' Must keep the length and order of simboli, because an index found in one array selects the
    ''' entry of the other: RE_OTV_OD sits at index 2, so it selects "O(D)".
    ''' </summary>
    Private Shared ReadOnly otvaranja As OpenPROmain2.RADNI_ELEMENT() = {OpenPROmain2.RADNI_ELEMENT.RE_OTV_KIP, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KKIP, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_ONL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_OND, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PKOL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PKOD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KOL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KOD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KNL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KND, OpenPROmain2.RADNI_ELEMENT.RE_OTV_HL, OpenPROmain2.RADNI_ELEMENT.RE_OTV_HD, OpenPROmain2.RADNI_ELEMENT.RE_OTV_NO, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PV, OpenPROmain2.RADNI_ELEMENT.RE_OTV_PH, OpenPROmain2.RADNI_ELEMENT.RE_OTV_KLV}

    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal izabrano As OpenPROmain2.RADNI_ELEMENT, ByVal id_tip_ok As Integer)
        InitializeComponent()
        Me.izabrano = izabrano
        Me.id_tip_ok = id_tip_ok
        ' -1 marks a new row and keeps that value until btn_unesi_Click computes the real id; any
        ' other value marks a change of that row.
        stanje = IIf(id_tip_ok = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub

    Private Sub Setovi_okova_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        ' The group is read when the dialog opens, so a new set goes into the group that was
        ' selected at that moment.
        id_grp_ok = MainFrame.DefInstance.OpenPro.id_radne_grp_ok

        cmb_simbol.Items.AddRange(simboli)
        ' Array.IndexOf gives -1 for a node that is not an opening type, such as the sets node, so
        ' no symbol is selected and the list stays enabled for a choice.
        cmb_simbol.SelectedIndex = Array.IndexOf(otvaranja, izabrano)
        cmb_simbol.Enabled = (cmb_simbol.SelectedIndex < 0)
        If stanje = StanjeKontrole.sk_promena Then
            setSet.Open("SELECT NAZIV_TIP, ID_SIMBOL FROM TIP_OK WHERE ID_TIP_OK = " & id_tip_ok, MainFrame.DefInstance.conn)
            With setSet
                If Not .BOF And Not .EOF Then
                    txt_naziv.Text = .Fields("NAZIV_TIP").Value.ToString
                    ' The stored symbol replaces the one taken from the node; a symbol missing
                    ' from simboli gives -1, and the list keeps the enabled state set from the
                    ' node.
                    cmb_simbol.SelectedIndex = Array.IndexOf(simboli, .Fields("ID_SIMBOL").Value.ToString)
                End If
            End With
            setSet.Close()
        End If
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        ' Or evaluates both sides; an empty name or an unselected symbol each stop the save.
        If txt_naziv.Text = String.Empty Or cmb_simbol.SelectedIndex < 0 Then
            MsgBox(Prevedi(256))
            Exit Sub
        End If

        If stanje = StanjeKontrole.sk_novo Then
            ' The new id is the highest ID_TIP_OK plus one, as kopiranje_set_ok takes it.
            id_tip_ok = 1
            ' With a highest id of 7 the new row gets 8; an empty table returns NULL for MAX,
            ' which keeps the 1.
            setSet.Open("SELECT MAX(ID_TIP_OK) AS MAX_ID FROM TIP_OK", MainFrame.DefInstance.conn)
            With setSet
                If Not .BOF And Not .EOF Then
                    If Not IsDBNull(.Fields("MAX_ID").Value) Then id_tip_ok = CInt(.Fields("MAX_ID").Value) + 1
                End If
            End With
            setSet.Close()
            ' Ids are joined into the text as integers, while the name and symbol are bound to the
            ' two placeholders in the order the parameters are appended below.
            strSQL = "INSERT INTO TIP_OK (ID_TIP_OK, ID_GRP_OK, NAZIV_TIP, ID_SIMBOL) VALUES (" & id_tip_ok & ", " & id_grp_ok & ", ?, ?)"
        Else
            strSQL = "UPDATE TIP_OK SET NAZIV_TIP = ?, ID_SIMBOL = ? WHERE ID_TIP_OK = " & id_tip_ok
        End If

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        Do While komandaCom.Parameters.Count > 0
            komandaCom.Parameters.Delete(0)
        Loop
        ' The declared size is the text length plus one: "Abc" gives 4.
        komandaCom.Parameters.Append(komandaCom.CreateParameter("NAZIV_TIP", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_naziv.Text) + 1, txt_naziv.Text))
        komandaCom.Parameters.Append(komandaCom.CreateParameter("ID_SIMBOL", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(cmb_simbol.Text) + 1, cmb_simbol.Text))
        komandaCom.Execute()

        ' Passes 0 for a new set and 1 for a changed one, with a translated text and the set's
        ' name.
        NapraviLockFajl(IIf(stanje = StanjeKontrole.sk_novo, 0, 1), Prevedi(404) & " " & txt_naziv.Text)
        ' Reached only after Execute returns; an exception from Execute leaves the dialog open and
        ' still registered in VB7Forms.
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        ' Closes without writing anything, after taking the form out of VB7Forms just as a
        ' successful save does.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
