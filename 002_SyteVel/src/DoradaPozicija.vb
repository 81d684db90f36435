' Edits one DORADE_POZICIJE row in a dialog. An ID of -1 means a new row, inserted on OK; any
' other ID loads that row and updates it. Load fills the group, unit, equipment and type combos
' first, then PopuniKontrole selects values from the row. Selecting a group reloads the profile
' list, and the radio buttons enable either the equipment combo or the profile combo. Its
' recordsets and strSQL are reused by each method, so every Open must be paired with a Close
' before the next query runs.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Public Class DoradaPozicija

    Inherits LocalizedForm

    ''' <summary>
    ''' -1 selects insert mode and enables the group combo; any other value is the ID_DORADE being
    ''' edited. The loadForm-only constructor leaves it at 0.
    ''' </summary>
    Private _id_dorade As Integer
    ''' <summary>
    ''' Filters the equipment list and picks the default group for a new row. It is not re-read from
    ''' the row in edit mode.
    ''' </summary>
    Private _id_grp_prof As Integer

    ''' <summary>
    ''' Shared by the insert and update paths. The connection is set again before each Execute.
    ''' </summary>
    Private _comm As New ADODB.Command
    Private _recordSet As New ADODB.RecordSet
    ''' <summary>
    ''' A second recordset for PopuniComboGlProf. That method can run from a selection change while
    ''' _recordSet is still open inside PopuniKontrole.
    ''' </summary>
    Private _recordSet2 As New ADODB.RecordSet
    Private strSQL As String = String.Empty

    ''' <summary>
    ''' Defaults to True, so only the first constructor can turn off the Load logic.
    ''' </summary>
    Dim loadForm As Boolean = True

    ''' <summary>
    ''' Passing False makes the Load handler return at once: no localization, no registration in
    ''' VB7Forms, no combo filling.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.loadForm = loadForm
    End Sub


    ''' <summary>
    ''' Pass -1 as id_dorade to create a new row; otherwise the row with that ID is loaded and
    ''' edited.
    ''' </summary>
    Public Sub New(ByVal id_dorade As Integer, ByVal id_grp_prof As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        _id_dorade = id_dorade
        _id_grp_prof = id_grp_prof


    End Sub


    ''' <summary>
    ''' Cancel only unregisters and closes. SelektujKombo and NapraviLockFajl, called after a
    ''' successful OK, are skipped here.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCancel.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonOK.Click
        Dim OK As Boolean = True
        ' The insert path also requires a type and a group. The edit path skips both, because the
        ' group combo is disabled when editing.
        If _id_dorade = -1 Then

            If (TextBox_naziv.Text = "" Or TextBox_sifra.Text = "") Or Not deklaracije.IsNumeric(TextBox_cena.Text) Or ComboBox_jed_mere.SelectedIndex < 0 Or Combo_tip_dorade.SelectedIndex < 0 Or ComboBox_grp_prof.SelectedIndex < 0 Then
                OK = False
            End If
            If OK Then
                ' A radio association counts as incomplete until its combo has a selection. The
                ' formula is still checked by ProveraFormule.
                If XRadioButton_pridruzivanje_opreme.Checked And ComboBox_opreme.SelectedIndex < 0 Then
                    OK = False
                End If
                If XRadioButton_pridruzivanje_profila.Checked And ComboBox_profili.SelectedIndex < 0 Then
                    OK = False
                End If
                If Not deklaracije.ProveraFormule(TextBox_formula.Text) Then
                    OK = False
                End If
            End If
            If Not OK Then
                MsgBox(deklaracije.Prevedi(256))
                Exit Sub
            End If

            Dim i As Integer = 0
            ' Newest-first ordering puts the largest ID on the first row; the new ID is that plus
            ' one. For example, a maximum of 41 gives 42, and an empty table leaves i at 0, giving
            ' 1.
            strSQL = "SELECT ID_DORADE FROM DORADE_POZICIJE ORDER BY ID_DORADE DESC"
            _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
            With _recordSet
                If (Not .BOF And Not .EOF) Then
                    .MoveFirst()
                    i = Integer.Parse(.Fields("ID_DORADE").Value.ToString())
                End If
            End With
            _recordSet.Close()

            ' The VALUES list below must stay in the same order as this column list. Unassociated
            ' equipment or profile is stored as -1.
            strSQL = "INSERT INTO DORADE_POZICIJE "
            strSQL = strSQL & vbTab _
                   & "(ID_DORADE, NAZIV, SIFRA, ID_GRP_PROF, JEDINICA_MERE, FORMULA, CENA, ID_OPREME, TIP_DORADE, ID_GL_PROF) "

            strSQL = strSQL & "VALUES (" & CStr(i + 1)
            ' Doubling each apostrophe keeps text inside the quoted SQL literal. For example,
            ' O'Hara becomes O''Hara.
            strSQL &= ", '" & Replace(TextBox_naziv.Text, "'", "''")
            strSQL &= "', '" & Replace(TextBox_sifra.Text, "'", "''")
            strSQL &= "', " & CType(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", " & CType(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", '" & Replace(TextBox_formula.Text, "'", "''")
            strSQL &= "', " & TextBox_cena.InvText

            ' Only the checked radio's combo contributes an ID. The other association gets -1,
            ' which PopuniKontrole reads back as unchecked.
            If XRadioButton_pridruzivanje_opreme.Checked Then
                strSQL &= ", " & CType(ComboBox_opreme.SelectedItem, UredjeniPar).Drugi
            Else
                strSQL &= ", -1 "
            End If
            strSQL &= ", " & CType(Combo_tip_dorade.SelectedItem, UredjeniPar).Drugi
            If XRadioButton_pridruzivanje_profila.Checked Then
                strSQL &= ", " & CType(ComboBox_profili.SelectedItem, UredjeniPar).Drugi
            Else
                strSQL &= ", -1 "
            End If
            strSQL &= ")"

            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()
        Else
            If (TextBox_naziv.Text = "" Or TextBox_sifra.Text = "") Or Not deklaracije.IsNumeric(TextBox_cena.Text) Or ComboBox_jed_mere.SelectedIndex < 0 Then
                OK = False
            End If
            If OK Then
                If XRadioButton_pridruzivanje_opreme.Checked And ComboBox_opreme.SelectedIndex < 0 Then
                    OK = False
                End If
                If XRadioButton_pridruzivanje_profila.Checked And ComboBox_profili.SelectedIndex < 0 Then
                    OK = False
                End If
                If Not deklaracije.ProveraFormule(TextBox_formula.Text) Then
                    OK = False
                End If
            End If
            If Not OK Then
                MsgBox(deklaracije.Prevedi(256))
                Exit Sub
            End If

            ' ID_GRP_PROF is never updated, which matches the disabled group combo in edit mode.
            strSQL = "UPDATE DORADE_POZICIJE SET NAZIV = '" & Replace(TextBox_naziv.Text, "'", "''")
            strSQL &= "', SIFRA = '" & Replace(TextBox_sifra.Text, "'", "''")
            strSQL &= "', JEDINICA_MERE = " & CType(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", FORMULA = '" & Replace(TextBox_formula.Text, "'", "''") & "', CENA = " & TextBox_cena.InvText

            If XRadioButton_pridruzivanje_opreme.Checked Then
                strSQL &= ", ID_OPREME = " & CType(ComboBox_opreme.SelectedItem, UredjeniPar).Drugi
            Else
                strSQL &= ", ID_OPREME = -1 "
            End If
            strSQL &= ", TIP_DORADE = " & CType(Combo_tip_dorade.SelectedItem, UredjeniPar).Drugi
            If XRadioButton_pridruzivanje_profila.Checked Then
                strSQL &= ", ID_GL_PROF = " & CType(ComboBox_profili.SelectedItem, UredjeniPar).Drugi
            Else
                strSQL &= ", ID_GL_PROF = -1 "
            End If
            strSQL &= " WHERE ID_DORADE = " & _id_dorade
            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()
        End If
        ' Runs only after the INSERT or UPDATE has executed. Validation failures exit above with
        ' the form still open.
        MainFrame.VB7Forms.Forms.Remove(Me)

        MainFrame.DefInstance.OpenPro.SelektujKombo()
        deklaracije.NapraviLockFajl(0, String.Empty)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters: group items must exist before PopuniKontrole selects one, and the type
    ''' items must exist before the radio handler forces index 0.
    ''' </summary>
    Private Sub DoradaRoletne_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Return
        Me.ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        PopuniKomboGrpProf()
        PopuniKomboJedMere()
        PopuniKomboOpremaRoletni()
        PopuniKomboTipaDorade()
        PopuniKontrole()
        ' Prices hang off an existing ID_DORADE, so the button stays in its designer state for a
        ' new row.
        If _id_dorade <> -1 Then
            Button_cene.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Four fixed types stored as values 0 to 3 in TIP_DORADE. Only a new row gets a default; edit
    ''' mode selects the stored value later.
    ''' </summary>
    Private Sub PopuniKomboTipaDorade()

        Combo_tip_dorade.Items.Clear()
        Combo_tip_dorade.Items.Add(New UredjeniPar(deklaracije.Prevedi(1240), 0))
        Combo_tip_dorade.Items.Add(New UredjeniPar(deklaracije.Prevedi(1241), 1))
        Combo_tip_dorade.Items.Add(New UredjeniPar(deklaracije.Prevedi(1242), 2))
        Combo_tip_dorade.Items.Add(New UredjeniPar(deklaracije.Prevedi(1243), 3))

        If _id_dorade = -1 Then
            Combo_tip_dorade.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Equipment comes from the constructor's group ID, not from the group combo's current
    ''' selection.
    ''' </summary>
    Private Sub PopuniKomboOpremaRoletni()

        ComboBox_opreme.Items.Clear()
        strSQL = "SELECT OPREME.ID_OPREME, OPREME.NAZIV_OPREME FROM OPREME WHERE OPREME.ID_GRP_PROF = " & _id_grp_prof
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With _recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ' Each item pairs the display name with the ID written to ID_OPREME. The Drugi
                    ' field of the selected item is what OK saves.
                    ComboBox_opreme.Items.Add(New UredjeniPar(.Fields("NAZIV_OPREME").Value.ToString(), Integer.Parse(.Fields("ID_OPREME").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordSet.Close()
    End Sub

    ''' <summary>
    ''' Requires a selected group; the SelectedIndexChanged handler guarantees this before calling.
    ''' The filter keeps profiles of that group whose type ID is below the V_KUTIJA type or above
    ''' the V_PODELA type. It also drops the V_OKLAGIJA type and Integer.MaxValue, then sorts by
    ''' code.
    ''' </summary>
    Private Sub PopuniComboGlProf()
        ComboBox_profili.Items.Clear()

        strSQL = "SELECT ID_GL_PROF, IME_GL_PROF, SIFRA_GL_PROF FROM GL_PROF WHERE "
        strSQL &= " ID_GRP_PROF = " & CType(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
        strSQL &= " AND (ID_TIP_PROF < " & deklaracije.VratiTipProfilaLong("V_KUTIJA")
        strSQL &= " OR ID_TIP_PROF > " & deklaracije.VratiTipProfilaLong("V_PODELA")
        strSQL &= ") AND (ID_TIP_PROF <> " & deklaracije.VratiTipProfilaLong("V_OKLAGIJA")
        ' Chr(41) closes the parenthesis opened before the V_OKLAGIJA test.
        strSQL &= Chr(41) & " AND ID_TIP_PROF <> 2147483647 "
        strSQL &= "ORDER BY SIFRA_GL_PROF"

        _recordSet2.Open(strSQL, MainFrame.DefInstance.conn)
        With _recordSet2
            Dim sifra_i_ime_gl_prof As String
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    sifra_i_ime_gl_prof = String.Empty
                    ' The label shows code then name. For example, code 100 and name Top give "100
                    ' - Top".
                    sifra_i_ime_gl_prof = String.Format("{0} - {1}", .Fields("SIFRA_GL_PROF").Value.ToString, .Fields("IME_GL_PROF").Value.ToString)
                    ComboBox_profili.Items.Add(New UredjeniPar(sifra_i_ime_gl_prof, Integer.Parse(.Fields("ID_GL_PROF").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordSet2.Close()
    End Sub

    Private Sub PopuniKomboGrpProf()
        ComboBox_grp_prof.Items.Clear()
        strSQL = "SELECT * FROM GRP_PROF"
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With _recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    ComboBox_grp_prof.Items.Add(New UredjeniPar(.Fields("IME_GRP_PROF").Value.ToString(), Integer.Parse(.Fields("ID_GRP_PROF").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        _recordSet.Close()
        ' The group can be chosen only for a new row; edited rows keep their stored group.
        If _id_dorade = -1 Then
            ComboBox_grp_prof.Enabled = True
        Else
            ComboBox_grp_prof.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Units are stored as 0 or 1 in JEDINICA_MERE. A new row defaults to 0 in PopuniKontrole.
    ''' </summary>
    Private Sub PopuniKomboJedMere()

        ComboBox_jed_mere.Items.Clear()
        ComboBox_jed_mere.Items.Add(New UredjeniPar(deklaracije.Prevedi(359), 0))
        ComboBox_jed_mere.Items.Add(New UredjeniPar(deklaracije.Prevedi(358), 1))
    End Sub

    Private Sub PopuniKontrole()
        If _id_dorade = -1 Then
            TextBox_naziv.Text = String.Empty
            TextBox_sifra.Text = String.Empty
            TextBox_cena.Text = "0"
            TextBox_formula.Text = "0"
            Dim gp As UredjeniPar
            ' Setting SelectedItem fires SelectedIndexChanged, which fills the profile list.
            ' Without a match, no group is selected and the profile list stays empty.
            For Each gp In ComboBox_grp_prof.Items
                If gp.Drugi = _id_grp_prof Then
                    ComboBox_grp_prof.SelectedItem = gp
                End If
            Next
            ComboBox_jed_mere.SelectedIndex = 0
        Else
            strSQL = "SELECT * FROM DORADE_POZICIJE WHERE ID_DORADE = " & _id_dorade
            _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
            With _recordSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    TextBox_naziv.Text = .Fields("NAZIV").Value.ToString()
                    TextBox_sifra.Text = .Fields("SIFRA").Value.ToString()
                    TextBox_formula.Text = .Fields("FORMULA").Value.ToString()
                    TextBox_cena.Text = .Fields("CENA").Value.ToString()

                    Dim item As UredjeniPar
                    ' This selection reloads ComboBox_profili through _recordSet2 before the
                    ' ID_GL_PROF lookup below, so the stored profile can be found.
                    For Each item In ComboBox_grp_prof.Items
                        If item.Drugi = CInt(.Fields("ID_GRP_PROF").Value) Then
                            ComboBox_grp_prof.SelectedItem = item
                            Exit For
                        End If
                    Next

                    For Each item In ComboBox_jed_mere.Items
                        If item.Drugi = CInt(.Fields("JEDINICA_MERE").Value) Then
                            ComboBox_jed_mere.SelectedItem = item
                            Exit For
                        End If
                    Next
                    For Each item In Combo_tip_dorade.Items
                        If item.Drugi = CInt(.Fields("TIP_DORADE").Value) Then
                            Combo_tip_dorade.SelectedItem = item
                            Exit For
                        End If
                    Next
                    ' The handler is also called directly, so the combos' enabled state is
                    ' refreshed even when Checked did not change and no event fires.
                    If .Fields("ID_OPREME").Value <> -1 Then
                        XRadioButton_pridruzivanje_opreme.Checked = True
                        XRadioButton_CheckedChanged(Nothing, Nothing)
                        For Each item In ComboBox_opreme.Items
                            If item.Drugi = CInt(.Fields("ID_OPREME").Value) Then
                                ComboBox_opreme.SelectedItem = item
                                Exit For
                            End If
                        Next
                    Else
                        XRadioButton_pridruzivanje_opreme.Checked = False
                        XRadioButton_CheckedChanged(Nothing, Nothing)
                    End If
                    ' When a profile is associated, the handler resets the type combo to index 0
                    ' and disables it. That overrides the TIP_DORADE value selected above.
                    If .Fields("ID_GL_PROF").Value <> -1 Then
                        XRadioButton_pridruzivanje_profila.Checked = True
                        XRadioButton_CheckedChanged(Nothing, Nothing)
                        For Each item In ComboBox_profili.Items
                            If item.Drugi = CInt(.Fields("ID_GL_PROF").Value) Then
                                ComboBox_profili.SelectedItem = item
                                Exit For
                            End If
                        Next
                    Else
                        XRadioButton_pridruzivanje_profila.Checked = False
                        XRadioButton_CheckedChanged(Nothing, Nothing)
                    End If
                End If
            End With
            _recordSet.Close()
        End If

    End Sub

    ''' <summary>
    ''' Opens the MainFrame legend for the formula box when the key code is 12. A zero character
    ''' code is marked handled, so it is not inserted.
    ''' </summary>
    Private Sub TextBox_formula_KeyPressed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_formula.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(TextBox_formula)
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the price dialog modally for the current ID_DORADE, with this form as owner.
    ''' </summary>
    Private Sub Button_cene_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Button_cene.Click
        Dim ceneDoradaPozicije As New CeneDoradaPozicija(_id_dorade)
        ceneDoradaPozicije.ShowDialog(Me)
    End Sub

    Private Sub ComboBox_grp_prof_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_prof.SelectedIndexChanged
        ' Clearing the list yields index -1. Returning then avoids casting a missing SelectedItem
        ' in PopuniComboGlProf.
        If ComboBox_grp_prof.SelectedIndex < 0 Then Return
        PopuniComboGlProf()
    End Sub

    ''' <summary>
    ''' Shared by all three radio buttons, and each fires it on change. Each combo's enabled state
    ''' follows its radio. A profile association locks the type to index 0, and leaving that mode
    ''' re-enables the combo without restoring the earlier type.
    ''' </summary>
    Private Sub XRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_pridruzivanje_opreme.CheckedChanged, XRadioButton_pridruzivanje_profila.CheckedChanged, XRadioButton_bez_pridruzivanja.CheckedChanged
        ComboBox_opreme.Enabled = XRadioButton_pridruzivanje_opreme.Checked
        Label_opreme.Enabled = XRadioButton_pridruzivanje_opreme.Checked
        ComboBox_profili.Enabled = XRadioButton_pridruzivanje_profila.Checked
        Label_profil.Enabled = XRadioButton_pridruzivanje_profila.Checked

        If XRadioButton_pridruzivanje_profila.Checked Then
            Combo_tip_dorade.SelectedIndex = 0
            Combo_tip_dorade.Enabled = False
        Else
            Combo_tip_dorade.Enabled = True
        End If

    End Sub

End Class
