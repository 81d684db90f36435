' Translates the captions and tooltips of a Windows form and its controls from PREVOD_DB rows, and
' remembers the form's position and size between openings. DoLocalization starts with empty maps,
' loads rows keyed by the form's runtime type name, and gathers every nested control. It then
' assigns text and tooltips by control name. PreviewLocalization opens its own connection for a
' chosen language, while ApplyLocalization uses the main frame's connection and the current
' language. The Load handler restores the saved bounds from the dialog settings store, and
' FormClosed writes them back.
Imports ADODB
Imports System.Windows.Forms

Partial Public Class LocalizedForm
    Inherits Form

    ''' <summary>
    ''' A single ToolTip component serves all controls of the form, so running the localization
    ''' again replaces tooltips on the same component.
    ''' </summary>
    Dim dTooltip As New ToolTip
    'Lokalizacija
    Private nazivDijaloga As String
    ''' <summary>
    ''' A value of 0 means only the base rows (VRSTA 0) are loaded; any other value also loads the
    ''' rows for that mode.
    ''' </summary>
    Private modDijaloga As Integer = 0
    ''' <summary>
    ''' Maps a control name to its caption; a later row for the same name replaces the earlier one.
    ''' </summary>
    Private prevod As Dictionary(Of String, String)
    Private tooltips As Dictionary(Of String, String)
    ''' <summary>
    ''' This flat list includes the form itself, so a row whose ID_KONTROLE is the form's Name sets
    ''' the window caption through the Text override.
    ''' </summary>
    Private sveKontrlole As List(Of Control)

    Protected Sub PreviewLocalization(ByVal modDijaloga As Integer, ByVal idJezika As Integer)
        Dim conn As New Connection
        ' This separate connection is closed once the preview is done; the main frame's connection
        ' is left untouched.
        conn.Open("DSN=OPP;uid=;pwd=YOUR_PASSWORD;Persist Security Info=True;")
        DoLocalization(modDijaloga, idJezika, conn)
        conn.Close()
    End Sub

    Protected Sub ApplyLocalization(ByVal modDijaloga As Integer)
        DoLocalization(modDijaloga, deklaracije.idJezika, MainFrame.DefInstance.conn)
    End Sub

    Private Sub DoLocalization(ByVal modDijaloga As Integer, ByVal idJezika As Integer, ByRef conn As Connection)
        ' The runtime type name is used, so a derived form reads the rows stored under its own
        ' class name rather than under LocalizedForm.
        nazivDijaloga = Me.GetType().Name
        Me.modDijaloga = modDijaloga
        ' The maps are rebuilt on each call so entries from a previously shown language do not
        ' linger.
        prevod = New Dictionary(Of String, String)
        tooltips = New Dictionary(Of String, String)
        sveKontrlole = New List(Of Control)
        LoadLocalization(conn, idJezika)
        ' The controls must be collected before the text and tooltips can be applied to them.
        GetAllControls(sveKontrlole, Me)
        ApplyLocalization()
        InitializeTooltips()
    End Sub

    Private Sub InitializeTooltips()
        Dim k As Control
        Dim n As String
        For Each k In sveKontrlole
            n = k.Name
            ' A tooltip is set only when the text is non-empty; a control with no entry keeps any
            ' tooltip it already had on dTooltip.
            If tooltips.ContainsKey(n) AndAlso tooltips(n) <> String.Empty Then
                dTooltip.SetToolTip(k, tooltips(n))
            End If
        Next
    End Sub

    Private Sub ApplyLocalization()
        Dim k As Control
        Dim n As String
        For Each k In sveKontrlole
            n = k.Name
            ' A control with no translated text keeps its designer text.
            If prevod.ContainsKey(n) Then
                k.Text = prevod(n)
            End If
        Next
    End Sub

    Private Sub LoadLocalization(ByRef conn As Connection, ByVal idJezika As Integer)
        ' Single quotes in the type name are doubled so the name stays inside the SQL string
        ' literal.
        Dim SQL As String = "select ID_KONTROLE, TEKST, TOOLTIP from PREVOD_DB where ID_DIJALOGA = '" & Replace(nazivDijaloga, "'", "''") & "' and VRSTA = 0 and ID_JEZIKA = " & idJezika
        Dim oRS As New RecordSet
        oRS.Open(SQL, conn)
        Dim k As String
        Dim t As String
        Dim tt As String
        With oRS
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    k = .Fields("ID_KONTROLE").Value.ToString
                    t = .Fields("TEKST").Value.ToString
                    tt = .Fields("TOOLTIP").Value.ToString
                    ' Caption and tooltip are read independently, so a row can supply just one of
                    ' them while the other keeps its value.
                    If t <> String.Empty Then
                        If Not prevod.ContainsKey(k) Then
                            prevod.Add(k, t)
                        Else
                            prevod(k) = t
                        End If
                    End If
                    If tt <> String.Empty Then
                        If Not tooltips.ContainsKey(k) Then
                            tooltips.Add(k, tt)
                        Else
                            tooltips(k) = tt
                        End If
                    End If
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        oRS.Close()
        ' Mode rows are read after the base rows, so they overwrite. For example, if the base row
        ' gives "Save" and the mode 2 row gives "Add" for the same control, "Add" is shown.
        If modDijaloga <> 0 Then
            Dim SQLM As String = "select ID_KONTROLE, TEKST, TOOLTIP from PREVOD_DB where ID_DIJALOGA = '" & Replace(nazivDijaloga, "'", "''") & "' and VRSTA = " & modDijaloga.ToString & " and ID_JEZIKA = " & idJezika
            oRS.Open(SQLM, conn)
            Dim km As String
            Dim tm As String
            Dim ttm As String
            With oRS
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        km = .Fields("ID_KONTROLE").Value.ToString
                        tm = .Fields("TEKST").Value.ToString
                        ttm = .Fields("TOOLTIP").Value.ToString
                        If tm <> String.Empty Then
                            If Not prevod.ContainsKey(km) Then
                                prevod.Add(km, tm)
                            Else
                                prevod(km) = tm
                            End If
                        End If
                        If ttm <> String.Empty Then
                            If Not tooltips.ContainsKey(km) Then
                                tooltips.Add(km, ttm)
                            Else
                                tooltips(km) = ttm
                            End If
                        End If
                        .MoveNext()
                    Loop Until .EOF
                End If
            End With
            oRS.Close()
        End If
    End Sub

    Private Sub GetAllControls(ByRef lista As List(Of Control), ByRef kontrola As Control)
        lista.Add(kontrola)
        ' The walk is depth-first, so each container is listed before its children.
        For Each c As Control In kontrola.Controls
            GetAllControls(lista, c)
        Next
    End Sub

    ''' <summary>
    ''' A form with no control box gets its caption bar with its text. .NET keeps the client size
    ''' then; Mono keeps the window size and cuts the bottom of the form, so the client size is set again.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            ' The client size is captured before the caption changes, because changing the caption
            ' can resize the client area.
            Dim velicina As System.Drawing.Size = Me.ClientSize
            MyBase.Text = value
            If Not Me.ControlBox Then Me.ClientSize = velicina
        End Set
    End Property

    Private Sub LocalizedForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim gOsobinaSirine As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "Sirina")
        Dim gOsobinaVisine As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "Visina")
        Dim gOsobinaPosX As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "PosX")
        Dim gOsobinaPosY As Object = Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.VratiOsobinu(Me.GetType(), "PosY")
        ' Bounds are restored only when both a width and a height were stored; otherwise the
        ' designer layout is kept.
        If Not IsNothing(gOsobinaSirine) AndAlso Not IsNothing(gOsobinaVisine) Then
            Dim gSirina As Integer = CInt(gOsobinaSirine)
            Dim gVisina As Integer = CInt(gOsobinaVisine)
            Dim gPosX As Integer = CInt(gOsobinaPosX)
            Dim gPosY As Integer = CInt(gOsobinaPosY)
            Me.Location = New System.Drawing.Point(gPosX, gPosY)
            Me.Width = gSirina
            Me.Height = gVisina
        End If
    End Sub

    Private Sub LocalizedForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' When the form is minimized or maximized, RestoreBounds gives the normal-window
        ' rectangle, so the next Load reopens the form at its normal size and place.
        Dim granice As System.Drawing.Rectangle = If(Me.WindowState = FormWindowState.Normal, Me.Bounds, Me.RestoreBounds)
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "PosX", granice.X)
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "PosY", granice.Y)
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "Sirina", granice.Width)
        Osobine_dijaloga.SkladisteOsobinaDijaloga.Instanca.PostaviOsobinu(Me.GetType(), "Visina", granice.Height)
    End Sub

End Class
