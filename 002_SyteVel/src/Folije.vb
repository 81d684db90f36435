''' <summary>
''' Creates or edits one row of the FOLIJE table in a dialog form. Load either builds a blank Folija
''' record (id -1) or reads the existing row into one, then fills the combo boxes and text fields
''' from it. The combo handlers write the chosen group and type back into that record. OK saves
''' inside one transaction, taking the highest ID_FOLIJE plus one for a new row, and commits only if
''' the connection reports no errors. The shared _recordSet and _strSQL serve every query, so each
''' Open is closed before the next; on success OK, like Cancel, removes the form from MainFrame's
''' list and calls SelektujKombo before closing.
''' </summary>
Public Class Folije
    ''' <summary>
    ''' Passing False makes Folije_Load exit at once, so _folija stays Nothing, _id_folije stays -1
    ''' and no fields are filled.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' -1 marks a new row; it picks the load path, INSERT versus UPDATE, and whether the group
    ''' combo is enabled.
    ''' </summary>
    Private _id_folije As Integer = -1
    Private _id_grp_prof As Integer = -1
    Private _comm As New ADODB.Command
    Private _recordSet As New ADODB.RecordSet
    Private _strSQL As String = String.Empty
    ''' <summary>
    ''' Only the Boolean constructor can set this False; the other constructor leaves it True.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Group and type are saved from this object, kept current by the combo handlers, while name,
    ''' code, price and the standard flag are read straight from the controls at save time.
    ''' </summary>
    Private Class Folija
        Public Sub New(ByVal id_folije As Integer, ByVal id_grp_prof As Integer, ByVal naziv As String, ByVal sifra As String, ByVal cena As Double, ByVal tip_folije As TipFolije, ByVal standardna As Boolean)
            _id_folije = id_folije
            _id_grp_prof = id_grp_prof
            _naziv = naziv
            _sifra = sifra
            _cena = cena
            _tip_folije = tip_folije
            _standardna = standardna
        End Sub

        Public _id_folije As Integer
        Public _id_grp_prof As Integer
        Public _naziv As String
        Public _sifra As String
        Public _cena As Double
        Public _tip_folije As TipFolije
        Public _standardna As Boolean
    End Class

    Private _folija As Folija = Nothing

    Public Sub New(ByVal id_folije As Integer, ByVal id_grp_prof As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _id_folije = id_folije
        _id_grp_prof = id_grp_prof
    End Sub

    Public Enum TipFolije
        tf_folija
        tf_plastifikacija
    End Enum

    Private Sub Folije_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then
            Exit Sub
        End If

        ApplyLocalization(0)

        'Add Form to Form Array
        MainFrame.VB7Forms.Forms.Add(Me)

        ' A new row takes its group from the constructor, type tf_folija, price 0 and not
        ' standard.
        If _id_folije = -1 Then
            _folija = New Folija(-1, _id_grp_prof, String.Empty, String.Empty, 0, TipFolije.tf_folija, False)
        Else
            _strSQL = "SELECT * FROM FOLIJE WHERE ID_FOLIJE = " & _id_folije
            _recordSet.Open(_strSQL, MainFrame.DefInstance.conn)
            With _recordSet
                ' _folija is built only when the query returns a row; STANDARDNA 0 maps to False
                ' and any other value to True.
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    _folija = New Folija(_id_folije, _id_grp_prof, CStr(.Fields("NAZIV").Value), CStr(.Fields("SIFRA").Value), Double.Parse(.Fields("CENA").Value), _
                        CType(Integer.Parse(.Fields("TIP_FOLIJE").Value), TipFolije), IIf(Integer.Parse(.Fields("STANDARDNA").Value) = 0, False, True))
                End If
            End With
            _recordSet.Close()
        End If

        ' Both combos are filled only after _folija exists, because PopuniKomboTipovaFolija reads
        ' its type and selection changes fire handlers that write into it.
        PopuniKomboGrpProf()
        PopuniKomboTipovaFolija()

        TextBox_naziv.Text = _folija._naziv
        TextBox_sifra.Text = _folija._sifra
        TextBox_cena.Text = _folija._cena
        XCheckBox_standardna.Checked = _folija._standardna
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Name and code must be non-empty and the price must pass deklaracije.IsNumeric; otherwise
        ' a message is shown and nothing is written.
        If TextBox_naziv.Text = String.Empty Or TextBox_sifra.Text = String.Empty Or Not deklaracije.IsNumeric(TextBox_cena.Text) Then
            MessageBox.Show(deklaracije.Prevedi(256))
            Exit Sub
        End If

        Dim newID_FOLIJE As Integer = 0

        MainFrame.DefInstance.conn.BeginTrans()
        ' Cleared so the later Errors.Count checks see only errors raised during this save.
        MainFrame.DefInstance.conn.Errors.Clear()

        If _id_folije = -1 Then
            ' Descending order puts the highest id first, e.g. ids 3, 7, 12 give 13; an empty
            ' table leaves newID_FOLIJE at 0.
            _strSQL = "SELECT ID_FOLIJE FROM FOLIJE ORDER BY ID_FOLIJE DESC"
            _recordSet.Open(_strSQL, MainFrame.DefInstance.conn)
            With _recordSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    newID_FOLIJE = Integer.Parse(.Fields("ID_FOLIJE").Value) + 1
                End If
            End With
            _recordSet.Close()

            If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                MainFrame.DefInstance.conn.RollbackTrans()
                Exit Sub
            End If
        End If

        'Copy Fields and execute SQL command on database
        If _id_folije = -1 Then
            ' With no column list, the values must follow the table's column order: id, group,
            ' name, code, type, price, standard flag. Single quotes in text are doubled to stay
            ' inside the literals, and the type enum is written as its integer value.
            _strSQL = "INSERT INTO FOLIJE VALUES (" & newID_FOLIJE & ", " & _folija._id_grp_prof & ", '" & Replace(TextBox_naziv.Text, "'", "''")
            _strSQL &= "', '" & Replace(TextBox_sifra.Text, "'", "''") & "', " & _folija._tip_folije & ", " & TextBox_cena.InvText
            _strSQL += ", " & IIf(XCheckBox_standardna.Checked, 1, 0) & ")"
        Else
            _strSQL = "UPDATE FOLIJE SET NAZIV = '" & Replace(TextBox_naziv.Text, "'", "''") & "', SIFRA = '" & Replace(TextBox_sifra.Text, "'", "''") & "', CENA = " & TextBox_cena.InvText
            _strSQL &= ",TIP_FOLIJE = " & _folija._tip_folije
            _strSQL += ", STANDARDNA = " & IIf(XCheckBox_standardna.Checked, 1, 0)
            _strSQL += " WHERE ID_FOLIJE = " & _id_folije
        End If

        ' The command uses the same connection as BeginTrans, so the statement runs inside that
        ' transaction.
        _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
        _comm.CommandText = _strSQL
        _comm.Execute()

        ' Only the commit path closes the form; after a rollback it stays open with the entered
        ' values.
        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
            MainFrame.DefInstance.conn.RollbackTrans()
        Else
            MainFrame.DefInstance.conn.CommitTrans()

            'Remove Form from Form Array
            MainFrame.VB7Forms.Forms.Remove(Me)

            'Update Combo Folije
            MainFrame.DefInstance.OpenPro.SelektujKombo()

            DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        'Remove Form from Form Array
        MainFrame.VB7Forms.Forms.Remove(Me)

        'Update Combo Folije
        MainFrame.DefInstance.OpenPro.SelektujKombo()

        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PopuniKomboGrpProf()
        ComboBox_grp_prof.Items.Clear()

        _strSQL = "SELECT * FROM GRP_PROF"
        _recordSet.Open(_strSQL, MainFrame.DefInstance.conn)
        With _recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString(), Integer.Parse(.Fields("ID_GRP_PROF").Value)))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        _recordSet.Close()

        Dim selektovana As UredjeniPar = Nothing

        ' Selects the item whose Drugi equals _id_grp_prof; if none matches, nothing is selected
        ' and _folija keeps the constructor's group.
        For Each par As UredjeniPar In ComboBox_grp_prof.Items
            If par.Drugi = _id_grp_prof Then
                selektovana = par
                Exit For
            End If
        Next

        If selektovana IsNot Nothing Then
            ComboBox_grp_prof.SelectedItem = selektovana
        End If

        ' The group can be changed only for a new row; the UPDATE statement does not write it.
        ComboBox_grp_prof.Enabled = (_id_folije = -1)
    End Sub

    Private Sub PopuniKomboTipovaFolija()
        ComboBox_tip.Items.Clear()

        ComboBox_tip.Items.Add(New UredjeniPar(deklaracije.Prevedi(1142), TipFolije.tf_folija))
        ComboBox_tip.Items.Add(New UredjeniPar(deklaracije.Prevedi(1143), TipFolije.tf_plastifikacija))

        ' Indexes 0 and 1 match the order in which the two items were added above.
        If _folija._tip_folije = TipFolije.tf_folija Then
            ComboBox_tip.SelectedIndex = 0
        Else
            ComboBox_tip.SelectedIndex = 1
        End If
    End Sub

    Private Sub ComboBox_tip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_tip.SelectedIndexChanged
        ' Items.Clear or a missing selection gives -1, and the guard skips the cast of an empty
        ' SelectedItem.
        If ComboBox_tip.SelectedIndex < 0 Then
            Exit Sub
        End If

        _folija._tip_folije = CType(CType(ComboBox_tip.SelectedItem, UredjeniPar).Drugi, TipFolije)
    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged
        If ComboBox_grp_prof.SelectedIndex < 0 Then
            Exit Sub
        End If

        _folija._id_grp_prof = CType(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
    End Sub

End Class
