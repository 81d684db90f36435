' A form that creates or edits one OJ_PROF row (name, formula, price and picture path) belonging
' to a GRP_PROF group. The two-argument constructor stores the group and record ids and chooses
' new or change mode from whether the id is -1. On Load, unless loadForm was false, the form is
' localized, registered in MainFrame.VB7Forms.Forms and filled by popunikontrole. The confirm
' button validates the fields, builds an INSERT or UPDATE, runs it on the shared connection,
' refreshes MainFrame's OpenPro combo, writes a lock file and then unregisters and closes the
' form. The single OjSet recordset serves every query, so each use closes it before the next one
' opens it.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Friend Class ojacanja
    Inherits LocalizedForm
    Dim strSQL As String
    Dim komandaCom As New ADODB.Command
    Dim OjSet As New ADODB.RecordSet
    ''' <summary>
    ''' Left undefined by the loadForm constructor. Because undefined is not sk_novo, popunikontrole
    ''' then takes the edit branch and reads the row whose id is id_oj_prof (0 by default).
    ''' </summary>
    Private stanje As deklaracije.StanjeKontrole = deklaracije.StanjeKontrole.sk_nedefinisano
    Public id_oj_prof As Integer
    Public id_grp_prof As Integer

    Private loadForm As Boolean = True

    ''' <summary>
    ''' Passing False makes the Load handler exit at once, so nothing is registered, localized or
    ''' filled.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        InitializeComponent()

        Me.loadForm = loadForm
    End Sub
    Public Sub New(ByVal id_grp_prof As Integer, ByVal id_ojacanja As Integer)
        MyBase.New()
        InitializeComponent()
        
        Me.id_grp_prof = id_grp_prof
        Me.id_oj_prof = id_ojacanja
        stanje = IIf(id_ojacanja = -1, deklaracije.StanjeKontrole.sk_novo, deklaracije.StanjeKontrole.sk_promena)

    End Sub

    Private Function SqlTekst(ByVal tekst As String) As String
        ' Doubles single quotes so user text can sit inside a quoted SQL literal. For example,
        ' O'Neil becomes O''Neil.
        Return Replace(tekst, "'", "''")
    End Function

    Private Sub popunikontrole()
        Dim grpProf As String
        Dim i As Integer
        strSQL = "SELECT * FROM GRP_PROF"
        OjSet.Open(strSQL, MainFrame.DefInstance.conn)
        With OjSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    grpProf = .Fields("IME_GRP_PROF").Value.ToString
                    ' Each group is stored as a UredjeniPar of display name and id; Drugi is read
                    ' back as that id.
                    cmb_grp_prof.Items.Add(New UredjeniPar(grpProf, Int32.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        OjSet.Close()

        ' Preselects the group whose id equals id_grp_prof. If none matches, nothing is selected,
        ' and for a new record the validation in btn_promeni_Click then refuses to save.
        For i = 0 To cmb_grp_prof.Items.Count - 1
            If DirectCast(cmb_grp_prof.Items(i), UredjeniPar).Drugi = id_grp_prof Then
                cmb_grp_prof.SelectedIndex = i
                Exit For
            End If
        Next
        If stanje = deklaracije.StanjeKontrole.sk_novo Then
            txt_naziv.Text = ""
            txt_cena.Text = "0"
            txt_formula.Text = "0"
            txt_putanjaSlike.Text = String.Empty
        Else
            strSQL = "SELECT * FROM OJ_PROF WHERE ID_OJ_PROF = " & id_oj_prof
            OjSet.Open(strSQL, MainFrame.DefInstance.conn)
            With OjSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("NAZIV_OJ").Value.ToString
                    txt_formula.Text = .Fields("FOR_OJ").Value.ToString
                    txt_cena.Text = .Fields("CENA").Value.ToString
                    txt_putanjaSlike.Text = .Fields("PUTANJA_SLIKE").Value.ToString
                End If
            End With
            OjSet.Close()
            ' The group is locked while editing because the UPDATE never writes the group column.
            cmb_grp_prof.Enabled = False

        End If
    End Sub

    Private Sub btn_odustani_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_odustani.Click

        ' Removes the form from the list it joined in Load, before closing.
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

    Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
        ' Or does not short-circuit, so every check is evaluated. Any failure, including a new
        ' record with no selected group, shows message 439 and saves nothing.
        If String.IsNullOrEmpty(txt_naziv.Text) Or String.IsNullOrEmpty(txt_formula.Text) Or String.IsNullOrEmpty(txt_cena.Text) _
            Or Not deklaracije.IsNumeric(txt_cena.Text) Or Not deklaracije.ProveraFormule(txt_formula.Text) _
            Or (stanje = deklaracije.StanjeKontrole.sk_novo And cmb_grp_prof.SelectedItem Is Nothing) Then
            MsgBox(deklaracije.Prevedi(439))
        Else

            Dim maxid As Integer = 0, t As Short, poruka As String
            Dim pomoc As ADODB.RecordSet
            If stanje = deklaracije.StanjeKontrole.sk_novo Then
                If MsgBox(deklaracije.Prevedi(578), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    ' The new id is the highest existing id plus one. If the highest is 41, the
                    ' row gets 42; on an empty table maxid stays 0, so the first row gets 1.
                    strSQL = "SELECT ID_OJ_PROF FROM OJ_PROF ORDER BY ID_OJ_PROF DESC"
                    OjSet.Open(strSQL, MainFrame.DefInstance.conn)
                    pomoc = OjSet
                    With pomoc
                        If Not .BOF And Not .EOF Then
                            .MoveFirst()
                            maxid = Integer.Parse(.Fields("id_oj_prof").Value)

                        End If
                    End With
                    pomoc = Nothing
                    OjSet.Close()

                    ' The values are positional with no column list, so their order must match the
                    ' table's column order. The literal 0s and the F string fill the columns this
                    ' form does not edit.
                    strSQL = "INSERT INTO OJ_PROF VALUES (" & maxid + 1
                    strSQL = strSQL & ", '" & SqlTekst(txt_naziv.Text)
                    strSQL = strSQL & "', '" & SqlTekst(txt_formula.Text)
                    ' The price goes in unquoted from InvText rather than through SqlTekst, so it
                    ' must already be a valid SQL number. It was checked only with IsNumeric on
                    ' Text.
                    strSQL = strSQL & "', " & txt_cena.InvText
                    strSQL = strSQL & ", 0, " & DirectCast(cmb_grp_prof.SelectedItem, UredjeniPar).Drugi
                    strSQL = strSQL & " , 0,'" & SqlTekst(txt_putanjaSlike.Text) & "', 'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', 0 )"

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    ' After the insert, the combo is refreshed and a lock file is written with t =
                    ' 0. The update path below does the same with t = 1.
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    t = 0
                    poruka = deklaracije.Prevedi(332) & " " & txt_naziv.Text
                    deklaracije.NapraviLockFajl(t, poruka)

                    MainFrame.VB7Forms.Forms.Remove(Me)
                    Me.Close()
                End If
            Else
                If MsgBox(deklaracije.Prevedi(579), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    strSQL = "UPDATE OJ_PROF SET NAZIV_OJ = '" & SqlTekst(txt_naziv.Text)
                    strSQL = strSQL & "', FOR_OJ = '" & SqlTekst(txt_formula.Text)
                    strSQL = strSQL & "', CENA = " & txt_cena.InvText
                    strSQL = strSQL & ", PUTANJA_SLIKE = '" & SqlTekst(txt_putanjaSlike.Text)
                    ' Only the row with this form's id_oj_prof is updated.
                    strSQL = strSQL & "' WHERE ID_OJ_PROF = " & id_oj_prof

                    komandaCom.ActiveConnection = MainFrame.DefInstance.conn
                    komandaCom.CommandText = strSQL
                    komandaCom.Execute()
                    MainFrame.DefInstance.OpenPro.SelektujKombo()
                    t = 1
                    poruka = deklaracije.Prevedi(332) & " " & txt_naziv.Text
                    deklaracije.NapraviLockFajl(t, poruka)

                    MainFrame.VB7Forms.Forms.Remove(Me)

                    Me.Close()

                End If
            End If
        End If
    End Sub

    Private Sub ojacanja_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub
        ' Localization receives the mode, so captions can differ between new and change.
        ApplyLocalization(stanje)
        MainFrame.VB7Forms.Forms.Add(Me)
        popunikontrole()

    End Sub

    Private Sub btn_fileDialog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fileDialog.Click
        ' Opens the picture picker at the current path. The text box changes only when the dialog
        ' returns OK.
        Dim slike As New SlikeElemenata(txt_putanjaSlike.Text, 2)
        If slike.ShowDialog(MainFrame.DefInstance) = DialogResult.OK Then
            txt_putanjaSlike.Text = slike.IzabranaSlika
        End If
    End Sub

    
    Private Sub txt_formula_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_formula.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Character code 12 (Ctrl+L) asks MainFrame to show its legend for the formula box.
        If KeyAscii = 12 Then
            MainFrame.DefInstance.PozoviLegendu(txt_formula)
        End If
        ' A zero character code is marked handled, so the key is swallowed.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
