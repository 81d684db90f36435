' A dialog that creates or edits one GL_PROF row within a profile group, working through ADO
' recordsets on the main frame's shared connection. The constructor that takes ids picks the mode:
' an id_gl_prof of -1 means new, and any other value means edit. On load, popunikontrole fills the
' group combo, and selecting a group fills the SIS_GUMA combo through its change handler; edit
' mode then loads the stored row. Saving a new row inserts it under a computed next id, together
' with BOJE_PROF_OJ rows copied from the group's colours, all in one transaction, while edit mode
' issues a single UPDATE. The form adds itself to MainFrame.VB7Forms.Forms on load and removes
' itself before closing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB.CommandTypeEnum
Imports ADODB.CursorOptionEnum
Imports ADODB.PositionEnum
Imports ADODB.FieldAttributeEnum
Imports ADODB.CursorLocationEnum
Imports ADODB.LockTypeEnum
Imports OpenProLibrary

Friend Class kutije
	Inherits LocalizedForm
    ''' <summary>
    ''' Shared scratch strings: strSQL holds each query as it is built, and unos holds each combo
    ''' caption read from a recordset.
    ''' </summary>
    Dim strSQL, unos As String
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Reused for several queries, so each Open must be matched by a Close before the next query
    ''' opens it again.
    ''' </summary>
    Dim KutijeSet As New ADODB.RecordSet
    Dim GumeRamovaSet As New ADODB.RecordSet
    Dim ListaSet As New ADODB.RecordSet
    ''' <summary>
    ''' Starts undefined and is set only through PromeniStanje; both popunikontrole and
    ''' btn_promeni_Click branch on it.
    ''' </summary>
    Dim stanje As StanjeKontrole = StanjeKontrole.sk_nedefinisano
    ''' <summary>
    ''' id_grp_prof is overwritten whenever the group combo changes, so on save it holds the current
    ''' selection rather than the value passed in.
    ''' </summary>
    Public id_grp_prof, id_gl_prof As Integer
    ''' <summary>
    ''' When False, the Load handler exits at once, so no controls are filled and the form is never
    ''' registered.
    ''' </summary>
    Private loadForm As Boolean = True
    ''' <summary>
    ''' This constructor never calls PromeniStanje, so stanje stays sk_nedefinisano and
    ''' btnPridruzivanje keeps its designer state.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.loadForm = loadForm
    End Sub
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.id_grp_prof = id_grp_prof
        Me.id_gl_prof = id_gl_prof

        If id_gl_prof = -1 Then
            PromeniStanje(StanjeKontrole.sk_novo)
        Else
            PromeniStanje(StanjeKontrole.sk_promena)
        End If
    End Sub
    ''' <summary>
    ''' A new profile has no GL_PROF id yet (it is -1), so the join button stays disabled in new
    ''' mode and is enabled in every other state.
    ''' </summary>
    Public Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)
        stanje = novoStanje

        If novoStanje = StanjeKontrole.sk_novo Then
            btnPridruzivanje.Enabled = False
        Else
            btnPridruzivanje.Enabled = True
        End If
    End Sub
    Public Sub popunikontrole()
        cmb_id_gume1.Items.Clear()
        cmb_grp_prof.Items.Clear()

        ' Placeholder entry with value 0. The combo stays disabled until a group is selected, and
        ' the save checks treat a disabled combo as "no group chosen".
        cmb_id_gume1.Items.Add(New UredjeniPar(Prevedi(507), 0))
        cmb_id_gume1.Enabled = False
        cmb_id_gume1.SelectedIndex = 0

        strSQL = "SELECT * FROM GRP_PROF"
        KutijeSet.Open(strSQL, MainFrame.DefInstance.conn)

        With KutijeSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString()
                    cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        KutijeSet.Close()

        Dim i As Integer
        ' Setting SelectedIndex raises cmb_grp_prof_SelectedIndexChanged, which enables
        ' cmb_id_gume1 and fills it for that group. If no item matches id_grp_prof, nothing is
        ' selected and the combo stays disabled.
        For i = 0 To cmb_grp_prof.Items.Count - 1
            If DirectCast(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = i
            End If
        Next

        If stanje = StanjeKontrole.sk_novo Then
            CheckBox_komarnik.Checked = False
        End If

        ' Edit mode only: the gume combo is already filled by the group selection above, so the
        ' stored ID_gume1 can be matched against its entries.
        If stanje = StanjeKontrole.sk_promena Then
            strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            KutijeSet.Open(strSQL, MainFrame.DefInstance.conn)

            With KutijeSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    cmb_id_gume1.SelectedIndex = 0

                    'izabrano u combo-u
                    For i = 0 To cmb_id_gume1.Items.Count - 1
                        ' If no entry matches, the placeholder selected just before stays
                        ' selected.
                        If CType(cmb_id_gume1.Items(i), UredjeniPar).Drugi = Integer.Parse(.Fields("ID_gume1").Value) Then
                            cmb_id_gume1.SelectedIndex = i
                        End If
                    Next

                    'popuni ostale podatke
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString()
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString()

                    ' The group cannot be changed while editing an existing profile.
                    cmb_grp_prof.Enabled = False

                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString()

                    ' A stored FALC of exactly 1 checks the box; any other value leaves it
                    ' unchecked.
                    If CInt(.Fields("FALC").Value) <> 1 Then
                        CheckBox_komarnik.Checked = False
                    Else
                        CheckBox_komarnik.Checked = True
                    End If

                End If
            End With
            KutijeSet.Close()
        End If
    End Sub
    ''' <summary>
    ''' Unregisters the form before closing, mirroring the Add done in kutije_Load.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        If stanje = StanjeKontrole.sk_novo Then
            'PROVERA DA LI JE NOVO STANJE
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or cmb_id_gume1.Enabled = False Then
                MsgBox(Prevedi(256))
            ElseIf MsgBox(Prevedi(624), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                'UBACI NOVE VREDNOSTI
                'PROVERA DA LI SU PODACI ISPRAVNI
                MainFrame.DefInstance.conn.Errors.Clear()
                ' One transaction covers the id lookup, the GL_PROF insert and the colour rows.
                ' Errors are detected through conn.Errors.Count after each step, and any error
                ' rolls everything back.
                MainFrame.DefInstance.conn.BeginTrans()
                'PRVO UBACUJE U GL_PROF
                'MAX ID_GL_PROF
                Dim MAXGL_PROF As Integer = 0
                ' The next id is the highest existing id plus 1. An empty table leaves MAXGL_PROF
                ' at 0, so the first row gets id 1; a highest id of 57 gives 58.
                strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                KutijeSet.Open(strSQL, MainFrame.DefInstance.conn)

                With KutijeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        MAXGL_PROF = Integer.Parse(.Fields("id_gl_prof").Value)
                    End If
                End With

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
                KutijeSet.Close()

                ' A positional INSERT with no column list, so the values must follow GL_PROF's
                ' column order exactly. Text values have single quotes doubled, so O'Neil is sent
                ' as 'O''Neil'.
                strSQL = "INSERT INTO GL_PROF VALUES (" & (MAXGL_PROF + 1) & ", " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                strSQL = strSQL & "', 0"
                strSQL = strSQL & ", 0" 'VISINA

                strSQL = strSQL & ", 0" 'STOPA

                strSQL = strSQL & ", " & VB.IIf(CheckBox_komarnik.Checked, 1, 0) ' FALC
                strSQL = strSQL & ", 0" 'SELECT
                strSQL = strSQL & ", 0" 'REFORM
                strSQL = strSQL & ", 'VM'" 'TIP
                strSQL = strSQL & ",''"        'SIFRA1
                strSQL = strSQL & ",''"        'SIFRA2
                strSQL = strSQL & ",''"        'SIFRA3
                strSQL = strSQL & ", " & DirectCast(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi 'ID_GUME1
                strSQL = strSQL & ", 0" 'ID_GUME2
                strSQL = strSQL & ", 0" 'ID_KORIST.
                strSQL = strSQL & ", 0" 'CENA_SPOJ
                ' The type column receives the value VratiTipProfilaLong returns for "KUTIJA".
                strSQL = strSQL & ", 0, 0, " & VratiTipProfilaLong("KUTIJA")
                strSQL = strSQL & ", 0"          ' POD_GRUPA
                strSQL = strSQL & ", 0" 'ID_ANGL
                strSQL = strSQL & ", '" & Replace(txt_putanjaSlike.Text, "'", "''") & "'"
                strSQL = strSQL & ", 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0 )"

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = (strSQL)
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                Dim MAXOJPROF As Integer = 0
                ' The sort is ascending, so the first row read is the lowest ID_OJ_PROF of the
                ' group. If the group has none, 0 is used. The filter uses the id_grp_prof field,
                ' which the group combo handler keeps current.
                strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                KutijeSet.Open(strSQL, MainFrame.DefInstance.conn)

                With KutijeSet
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        MAXOJPROF = Integer.Parse(.Fields("id_oj_prof").Value)
                    End If
                End With
                KutijeSet.Close()

                'sada UBACI U BOJE_PROF_OJ
                strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                strSQL = strSQL & "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                strSQL = strSQL & "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                strSQL = strSQL & "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                strSQL = strSQL & "SELECT " & (MAXGL_PROF + 1) & ", ID_BOJE, 0,"
                strSQL = strSQL & "6000," & MAXOJPROF
                strSQL = strSQL & ",0, " & MAXOJPROF
                strSQL = strSQL & ",0, " & MAXOJPROF
                strSQL = strSQL & ",6000," & MAXOJPROF
                strSQL = strSQL & ",0," & MAXOJPROF
                strSQL = strSQL & ",0," & MAXOJPROF
                strSQL = strSQL & ", 0,0"
                strSQL = strSQL & " FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = (strSQL)
                komandaCom.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                Else
                    ' The commit happens only when the colour insert raised no error, so the
                    ' profile and its colour rows are stored together or not at all.
                    MainFrame.DefInstance.conn.CommitTrans()
                End If

                ' Refreshes the main frame's combo, records action type 0 (new profile) with the
                ' name and code, then unregisters and closes the form.
                MainFrame.DefInstance.OpenPro.SelektujKombo()
                Dim vrsta_akc As Short = 0 'akcija je unos novog profila
                Dim strOpis As String = Prevedi(625) & " " & txt_naziv.Text & " - " & txt_sifra.Text
                NapraviLockFajl(vrsta_akc, strOpis)
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()

            End If
        Else
            If txt_naziv.Text = "" Or txt_sifra.Text = "" Or cmb_id_gume1.Enabled = False Then
                MsgBox(Prevedi(256))
            ElseIf MsgBox(Prevedi(626), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' Edit mode runs a single UPDATE directly, outside any transaction, with the same
                ' quote doubling as the insert.
                strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")

                strSQL = strSQL & "', ID_GUME1 = " & DirectCast(cmb_id_gume1.SelectedItem, UredjeniPar).Drugi

                strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")

                strSQL = strSQL & "' , FALC = " & VB.IIf(CheckBox_komarnik.Checked, 1, 0)


                ' Only the row whose id the form was opened with is changed.
                strSQL = strSQL & " WHERE ID_GL_PROF = " & id_gl_prof

                komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                komandaCom.CommandText = (strSQL)
                komandaCom.Execute()

                MainFrame.DefInstance.OpenPro.SelektujKombo()
                ' Action type 1 marks a changed profile in the lock file entry.
                Dim vrsta_akc As Short = 1 'akcija je promena profila
                Dim strOpis As String = Prevedi(625) & " " & txt_naziv.Text & " - " & txt_sifra.Text
                NapraviLockFajl(vrsta_akc, strOpis)
                MainFrame.VB7Forms.Forms.Remove(Me)
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the join dialog modally with the current group id, profile id and the name text as
    ''' typed, even if it has not been saved.
    ''' </summary>
    Private Sub btnPridruzivanje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPridruzivanje.Click
        Dim prid_dod_profForm As New prid_dod_prof(id_grp_prof, id_gl_prof, txt_naziv.Text)
        prid_dod_profForm.ShowDialog()
    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged
        ' A negative index, as after the combo is cleared, leaves the gume combo as it is.
        If cmb_grp_prof.SelectedIndex < 0 Then
        Else
            cmb_id_gume1.Enabled = True

            cmb_id_gume1.Items.Clear()
            cmb_id_gume1.Items.Add(New UredjeniPar(Prevedi(507), 0))
            cmb_id_gume1.SelectedIndex = 0
            ' Keeps id_grp_prof in step with the selection, because the save path filters OJ_PROF
            ' on this field.
            id_grp_prof = DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

            ' Rebuilds the gume list for the chosen group. Choosing group 3 lists the SIS_GUMA
            ' rows with ID_GRP_PROF 3, after the placeholder.
            strSQL = "SELECT * FROM SIS_GUMA WHERE ID_GRP_PROF =" & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
            GumeRamovaSet.Open(strSQL, MainFrame.DefInstance.conn)

            With GumeRamovaSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        unos = .Fields("NAZIV_GUME").Value.ToString()
                        cmb_id_gume1.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_gume").Value)))
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With
            GumeRamovaSet.Close()
        End If
    End Sub

    Private Sub kutije_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If

        ' Localization is applied with the current state before the controls are filled.
        ApplyLocalization(stanje)

        MainFrame.VB7Forms.Forms.Add(Me)
        ' Filling runs after registration, and its group selection triggers the gume combo load
        ' described above.
        popunikontrole()
        Me.txt_naziv.Focus()
        Me.txt_naziv.SelectAll()
    End Sub

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        Dim slikeForm As SlikeElemenata

        slikeForm = New SlikeElemenata(txt_putanjaSlike.Text, 0)
        ' The stored path is replaced only when the picker returns OK; cancelling keeps the old
        ' text.
        If slikeForm.ShowDialog(MainFrame.DefInstance) = Windows.Forms.DialogResult.OK Then
            Me.txt_putanjaSlike.Text = slikeForm.IzabranaSlika
        End If
    End Sub
End Class
