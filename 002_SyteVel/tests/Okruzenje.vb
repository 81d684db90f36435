''' <summary>
''' Where every test of 002 starts: a fresh database file made from the schema, opened as the
''' program's connection on DSN OPP, and what MainFrame_Load sets up after the licence check (which
''' refuses here and is never passed); a message box in that start fails the test. Windows that a
''' job opens modally are worked by the actions given to KadSeOtvori, and message boxes are answered
''' with Odgovor, their texts kept in Poruke.
''' </summary>
Public Module Okruzenje
    Public Poruke As New List(Of String)
    Public Odgovor As DialogResult = DialogResult.OK
    Private ReadOnly _radnje As New Dictionary(Of Type, Action(Of Form))
    Private WithEvents _tajmer As New Timer With {.Interval = 30}
    Private ReadOnly _prozori As New List(Of Form)
    Private _greska As Exception

    Public Sub NovaBaza(ParamArray naredbe() As String)
        Environment.SetEnvironmentVariable("OPP_DB", IO.Path.Combine(IO.Path.GetTempPath(), "opp-" & Guid.NewGuid().ToString("N") & ".sqlite"))
        Dim mf As MainFrame = MainFrame.DefInstance
        mf.conn = New ADODB.Connection
        mf.conn.Open("DSN=OPP;uid=;")
        For Each naredba As String In naredbe
            Izvrsi(naredba)
        Next
        Poruke.Clear()
        _radnje.Clear()
        Odgovor = DialogResult.OK
        _tajmer.Start()
        ' What Load runs after the check, in its order, except the menu captions it sets (Prevedi of
        ' each item's id) and the import of a file given as the only argument (the runner has more).
        ' The history file is opened by the program's own code: VB's file numbers belong to the
        ' assembly that opens the file.
        If FileHandle = 0 Then Pozovi(New Istorija(), "btn_zatvori_Click", Nothing, Nothing)
        nestoJePromenjeno = False
        jezik = Vrednost("SELECT ROW_NAME FROM LANGUAGUES WHERE ACTIVE = 1").ToString()
        MainFrame.isChinese = CInt(Vrednost("SELECT ID_LANGUAGUE FROM LANGUAGUES WHERE ACTIVE = 1")) = 10
        nema_poruke = Vrednost("SELECT " & jezik & " FROM MESSAGES_DB WHERE ID_MESSAGE = 0").ToString()
        mf.poruke.Clear()
        Pozovi(mf, "PopuniPoruke")
        mf.currentSystemCulture = Threading.Thread.CurrentThread.CurrentCulture
        sifre_profila.Clear()
        imena_profila.Clear()
        PopuniKolekcijeProfila()
        ' On False Load shows "Unable to associate file extensions!".
        Assert.True(Pozovi(mf, "CreateFileAssociation", ".op3", "OPPDBDoc", "OpenPRO import file", Application.ExecutablePath))
        Pozovi(mf, "InicijalizacijaKorisnika")
        If mf.OpenPro IsNot Nothing Then mf.OpenPro.Dispose()
        mf.OpenPro = New OpenPROmain2(True)
        Pozovi(mf, "ProveriPridruzivanjeSirovina")
        mf.OpenPro.Show()
        Pozovi(mf, "DefinisiVerzije")
        ' A start shows no message box.
        Assert.Empty(Poruke)
    End Sub

    Public Sub Izvrsi(ByVal naredba As String)
        Dim komanda As New ADODB.Command(MainFrame.DefInstance.conn, naredba)
        Assert.NotEqual(-1, komanda.Execute())
    End Sub

    Public Function Vrednost(ByVal upit As String) As Object
        Return New Data.Odbc.OdbcCommand(upit, MainFrame.DefInstance.conn.ODBCConn).ExecuteScalar()
    End Function

    Public Function Pozovi(ByVal objekat As Object, ByVal metod As String, ParamArray argumenti() As Object) As Object
        Return objekat.GetType().GetMethod(metod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(objekat, argumenti)
    End Function

    Public Function Kontrola(Of T As Control)(ByVal forma As Form, ByVal ime As String) As T
        Return CType(forma.Controls.Find(ime, True)(0), T)
    End Function

    ''' <summary>
    ''' The main dialog shows the list re with the row showing red selected (Nothing: none) and its
    ''' button dugme is clicked; the window T it opens (if any) is worked by radnja and closed.
    ''' </summary>
    Public Sub Radi(Of T As Form)(ByVal re As OpenPROmain2.RADNI_ELEMENT, ByVal red As String, ByVal dugme As String, Optional ByVal radnja As Action(Of T) = Nothing)
        If radnja IsNot Nothing Then KadSeOtvori(Of T)(radnja)
        Dim op As OpenPROmain2 = MainFrame.DefInstance.OpenPro
        op.SelektujTreeNode(re)
        op.DataGridView_elementi.ClearSelection()
        If red IsNot Nothing Then op.DataGridView_elementi.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.Value) = red)).Selected = True
        Klik(Kontrola(Of Button)(op, dugme))
    End Sub

    ''' <summary>
    ''' Clicks the control named dugme of window f.
    ''' </summary>
    Public Sub Klikni(ByVal f As Form, ByVal dugme As String)
        Dim b As Control = Kontrola(Of Control)(f, dugme)
        b.GetType().GetMethod("PerformClick").Invoke(b, Nothing)
    End Sub

    ''' <summary>
    ''' Types tekst into cell (red, kolona) of the grid through its editor, as a user does.
    ''' </summary>
    Public Sub Upisi(ByVal grid As DataGridView, ByVal red As Integer, ByVal kolona As Integer, ByVal tekst As String)
        grid.CurrentCell = grid.Rows(red).Cells(kolona)
        grid.BeginEdit(True)
        grid.EditingControl.Text = tekst
        grid.EndEdit()
    End Sub

    Public Sub Klik(ByVal dugme As Object)
        Klik(Sub() dugme.PerformClick())
    End Sub

    ''' <summary>
    ''' Clicks a button or menu item (or does otvori), then disposes the windows worked meanwhile
    ''' (Mono's finalizer lays out a window's owner and fails) and throws again what failed inside;
    ''' it may be called again from inside such a window.
    ''' </summary>
    Public Sub Klik(ByVal otvori As Action)
        Dim prethodni As Integer = _prozori.Count
        Dim spoljna As Exception = _greska
        _greska = Nothing
        otvori()
        Dim greska As Exception = _greska
        _greska = spoljna
        _prozori.Skip(prethodni).ToList().ForEach(Sub(f) f.Dispose())
        _prozori.RemoveRange(prethodni, _prozori.Count - prethodni)
        If greska IsNot Nothing Then Throw New Exception("in the window", greska)
    End Sub

    ''' <summary>
    ''' The next time a window of type T shows, radnja works it; it is closed after.
    ''' </summary>
    Public Sub KadSeOtvori(Of T As Form)(ByVal radnja As Action(Of T))
        _radnje(GetType(T)) = Sub(f) radnja(CType(f, T))
    End Sub

    Private Sub _tajmer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _tajmer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Poruke.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = Odgovor
            ElseIf _radnje.ContainsKey(f.GetType()) Then
                Dim radnja As Action(Of Form) = _radnje(f.GetType())
                _radnje.Remove(f.GetType())
                _prozori.Add(f)
                ' Run after this tick: Mono's timer does not tick again while its handler runs.
                f.BeginInvoke(Sub()
                                  Try
                                      radnja(f)
                                  Catch ex As Exception
                                      _greska = ex
                                  End Try
                                  If f.Visible Then f.Close()
                              End Sub)
            End If
        Next
    End Sub
End Module
