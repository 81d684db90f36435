Imports ADODB
Imports System.Drawing.Color
Partial Class MainFrame
    Inherits LocalizedForm
    
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Static fTerminateCalled As Boolean
            If Not fTerminateCalled Then
                MDIForm_Terminate_Renamed()
                fTerminateCalled = True
            End If
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrame))
        Me._tb_boje_1 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_1 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_folije = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_2 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_dostupnost = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_3 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me._tb_boje_items_sifre_u_boji = New System.Windows.Forms.MenuItem
        Me._tb_cene_1 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_1 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_2 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_3 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_4 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_5 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_6 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_7 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_8 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_9 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_10 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_11 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_12 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_tg = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_13 = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_profili_tg = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_spec_tez_kitlajsne = New System.Windows.Forms.MenuItem
        Me._tb_cene_items_kitlajsne_tg = New System.Windows.Forms.MenuItem
        Me.MenuItem_separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_raster_cena_pozicija = New System.Windows.Forms.MenuItem
        Me.MenuItem_raster_cena_roletni = New System.Windows.Forms.MenuItem
        Me.MenuItem_raster_dorade = New System.Windows.Forms.MenuItem
        Me._tb_elementi_1 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_1 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_2 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_3 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_4 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_5 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_6 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_7 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_8 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_9 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_10 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_11 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_12 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_13 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_15 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_vrste_materijala = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_RadnaMesta = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_RadnaMesta_Pridruzivanje = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_optimizacija = New System.Windows.Forms.MenuItem
        Me._tb_elementi_items_optimizacija_ojacanja = New System.Windows.Forms.MenuItem
        Me._tb_pomoc_1 = New System.Windows.Forms.MenuItem
        Me._tb_pomoc_items_1 = New System.Windows.Forms.MenuItem
        Me._tb_pomoc_items_2 = New System.Windows.Forms.MenuItem
        Me._tb_program_1 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_1 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_2 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_3 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_4 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_6 = New System.Windows.Forms.MenuItem
        Me.MenuItem_program_uvoz_fajl = New System.Windows.Forms.MenuItem
        Me.MenuItem_file_uvoz_web = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me._tb_program_items_7 = New System.Windows.Forms.MenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        '_tb_boje_1
        '
        Me._tb_boje_1.Index = 2
        Me._tb_boje_1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_boje_items_1, Me._tb_boje_items_folije, Me.MenuItem3, Me._tb_boje_items_2, Me._tb_boje_items_dostupnost, Me.MenuItem2, Me._tb_boje_items_3, Me.MenuItem5, Me._tb_boje_items_sifre_u_boji})
        Me._tb_boje_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_boje_1.Text = "&Boje"
        '
        '_tb_boje_items_1
        '
        Me._tb_boje_items_1.Index = 0
        Me._tb_boje_items_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_boje_items_1.Text = "Dostupne boje"
        '
        '_tb_boje_items_folije
        '
        Me._tb_boje_items_folije.Index = 1
        Me._tb_boje_items_folije.Text = "Folije"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        '_tb_boje_items_2
        '
        Me._tb_boje_items_2.Index = 3
        Me._tb_boje_items_2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_boje_items_2.Text = "Boje -> Serije profila"
        '
        '_tb_boje_items_dostupnost
        '
        Me._tb_boje_items_dostupnost.Index = 4
        Me._tb_boje_items_dostupnost.Text = "Dostupnost u bojama"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        '_tb_boje_items_3
        '
        Me._tb_boje_items_3.Index = 6
        Me._tb_boje_items_3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_boje_items_3.Text = "Boje -> Grupe okova"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
        '
        '_tb_boje_items_sifre_u_boji
        '
        Me._tb_boje_items_sifre_u_boji.Index = 8
        Me._tb_boje_items_sifre_u_boji.Text = "Sifre artikala u boji"
        '
        '_tb_cene_1
        '
        Me._tb_cene_1.Index = 3
        Me._tb_cene_1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_cene_items_1, Me._tb_cene_items_2, Me._tb_cene_items_3, Me._tb_cene_items_4, Me._tb_cene_items_5, Me._tb_cene_items_6, Me._tb_cene_items_7, Me._tb_cene_items_8, Me._tb_cene_items_9, Me._tb_cene_items_10, Me._tb_cene_items_11, Me._tb_cene_items_12, Me._tb_cene_items_tg, Me._tb_cene_items_13, Me._tb_cene_items_profili_tg, Me._tb_cene_items_spec_tez_kitlajsne, Me._tb_cene_items_kitlajsne_tg, Me.MenuItem_separator3, Me.MenuItem_raster_cena_pozicija, Me.MenuItem_raster_cena_roletni, Me.MenuItem_raster_dorade})
        Me._tb_cene_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_1.Text = "&Cene"
        '
        '_tb_cene_items_1
        '
        Me._tb_cene_items_1.Index = 0
        Me._tb_cene_items_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_1.Text = "Cene profila"
        '
        '_tb_cene_items_2
        '
        Me._tb_cene_items_2.Index = 1
        Me._tb_cene_items_2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_2.Text = "Cene celika"
        '
        '_tb_cene_items_3
        '
        Me._tb_cene_items_3.Index = 2
        Me._tb_cene_items_3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_3.Text = "Cene kitlajsni"
        '
        '_tb_cene_items_4
        '
        Me._tb_cene_items_4.Index = 3
        Me._tb_cene_items_4.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_4.Text = "Cene guma"
        '
        '_tb_cene_items_5
        '
        Me._tb_cene_items_5.Index = 4
        Me._tb_cene_items_5.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_5.Text = "Cene stakala"
        '
        '_tb_cene_items_6
        '
        Me._tb_cene_items_6.Index = 5
        Me._tb_cene_items_6.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_6.Text = "Cene dodatnih profila"
        '
        '_tb_cene_items_7
        '
        Me._tb_cene_items_7.Index = 6
        Me._tb_cene_items_7.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_7.Text = "Cene okova"
        '
        '_tb_cene_items_8
        '
        Me._tb_cene_items_8.Index = 7
        Me._tb_cene_items_8.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_8.Text = "-"
        '
        '_tb_cene_items_9
        '
        Me._tb_cene_items_9.Index = 8
        Me._tb_cene_items_9.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_9.Text = "Grupe troskova"
        '
        '_tb_cene_items_10
        '
        Me._tb_cene_items_10.Index = 9
        Me._tb_cene_items_10.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_10.Text = "-"
        '
        '_tb_cene_items_11
        '
        Me._tb_cene_items_11.Index = 10
        Me._tb_cene_items_11.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_cene_items_11.Text = "Radna vremena"
        '
        '_tb_cene_items_12
        '
        Me._tb_cene_items_12.Index = 11
        Me._tb_cene_items_12.Text = "-"
        '
        '_tb_cene_items_tg
        '
        Me._tb_cene_items_tg.Index = 12
        Me._tb_cene_items_tg.Text = "Grupe profila - cene / tezine"
        '
        '_tb_cene_items_13
        '
        Me._tb_cene_items_13.Index = 13
        Me._tb_cene_items_13.Text = "Specificne tezine profila"
        '
        '_tb_cene_items_profili_tg
        '
        Me._tb_cene_items_profili_tg.Index = 14
        Me._tb_cene_items_profili_tg.Text = "Cene profila po tezinskim grupama"
        '
        '_tb_cene_items_spec_tez_kitlajsne
        '
        Me._tb_cene_items_spec_tez_kitlajsne.Index = 15
        Me._tb_cene_items_spec_tez_kitlajsne.Text = "Specificne tezine kitlajsni"
        '
        '_tb_cene_items_kitlajsne_tg
        '
        Me._tb_cene_items_kitlajsne_tg.Index = 16
        Me._tb_cene_items_kitlajsne_tg.Text = "Cene kitlajsni po tezinskim grupama"
        '
        'MenuItem_separator3
        '
        Me.MenuItem_separator3.Index = 17
        Me.MenuItem_separator3.Text = "-"
        '
        'MenuItem_raster_cena_pozicija
        '
        Me.MenuItem_raster_cena_pozicija.Index = 18
        Me.MenuItem_raster_cena_pozicija.Text = "Rasteri cena pozicija"
        '
        'MenuItem_raster_cena_roletni
        '
        Me.MenuItem_raster_cena_roletni.Index = 19
        Me.MenuItem_raster_cena_roletni.Text = "Rasteri cena roletni"
        '
        'MenuItem_raster_dorade
        '
        Me.MenuItem_raster_dorade.Index = 20
        Me.MenuItem_raster_dorade.Text = "Raster -> Dorade"
        '
        '_tb_elementi_1
        '
        Me._tb_elementi_1.Index = 1
        Me._tb_elementi_1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_elementi_items_1, Me._tb_elementi_items_2, Me._tb_elementi_items_3, Me._tb_elementi_items_4, Me._tb_elementi_items_5, Me._tb_elementi_items_6, Me._tb_elementi_items_7, Me._tb_elementi_items_8, Me._tb_elementi_items_9, Me._tb_elementi_items_10, Me._tb_elementi_items_11, Me._tb_elementi_items_12, Me._tb_elementi_items_13, Me._tb_elementi_items_15, Me.MenuItem7, Me._tb_elementi_items_vrste_materijala, Me.MenuItem1, Me._tb_elementi_items_RadnaMesta, Me._tb_elementi_items_RadnaMesta_Pridruzivanje, Me.MenuItem6, Me._tb_elementi_items_optimizacija, Me._tb_elementi_items_optimizacija_ojacanja})
        Me._tb_elementi_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_1.Text = "&Elementi"
        '
        '_tb_elementi_items_1
        '
        Me._tb_elementi_items_1.Index = 0
        Me._tb_elementi_items_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_1.Text = "Konstrukcije rama"
        '
        '_tb_elementi_items_2
        '
        Me._tb_elementi_items_2.Index = 1
        Me._tb_elementi_items_2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_2.Text = "Konstrukcije krila"
        '
        '_tb_elementi_items_3
        '
        Me._tb_elementi_items_3.Index = 2
        Me._tb_elementi_items_3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_3.Text = "Konstrukcije stakla"
        '
        '_tb_elementi_items_4
        '
        Me._tb_elementi_items_4.Index = 3
        Me._tb_elementi_items_4.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_4.Text = "Konstrukcije kitlajsni"
        '
        '_tb_elementi_items_5
        '
        Me._tb_elementi_items_5.Index = 4
        Me._tb_elementi_items_5.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_5.Text = "Konstrukcije roletni"
        '
        '_tb_elementi_items_6
        '
        Me._tb_elementi_items_6.Index = 5
        Me._tb_elementi_items_6.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_6.Text = "-"
        '
        '_tb_elementi_items_7
        '
        Me._tb_elementi_items_7.Index = 6
        Me._tb_elementi_items_7.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_7.Text = "Profili"
        '
        '_tb_elementi_items_8
        '
        Me._tb_elementi_items_8.Index = 7
        Me._tb_elementi_items_8.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_8.Text = "Gume"
        '
        '_tb_elementi_items_9
        '
        Me._tb_elementi_items_9.Index = 8
        Me._tb_elementi_items_9.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_9.Text = "Kitlajsne"
        '
        '_tb_elementi_items_10
        '
        Me._tb_elementi_items_10.Index = 9
        Me._tb_elementi_items_10.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_10.Text = "Ojacanja (celici)"
        '
        '_tb_elementi_items_11
        '
        Me._tb_elementi_items_11.Index = 10
        Me._tb_elementi_items_11.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_11.Text = "Stakla"
        '
        '_tb_elementi_items_12
        '
        Me._tb_elementi_items_12.Index = 11
        Me._tb_elementi_items_12.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_12.Text = "Okovi"
        '
        '_tb_elementi_items_13
        '
        Me._tb_elementi_items_13.Index = 12
        Me._tb_elementi_items_13.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_13.Text = "Dodatni profili"
        '
        '_tb_elementi_items_15
        '
        Me._tb_elementi_items_15.Index = 13
        Me._tb_elementi_items_15.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_elementi_items_15.Text = "Izvodjenja"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 14
        Me.MenuItem7.Text = "-"
        '
        '_tb_elementi_items_vrste_materijala
        '
        Me._tb_elementi_items_vrste_materijala.Index = 15
        Me._tb_elementi_items_vrste_materijala.Text = "Vrste materijala profila"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 16
        Me.MenuItem1.Text = "-"
        '
        '_tb_elementi_items_RadnaMesta
        '
        Me._tb_elementi_items_RadnaMesta.Index = 17
        Me._tb_elementi_items_RadnaMesta.Text = "Radna mesta"
        '
        '_tb_elementi_items_RadnaMesta_Pridruzivanje
        '
        Me._tb_elementi_items_RadnaMesta_Pridruzivanje.Index = 18
        Me._tb_elementi_items_RadnaMesta_Pridruzivanje.Text = "Pridruzivanje radnih mesta"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 19
        Me.MenuItem6.Text = "-"
        '
        '_tb_elementi_items_optimizacija
        '
        Me._tb_elementi_items_optimizacija.Index = 20
        Me._tb_elementi_items_optimizacija.Text = "Elementi optimizacije profila"
        '
        '_tb_elementi_items_optimizacija_ojacanja
        '
        Me._tb_elementi_items_optimizacija_ojacanja.Index = 21
        Me._tb_elementi_items_optimizacija_ojacanja.Text = "Elementi optimizacije ojacanja"
        '
        '_tb_pomoc_1
        '
        Me._tb_pomoc_1.Index = 4
        Me._tb_pomoc_1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_pomoc_items_1, Me._tb_pomoc_items_2})
        Me._tb_pomoc_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_pomoc_1.Text = "P&omoc"
        '
        '_tb_pomoc_items_1
        '
        Me._tb_pomoc_items_1.Index = 0
        Me._tb_pomoc_items_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_pomoc_items_1.Text = "O programu..."
        '
        '_tb_pomoc_items_2
        '
        Me._tb_pomoc_items_2.Index = 1
        Me._tb_pomoc_items_2.Text = "Pomoc"
        '
        '_tb_program_1
        '
        Me._tb_program_1.Index = 0
        Me._tb_program_1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_program_items_1, Me._tb_program_items_2, Me._tb_program_items_3, Me._tb_program_items_4, Me._tb_program_items_6, Me.MenuItem_program_uvoz_fajl, Me.MenuItem_file_uvoz_web, Me.MenuItem8, Me._tb_program_items_7})
        Me._tb_program_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_1.Text = "&Program"
        '
        '_tb_program_items_1
        '
        Me._tb_program_items_1.Index = 0
        Me._tb_program_items_1.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_1.Text = "Glavni Dijalog"
        '
        '_tb_program_items_2
        '
        Me._tb_program_items_2.Index = 1
        Me._tb_program_items_2.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_2.Text = "-"
        '
        '_tb_program_items_3
        '
        Me._tb_program_items_3.Index = 2
        Me._tb_program_items_3.MdiList = True
        Me._tb_program_items_3.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_3.Text = "Otvoreni dijalozi"
        '
        '_tb_program_items_4
        '
        Me._tb_program_items_4.Index = 3
        Me._tb_program_items_4.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_4.Text = "Istorija"
        '
        '_tb_program_items_6
        '
        Me._tb_program_items_6.Index = 4
        Me._tb_program_items_6.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_6.Text = "-"
        '
        'MenuItem_program_uvoz_fajl
        '
        Me.MenuItem_program_uvoz_fajl.Index = 5
        Me.MenuItem_program_uvoz_fajl.Text = "Uvoz podataka iz fajla"
        '
        'MenuItem_file_uvoz_web
        '
        Me.MenuItem_file_uvoz_web.Index = 6
        Me.MenuItem_file_uvoz_web.Text = "Uvoz podataka sa mreze"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "-"
        '
        '_tb_program_items_7
        '
        Me._tb_program_items_7.Index = 8
        Me._tb_program_items_7.MergeType = System.Windows.Forms.MenuMerge.Remove
        Me._tb_program_items_7.Text = "Zavrsi rad"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me._tb_program_1, Me._tb_elementi_1, Me._tb_boje_1, Me._tb_cene_1, Me._tb_pomoc_1})
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 351)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(494, 24)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(392, 19)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(56, 19)
        Me.ToolStripStatusLabel2.Text = "               "
        '
        'MainFrame
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(494, 375)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(17, 42)
        Me.Menu = Me.MainMenu1
        Me.Name = "MainFrame"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "OpenPRO ::: baza podataka"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents _tb_program_items_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_items_2 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_items_3 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_items_4 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_items_6 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_items_7 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_program_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_2 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_3 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_4 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_5 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_6 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_7 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_8 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_9 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_10 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_11 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_12 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_13 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_items_15 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_elementi_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_boje_items_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_boje_items_2 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_boje_items_3 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_boje_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_2 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_3 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_4 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_5 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_6 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_7 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_8 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_9 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_cene_items_11 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_10 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_pomoc_items_1 As System.Windows.Forms.MenuItem
    Public WithEvents _tb_pomoc_1 As System.Windows.Forms.MenuItem
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents _tb_cene_items_13 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_12 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_pomoc_items_2 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_boje_items_dostupnost As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_elementi_items_RadnaMesta As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_elementi_items_RadnaMesta_Pridruzivanje As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_raster_cena_roletni As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_raster_dorade As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_boje_items_sifre_u_boji As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_elementi_items_vrste_materijala As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_spec_tez_kitlajsne As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_elementi_items_optimizacija As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_elementi_items_optimizacija_ojacanja As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_program_uvoz_fajl As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_profili_tg As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_kitlajsne_tg As System.Windows.Forms.MenuItem
    Friend WithEvents _tb_cene_items_tg As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_raster_cena_pozicija As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_file_uvoz_web As System.Windows.Forms.MenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _tb_boje_items_folije As System.Windows.Forms.MenuItem
#End Region

End Class
