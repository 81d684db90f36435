' Deletes one reinforcement (an OJ_PROF row) of a profile group, either clearing its references or
' replacing them with another reinforcement the user picks. The caller supplies id_grp_prof and
' id_oj_prof before the form loads. Load fills the combo with the group's other reinforcements,
' and the two option buttons switch between delete and replace. btnObrisi asks for confirmation
' and then, in one transaction on the main frame's connection, rewrites the six width and height
' reinforcement columns of BOJE_PROF_OJ for that group. It then deletes the reinforcement and its
' type-2 rows in PRID_DOD_EL and OPREMA_DOD_EL, commits, writes a lock file, refreshes the
' caller's combo and closes.
Option Strict Off
Option Explicit On

Imports ADODB
Friend Class brisanje_ojacanja
	Inherits LocalizedForm
	Dim izabrano As String
	Dim strSQL As String
	Dim nemaOj As Integer
	Dim unos As String
	Public conn As New Connection
	''' <summary>
	''' A single command object is reused for every statement, so its connection and text are set
	''' again before each Execute.
	''' </summary>
	Dim komandaCom As New Command
    ''' <summary>
    ''' OjSet is shared by PopuniKombo and btnObrisi, so each query closes it before the next one
    ''' reopens it.
    ''' </summary>
    Dim OjSet As New ADODB.Recordset, redSet As New ADODB.Recordset
    Dim NizOjacanja(6) As Integer
    Public id_grp_prof As Integer ' prosledjuje se spolja sa forme koja poziva
    Public id_oj_prof As Integer ' Prosledjuje se spolja sa forme koja poziva

    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Leaves the two IDs at 0. If loadForm is False, Load returns before localizing, registering
    ''' the form or filling the combo.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' Keeps loadForm True, so Load runs fully for the given group and reinforcement.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_ojacanja As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.id_grp_prof = id_grp_prof
        Me.id_oj_prof = id_ojacanja

    End Sub


    Private Sub btnOdustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOdustani.Click
		' Undoes the registration Load makes in VB7Forms before the form closes.
		MainFrame.VB7Forms.Forms.Remove(Me)
		Me.Close()
	End Sub

	Private Sub brisanje_ojacanja_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If loadForm = False Then
            Exit Sub
        End If
        ApplyLocalization(0)

        MainFrame.VB7Forms.Forms.Add(Me)

        ' Delete is the default mode, so the replacement combo starts disabled.
        optObrisi.Checked = True
        optZameni.Checked = False
        cmb_ojacanja.Enabled = False

        PopuniKombo()
    End Sub

    Private Sub optObrisi_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optObrisi.CheckedChanged
		' Only the button that becomes checked acts, which keeps the two options exclusive and
		' keeps the combo enabled only in replace mode.
		If eventSender.Checked Then
			optObrisi.Checked = True
			optZameni.Checked = False
			cmb_ojacanja.Enabled = False
		End If
	End Sub

	Private Sub optZameni_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optZameni.CheckedChanged
		If eventSender.Checked Then
			optObrisi.Checked = False
			optZameni.Checked = True
			cmb_ojacanja.Enabled = True
		End If

	End Sub
    Sub PopuniKombo()

        ' prvo nadjemo id_oj_prof prve ojacanje radi toga da kad se prvo ojacanje obrise da ga i ne nudi kao alternativu
        strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
        ' Ordered by ascending ID, so the first row is the group's lowest reinforcement ID.
        OjSet.Open(strSQL, MainFrame.DefInstance.conn)
        With OjSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                ' If the group has no rows, nemaOj keeps its earlier value, which is 0 on a fresh
                ' form.
                nemaOj = Integer.Parse(CStr(.Fields("id_oj_prof").Value))
            End If
        End With
        OjSet.Close()

        strSQL = "SELECT ID_OJ_PROF, NAZIV_OJ FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof
        ' For example, a group with IDs 4, 7 and 9, deleting 7, gives nemaOj = 4 and excludes 7
        ' and 4, so the combo lists only 9.
        strSQL &= " AND ID_OJ_PROF NOT IN ( " & id_oj_prof & ", " & nemaOj & " ) "
        OjSet.Open(strSQL, MainFrame.DefInstance.conn)

        With OjSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do Until .EOF
                    unos = (.Fields("NAZIV_OJ").Value).ToString()

                    ' btnObrisi later reads the chosen replacement ID back from the item's Drugi.
                    cmb_ojacanja.Items.Add(New UredjeniPar(unos, Integer.Parse(CStr(.Fields("id_oj_prof").Value))))
                    .MoveNext()
                Loop
            End If
        End With
        OjSet.Close()

        ' When no candidates remain, nothing is selected. Replace mode then leaves sledeca_oj at 0
        ' and behaves like delete.
        If cmb_ojacanja.Items.Count = 0 Then


        Else
            cmb_ojacanja.SelectedIndex = 0

        End If

    End Sub

    Private Sub btnObrisi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnObrisi.Click
        Dim sledeca_oj As Integer

        If MsgBox(deklaracije.Prevedi(311), MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim strTrenutni As String = String.Empty
        ' The name is read before anything is deleted, because it is needed afterwards for the
        ' lock-file text.
        strSQL = "SELECT NAZIV_OJ FROM OJ_PROF WHERE ID_OJ_PROF = " & id_oj_prof
        OjSet.Open(strSQL, MainFrame.DefInstance.conn)
        With OjSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                strTrenutni = (.Fields("NAZIV_OJ").Value).ToString
            End If
        End With
        OjSet.Close()

        ' Clearing old entries first means the Errors checks after each statement react only to
        ' this transaction.
        MainFrame.DefInstance.conn.Errors.Clear()
        MainFrame.DefInstance.conn.BeginTrans()

        ' In delete mode sledeca_oj stays 0, so every reference to the deleted reinforcement is
        ' set to 0 rather than left pointing at a missing row.
        If optObrisi.Checked = False AndAlso cmb_ojacanja.SelectedItem IsNot Nothing Then
            sledeca_oj = CType(cmb_ojacanja.SelectedItem, UredjeniPar).Drugi
        End If

        ' I to od prve do poslednje da zameni u tabeli boje_prof_oj
        strSQL = String.Format(
        "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " &
        "SET BOJE_PROF_OJ.SIR_ID_OJ1 = {0} " &
        "WHERE BOJE_PROF_OJ.SIR_ID_OJ1 = {1} " &
        "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        ' Any entry in the connection's Errors collection jumps to the rollback, leaving the form
        ' open with nothing changed.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        'Umesto 1 stavim 2
        strSQL = String.Format( _
            "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
            "SET BOJE_PROF_OJ.SIR_ID_OJ2 = {0} " & _
            "WHERE BOJE_PROF_OJ.SIR_ID_OJ2 = {1} " & _
            "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        ' Umesto 2 stavim 3
        strSQL = String.Format(
            "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
            "SET BOJE_PROF_OJ.SIR_ID_OJ3 = {0} " & _
            "WHERE BOJE_PROF_OJ.SIR_ID_OJ3 = {1} " & _
            "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        ' The three VIS_ID_OJ updates repeat the same rewrite for the height columns.
        strSQL = String.Format(
        "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
        "SET BOJE_PROF_OJ.VIS_ID_OJ1 = {0} " & _
        "WHERE BOJE_PROF_OJ.VIS_ID_OJ1 = {1} " & _
        "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        strSQL = String.Format(
        "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
       "SET BOJE_PROF_OJ.VIS_ID_OJ2 = {0} " & _
       "WHERE BOJE_PROF_OJ.VIS_ID_OJ2 = {1} " & _
       "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        strSQL = String.Format(
        "UPDATE BOJE_PROF_OJ INNER JOIN GL_PROF ON (BOJE_PROF_OJ.ID_GL_PROF = GL_PROF.ID_GL_PROF) " & _
        "SET BOJE_PROF_OJ.VIS_ID_OJ3 = {0} " & _
        "WHERE BOJE_PROF_OJ.VIS_ID_OJ3 = {1} " & _
        "AND GL_PROF.ID_GRP_PROF = {2}", sledeca_oj, id_oj_prof, id_grp_prof)

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If


        ' The reinforcement row is removed only after all six reference columns have been
        ' rewritten, inside the same transaction.
        strSQL = "DELETE FROM OJ_PROF WHERE ID_OJ_PROF = " & id_oj_prof

        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        ' brisi prod mode za elemenat
        strSQL = "DELETE FROM PRID_DOD_EL WHERE ID_DOD_EL = " & id_oj_prof
        ' TIP_DOD_EL = 2 limits the delete to rows of this element type, so rows of other element
        ' types with the same ID stay.
        strSQL &= " AND TIP_DOD_EL = 2"
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If
        ' brisi opremu za elemenat
        strSQL = "DELETE FROM OPREMA_DOD_EL WHERE ID_DOD_EL = " & id_oj_prof
        strSQL &= " AND TIP_DOD_EL = 2"
        komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn) 'radi komande u Accessu - za update ide komanda 
        komandaCom.CommandText = strSQL
        komandaCom.Execute()
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            GoTo errhand2
        End If

        ' The lock file, the caller refresh and the close happen only after a successful commit.
        MainFrame.DefInstance.conn.CommitTrans()

        Dim lockFajl As Short = 2
        Dim tekstRegistri As String = deklaracije.Prevedi(305) & " " & strTrenutni

        ' The deleted reinforcement's name is passed with lock code 2 and the translated text 305.
        deklaracije.NapraviLockFajl(lockFajl, tekstRegistri)


        ' Refreshes the opening form's combo so it no longer shows the deleted reinforcement.
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

        Exit Sub
errhand2:
        ' After a rollback the handler ends without closing, so the user can retry or cancel.
        MainFrame.DefInstance.conn.RollbackTrans()
    End Sub

    ''' <summary>
    ''' Picks the value for slot mesto of NizOjacanja, which has indices 0 to 6. The slot equal to
    ''' pozicijaGreske gets 0 in delete mode or the combo's selected ID in replace mode, and every
    ''' other slot keeps its stored value. Replace mode needs a selected item, because SelectedItem
    ''' is cast without a check.
    ''' </summary>
    Private Function vratiVrednost(ByRef mesto As Integer, ByRef pozicijaGreske As Integer) As Integer
        If optObrisi.Checked = True Then 'ako je opcija obrisi
            If mesto = pozicijaGreske Then
                vratiVrednost = 0
            Else
                vratiVrednost = NizOjacanja(mesto) 'vrati vrednost stavljanja prvog ojacanja na mesto brisanog
            End If
        Else
            If mesto = pozicijaGreske Then
                vratiVrednost = CType(cmb_ojacanja.SelectedItem, UredjeniPar).Drugi  'To znaci - uzmi iz combo
            Else
                vratiVrednost = NizOjacanja(mesto) 'vrati vrednost stavljanja prvog ojacanja na mesto brisanog
            End If
        End If
    End Function
End Class
