' Provides a dialog that creates or edits one row of DORADE_ROLETNE. On load it fills three combo
' boxes: profile groups from GRP_PROF, a fixed two-entry unit list, and equipment from OPREME for
' the given group. It then fills the fields with defaults or with the stored row. OK validates the
' input, builds an INSERT (when _id_dorade is -1) or an UPDATE, runs it through _comm, then
' refreshes the main frame and closes. Every query reuses the shared _recordSet and strSQL, so
' each Open is closed before the next one starts.
Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic

Partial Public Class DoradaRoletne
    Inherits LocalizedForm

    ''' <summary>
    ''' Holds -1 for a new record and otherwise the key of the row being edited; every branch in
    ''' Load, OK and PopuniKontrole switches on this value.
    ''' </summary>
    Private _id_dorade As Integer
    ''' <summary>
    ''' Holds the profile group passed in at construction; it preselects the group combo for a new
    ''' record and filters the equipment list.
    ''' </summary>
    Private _id_grp_prof As Integer

    ''' <summary>
    ''' Shared by both write paths; its ActiveConnection is set again before each Execute.
    ''' </summary>
    Private _comm As New ADODB.Command()
    ''' <summary>
    ''' Shared by every read in the form, so two queries must not be open on it at once.
    ''' </summary>
    Private _recordSet As New ADODB.RecordSet()
    Private strSQL As String = String.Empty
    ''' <summary>
    ''' When False, the Load handler returns at once, so no combos, localization or form
    ''' registration happen.
    ''' </summary>
    Private loadForm As Boolean = True

    ' Putem ovog konstruktora moze se realizovati rad aplikacije ako je 
    ' loadForm == false
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        ' This constructor leaves _id_dorade at 0, which the code treats as an edit of ID 0 if the
        ' form is ever loaded.
        Me.loadForm = loadForm
    End Sub
    ' Ovim konstruktorom se realizuje ubacivanje ili izmena u okviru aplikacije
    Public Sub New(ByVal id_dorade As Integer, ByVal id_grp_prof As Integer)

        MyBase.New()
        InitializeComponent()
        ' A value of -1 selects insert mode throughout the form.
        _id_dorade = id_dorade
        _id_grp_prof = id_grp_prof
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        ' Undoes the Add to MainFrame.VB7Forms.Forms made in the Load handler.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

	''' <summary>
	''' Both branches require a name, a code, a numeric price and a unit, and they accept the
	''' formula only when ProveraFormule returns True. An equipment selection is required only while
	''' the equipment checkbox is checked. The insert branch also requires a group, because the
	''' group combo is disabled when editing.
	''' </summary>
	Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Dim dozvoliIzmene As Boolean = True

        If _id_dorade = -1 Then
            If (TextBox_naziv.Text = "" Or TextBox_sifra.Text = "" Or Not IsNumeric(TextBox_cena.Text) Or ComboBox_jed_mere.SelectedIndex < 0 Or ComboBox_grp_prof.SelectedIndex < 0) Then
                dozvoliIzmene = False
            End If
            If dozvoliIzmene Then
                If XCheckBox_pridruzivanje_opreme.Checked And ComboBox_opreme.SelectedIndex < 0 Then
                    dozvoliIzmene = False
                End If
                If Not ProveraFormule(TextBox_formula.Text) Then
                    dozvoliIzmene = False
                End If
            End If

            If Not dozvoliIzmene Then
                MsgBox(Prevedi(256))
                Exit Sub
            End If

            Dim newInd As Integer
            Dim rs As ADODB.RecordSet

            newInd = 0

            ' The new key is the current maximum plus one. For example, if the highest ID_DORADE
            ' is 41, the new row gets 42, and an empty table gives 1.
            strSQL = "SELECT ID_DORADE FROM DORADE_ROLETNE ORDER BY ID_DORADE DESC"
            _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
            rs = _recordSet
            If Not rs.BOF And Not rs.EOF Then
                rs.MoveFirst()
                newInd = Integer.Parse(rs.Fields("ID_DORADE").Value.ToString())
            End If
            rs = Nothing
            _recordSet.Close()

            ' The VALUES list has no column names, so the values must follow the table's column
            ' order: ID, name, code, group, unit, formula, price, equipment ID and split flag.
            strSQL = "INSERT INTO DORADE_ROLETNE VALUES (" & (newInd + 1)
            ' Single quotes are doubled so that text such as O'Neil is written as 'O''Neil' inside
            ' the literal.
            strSQL &= ", '" & TextBox_naziv.Text.Replace("'", "''") & "', '" & TextBox_sifra.Text.Replace("'", "''")
            strSQL &= "', " & DirectCast(ComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", " & DirectCast(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", '" & TextBox_formula.Text.Replace("'", "''") & "', " & TextBox_cena.InvText
            If Not XCheckBox_pridruzivanje_opreme.Checked Then
                ' The value -1 stores "no equipment", and PopuniKontrole reads this same value to
                ' leave the checkbox unchecked.
                strSQL = strSQL & ", -1 " ' id_opreme kod obicne dorade
            Else
                strSQL &= ", " & DirectCast(ComboBox_opreme.SelectedItem, UredjeniPar).Drugi
            End If

            ' The checkbox is stored as 1 or 0, and PopuniKontrole compares the column with 1 when
            ' reading it back.
            strSQL += ", " & IIf(CheckBox_podela.Checked, 1, 0) & ")"

            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()

        Else

            If (TextBox_naziv.Text = "" Or TextBox_sifra.Text = "" Or Not IsNumeric(TextBox_cena.Text) Or ComboBox_jed_mere.SelectedIndex < 0) Then
                dozvoliIzmene = False
            End If
            If dozvoliIzmene Then
                If XCheckBox_pridruzivanje_opreme.Checked And ComboBox_opreme.SelectedIndex < 0 Then
                    dozvoliIzmene = False
                End If
                If Not ProveraFormule(TextBox_formula.Text) Then
                    dozvoliIzmene = False
                End If
            End If

            If Not dozvoliIzmene Then
                MsgBox(Prevedi(256))
                Exit Sub
            End If

            ' The group is not part of the UPDATE, because it cannot be changed in edit mode.
            strSQL = "UPDATE DORADE_ROLETNE SET NAZIV = '" & TextBox_naziv.Text.Replace("'", "''")
            strSQL &= "', SIFRA = '" & TextBox_sifra.Text.Replace("'", "''")
            strSQL &= "', JEDINICA_MERE = " & DirectCast(ComboBox_jed_mere.SelectedItem, UredjeniPar).Drugi
            strSQL &= ", FORMULA = '" & TextBox_formula.Text.Replace("'", "''") & "', CENA = " & TextBox_cena.InvText
            If Not XCheckBox_pridruzivanje_opreme.Checked Then
                strSQL = strSQL & ", ID_OPREME = -1 " ' id_opreme kod obicne dorade
            Else
                strSQL &= ", ID_OPREME = " & DirectCast(ComboBox_opreme.SelectedItem, UredjeniPar).Drugi
            End If

            strSQL &= ", PODELA = " & IIf(CheckBox_podela.Checked, 1, 0).ToString()

            strSQL &= " WHERE ID_DORADE = " & _id_dorade
            _comm.let_ActiveConnection(MainFrame.DefInstance.conn)
            _comm.CommandText = strSQL
            _comm.Execute()

        End If

        ' After a successful write, the form leaves the open-forms list, asks OpenPro to refresh
        ' its combo and calls NapraviLockFajl before closing with OK.
        MainFrame.VB7Forms.Forms.Remove(Me)
        MainFrame.DefInstance.OpenPro.SelektujKombo()
        Deklaracije.NapraviLockFajl(0, String.Empty)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub DoradaRoletne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Exit Sub
        End If

        MyBase.ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)

        ' The combos are filled before PopuniKontrole, because that method selects items by
        ' matching Drugi against the stored IDs.
        PopuniKomboGrpProf()
        PopuniKomboJedMere()
        PopuniKomboOpremaRoletni()
        PopuniKontrole()

        If _id_dorade <> -1 Then
            ' The prices dialog needs an existing ID_DORADE, so the button is enabled only when
            ' editing.
            Button_cene.Enabled = True
        End If

    End Sub


    Private Sub PopuniKomboOpremaRoletni()

        Dim rs As ADODB.RecordSet

        ComboBox_opreme.Items.Clear()
        ' The filter uses the _id_grp_prof given at construction, not the current selection in the
        ' group combo.
        strSQL = "SELECT OPREME.ID_OPREME, OPREME.NAZIV_OPREME FROM OPREME " & "WHERE OPREME.ID_GRP_PROF = " & _id_grp_prof
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)

        rs = _recordSet
        ' Checking BOF and EOF first avoids MoveFirst on an empty result; the Do loop then adds at
        ' least one item.
        If Not rs.BOF And Not rs.EOF Then

            rs.MoveFirst()
            Do
                ComboBox_opreme.Items.Add(New UredjeniPar(rs.Fields("NAZIV_OPREME").Value.ToString(), Integer.Parse(rs.Fields("ID_OPREME").Value)))
                rs.MoveNext()
            Loop Until rs.EOF

        End If
        rs = Nothing

        _recordSet.Close()
    End Sub
    Private Sub PopuniKomboGrpProf()

        Dim rs As ADODB.RecordSet

        ComboBox_grp_prof.Items.Clear()
        strSQL = "SELECT * FROM GRP_PROF"
        _recordSet.Open(strSQL, MainFrame.DefInstance.conn)

        rs = _recordSet
        If Not rs.BOF And Not rs.EOF Then

            rs.MoveFirst()

            Do
                ComboBox_grp_prof.Items.Add(New UredjeniPar(rs.Fields("IME_GRP_PROF").Value.ToString(), Integer.Parse(rs.Fields("ID_GRP_PROF").Value)))
                rs.MoveNext()
            Loop Until rs.EOF

        End If
        rs = Nothing

        _recordSet.Close()

        ' The group can be chosen only for a new record; when editing it stays fixed to the stored
        ' value.
        If _id_dorade = -1 Then
            ComboBox_grp_prof.Enabled = True
        Else
            ComboBox_grp_prof.Enabled = False
        End If
    End Sub
    Private Sub PopuniKomboJedMere()
        ComboBox_jed_mere.Items.Clear()
        ' Each unit entry carries its enum value in Drugi, and that value is the number written to
        ' JEDINICA_MERE.
        ComboBox_jed_mere.Items.Add(New UredjeniPar(Prevedi(359), enumJediniceMere.Komad))
        ComboBox_jed_mere.Items.Add(New UredjeniPar(Prevedi(358), enumJediniceMere.Metar))
    End Sub
    Private Sub PopuniKontrole()
        Dim rs As ADODB.RecordSet

        ' New records start with an empty name and code, a price and formula of 0, the first unit,
        ' and the group whose Drugi equals _id_grp_prof.
        If _id_dorade = -1 Then

            TextBox_naziv.Text = String.Empty
            TextBox_sifra.Text = String.Empty
            TextBox_cena.Text = "0"
            TextBox_formula.Text = "0"

            For Each grp As UredjeniPar In ComboBox_grp_prof.Items
                If grp.Drugi = _id_grp_prof Then
                    ComboBox_grp_prof.SelectedItem = grp
                End If
            Next
            ComboBox_jed_mere.SelectedIndex = 0
        Else

            Dim jedPar As UredjeniPar
            Dim grpPar As UredjeniPar
            Dim opPar As UredjeniPar

            ' If no row matches, the fields keep their designer defaults and the combos stay
            ' unselected.
            strSQL = "SELECT * FROM DORADE_ROLETNE WHERE ID_DORADE = " & _id_dorade

            _recordSet.Open(strSQL, MainFrame.DefInstance.conn)
            rs = _recordSet

            If Not rs.BOF And Not rs.EOF Then
                rs.MoveFirst()

                TextBox_naziv.Text = rs.Fields("NAZIV").Value.ToString()
                TextBox_sifra.Text = rs.Fields("SIFRA").Value.ToString()
                TextBox_formula.Text = rs.Fields("FORMULA").Value.ToString()
                TextBox_cena.Text = rs.Fields("CENA").Value.ToString()

                ' Each loop selects the item whose Drugi equals the stored ID; if several items
                ' match, the last one wins.
                For Each grpPar In ComboBox_grp_prof.Items
                    If grpPar.Drugi = CInt(rs.Fields("ID_GRP_PROF").Value) Then
                        ComboBox_grp_prof.SelectedItem = grpPar
                    End If
                Next

                For Each jedPar In ComboBox_jed_mere.Items
                    If jedPar.Drugi = CInt(rs.Fields("JEDINICA_MERE").Value) Then
                        ComboBox_jed_mere.SelectedItem = jedPar
                    End If
                Next
                ' The comparison is late-bound because Option Strict is Off.
                CheckBox_podela.Checked = (rs.Fields("PODELA").Value = 1)

                If rs.Fields("ID_OPREME").Value <> -1 Then
                    XCheckBox_pridruzivanje_opreme.Checked = True
                    ' The handler is called directly because setting Checked to its current value
                    ' raises no CheckedChanged event, and the combo and label states must still
                    ' follow the checkbox.
                    XCheckBox_pridruzivanje_opreme_CheckedChanged(Nothing, Nothing)

                    For Each opPar In ComboBox_opreme.Items
                        If opPar.Drugi = CInt(rs.Fields("ID_OPREME").Value) Then
                            ComboBox_opreme.SelectedItem = opPar
                        End If
                    Next

                Else
                    XCheckBox_pridruzivanje_opreme.Checked = False
                    XCheckBox_pridruzivanje_opreme_CheckedChanged(Nothing, Nothing)
                End If

            End If
            rs = Nothing

            _recordSet.Close()
        End If
    End Sub

    Private Sub TextBox_formula_KeyPressed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_formula.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Key code 12 sends the formula box to PozoviLegendu on the main frame.
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(TextBox_formula)
        End If
        ' A key character of 0 is marked handled so the text box ignores it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub Button_cene_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_cene.Click
        ' The form is shown modally, with this dialog as its owner.
        Dim frm As New CeneDoradaRoletni(Me._id_dorade)
        frm.ShowDialog(Me)
    End Sub

    Private Sub ComboBox_opreme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_opreme.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The equipment combo and its label are enabled only while the checkbox is checked, and OK
    ''' checks for an equipment selection only in that state.
    ''' </summary>
    Private Sub XCheckBox_pridruzivanje_opreme_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XCheckBox_pridruzivanje_opreme.CheckedChanged
        ComboBox_opreme.Enabled = XCheckBox_pridruzivanje_opreme.Checked
        Label_opreme.Enabled = XCheckBox_pridruzivanje_opreme.Checked
    End Sub

End Class
