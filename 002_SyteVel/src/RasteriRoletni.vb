Public Class RasteriRoletni

    Inherits LocalizedForm	

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm
    End Sub

#End Region

    Dim comm As New ADODB.Command
    ''' <summary>
    ''' One recordset is shared by both fill routines, so each must close it before the other opens
    ''' it again.
    ''' </summary>
    Dim recordSet As New ADODB.RecordSet
    Dim strSQL As String
    Private _id_grp_prof As Integer = -1
    Private loadForm As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    'constructor
    Public Sub New(ByVal id_grp_prof As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _id_grp_prof = id_grp_prof
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.Close()
    End Sub

    Private Sub RasteriRoletni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form built with loadForm False skips localization and opens with empty lists.
        If Not Me.loadForm Then
            Return
        End If
        ApplyLocalization(0)
        PopuniKomboGrpProf()
    End Sub

    'NA FORMLOAD POZIVA PROCEDURA ZA POPULISANJE LISTE SERIJA PROFILA
    Private Sub PopuniKomboGrpProf()

        ComboBox_grp_prof.Items.Clear()

        'selektuje sve iz GRP_PROF sortirano po IME_GRP_PROF
        strSQL = "SELECT * FROM GRP_PROF ORDER BY IME_GRP_PROF ASC"

        'open recordset
        recordSet.Open(strSQL, MainFrame.DefInstance.conn)

        'ispituje da li postoje zapisi
        With recordSet
            ' BOF and EOF are both true only for an empty result. The loop reads fields before
            ' testing EOF, so it must not start then.
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                'parsiranje preko parova
                Do
                    'popuni listu sa IME_GRP_PROF i idjevima
                    ComboBox_grp_prof.Items.Add( _
                        New UredjeniPar(.Fields.Item("IME_GRP_PROF").Value.ToString, _
                        Integer.Parse(.Fields.Item("id_grp_prof").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        'close recordset
        recordSet.Close()

        If ComboBox_grp_prof.Items.Count > 0 Then
            ' Selecting the given series, or else the first, triggers loading its grids. With no
            ' series, the grid list stays as it is.
            Dim izabrani As Integer = 0
            For i As Integer = 0 To ComboBox_grp_prof.Items.Count - 1
                If CType(ComboBox_grp_prof.Items(i), UredjeniPar).Drugi = _id_grp_prof Then
                    izabrani = i
                    Exit For
                End If
            Next
            ComboBox_grp_prof.SelectedIndex = izabrani
        End If
    End Sub

    'NA SELECTED INDEX CHANGED COMBOA ZA POPULISANJE LISTE RASTERA
    Private Sub PopuniListuRastera(ByVal idGrpProf As Integer)

        'selektuje rastere za prosledjenu seriju profila
        ListBox_rasteri.Items.Clear()
        ' idGrpProf is an Integer, so only digits go into the query text.
        strSQL = "SELECT ID_RASTERA, NAZIV FROM RASTER_ROLETNE " _
                & "WHERE ID_GRP_PROF = " & idGrpProf & " " _
                & "ORDER BY NAZIV ASC"

        recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        'ispituje da li postoje zapisi
        With recordSet

            If Not .BOF And Not .EOF Then

                .MoveFirst()

                'parsiranje preko parova
                Do

                    'popuni listu sa NAZIV i idjevima
                    ListBox_rasteri.Items.Add( _
                        New UredjeniPar(.Fields.Item("NAZIV").Value.ToString, _
                        Integer.Parse(.Fields.Item("ID_RASTERA").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        'close recordset
        recordSet.Close()

        'SELEKTOVANJE PRVOG ELEMENTA
        If ListBox_rasteri.Items.Count > 0 Then
            ListBox_rasteri.SelectedIndex = 0
        Else
            ' Called directly so that an empty grid list still disables edit and delete. The
            ' handler ignores sender and e, so Nothing is fine.
            ListBox_rasteri_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    'SELECTED INDEX CHANGED LISTE RASTERA
    Private Sub ListBox_rasteri_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_rasteri.SelectedIndexChanged
        'ako nema selektovanih stavki u listi
        'promena i brisanje postaju nedostupni

        Button_promena.Enabled = ListBox_rasteri.SelectedIndex >= 0
        Button_obrisi.Enabled = ListBox_rasteri.SelectedIndex >= 0
    End Sub

    'SELECTED INDEX CHANGED COMBOA SERIJE PROFILA
    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged
        ' SelectedItem is Nothing when the index is -1, and reading Drugi from it would fail.
        If ComboBox_grp_prof.SelectedIndex < 0 Then
            Return
        End If

        'PROCEDURA ZA POPUNJAVANJE LISTE RASTERA
        PopuniListuRastera(CType(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi)
    End Sub

    'promena podataka - pokrece formu za podesavanje raster
    Private Sub Button_promena_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_promena.Click
        If ListBox_rasteri.SelectedIndex() < 0 Then
            Return
        End If
        Dim pozivajuciPar As UredjeniPar = CType(ListBox_rasteri.SelectedItem, UredjeniPar)
        Dim RasteriRoletniDetalj As New RasteriRoletniDetalj(pozivajuciPar.Drugi)
        RasteriRoletniDetalj.ShowDialog(Me)
        RasteriRoletniDetalj.Dispose()
    End Sub

    'brisanje raster-a
    Private Sub Button_obrisi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_obrisi.Click

        Dim high As Short = 0
        Dim deb As String = String.Empty
        If ListBox_rasteri.SelectedIndex() < 0 Then
            Return
        End If
        If MsgBox(Prevedi(1089), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
        End If

        'delete prosledjenog naziva iz RASTER_ROLETNE
        comm.ActiveConnection = MainFrame.DefInstance.conn
        comm.CommandText = "DELETE * FROM RASTER_ROLETNE " _
                            & "WHERE ID_RASTERA =  " _
                            & CType(ListBox_rasteri.SelectedItem, UredjeniPar).Drugi

        comm.ActiveConnection = MainFrame.DefInstance.conn
        comm.Execute()

        'POZIVANJE PROCEDURE ZA POPUNJAVANJE LISTE
        PopuniListuRastera(CType(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi)
        NapraviLockFajl(high, deb)
    End Sub
End Class
