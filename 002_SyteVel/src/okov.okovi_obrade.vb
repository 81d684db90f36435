' A form that shows one part, identified by a group id and a part id, and manages which formulas
' are linked to that part for each processing type in the OKOVI_OBRADE table. Load fills the
' part's text boxes and the processing combo. Selecting a processing rebuilds two lists: formulas
' not yet linked and formulas already linked. The two arrow buttons insert or delete one link row
' and then rebuild both lists. All queries reuse one recordset, so each must be closed before the
' next opens.
Imports System.data
Public Class okovi_obrade
    Inherits LocalizedForm
    ''' <summary>
    ''' Together with _id_grp_ok this is the key of the part being edited. Both stay 0 when the form
    ''' is built through the loadForm constructor.
    ''' </summary>
    Private _id_nez_dela As Integer
    Private _id_grp_ok As Integer
    ''' <summary>
    ''' Id of the processing now chosen in cmb_obrade. popuniListeFormula reads it, so it must be
    ''' set before that method runs.
    ''' </summary>
    Private ID_obrade As Integer
    ''' <summary>
    ''' One recordset shared by every query in the form. Each method closes it before control can
    ''' reach another method that reopens it.
    ''' </summary>
    Private obradeSet As New ADODB.RecordSet
    Private komandaCom As New ADODB.Command
    Private strSQL As String
    ''' <summary>
    ''' When False, Load returns at once, so no data is read and the form is not registered with
    ''' MainFrame.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Item type for the combo and both lists. In the combo, ID is a processing id and ID_obrade is
    ''' -1. In the lists, ID is a formula id and ID_obrade is its processing.
    ''' </summary>
    Private Class intStringTriplet
        Private _ID As Integer
        Private _naziv As String
        Private _ID_obrade As Integer

        Public Property ID_obrade() As Integer
            Get
                Return _ID_obrade
            End Get
            Set(ByVal value As Integer)
                _ID_obrade = value
            End Set
        End Property
        Public Property ID() As Integer
            Get
                Return _ID
            End Get
            Set(ByVal value As Integer)
                _ID = value
            End Set
        End Property
        Public Property naziv() As String
            Get
                Return _naziv
            End Get
            Set(ByVal value As String)
                _naziv = value
            End Set
        End Property
        ''' <summary>
        ''' The controls display items through ToString, so names are shown with control characters
        ''' turned into spaces.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return okovi_obrade.OcistiEscp(naziv)
        End Function
        Public Sub New(ByVal ID As Integer, ByVal ID_obrade As Integer, ByVal naziv As String)
            _naziv = naziv
            _ID = ID
            _ID_obrade = ID_obrade
        End Sub
    End Class

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    Public Sub New(ByVal id_grp_ok As Integer, ByVal id_nez_dela As Integer)
        MyBase.New()
        InitializeComponent()

        Me._id_grp_ok = id_grp_ok
        Me._id_nez_dela = id_nez_dela
    End Sub

    ''' <summary>
    ''' Each control character is replaced by a space wherever it occurs, for example "A" &amp;
    ''' vbTab &amp; "B" becomes "A B". Because one character is swapped for one character, the
    ''' length never changes and the loop bound stays valid.
    ''' </summary>
    Public Shared Function OcistiEscp(ByVal str As String) As String
        For i As Integer = 0 To str.Length - 1
            If Char.IsControl(str(i)) Then
                str = str.Replace(str(i), " "c)
            End If
        Next
        Return str
    End Function

    Private Sub okovi_obrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub
        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        popuniPodatkeODelu()
        popuniKomboObrada()
    End Sub

    Private Sub popuniPodatkeODelu()
        strSQL = "SELECT ID_POJED_DEL, NAZIV_DELA, CENA_DELA, RABATNA_GRUPA FROM POJED_DEL "
        strSQL &= " WHERE ID_POJED_DEL = " & _id_nez_dela
        strSQL &= " AND ID_GRP_OK = " & _id_grp_ok
        ' Only the first matching row is used. If no row matches, the three text boxes keep their
        ' designer values.
        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                txt_naziv.Text = (.Fields("NAZIV_DELA").Value).ToString
                txt_od.Text = (.Fields("CENA_DELA").Value).ToString
                txt_do.Text = (.Fields("RABATNA_GRUPA").Value).ToString
            End If
        End With
        obradeSet.Close()
    End Sub

    Private Sub popuniKomboObrada()
        ' Clearing the items resets SelectedIndex to -1, so setting it to 0 below counts as a
        ' change and raises cmb_obrade_SelectedIndexChanged.
        cmb_obrade.Items.Clear()
        strSQL = "SELECT ID_OBRADE, NAZIV_OBRADE FROM OBRADE"
        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    cmb_obrade.Items.Add(New intStringTriplet((.Fields("ID_OBRADE").Value), -1, (.Fields("NAZIV_OBRADE").Value)))
                    .MoveNext()
                Loop
            End If
        End With
        ' The recordset is closed before SelectedIndex is set, because the event handler that this
        ' raises reopens it through popuniListeFormula.
        obradeSet.Close()
        If cmb_obrade.Items.Count > 0 Then
            cmb_obrade.SelectedIndex = 0
            ' The handler raised by the line above has already stored this id, so this assignment
            ' repeats it.
            ID_obrade = cmb_obrade.SelectedItem.ID
        End If
    End Sub

    Private Sub popuniListeFormula()
        lst_dostupne_formule.Items.Clear()
        lst_pridruzene_formule.Items.Clear()
        ' First query: formulas of the selected processing that have no link row yet for this
        ' group and part.
        strSQL = "SELECT ID_FORMULE, ID_OBRADE, FORMULA FROM FORMULE_OBRADA WHERE ID_FORMULE NOT IN ( "
        strSQL &= "SELECT DISTINCT ID_FORMULE FROM OKOVI_OBRADE WHERE ID_GRP_OK = " & _id_grp_ok
        strSQL &= " AND ID_NEZ_DELA = " & _id_nez_dela
        strSQL &= " AND ID_OBRADE = " & cmb_obrade.SelectedItem.ID & ")"
        strSQL &= " AND ID_OBRADE = " & cmb_obrade.SelectedItem.ID
        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_dostupne_formule.Items.Add( _
                        New intStringTriplet(Integer.Parse((.Fields("ID_FORMULE").Value)), _
                        Integer.Parse((.Fields("ID_OBRADE").Value)), _
                        (.Fields("FORMULA").Value).ToString))
                    .MoveNext()
                Loop
            End If
        End With
        obradeSet.Close()

        ' Second query: formulas that already have a link row for this group, part and processing.
        ' The join supplies each formula's text.
        strSQL = "SELECT OKOVI_OBRADE.ID_FORMULE, FORMULE_OBRADA.FORMULA, FORMULE_OBRADA.ID_OBRADE FROM FORMULE_OBRADA INNER JOIN OKOVI_OBRADE ON "
        strSQL &= "OKOVI_OBRADE.ID_OBRADE = FORMULE_OBRADA.ID_OBRADE AND OKOVI_OBRADE.ID_FORMULE = "
        strSQL &= " FORMULE_OBRADA.ID_FORMULE WHERE OKOVI_OBRADE.ID_FORMULE IN ( "
        strSQL &= "SELECT DISTINCT ID_FORMULE FROM OKOVI_OBRADE WHERE ID_GRP_OK = " & _id_grp_ok
        strSQL &= " AND ID_NEZ_DELA = " & _id_nez_dela & "AND OKOVI_OBRADE.ID_OBRADE = " & ID_obrade
        strSQL &= ") AND OKOVI_OBRADE.ID_OBRADE = " & ID_obrade
        strSQL &= " AND OKOVI_OBRADE.ID_GRP_OK = " & _id_grp_ok & "AND ID_NEZ_DELA = " & _id_nez_dela

        obradeSet.Open(strSQL, MainFrame.DefInstance.conn)
        With obradeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    lst_pridruzene_formule.Items.Add( _
                        New intStringTriplet(Integer.Parse((.Fields("ID_FORMULE").Value)), _
                        Integer.Parse((.Fields("ID_OBRADE").Value)), _
                        (.Fields("FORMULA").Value).ToString))
                    .MoveNext()
                Loop
            End If
        End With
        obradeSet.Close()

        ' Selecting the first item also raises the list's SelectedIndexChanged handler. The
        ' explicit Enabled settings cover empty lists, where no selection event fires.
        If lst_dostupne_formule.Items.Count > 0 Then
            lst_dostupne_formule.SelectedIndex = 0
            btn_nadesnoF.Enabled = True
        Else
            btn_nadesnoF.Enabled = False
        End If
        If lst_pridruzene_formule.Items.Count > 0 Then
            lst_pridruzene_formule.SelectedIndex = 0
            btn_nalevoF.Enabled = True
        Else
            btn_nalevoF.Enabled = False
        End If
    End Sub

    Private Sub btn_zatvori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zatvori.Click
        ' Undoes the registration made in Load before the form closes.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub lst_dostupne_formule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_dostupne_formule.SelectedIndexChanged
        If IsNothing(lst_dostupne_formule.SelectedItem) Then
            btn_nadesnoF.Enabled = False
        Else
            btn_nadesnoF.Enabled = True
        End If
    End Sub

    Private Sub lst_pridruzene_formule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst_pridruzene_formule.SelectedIndexChanged
        If IsNothing(lst_pridruzene_formule.SelectedItem) Then
            btn_nalevoF.Enabled = False
        Else
            btn_nalevoF.Enabled = True
        End If
    End Sub

    Private Sub btn_nadesnoF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nadesnoF.Click
        ' The values are positional, in this order: group, part, processing, formula. The table's
        ' column order must match.
        strSQL = "INSERT INTO OKOVI_OBRADE VALUES ( " & _id_grp_ok
        strSQL &= ", " & _id_nez_dela
        strSQL &= ", " & ID_obrade
        strSQL &= ", " & lst_dostupne_formule.SelectedItem.ID & ")"
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        ' Rebuilding the lists makes the inserted formula move from the available list to the
        ' linked list.
        popuniListeFormula()
    End Sub

    Private Sub btn_nalevoF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nalevoF.Click
        strSQL = "DELETE * FROM OKOVI_OBRADE WHERE ID_GRP_OK = " & _id_grp_ok
        strSQL &= " AND ID_NEZ_DELA = " & _id_nez_dela
        ' The processing id comes from the selected item instead of the field, so the delete
        ' matches the row exactly as it was loaded.
        strSQL &= " AND ID_OBRADE =  " & lst_pridruzene_formule.SelectedItem.ID_obrade
        strSQL &= " AND ID_FORMULE = " & lst_pridruzene_formule.SelectedItem.ID
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        popuniListeFormula()
    End Sub

    Private Sub cmb_obrade_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_obrade.SelectedIndexChanged
        ' During Items.Clear the selection becomes Nothing, and this check skips that case.
        If IsNothing(cmb_obrade.SelectedItem) Then Exit Sub
        ID_obrade = cmb_obrade.SelectedItem.ID
        popuniListeFormula()
    End Sub

End Class
