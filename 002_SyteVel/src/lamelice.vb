''' <summary>
''' Form for creating or editing one GL_PROF row that belongs to a group picked from a combo box.
''' The constructor chooses new or edit mode from id_gl_prof, and the Load handler fills the
''' controls from the database. The save button validates the input and then either inserts the row
''' plus its color rows in one transaction or updates the existing row. After saving it refreshes
''' the main frame's combo, writes a lock file, unregisters the form and closes it. The methods
''' share the mode in stanje, the ids in the public fields, and one recordset and one command that
''' every query reuses.
''' </summary>
Friend Class lamelice
    Inherits LocalizedForm
    ''' <summary>
    ''' Shared buffer that each save path rebuilds from scratch before every statement.
    ''' </summary>
    Dim strSQL As String
    Dim unos As String
    Dim komandaCom As New ADODB.Command
    ''' <summary>
    ''' Reused for every query in the form, so each Open must be followed by Close before the next
    ''' Open on it.
    ''' </summary>
    Dim LameliceSet As New ADODB.RecordSet
    Dim GumeRamovaSet As New ADODB.RecordSet
    Dim ListaSet As New ADODB.RecordSet
    ''' <summary>
    ''' Holds the StanjeKontrole value converted to text; comparisons with the enum members and CInt
    ''' in the Load handler convert it back. The loadForm-only constructor never sets it.
    ''' </summary>
    Dim stanje As String
    ''' <summary>
    ''' Filled from the loaded row in edit mode and used to choose which option button is checked.
    ''' </summary>
    Public id_tip_prof As Integer
    ''' <summary>
    ''' Selects the matching combo item when filling, and is rewritten whenever the combo selection
    ''' changes.
    ''' </summary>
    Public id_grp_prof As Integer
    ''' <summary>
    ''' -1 means a new row; otherwise it is the key used to load and update the row.
    ''' </summary>
    Public id_gl_prof As Integer
    ''' <summary>
    ''' When False, the Load handler returns before localizing, registering or filling anything.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Sets neither the ids nor stanje, so it relies on the Load handler skipping its work when
    ''' loadForm is False.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        InitializeComponent()
        Me.loadForm = loadForm

    End Sub


    ''' <summary>
    ''' Passing -1 as id_gl_prof puts the form in new mode; any other value puts it in edit mode.
    ''' </summary>
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_gl_prof As Integer)
        MyBase.New()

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
    ''' Enables the association button only in edit mode, because in new mode id_gl_prof is still -1
    ''' and the dialog would receive that id.
    ''' </summary>
    Public Sub PromeniStanje(ByRef novoStanje As StanjeKontrole)
        stanje = novoStanje
        If novoStanje = StanjeKontrole.sk_novo Then
            btnPridruzivanje.Enabled = False
        Else
            btnPridruzivanje.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the inputs and fills the group combo with UredjeniPar items (name, id) from GRP_PROF.
    ''' It selects the item whose Drugi equals id_grp_prof. In edit mode it then loads the row's
    ''' fields and picks the option button from its type.
    ''' </summary>
    Sub popunikontrole()
        Dim i As Integer

        Me.cmb_grp_prof.Items.Clear()
        Me.txt_sirina.Text = ""
        Me.txt_formula.Text = ""
        Me.opt_1.Checked = True

        strSQL = "SELECT * FROM GRP_PROF"
        Me.LameliceSet.Open(strSQL, MainFrame.DefInstance.conn)

        With Me.LameliceSet
            ' An empty GRP_PROF table leaves the combo empty, and no item gets selected.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    unos = .Fields("IME_GRP_PROF").Value.ToString

                    Me.cmb_grp_prof.Items.Add(New UredjeniPar(unos, Integer.Parse(.Fields("id_grp_prof").Value)))

                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        LameliceSet.Close()

        ' The loop does not stop at a match, so with duplicate ids the last match wins; if nothing
        ' matches, no item is selected.
        For i = 0 To Me.cmb_grp_prof.Items.Count - 1
            If CType(Me.cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                Me.cmb_grp_prof.SelectedIndex = i
            End If
        Next

        If stanje = StanjeKontrole.sk_novo Then
            txt_putanjaSlike.Text = String.Empty
        End If

        If stanje = StanjeKontrole.sk_promena Then
            strSQL = "SELECT * FROM GL_PROF WHERE ID_GL_PROF = " & id_gl_prof
            Me.LameliceSet.Open(strSQL, MainFrame.DefInstance.conn)
            With Me.LameliceSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("IME_GL_PROF").Value.ToString
                    txt_sifra.Text = .Fields("SIFRA_GL_PROF").Value.ToString
                    txt_sirina.Text = .Fields("SIR_GL_PROF").Value.ToString
                    txt_formula.Text = .Fields("NA").Value.ToString
                    id_tip_prof = Integer.Parse(.Fields("id_tip_prof").Value)
                    ' Locking the combo in edit mode means the UPDATE writes back the group that
                    ' was loaded.
                    Me.cmb_grp_prof.Enabled = False
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString

                End If
            End With
            Me.LameliceSet.Close()

            ' The P_LAMELICA type checks opt_1; any other type, including 0 when the row was not
            ' found, checks opt_2.
            Select Case id_tip_prof
                Case deklaracije.VratiTipProfilaLong("P_LAMELICA")
                    opt_1.Checked = True
                Case Else
                    opt_2.Checked = True

            End Select
        End If

    End Sub


    ''' <summary>
    ''' Unregisters the form from the main frame's collection before closing, which mirrors the Add
    ''' in the Load handler.
    ''' </summary>
    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub

    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        Dim oj_id As Integer
        Dim gl_id As Integer
        Dim strTip As String
        Dim args() As String
        Dim lockVal As Short

        If stanje = StanjeKontrole.sk_novo Then
            ' New mode also requires a selected group, since its id goes into both INSERT
            ' statements.
            If (txt_naziv.Text = "") Or (txt_sifra.Text = "") Or (txt_formula.Text = "") Or (txt_sirina.Text = "") Or Not (deklaracije.IsNumeric(txt_sirina.Text)) Or Not (deklaracije.ProveraFormule(txt_formula.Text)) Or cmb_grp_prof.SelectedItem Is Nothing Then
                MsgBox(Prevedi(256))
                Exit Sub
            Else

                ' Choosing Cancel in the confirmation leaves everything unchanged and keeps the
                ' form open.
                If MsgBox(Prevedi(526), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' Clearing old errors first means the Errors.Count checks below see only
                    ' errors raised by this transaction.
                    MainFrame.DefInstance.conn.Errors.Clear()
                    MainFrame.DefInstance.conn.BeginTrans()     'transakcija
                    gl_id = 0
                    ' The new key is the highest existing ID_GL_PROF plus one. If the highest is
                    ' 57, the row gets 58; an empty table gives gl_id 0 and key 1.
                    strSQL = "SELECT * FROM GL_PROF ORDER BY ID_GL_PROF DESC"
                    Me.LameliceSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With Me.LameliceSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()

                            gl_id = Integer.Parse(.Fields("id_gl_prof").Value)
                        End If
                    End With

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    Me.LameliceSet.Close()
                    ' The INSERT lists no columns, so the order and count of values must match the
                    ' GL_PROF table layout exactly.
                    strSQL = "INSERT INTO GL_PROF VALUES (" & gl_id + 1 & ", " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', '" & Replace(txt_sifra.Text, "'", "''")
                    strSQL = strSQL & "', " & txt_sirina.InvText
                    strSQL = strSQL & ", 0"  'debljina
                    strSQL = strSQL & ", 0"  'gmp
                    strSQL = strSQL & ", 0"  'kvadratni metar
                    strSQL = strSQL & ", 0, 0, '" & Replace(txt_formula.Text, "'", "''") & "','','',''"

                    strSQL = strSQL & ", 0" 'za cenu
                    strSQL = strSQL & ", 0" 'opseg montazera
                    strSQL = strSQL & ", 0" 'radni odeljak
                    strSQL = strSQL & ", 0" 'displayorder

                    ' The option button decides whether the row gets the P_LAMELICA type id or the
                    ' LAMELICA type id.
                    If opt_1.Checked Then
                        Me.strSQL = strSQL & ", 0, 0, " & deklaracije.VratiTipProfilaLong("P_LAMELICA") & ", 0, "
                    Else
                        Me.strSQL = strSQL & ", 0, 0, " & deklaracije.VratiTipProfilaLong("LAMELICA") & ", 0, "
                    End If
                    strSQL = strSQL & "0 ,'" & Replace(txt_putanjaSlike.Text, "'", "''") & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0, 0, 0, 0, 0, 0)"
                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If

                    oj_id = 0
                    ' Takes the lowest ID_OJ_PROF of the group in id_grp_prof, which the combo
                    ' handler keeps in sync; a group with none gives 0.
                    strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF WHERE ID_GRP_PROF = " & id_grp_prof & " ORDER BY ID_OJ_PROF ASC"
                    Me.LameliceSet.Open(strSQL, MainFrame.DefInstance.conn)
                    With Me.LameliceSet
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            oj_id = Integer.Parse(.Fields("id_oj_prof").Value)
                        End If

                    End With
                    Me.LameliceSet.Close()
                    ' Copies one row into BOJE_PROF_OJ for each GRP_PROF_BOJE row of the selected
                    ' group. Each copy gets the new key, price 0, first width and height limits of
                    ' 6000, and oj_id in all six unit slots.
                    strSQL = "INSERT INTO BOJE_PROF_OJ ( ID_GL_PROF, ID_BOJE, CENA, "
                    strSQL &= "SIR_DO1, SIR_ID_OJ1, SIR_DO2, SIR_ID_OJ2, SIR_DO3, SIR_ID_OJ3, "
                    strSQL &= "VIS_DO1, VIS_ID_OJ1, VIS_DO2, VIS_ID_OJ2, VIS_DO3, VIS_ID_OJ3, "
                    strSQL &= "ID_SPEC_BOJE, RABATNA_GRUPA ) "
                    strSQL = strSQL & "SELECT " & gl_id + 1 & ", ID_BOJE, 0,"
                    strSQL = strSQL & "6000," & oj_id
                    strSQL = strSQL & ",0, " & oj_id
                    strSQL = strSQL & ",0, " & oj_id
                    strSQL = strSQL & ",6000," & oj_id
                    strSQL = strSQL & ",0," & oj_id
                    strSQL = strSQL & ",0," & oj_id
                    strSQL = strSQL & ", 0,0 FROM GRP_PROF_BOJE WHERE ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                    ' The commit runs only after all three statements finished without connection
                    ' errors; each earlier failure rolls back and leaves the form open.
                    MainFrame.DefInstance.conn.CommitTrans()   'kraj transakcije
                    ' Refreshes the main frame's combo and then records the change in a lock file
                    ' whose text is the translated prefix, the name and the code.
                    MainFrame.DefInstance.OpenPro.SelektujKombo()

                    ' A lock value of 0 marks an insert; the update path uses 1.
                    lockVal = 0
                    ReDim args(4)

                    args(0) = Prevedi(527)
                    args(1) = " "
                    args(2) = txt_naziv.Text
                    args(3) = " - "
                    args(4) = txt_sifra.Text
                    strTip = String.Concat(args)

                    NapraviLockFajl(lockVal, strTip)


                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If

            End If
        Else
            ' Edit mode skips the group check because the combo is disabled and already selected
            ' by popunikontrole.
            If (txt_naziv.Text = "") Or (txt_sifra.Text = "") Or (txt_formula.Text = "") Or (txt_sirina.Text = "") Or Not (deklaracije.IsNumeric(txt_sirina.Text)) Or Not (deklaracije.ProveraFormule(txt_formula.Text)) Then
                MsgBox(Prevedi(256))
                Exit Sub
            Else

                If MsgBox(Prevedi(528), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The update runs as a single statement, with no transaction and no error
                    ' check.
                    strSQL = "UPDATE GL_PROF SET ID_GRP_PROF = " & CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & ", IME_GL_PROF = '" & Replace(txt_naziv.Text, "'", "''")
                    strSQL = strSQL & "', SIFRA_GL_PROF = '" & Replace(txt_sifra.Text, "'", "''")
                    strSQL = strSQL & "', SIR_GL_PROF = " & txt_sirina.InvText
                    strSQL = strSQL & ", NA = '" & Replace(txt_formula.Text, "'", "''")

                    If opt_1.Checked Then
                        Me.strSQL = strSQL & "', ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("P_LAMELICA")
                    Else
                        Me.strSQL = strSQL & "', ID_TIP_PROF = " & deklaracije.VratiTipProfilaLong("LAMELICA")
                    End If
                    strSQL = strSQL & " , PUTANJA_SLIKE = '" & Replace(txt_putanjaSlike.Text, "'", "''")
                    strSQL = strSQL & "' WHERE ID_GL_PROF = " & id_gl_prof

                    komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()

                    MainFrame.DefInstance.OpenPro.SelektujKombo()

                    lockVal = 1
                    ReDim args(4)

                    args(0) = Prevedi(527)
                    args(1) = " "
                    args(2) = txt_naziv.Text
                    args(3) = " - "
                    args(4) = txt_sifra.Text
                    strTip = String.Concat(args)

                    NapraviLockFajl(lockVal, strTip)

                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the association dialog modally with the current group, row id and typed name.
    ''' </summary>
    Private Sub btnPridruzivanje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPridruzivanje.Click
        Dim pr_dod_prof As prid_dod_prof

        pr_dod_prof = New prid_dod_prof(id_grp_prof, id_gl_prof, txt_naziv.Text)
        pr_dod_prof.ShowDialog()

    End Sub

    Private Sub cmb_grp_prof_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_grp_prof.SelectedIndexChanged

        ' A negative index, as happens when Items.Clear runs, is ignored so that id_grp_prof keeps
        ' its value.
        If Me.cmb_grp_prof.SelectedIndex < 0 Then
            Exit Sub
        Else

            id_grp_prof = CType(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi

        End If

    End Sub

    ''' <summary>
    ''' Localizes using the mode number, then registers the form, fills the controls and puts focus
    ''' on the name field.
    ''' </summary>
    Private Sub lamelice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.loadForm = False Then
            Exit Sub
        End If

        ApplyLocalization(CInt(stanje))

        MainFrame.VB7Forms.Forms.Add(Me)

        Call popunikontrole()

        txt_naziv.Focus()
        txt_naziv.SelectAll()

    End Sub


    Private Sub txt_formula_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_formula.TextChanged

    End Sub

    Private Sub txt_formula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            ' Character code 12 opens the main frame's legend for the formula text box.
            Case 12
                MainFrame.DefInstance.PozoviLegendu(txt_formula)

            Case Else
        End Select

        ' Suppresses a NUL character; other keys pass through unchanged.
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        ' Opens the image picker starting from the current path; the path changes only when the
        ' dialog returns OK.
        Dim slikeDialog As New SlikeElemenata(txt_putanjaSlike.Text, 0)
        If slikeDialog.ShowDialog(MainFrame.DefInstance) = System.Windows.Forms.DialogResult.OK Then
            txt_putanjaSlike.Text = slikeDialog.IzabranaSlika
        End If
    End Sub
End Class
