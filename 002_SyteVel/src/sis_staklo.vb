Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Dialog that creates or changes one glass system of a profile series (a row of SIS_STAKLO): its
''' name, glass, bead system and the outer and inner gasket with their overlaps. An id of -1 makes a
''' new row; in change mode the series is locked. The further columns of a new row start at 0.
''' </summary>
Friend Class sis_staklo
    Inherits LocalizedForm
    ''' <summary>
    ''' Reused for the save; its parameter list is emptied before filling so leftover parameters can
    ''' never shift the three ? placeholders of the statement.
    ''' </summary>
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Shared by Load and the save: each opens it for one query and closes it right after, since it
    ''' must be closed before it can be opened again.
    ''' </summary>
    Dim staklaSet As New ADODB.RecordSet
    Dim strSQL As String
    Dim id_grp_prof As Integer
    Dim id_sis_stakla As Integer
    ''' <summary>
    ''' Set only by the id constructor; any other value than sk_novo makes the save run an UPDATE.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    ''' <summary>
    ''' When False, Load returns before localizing, registering the form or filling any combo.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Leaves both ids at 0 and stanje undefined; only loadForm is taken.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_sis_stakla As Integer)
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_sis_stakla = id_sis_stakla
        ' For example an id of -1 gives sk_novo, an id of 7 gives sk_promena.
        stanje = IIf(id_sis_stakla = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub

    Private Sub sis_staklo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(stanje)
        ' Removed from the same collection by both buttons before the form closes.
        MainFrame.VB7Forms.Forms.Add(Me)

        PopuniKombo(cmb_staklo, "SELECT ID_STAKLA AS ID, NAZIV_STAKLA AS NAZIV FROM STAKLO ORDER BY NAZIV_STAKLA")
        ' Selecting the series fills the bead system and gasket combos of that series.
        PopuniKombo(cmb_grp_prof, "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF")
        ' Must come before the row is read, since the bead and gasket combos stay empty until the
        ' series handler fills them for this series.
        IzaberiUKombu(cmb_grp_prof, id_grp_prof)

        If stanje = StanjeKontrole.sk_promena Then
            cmb_grp_prof.Enabled = False
            ' Reads the one row by its id; if none is found the fields stay empty.
            staklaSet.Open("SELECT * FROM SIS_STAKLO WHERE ID_SIS_STAKLA = " & id_sis_stakla, MainFrame.DefInstance.conn)
            With staklaSet
                If Not .BOF And Not .EOF Then
                    txt_naziv.Text = .Fields("NAZIV_SIS_STAKLA").Value.ToString
                    IzaberiUKombu(cmb_staklo, CInt(.Fields("ID_STAKLA").Value))
                    IzaberiUKombu(cmb_kitlajsna, CInt(.Fields("ID_KIT_LAJSNE").Value))
                    IzaberiUKombu(cmb_guma_spolja, CInt(.Fields("ID_GUME_SPOLJA").Value))
                    IzaberiUKombu(cmb_guma_unutra, CInt(.Fields("ID_GUME_UNUTRA").Value))
                    txt_prep_gume_spolja.Text = .Fields("PREP_GUME_SPOLJA").Value.ToString
                    txt_prep_gume_unutra.Text = .Fields("PREP_GUME_UNUTRA").Value.ToString
                End If
            End With
            staklaSet.Close()
        End If
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' SelectedIndex is -1 while nothing is selected, and then no combo is refilled.
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub
        ' Drugi carries the ID column of the query, so series 3 refills the combos with
        ' ID_GRP_PROF = 3.
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        ' Bead system 0 stands for none, as the bead delete of the main dialog leaves it.
        PopuniKombo(cmb_kitlajsna, "SELECT ID_SIS_KITLAJSNE AS ID, NAZIV_SIS_KITLAJSNE AS NAZIV FROM SIS_KITLAJSNA WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY NAZIV_SIS_KITLAJSNE")
        ' Inserted after filling, so the empty entry is always index 0; in change mode Load
        ' selects the stored bead after this.
        cmb_kitlajsna.Items.Insert(0, New UredjeniPar(String.Empty, 0))
        ' Both gasket combos get the same list, so outer and inner gasket choose from the same
        ' gaskets of the series.
        PopuniKombo(cmb_guma_spolja, "SELECT ID_GUME AS ID, NAZIV_GUME AS NAZIV FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY NAZIV_GUME")
        PopuniKombo(cmb_guma_unutra, "SELECT ID_GUME AS ID, NAZIV_GUME AS NAZIV FROM SIS_GUMA WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY NAZIV_GUME")
        cmb_kitlajsna.SelectedIndex = 0
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        ' Or evaluates every test; any empty name, unselected combo or non-numeric overlap shows
        ' message 256 and saves nothing.
        If txt_naziv.Text = String.Empty Or cmb_grp_prof.SelectedIndex < 0 Or cmb_staklo.SelectedIndex < 0 Or _
            cmb_kitlajsna.SelectedIndex < 0 Or cmb_guma_spolja.SelectedIndex < 0 Or cmb_guma_unutra.SelectedIndex < 0 Or _
            Not IsNumeric(txt_prep_gume_spolja.Text) Or Not IsNumeric(txt_prep_gume_unutra.Text) Then
            MsgBox(Prevedi(256))
            Exit Sub
        End If

        Dim id_stakla As Integer = CType(cmb_staklo.SelectedItem, UredjeniPar).Drugi
        Dim id_kitlajsne As Integer = CType(cmb_kitlajsna.SelectedItem, UredjeniPar).Drugi
        Dim id_gume_spolja As Integer = CType(cmb_guma_spolja.SelectedItem, UredjeniPar).Drugi
        Dim id_gume_unutra As Integer = CType(cmb_guma_unutra.SelectedItem, UredjeniPar).Drugi
        If stanje = StanjeKontrole.sk_novo Then
            ' Starts at 1 for an empty table, where MAX returns NULL; a highest id of 41 gives 42.
            id_sis_stakla = 1
            staklaSet.Open("SELECT MAX(ID_SIS_STAKLA) AS MAX_ID FROM SIS_STAKLO", MainFrame.DefInstance.conn)
            With staklaSet
                If Not .BOF And Not .EOF Then
                    If Not IsDBNull(.Fields("MAX_ID").Value) Then id_sis_stakla = CInt(.Fields("MAX_ID").Value) + 1
                End If
            End With
            staklaSet.Close()
            strSQL = "INSERT INTO SIS_STAKLO (ID_SIS_STAKLA, NAZIV_SIS_STAKLA, PREP_GUME_SPOLJA, PREP_GUME_UNUTRA, ID_STAKLA, ID_GRP_PROF, ID_KIT_LAJSNE, ID_GUME_SPOLJA, ID_GUME_UNUTRA, "
            ' The three ? placeholders are filled in order by the parameters appended below: name,
            ' outer overlap, inner overlap.
            strSQL &= "ID_STAKLA_SPOLJA, ID_STAKLA_UNUTRA, ORIJENTACIJA, ORIJENTACIJA_SPOLJA, ORIJENTACIJA_UNUTRA, STANDARD) VALUES (" & id_sis_stakla & ", ?, ?, ?, "
            strSQL &= id_stakla & ", " & id_grp_prof & ", " & id_kitlajsne & ", " & id_gume_spolja & ", " & id_gume_unutra & ", 0, 0, 0, 0, 0, 0)"
        Else
            ' ID_GRP_PROF and the six columns set to 0 on insert are left as they are.
            strSQL = "UPDATE SIS_STAKLO SET NAZIV_SIS_STAKLA = ?, PREP_GUME_SPOLJA = ?, PREP_GUME_UNUTRA = ?, ID_STAKLA = " & id_stakla
            strSQL &= ", ID_KIT_LAJSNE = " & id_kitlajsne & ", ID_GUME_SPOLJA = " & id_gume_spolja & ", ID_GUME_UNUTRA = " & id_gume_unutra
            strSQL &= " WHERE ID_SIS_STAKLA = " & id_sis_stakla
        End If

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        Do While komandaCom.Parameters.Count > 0
            komandaCom.Parameters.Delete(0)
        Loop
        ' Size is the name length plus one; the overlaps are converted with CDbl, which the
        ' IsNumeric check above allows.
        komandaCom.Parameters.Append(komandaCom.CreateParameter("NAZIV_SIS_STAKLA", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_naziv.Text) + 1, txt_naziv.Text))
        komandaCom.Parameters.Append(komandaCom.CreateParameter("PREP_GUME_SPOLJA", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(txt_prep_gume_spolja.Text)))
        komandaCom.Parameters.Append(komandaCom.CreateParameter("PREP_GUME_UNUTRA", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, 0, CDbl(txt_prep_gume_unutra.Text)))
        komandaCom.Execute()

        ' Passes 0 for a new row and 1 for a change, with text 218 and the name.
        NapraviLockFajl(IIf(stanje = StanjeKontrole.sk_novo, 0, 1), Prevedi(218) & " " & txt_naziv.Text)
        ' Refreshes the main dialog so the saved glass system shows up there.
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes nothing to the database.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
