' Edits an existing row of RABATNE_GRUPE or adds a new one, using ADODB commands on the main
' frame's connection. When idRG is not -1, Load reads that row and shows the stored fractions as
' percentages, multiplied by 100. OK checks the inputs, divides them by 100 and then either
' updates that row or inserts a row with the next ID_GRUPE. Load adds the form to
' MainFrame.VB7Forms.Forms, and both OK and Cancel remove it before closing. After saving, OK
' calls NapraviLockFajl and OpenPro.OsveziListuBezKomba, and after an update it also redraws the
' calling price form.
Imports SourceLibrary
Imports ADODB

Public Class RG_promena
    Inherits LocalizedForm

    Private Shared m_vb6FormDefInstance As RG_promena
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' A value of -1 means a new group, and OK inserts a row. Any other value is the ID_GRUPE that
    ''' Load reads and OK updates.
    ''' </summary>
    Private idRG As Integer = -1
    Private komanda As New Command
    Private rgSet As New RecordSet
    Private strSQL As String
    ''' <summary>
    ''' This is the form that is refreshed after an update. It is set only through PozivnaForma.
    ''' </summary>
    Private _pozivnaForma As Form = Nothing
    ''' <summary>
    ''' When this is False, Load returns at once, with no localization, no registration in VB7Forms
    ''' and no text boxes filled.
    ''' </summary>
    Dim loadForm As Boolean = True

    Public Property PozivnaForma() As Form
        Get
            Return _pozivnaForma
        End Get
        Set(ByVal value As Form)
            _pozivnaForma = value
        End Set
    End Property

    ''' <summary>
    ''' idRG stays -1 here, so OK inserts unless ID is set first.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.loadForm = loadForm
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' loadForm stays True, so Load reads the row for this id.
    ''' </summary>
    Public Sub New(ByVal idRG As Integer)

        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.idRG = idRG

    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' An empty or non-numeric field shows message 256 and nothing is saved.
        If txt_naziv.Text = String.Empty Or Not IsNumeric(txt_procenat.Text) Or txt_procenat.Text = String.Empty Or Not IsNumeric(txt_otpad.Text) Or txt_otpad.Text = String.Empty Or Not IsNumeric(txt_dodatak.Text) Or txt_dodatak.Text = String.Empty Then
            MsgBox(Prevedi(256))
            Exit Sub
        End If

        Dim procenat As Double = 0.0#
        Dim otpad As Double = 0.0#
        Dim dodatak As Double = 0.0#

        ' Users type percentages, which are stored as fractions: 15 becomes 0.15.
        procenat = CDbl(txt_procenat.Text)
        otpad = CDbl(txt_otpad.Text)
        dodatak = CDbl(txt_dodatak.Text)

        If idRG <> -1 Then

            ' Single quotes are doubled so that a name containing an apostrophe stays one SQL
            ' string literal.
            strSQL = "UPDATE RABATNE_GRUPE SET NAZIV = '" & txt_naziv.Text.Replace("'", "''")
            ' The invariant culture always writes a point as the decimal separator. For example,
            ' 12,5 parsed by CDbl under a comma culture becomes 0.125 in the SQL.
            strSQL &= "', PROCENAT = " & (procenat / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture)
            strSQL &= ", OTPAD = " & (otpad / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture)
            strSQL &= ", DODATAK = " & (dodatak / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture)
            strSQL &= ", PDV = 0"
            strSQL = strSQL & " WHERE ID_GRUPE = " & idRG
            komanda.CommandText = strSQL
            komanda.ActiveConnection = MainFrame.DefInstance.conn
            komanda.Execute()

            ' Only these caller types are redrawn, each with popuniFlex(False). Any other caller
            ' type is left as it is.
            If Not IsNothing(_pozivnaForma) Then
                If _pozivnaForma.GetType Is GetType(cene_profila) Then
                    CType(_pozivnaForma, cene_profila).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_okova) Then
                    CType(_pozivnaForma, cene_okova).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_kitlajsni) Then
                    CType(_pozivnaForma, cene_kitlajsni).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_guma) Then
                    CType(_pozivnaForma, cene_guma).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_stakala) Then
                    CType(_pozivnaForma, cene_stakala).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_dod_profila) Then
                    CType(_pozivnaForma, cene_dod_profila).popuniFlex(False)
                ElseIf _pozivnaForma.GetType Is GetType(cene_celika) Then
                    CType(_pozivnaForma, cene_celika).popuniFlex(False)
                End If
            End If

            ' The first argument is 1 after an update, while the insert path passes 0.
            NapraviLockFajl(1, Prevedi(34) & " " & txt_naziv.Text) 'promenjena je rabatna grupa

        Else

            Dim noviRednibroj As Integer = 0

            ' The new id is the current maximum plus 1, so a maximum of 7 gives 8. An empty table
            ' or a NULL maximum leaves 0, which gives 1.
            strSQL = "SELECT MAX(ID_GRUPE) as MAX FROM RABATNE_GRUPE"
            rgSet.Open(strSQL, MainFrame.DefInstance.conn)

            With rgSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    If Not IsDBNull(.Fields("MAX").Value) Then
                        noviRednibroj = CInt(.Fields("MAX").Value)
                    End If
                End If
            End With
            rgSet.Close()

            strSQL = "INSERT INTO RABATNE_GRUPE (ID_GRUPE, NAZIV, PROCENAT, OTPAD, DODATAK, PDV) VALUES ("
            strSQL &= (noviRednibroj + 1) & ", '" & txt_naziv.Text.Replace("'", "''") & "', "
            strSQL &= (procenat / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture) & ", "
            strSQL &= (otpad / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture) & ", "
            strSQL &= (dodatak / 100.0#).ToString(Globalization.CultureInfo.InvariantCulture) & ", 0 )"

            komanda.CommandText = strSQL
            komanda.ActiveConnection = MainFrame.DefInstance.conn
            komanda.Execute()

            NapraviLockFajl(0, Prevedi(34) & " " & txt_naziv.Text) 'promenjena je rabatna grupa

        End If

        MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()

        ' This undoes the Add in Load, so the shared form list does not keep a closed form.
        MainFrame.VB7Forms.Forms.Remove(Me)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click

        ' Cancel writes nothing to the database.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()

    End Sub

    ''' <summary>
    ''' The setter must run before Load for the row to be loaded. Setting it before OK switches that
    ''' click from insert to update.
    ''' </summary>
    Public Property ID() As Integer
        Get
            Return idRG
        End Get
        Set(ByVal value As Integer)
            idRG = value
        End Set
    End Property

    Private Sub RG_promena_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not loadForm Then
            Return
        End If

        ApplyLocalization(0)

        Dim procenat As Double = 0.0#
        Dim otpad As Double = 0.0#
        Dim dodatak As Double = 0.0#
        Dim pdv As Double = 0.0#

        MainFrame.VB7Forms.Forms.Add(Me)

        ' If no row matches, the name keeps its previous text and the numeric boxes show 0.
        If idRG <> -1 Then
            strSQL = "SELECT * FROM RABATNE_GRUPE WHERE ID_GRUPE = " & idRG

            rgSet.Open(strSQL, MainFrame.DefInstance.conn)

            With rgSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    txt_naziv.Text = .Fields("NAZIV").Value.ToString
                    ' The field value is formatted with the current culture, so it is parsed back
                    ' with the same culture. A failed parse leaves 0.
                    Double.TryParse(.Fields("PROCENAT").Value.ToString, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.CurrentInfo, procenat)
                    Double.TryParse(.Fields("OTPAD").Value.ToString, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.CurrentInfo, otpad)
                    Double.TryParse(.Fields("DODATAK").Value.ToString, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.CurrentInfo, dodatak)
                    Double.TryParse(.Fields("PDV").Value.ToString, Globalization.NumberStyles.Any, Globalization.NumberFormatInfo.CurrentInfo, pdv)
                End If
            End With
            rgSet.Close()

        Else

            ' The numeric boxes are overwritten again below, so a new group opens showing 0 in
            ' each.
            txt_naziv.Text = String.Empty
            txt_procenat.Text = String.Empty
            txt_otpad.Text = String.Empty
            txt_dodatak.Text = String.Empty

        End If

        ' Fractions are shown as percentages, so a stored 0.15 is shown as 15.
        txt_procenat.Text = (procenat * 100.0#).ToString
        txt_otpad.Text = (otpad * 100.0#).ToString
        txt_dodatak.Text = (dodatak * 100.0#).ToString

    End Sub
End Class
