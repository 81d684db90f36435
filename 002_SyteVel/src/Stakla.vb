' A dialog that creates or edits one glass record in the STAKLO table, together with an optional
' fill row in ISPUNE that holds an image file name, a billing flag, a width, a height and a
' display mode. Load reads the STAKLO fields when id_stakla is set, then calls PromeniStanje,
' which either loads the ISPUNE row or applies defaults and sets stanje. The save button reads
' stanje to choose between inserting a new record and updating an existing one. Fill images live
' in an "ispune" folder next to the database file. Previews go through PostaviSliku, which
' disposes the image it replaces.
Option Strict Off
Option Explicit On

Imports ADODB
Imports OPP3CustomControls
Imports System
Imports System.Drawing.Image
Imports System.IO

Friend Class Stakla
	Inherits LocalizedForm
	
	
	''' <summary>
	''' Scratch buffer for SQL text, reused by every query and command in the form.
	''' </summary>
	Dim strSQL As String
	
	Dim unos As String
	
	'vars - staklo
	Dim StaklaSet As New ADODB.RecordSet
	Dim GumeSet As New ADODB.RecordSet
	
       ''' <summary>
       ''' Shared ADO command for every INSERT, UPDATE and DELETE; its connection is reassigned
       ''' before each Execute.
       ''' </summary>
       Public komandaCom As New Command
       ''' <summary>
       ''' -1 marks a new record, and Load uses it to pick the "NOVO" path; any other value is the
       ''' key of the row being edited.
       ''' </summary>
       Public id_stakla As Integer = -1
	''' <summary>
	''' Only PromeniStanje("NOVO") sets "NOVO"; any other value, including Nothing, sends the save
	''' button down the update path.
	''' </summary>
	Dim stanje As String
	''' <summary>
	''' Despite its name, this holds the fill-image folder that Load derives from the database path,
	''' not a connection string.
	''' </summary>
	Dim konekcija As String
	Dim puna_putanja As String
	
       'if loadForm is set to FALSE, loading the form does nothing. disabled is used when old open-save are run, since they were not
       'supporting default values.
       Private loadForm As Boolean = True
       ''' <summary>
       ''' With loadForm False, Load returns at once, so no localization, form registration or data
       ''' loading happens; id_stakla stays -1.
       ''' </summary>
       Public Sub New(ByVal loadForm As Boolean)
           MyBase.New()
           Me.InitializeComponent()
           Me.loadForm = loadForm
       End Sub

       ''' <summary>
       ''' Edit constructor: the given id makes Load fetch that STAKLO row and its fill.
       ''' </summary>
       Public Sub New(ByVal id_stakla As Integer)
           MyBase.New()
           Me.InitializeComponent()
           Me.id_stakla = id_stakla
       End Sub

       ''' <summary>
       ''' For "NOVO" this only sets defaults. For any other value it reads the fill row of
       ''' id_stakla and uses the first match. chk_ispuna ends up checked only when a fill row
       ''' exists, and that change fires chk_ispuna_CheckedChanged, which shows or hides the fill
       ''' panels.
       ''' </summary>
       Public Sub PromeniStanje(ByRef novoStanje As String)
           If novoStanje = "NOVO" Then
               stanje = "NOVO"
               Me.opt_obican_obracun.Checked = True
               Me.opt_center.Checked = True
           Else
               strSQL = "SELECT * FROM ISPUNE WHERE ID_STAKLA = " & id_stakla
               StaklaSet.Open(strSQL, MainFrame.DefInstance.conn)
               With StaklaSet
                   If Not .BOF And Not .EOF Then
                       chk_ispuna.CheckState = System.Windows.Forms.CheckState.Checked
                       .MoveFirst()
                       Me.txt_putanja.Text = .Fields("IME_FAJLA").Value.ToString()

                       ' Path.Combine joins the image folder with the stored file name; if the
                       ' stored name is already rooted, Combine returns it unchanged.
                       Dim putanja As String = System.IO.Path.Combine(konekcija, Me.txt_putanja.Text)
                       If IO.File.Exists(putanja) Then
                           Try
                               ' The Bitmap copy is taken so the file is not held open after Using
                               ' disposes the loaded image; load errors are swallowed and the
                               ' preview stays as it was.
                               Using dddd As System.Drawing.Image = System.Drawing.Image.FromFile(putanja)
                                   Me.PostaviSliku(New System.Drawing.Bitmap(dddd))
                               End Using
                           Catch ex As Exception
                           End Try
                       End If

                       ' OBRACUN 0 selects ordinary billing; any other number selects per-piece
                       ' billing.
                       If Integer.Parse(.Fields("OBRACUN").Value) = 0 Then
                           Me.opt_obican_obracun.Checked = True
                       Else
                           Me.opt_komadni_obracun.Checked = True
                       End If

                       ' PRIKAZ 0, 1 and 2 map to center, tile and stretch, mirroring the values
                       ' the save code writes; any other value leaves the display radios
                       ' unchanged.
                       Select Case Integer.Parse(.Fields("PRIKAZ").Value)
                           Case 0
                               opt_center.Checked = True
                           Case 1
                               opt_tile.Checked = True
                           Case 2
                               opt_stretch.Checked = True
                       End Select
                       txt_sirina.Text = .Fields("SIRINA").Value.ToString
                       txt_visina.Text = .Fields("VISINA").Value.ToString
                   Else
                       Me.chk_ispuna.CheckState = System.Windows.Forms.CheckState.Unchecked
                       Me.opt_obican_obracun.Checked = True
                       Me.opt_center.Checked = True
                   End If
               End With
               StaklaSet.Close()
           End If
       End Sub

       ''' <summary>
       ''' Both branches validate the same way and ask for confirmation. The "NOVO" branch inserts
       ''' new STAKLO and ISPUNE rows; the other updates STAKLO by id_stakla and replaces its fill
       ''' row. Both then refresh the main list, call NapraviLockFajl and close with OK.
       ''' </summary>
       Private Sub btn_promeni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_promeni.Click
           If stanje = "NOVO" Then
               ' Or does not short-circuit, so every test runs; an empty box also fails IsNumeric.
               If txt_naziv_stakla.Text = "" Or txt_debljina.Text = "" Or Not IsNumeric(txt_debljina.Text) _
                   Or txt_cena.Text = "" Or Not IsNumeric(txt_cena.Text) Then
                   MsgBox(Prevedi(256))
               Else
                   ' For the fill glass type, width and height must parse as integers of at least
                   ' 100. For example, "150.5" passes IsNumeric, but TryParse leaves 0, so 0 < 100
                   ' rejects it.
                   If chk_ispuna.CheckState = System.Windows.Forms.CheckState.Checked Then
                       If XRadioButton_ispuna.Checked = True Then
                           If Not IsNumeric(txt_sirina.Text) Or txt_sirina.Text = "" Or Not IsNumeric(txt_visina.Text) Or txt_visina.Text = "" Then
                               MsgBox(Prevedi(256))
                               Exit Sub
                           Else
                               Dim sirina As Integer = 0
                               Dim visina As Integer = 0
                               Integer.TryParse(txt_sirina.Text, sirina)
                               Integer.TryParse(txt_visina.Text, visina)
                               If sirina < 100 Or visina < 100 Then
                                   MsgBox(Prevedi(256))
                                   Exit Sub
                               End If
                           End If
                       End If
                       ' Any checked fill, whatever the glass type, needs an image name and
                       ' numeric dimensions.
                       If txt_putanja.Text = "" Or Not IsNumeric(txt_sirina.Text) Or Not IsNumeric(txt_visina.Text) Then
                           MsgBox(Prevedi(256))
                           Exit Sub
                       End If
                   End If

                   If MsgBox(Prevedi(783), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                       Dim brojac As Integer = 0
                       ' Descending order puts the highest id first, so the new id is that value +
                       ' 1, or 1 when the table is empty (e.g. max 17 gives 18).
                       strSQL = "SELECT * FROM STAKLO ORDER BY ID_STAKLA DESC"

                       StaklaSet.Open(strSQL, MainFrame.DefInstance.conn)
                       With StaklaSet
                           If Not .BOF And Not .EOF Then
                               .MoveFirst()
                               brojac = Integer.Parse(.Fields("id_stakla").Value)
                           End If
                       End With
                       StaklaSet.Close()

                       '------INSERT----novi
                       'kreiraj upisnu naredbu, uz pomoc ADO komande
                       strSQL = "INSERT INTO STAKLO VALUES (" & brojac + 1 & ", '" & Replace(txt_naziv_stakla.Text, "'", "''")

                       ' The VALUES list is positional, so it must follow the STAKLO column order:
                       ' id, name with quotes doubled, thickness, price, a fixed 0, a fixed string
                       ' literal, and the fill flag. Numbers come from InvText and are not quoted.
                       strSQL = strSQL & "', " & txt_debljina.InvText

                       strSQL = strSQL & ", " & txt_cena.InvText

                       strSQL = strSQL & ", 0, " & "'FFFFFFFFFFFFFFFFFFFFFFFFFFFFFF', "
                       ' ISPUNA is written as 1 when the fill glass type is selected and 0
                       ' otherwise.
                       strSQL = strSQL & IIf(Me.XRadioButton_ispuna.Checked = True, 1, 0).ToString & ")"

                       komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                       komandaCom.CommandText = strSQL
                       komandaCom.Execute()

                       'INSERT ISPUNE'
                       If chk_ispuna.CheckState = System.Windows.Forms.CheckState.Checked Then
                           ' The fill row reuses the new glass id; its columns are id, file name,
                           ' billing flag (1 for per-piece), width, height and display mode.
                           strSQL = "INSERT INTO ISPUNE VALUES ( " & brojac + 1
                           strSQL = strSQL & ", '" & Replace(txt_putanja.Text, "'", "''")
                           strSQL = strSQL & "', " & IIf(opt_komadni_obracun.Checked = True, 1, 0)
                           strSQL = strSQL & ", " & txt_sirina.InvText
                           strSQL = strSQL & ", " & txt_visina.InvText

                           ' Center writes 0 and tile writes 1; anything else, stretch included,
                           ' writes 2, matching the read mapping in PromeniStanje.
                           If opt_center.Checked = True Then
                               strSQL = strSQL & ", 0 )"
                           ElseIf opt_tile.Checked = True Then
                               strSQL = strSQL & ", 1 )"
                           Else
                               strSQL = strSQL & ", 2 )"
                           End If

                           komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                           komandaCom.CommandText = strSQL
                           komandaCom.Execute()
                       End If
                       MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
                       Dim tip As Short = 0
                       Dim opis As String = Prevedi(229) & " " & txt_naziv_stakla.Text
                       ' tip is 0 here for an insert and 1 in the update branch; opis joins
                       ' translated text with the glass name.
                       NapraviLockFajl(tip, opis)

                       Me.DialogResult = System.Windows.Forms.DialogResult.OK
                       ' Removal from the form list pairs with the Add done in Load.
                       MainFrame.VB7Forms.Forms.Remove(Me)
                       Me.Close()
                   End If
               End If
           Else
               ' Same validation as the insert branch, applied before an update.
               If txt_naziv_stakla.Text = "" Or txt_debljina.Text = "" Or Not IsNumeric(txt_debljina.Text) _
                   Or txt_cena.Text = "" Or Not IsNumeric(txt_cena.Text) Then
                   MsgBox(Prevedi(256))
               Else
                   If chk_ispuna.CheckState = System.Windows.Forms.CheckState.Checked Then
                       If XRadioButton_ispuna.Checked = True Then
                           If Not IsNumeric(txt_sirina.Text) Or txt_sirina.Text = "" Or Not IsNumeric(txt_visina.Text) Or txt_visina.Text = "" Then
                               MsgBox(Prevedi(256))
                               Exit Sub
                           Else
                               Dim sirina As Integer = 0
                               Dim visina As Integer = 0
                               Integer.TryParse(txt_sirina.Text, sirina)
                               Integer.TryParse(txt_visina.Text, visina)
                               If sirina < 100 Or visina < 100 Then
                                   MsgBox(Prevedi(256))
                                   Exit Sub
                               End If
                           End If
                       End If
                       If txt_putanja.Text = "" Or Not IsNumeric(txt_sirina.Text) Or Not IsNumeric(txt_visina.Text) Then
                           MsgBox(Prevedi(256))
                           Exit Sub
                       End If
                   End If
                   If MsgBox(Prevedi(784), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                       'Update - menja se
                       strSQL = "UPDATE STAKLO SET NAZIV_STAKLA = '" & Replace(txt_naziv_stakla.Text, "'", "''")
                       strSQL = strSQL & "', DEBLJINA_STAKLA = " & txt_debljina.InvText
                       strSQL = strSQL & ", CENA = " & txt_cena.InvText
                       strSQL = strSQL & ", ISPUNA = " & IIf(Me.XRadioButton_ispuna.Checked = True, 1, 0)
                       ' The update touches only name, thickness, price and fill flag; the id
                       ' stays the key.
                       strSQL = strSQL & " WHERE ID_STAKLA = " & id_stakla

                       'KOMANDE - prosledjuje se SQL i izvrsava
                       komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                       komandaCom.CommandText = strSQL
                       komandaCom.Execute()

                       ' The old fill row is always deleted, and a new one is inserted only when
                       ' the fill box is checked, so unchecking it removes the fill entirely.
                       strSQL = "DELETE FROM ISPUNE WHERE ID_STAKLA = " & id_stakla
                       komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                       komandaCom.CommandText = strSQL
                       komandaCom.Execute()

                       If chk_ispuna.CheckState = System.Windows.Forms.CheckState.Checked Then
                           strSQL = "INSERT INTO ISPUNE VALUES ( " & id_stakla
                           strSQL = strSQL & ", '" & Replace(txt_putanja.Text, "'", "''")
                           strSQL = strSQL & "', " & IIf(opt_komadni_obracun.Checked = True, 1, 0)
                           strSQL = strSQL & ", " & txt_sirina.InvText
                           strSQL = strSQL & ", " & txt_visina.InvText

                           If opt_center.Checked = True Then
                               strSQL = strSQL & ", 0 )"
                           ElseIf opt_tile.Checked = True Then
                               strSQL = strSQL & ", 1 )"
                           Else
                               strSQL = strSQL & ", 2 )"
                           End If

                           komandaCom.let_ActiveConnection(MainFrame.DefInstance.conn)
                           komandaCom.CommandText = strSQL
                           komandaCom.Execute()
                       End If
                       MainFrame.DefInstance.OpenPro.OsveziListuBezKomba()
                       Dim tip As Short = 1
                       Dim opis As String = Prevedi(229) & " " & txt_naziv_stakla.Text
                       NapraviLockFajl(tip, opis)
                       Me.DialogResult = System.Windows.Forms.DialogResult.OK
                       MainFrame.VB7Forms.Forms.Remove(Me)
                       Me.Close()
                   End If
               End If
           End If
       End Sub

       ''' <summary>
       ''' Closing without saving returns Cancel and unregisters the form, as the save path does.
       ''' </summary>
       Private Sub cmb_zatvori_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmb_zatvori.Click
           MainFrame.VB7Forms.Forms.Remove(Me)
           Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
           Me.Close()
       End Sub

       ''' <summary>
       ''' Skipped entirely when built with loadForm False. Otherwise it registers the form, derives
       ''' the image folder, and loads data before PromeniStanje sets the mode.
       ''' </summary>
       Private Sub Stakla_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
           If Not loadForm Then Return
           ApplyLocalization(0)

           MainFrame.VB7Forms.Forms.Add(Me)
           Me.PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

           konekcija = MainFrame.DefInstance.conn.DatabasePath

           Try
               ' InStrRev is 1-based, so pos - 1 is the length of the text before the last
               ' backslash. For example, "X:\db\main.mdb" has its last "\" at 6, which gives
               ' "X:\db" and then "X:\db\ispune". A path with no backslash gives length -1,
               ' Substring throws, and the form closes.
               konekcija = konekcija.Substring(0, InStrRev(konekcija, "\") - 1)
               konekcija &= "\ispune"
           Catch ex As Exception
               MsgBox("Unable to find path to glass images folder!")
               Me.Close()
               Return
           End Try

           If Me.id_stakla <> -1 Then
               strSQL = "SELECT * FROM STAKLO WHERE ID_STAKLA = " & id_stakla
               StaklaSet.Open(strSQL, MainFrame.DefInstance.conn)

               With StaklaSet
                   If Not .BOF And Not .EOF Then
                       .MoveFirst()
                       ' If several rows matched, the fields would hold the last one's values.
                       ' ISPUNA 1 selects the fill radio; anything else, including a value that
                       ' fails to parse (left as 0), selects plain glass.
                       Do
                           Me.txt_naziv_stakla.Text = .Fields("NAZIV_STAKLA").Value.ToString()
                           Me.txt_debljina.Text = .Fields("DEBLJINA_STAKLA").Value.ToString()
                           Me.txt_cena.Text = .Fields("CENA").Value.ToString()
                           Dim ispuna_int As Integer = 0
                           Integer.TryParse(.Fields("ISPUNA").Value, ispuna_int)
                           Me.XRadioButton_staklo.Checked = IIf(ispuna_int = 1, False, True)
                           Me.XRadioButton_ispuna.Checked = IIf(ispuna_int = 1, True, False)
                           .MoveNext()
                       Loop Until .EOF = True
                   End If
               End With
               StaklaSet.Close()

               ' Any text other than "NOVO" loads the existing fill row.
               PromeniStanje("PROMENA")
           Else
               PromeniStanje("NOVO")
           End If
       End Sub

       ''' <summary>
       ''' The bitmap, dimension and display panels, the preview and its label appear only while a
       ''' fill is checked.
       ''' </summary>
       Private Sub chk_ispuna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ispuna.CheckedChanged
           If chk_ispuna.CheckState = System.Windows.Forms.CheckState.Unchecked Then
               frm_bitmap.Visible = False
               frm_dimenzije.Visible = False
               frm_prikaz.Visible = False
               PictureBox1.Visible = False
               Label6.Visible = False
           Else
               frm_bitmap.Visible = True
               frm_dimenzije.Visible = True
               frm_prikaz.Visible = True
               PictureBox1.Visible = True
               Label6.Visible = True
           End If
       End Sub

       Private Sub opt_nova_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
           txt_putanja.Enabled = True
           btn_open_dijalog.Enabled = True
       End Sub

       Private Sub opt_postojeca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
           txt_putanja.Enabled = False
           btn_open_dijalog.Enabled = False
       End Sub

       Private Sub btn_open_dijalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_open_dijalog.Click
           ' Opens the image picker with the current name and 3; on OK it keeps both the full path
           ' for the preview and the name that is saved to ISPUNE.
           Dim odabir As SlikeElemenata = New SlikeElemenata(txt_putanja.Text, 3)

           If odabir.ShowDialog() = DialogResult.OK Then
               puna_putanja = odabir.PunaPutanjaDoIzabraneSlike
               txt_putanja.Text = odabir.IzabranaSlika

               'preview
               If System.IO.File.Exists(puna_putanja) Then
                   Try
                       Using bitmapa As System.Drawing.Image = System.Drawing.Image.FromFile(puna_putanja)
                           Me.PostaviSliku(New System.Drawing.Bitmap(bitmapa))
                       End Using
                   Catch ex As Exception
                   End Try
               End If
           End If
       End Sub

       Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

       End Sub

       ''' <summary>
       ''' Handles both type radios, so it runs once for each radio whose state changes. Billing
       ''' options are enabled only for the fill type. Plain glass forces ordinary billing and lets
       ''' the user toggle the fill; the fill type forces the fill box on and locks it.
       ''' </summary>
       Private Sub XRadioButton_staklo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRadioButton_staklo.CheckedChanged, XRadioButton_ispuna.CheckedChanged
           opt_komadni_obracun.Enabled = XRadioButton_ispuna.Checked
           opt_obican_obracun.Enabled = XRadioButton_ispuna.Checked
           If XRadioButton_staklo.Checked Then
               opt_obican_obracun.Checked = True
               chk_ispuna.Enabled = True
           Else
               chk_ispuna.Checked = True
               chk_ispuna.Enabled = False
           End If
       End Sub

       ''' <summary>
       ''' Gives callers the entered glass name, which stays readable after the dialog closes.
       ''' </summary>
       Public ReadOnly Property VratiNazivStakla() As String
           Get
               Return txt_naziv_stakla.Text
           End Get
       End Property

       ''' <summary>
       ''' The new image is shown before the old one is disposed, and an image is not disposed when
       ''' it is passed in again. An image smaller than the box in both dimensions is centered at
       ''' native size, e.g. 80x60 in a 200x150 box; otherwise it is zoomed with its aspect ratio
       ''' kept, e.g. 300x60. This overrides the StretchImage mode set in Load.
       ''' </summary>
       Private Sub PostaviSliku(ByVal image As Image)
           Dim staraSlika As Image = Me.PictureBox1.Image
           Me.PictureBox1.Image = image
           If staraSlika IsNot Nothing AndAlso staraSlika IsNot image Then staraSlika.Dispose()
           If image.Width < Me.PictureBox1.Width And image.Height < Me.PictureBox1.Height Then
               Me.PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
               Return
           End If
           Me.PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
       End Sub

   End Class
