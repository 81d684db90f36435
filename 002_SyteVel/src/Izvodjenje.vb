Option Strict Off
Option Explicit On

Imports ADODB

''' <summary>
''' Dialog that creates or changes one variant of a profile series (a row of IZVODJENJA): its name
''' and the colour of each part. The part colours come from the colours of the series, the gasket
''' colours from the colours its gaskets are made in. An id of -1 makes a new row; in change mode the
''' series is locked.
''' </summary>
Friend Class Izvodjenje
    Inherits LocalizedForm
    Dim komandaCom As New ADODB.Command
    Dim izvodjenjaSet As New ADODB.RecordSet
    Dim strSQL As String
    Dim id_grp_prof As Integer
    Dim id_izvodjenja As Integer
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Column of IZVODJENJA for each colour combo: _cmb_boje_0 holds BOJA_RAMA and so on. The
    ''' gasket colours are the combos 3, 5 and 7.
    ''' </summary>
    Private Shared ReadOnly kolone As String() = {"BOJA_RAMA", "BOJA_PRAGA", "BOJA_STUBA", "BOJA_GUME_RAMA", "BOJA_KRILA", "BOJA_GUME_KRILA", "BOJA_KITLAJSNI", "BOJA_GUME_STAKLA", "BOJA_SPROSNI", "BOJA_STUBA_KRILA", "BOJA_DODATNIH_ELEMENATA"}
    Private cmb_boje As ComboBox()

    ''' <summary>
    ''' With loadForm False the Load handler returns at once, so the form is not localized, not
    ''' registered and not filled.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_izvodjenja As Integer)
        InitializeComponent()
        Me.id_grp_prof = id_grp_prof
        Me.id_izvodjenja = id_izvodjenja
        ' An id of -1 gives sk_novo and any other id gives sk_promena; for example (5, -1) opens a
        ' new variant for series 5.
        stanje = IIf(id_izvodjenja = -1, StanjeKontrole.sk_novo, StanjeKontrole.sk_promena)
    End Sub

    Private Sub Izvodjenje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        ' The combo order must match kolone, since index i is read from and written to column
        ' kolone(i). The array is built before the series is selected because the selection
        ' handler loops over it.
        cmb_boje = New ComboBox() {_cmb_boje_0, _cmb_boje_1, _cmb_boje_2, _cmb_boje_3, _cmb_boje_4, _cmb_boje_5, _cmb_boje_6, _cmb_boje_7, _cmb_boje_8, _cmb_boje_9, _cmb_boje_10}

        ' Selecting the series fills the colour combos of that series.
        PopuniKombo(cmb_grp_prof, "SELECT ID_GRP_PROF AS ID, IME_GRP_PROF AS NAZIV FROM GRP_PROF")
        IzaberiUKombu(cmb_grp_prof, id_grp_prof)

        ' Change mode first lets the series selection fill the combos, then picks the stored
        ' colours in them. The series combo is disabled so those lists cannot be refilled for
        ' another series.
        If stanje = StanjeKontrole.sk_promena Then
            cmb_grp_prof.Enabled = False
            izvodjenjaSet.Open("SELECT * FROM IZVODJENJA WHERE ID_IZVODJENJA = " & id_izvodjenja, MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    txt_naziv.Text = .Fields("NAZIV").Value.ToString
                    For i As Integer = 0 To kolone.Length - 1
                        IzaberiUKombu(cmb_boje(i), CInt(.Fields(kolone(i)).Value))
                    Next
                End If
            End With
            izvodjenjaSet.Close()
        End If
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        If cmb_grp_prof.SelectedIndex < 0 Then Exit Sub
        ' The Drugi of the selected pair is taken as the series id and used by every colour query
        ' below.
        id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
        For i As Integer = 0 To cmb_boje.Length - 1
            ' Combos 3, 5 and 7 list every colour any gasket of the series comes in; DISTINCT
            ' drops a colour shared by several gaskets.
            If i = 3 Or i = 5 Or i = 7 Then
                strSQL = "SELECT DISTINCT BOJE.ID_BOJE AS ID, BOJE.IME_BOJE AS NAZIV FROM (SIS_GUMA INNER JOIN BOJE_GUMA ON SIS_GUMA.ID_GUME = BOJE_GUMA.ID_GUME) "
                strSQL &= "INNER JOIN BOJE ON BOJE_GUMA.ID_BOJE = BOJE.ID_BOJE WHERE SIS_GUMA.ID_GRP_PROF = " & id_grp_prof
            Else
                strSQL = "SELECT BOJE.ID_BOJE AS ID, BOJE.IME_BOJE AS NAZIV FROM GRP_PROF_BOJE INNER JOIN BOJE ON GRP_PROF_BOJE.ID_BOJE = BOJE.ID_BOJE "
                strSQL &= "WHERE GRP_PROF_BOJE.ID_GRP_PROF = " & id_grp_prof
            End If
            PopuniKombo(cmb_boje(i), strSQL)
            ' The first colour is preselected. An empty list leaves SelectedIndex at -1, which the
            ' save check then rejects.
            If cmb_boje(i).Items.Count > 0 Then cmb_boje(i).SelectedIndex = 0
        Next
    End Sub

    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        If txt_naziv.Text = String.Empty Then
            MsgBox(Prevedi(420))
            Exit Sub
        End If
        ' Every part needs a colour; a series without colours cannot have a variant.
        For Each cmb As ComboBox In cmb_boje
            ' The series combo is checked on each pass, so a missing series also stops the save.
            If cmb.SelectedIndex < 0 Or cmb_grp_prof.SelectedIndex < 0 Then
                MsgBox(Prevedi(256))
                Exit Sub
            End If
        Next

        Dim i As Integer
        If stanje = StanjeKontrole.sk_novo Then
            ' The new id is MAX + 1, or 1 when the table is empty and MAX is NULL; a largest id of
            ' 12 gives 13.
            id_izvodjenja = 1
            izvodjenjaSet.Open("SELECT MAX(ID_IZVODJENJA) AS MAX_ID FROM IZVODJENJA", MainFrame.DefInstance.conn)
            With izvodjenjaSet
                If Not .BOF And Not .EOF Then
                    If Not IsDBNull(.Fields("MAX_ID").Value) Then id_izvodjenja = CInt(.Fields("MAX_ID").Value) + 1
                End If
            End With
            izvodjenjaSet.Close()
            ' The name is passed as the ? parameter, while the ids are written in as numbers. The
            ' column list and the values both follow kolone in the same order, so they line up.
            strSQL = "INSERT INTO IZVODJENJA (NAZIV, ID_IZVODJENJA, ID_GRP_PROF, " & String.Join(", ", kolone) & ") VALUES (?, " & id_izvodjenja & ", " & id_grp_prof
            For i = 0 To kolone.Length - 1
                strSQL &= ", " & CType(cmb_boje(i).SelectedItem, UredjeniPar).Drugi
            Next
            strSQL &= ")"
        Else
            strSQL = "UPDATE IZVODJENJA SET NAZIV = ?"
            For i = 0 To kolone.Length - 1
                strSQL &= ", " & kolone(i) & " = " & CType(cmb_boje(i).SelectedItem, UredjeniPar).Drugi
            Next
            strSQL &= " WHERE ID_IZVODJENJA = " & id_izvodjenja
        End If

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        ' The command keeps its Parameters between executions, so they are emptied to leave
        ' exactly one, matching the single ? in either statement.
        Do While komandaCom.Parameters.Count > 0
            komandaCom.Parameters.Delete(0)
        Loop
        ' The size is the name length plus one, so "Bela" gives 5.
        komandaCom.Parameters.Append(komandaCom.CreateParameter("NAZIV", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(txt_naziv.Text) + 1, txt_naziv.Text))
        komandaCom.Execute()

        ' The first argument is 0 for a new variant and 1 for a change.
        NapraviLockFajl(IIf(stanje = StanjeKontrole.sk_novo, 0, 1), Prevedi(216) & " " & txt_naziv.Text)
        ' This refreshes the main list so a new or renamed variant shows there.
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        ' This undoes the Add made in Load before the form closes; cancel does the same.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
End Class
