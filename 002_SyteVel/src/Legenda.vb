' A picker dialog lists acronym/explanation pairs in a two-column list and appends the chosen
' acronym to the Text of the control that opened it. Load builds the pairs as nested par objects
' in the parovi collection, but only when a calling control was supplied; PopuniListuFormula then
' fills the list from that collection. A filter bitmask decides which pairs appear: -1 shows all,
' and any other value shows pairs without a purpose mask plus those whose mask covers the filter.
' The filter comes from the constructor or is rebuilt from checkboxes named CheckBox_0 onward. The
' form adds itself to MainFrame.VB7Forms.Forms on Load and removes itself from that collection
' before each Close, and it inserts an acronym only when the caller's form is in that collection.
Option Strict Off
Option Explicit On
Imports OPP3CustomControls

Friend Class Legenda
    Inherits LocalizedForm
    ''' <summary>
    ''' One legend entry: a fixed acronym, its translated explanation and a purpose bitmask, Namena.
    ''' Namena defaults to -1, which marks the entry as not tied to any purpose.
    ''' </summary>
    Public Class par
        Private _akronim As String
        Private _objasnjenje As String
        ''' <summary>
        ''' -1 has every bit set, and PopuniListuFormula also treats it as "always show", so
        ''' unmasked entries survive any filter.
        ''' </summary>
        Private _namena As Integer = -1
        ReadOnly Property Akronim() As String
            Get
                Return _akronim
            End Get
        End Property
        ReadOnly Property Objasnjenje() As String
            Get
                Return _objasnjenje
            End Get
        End Property
        Property Namena() As Integer
            Get
                Return _namena
            End Get
            Set(ByVal value As Integer)
                _namena = value
            End Set
        End Property
        ''' <summary>
        ''' Leaves Namena at its default of -1.
        ''' </summary>
        Sub New(ByVal akronim As String, ByVal objasnjenje As String)
            Me._akronim = akronim
            Me._objasnjenje = objasnjenje
        End Sub
        ''' <summary>
        ''' Chains to the two-argument constructor first, then overrides the default purpose mask.
        ''' </summary>
        Sub New(ByVal akronim As String, ByVal objasnjenje As String, ByVal namena As Integer)
            Me.New(akronim, objasnjenje)
            Me._namena = namena
        End Sub

        ''' <summary>
        ''' Returns True only when every bit among the low MAX_BROJ_NAMENA bits that is set in
        ''' bitovi is also set in _namena; higher bits of bitovi are ignored. Example: with _namena
        ''' = 2, bitovi = 2 tests only bit 1 and returns True, while bitovi = 3 also tests bit 0,
        ''' which _namena lacks, so the result is False.
        ''' </summary>
        Public Function DaLiOdgovaraNameni(ByVal bitovi As Integer) As Boolean
            ' An empty mask selects nothing, so a filter of 0 (all checkboxes cleared) matches no
            ' entry here.
            If bitovi = 0 Then Return False
            Dim rezultat As Boolean = True

            For i As Integer = 0 To Legenda.MAX_BROJ_NAMENA - 1
                ' 2 ^ i is a Double; with Option Strict Off it is converted to an integer type for
                ' the And, so this tests bit i.
                If (bitovi And 2 ^ i) = 2 ^ i Then
                    rezultat = rezultat And ((_namena And 2 ^ i) = 2 ^ i)
                End If
                ' Once a required bit is missing the result cannot become True again, so the scan
                ' stops early.
                If rezultat = False Then Exit For
            Next
            Return rezultat
        End Function
    End Class
    ''' <summary>
    ''' Entries in insertion order. They are added without keys, so a repeated acronym raises no
    ''' error, and rows keep this order until a column header is clicked.
    ''' </summary>
    Dim parovi As New Collection
    ' atributi

    ' objekat - kontrola koja potencijalno poziva formu Legenda
    Dim pozivna_kontrola
    ''' <summary>
    ''' False makes Load skip all setup: the form is not registered, has no columns and shows no
    ''' entries.
    ''' </summary>
    Dim loadForm As Boolean = True
    ''' <summary>
    ''' -1 means no filtering; otherwise bit i corresponds to CheckBox_i. PopuniCheckPolja and
    ''' PopuniListuFormula read it, and checkbox clicks rewrite it.
    ''' </summary>
    Dim _filter As Integer = -1
    ''' <summary>
    ''' Number of purpose bits, and of CheckBox_n names scanned. It is shared and writable, so
    ''' changing it changes the loops in par and in this form together.
    ''' </summary>
    Public Shared MAX_BROJ_NAMENA As Integer = 12
    ''' <summary>
    ''' No calling control is stored, so Load builds no pairs and the list stays empty; the filter
    ''' stays -1.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub
    ''' <summary>
    ''' The control is stored before InitializeComponent. loadForm keeps its default True and the
    ''' filter stays -1.
    ''' </summary>
    Public Sub New(ByRef kontrola)
        MyBase.New()
        pozivna_kontrola = kontrola
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The filter is stored here and read later, when Load runs PopuniCheckPolja and
    ''' PopuniListuFormula.
    ''' </summary>
    Public Sub New(ByRef kontrola As Object, ByVal filter As Integer)
        Me.New(kontrola)
        _filter = filter
    End Sub

    ''' <summary>
    ''' Undoes the registration made in Load before closing.
    ''' </summary>
    Private Sub btn_zavrsi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_zavrsi.Click
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
    Private Sub btn_zavrsi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btn_zavrsi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Escape (27) or space (32) closes the dialog; Handled stops further processing of the
        ' key.
        If KeyAscii = 27 Or KeyAscii = 32 Then
            MainFrame.VB7Forms.Forms.Remove(Me)
            Me.Close()
            eventArgs.Handled = True
        End If
    End Sub
    ' FORMA
    Private Sub Legenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim kontrola As Control
        ' Skipping here also skips registration, so nothing else in Load runs.
        If Not loadForm Then
            Exit Sub
        End If
        ' The form is registered before the list is built. The column headers come from Prevedi.
        ApplyLocalization(0)
        MainFrame.VB7Forms.Forms.Add(Me)
        lst_profili.Columns.Add(Prevedi(891), 70, HorizontalAlignment.Left)
        lst_profili.Columns.Add(Prevedi(892), 200, HorizontalAlignment.Left)
        ' The checkboxes are set from the constructor filter before the list is built, so both
        ' start out consistent.
        PopuniCheckPolja()
        kontrola = pozivna_kontrola
        ' Pairs are built only when a calling control existed at Load time; PromeniPozivnuKontrolu
        ' does not rebuild them later.
        If IsNothing(kontrola) = False Then
            ' Clearing first keeps repeated Load runs from duplicating entries.
            parovi.Clear()
            ' The first four entries carry purpose mask 2 (bit 1, CheckBox_1). Under a filter they
            ' appear only when no bit other than bit 1 is set among the checked boxes, e.g. filter
            ' 2; filter 0 hides them.
            parovi.Add(New par("VM", Prevedi(957), 2), Nothing, Nothing, Nothing)
            parovi.Add(New par("SM", Prevedi(958), 2), Nothing, Nothing, Nothing)
            parovi.Add(New par("SP", Prevedi(959), 2), Nothing, Nothing, Nothing)
            parovi.Add(New par("FM", Prevedi(1410), 2), Nothing, Nothing, Nothing)
            parovi.Add(New par("STGO", Prevedi(893)), Nothing, Nothing, Nothing)
            parovi.Add(New par("STDO", Prevedi(894)), Nothing, Nothing, Nothing)
            parovi.Add(New par("STLE", Prevedi(895)), Nothing, Nothing, Nothing)
            parovi.Add(New par("STDE", Prevedi(896)), Nothing, Nothing, Nothing)
            parovi.Add(New par("STGL", Prevedi(897)), Nothing, Nothing, Nothing)
            parovi.Add(New par("STPO", Prevedi(898)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRGO", Prevedi(899)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRDO", Prevedi(900)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRLE", Prevedi(901)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRDE", Prevedi(902)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRGL", Prevedi(903)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KRPO", Prevedi(904)), Nothing, Nothing, Nothing)
            parovi.Add(New par("GLK", Prevedi(905)), Nothing, Nothing, Nothing)
            parovi.Add(New par("POK", Prevedi(906)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRS", Prevedi(907)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRP", Prevedi(908)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRLS", Prevedi(909)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRF", Prevedi(910)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRK", Prevedi(911)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRS1", Prevedi(912)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRP1", Prevedi(913)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSP", Prevedi(914)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPD", Prevedi(915)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRAR", Prevedi(916)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRAK", Prevedi(917)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRLV", Prevedi(918)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRLH", Prevedi(919)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DULV", Prevedi(920)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DULH", Prevedi(921)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSL", Prevedi(922)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VST", Prevedi(923)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SST", Prevedi(924)), Nothing, Nothing, Nothing)
            parovi.Add(New par("OST", Prevedi(925)), Nothing, Nothing, Nothing)
            parovi.Add(New par("POST", Prevedi(926)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUP1", Prevedi(927)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUS1", Prevedi(928)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSPS1", Prevedi(929)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSR1", Prevedi(930)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUP", Prevedi(931)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUS", Prevedi(932)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSPS", Prevedi(933)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSR", Prevedi(934)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VKR", Prevedi(935)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SKR", Prevedi(936)), Nothing, Nothing, Nothing)
            parovi.Add(New par("OKR", Prevedi(937)), Nothing, Nothing, Nothing)
            parovi.Add(New par("POKR", Prevedi(938)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VRA", Prevedi(939)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SRA", Prevedi(940)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ORA", Prevedi(941)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PORA", Prevedi(942)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUPR", Prevedi(943)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRKO", Prevedi(944)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNA", Prevedi(945)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPR", Prevedi(946)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRUP", Prevedi(947)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUKLV", Prevedi(948)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUKLH", Prevedi(949)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DULS", Prevedi(950)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SLS", Prevedi(951)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SMV1", Prevedi(952)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SMV2", Prevedi(953)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SMS1", Prevedi(954)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SMS2", Prevedi(955)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUSP", Prevedi(956)), Nothing, Nothing, Nothing)
            ' VM, SM and SP are added again here without a purpose mask, so they stay visible
            ' under any filter; with no filter each of them appears twice.
            parovi.Add(New par("VM", Prevedi(957)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SM", Prevedi(958)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SP", Prevedi(959)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPG", Prevedi(960)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VRUC", Prevedi(961)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRCL", Prevedi(962)), Nothing, Nothing, Nothing)
            parovi.Add(New par("TPRECSPOJ", Prevedi(963)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRSPDIL", Prevedi(964)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRKOPR", Prevedi(965)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRKONP", Prevedi(966)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNASNR", Prevedi(967)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNAPNR", Prevedi(968)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNASNP", Prevedi(969)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNAPNS", Prevedi(970)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRUPSNP", Prevedi(971)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRUPPNS", Prevedi(972)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRUPSNR", Prevedi(973)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRUPPNR", Prevedi(974)), Nothing, Nothing, Nothing)
            ' These explanations join two translated strings with " - ".
            parovi.Add(New par("FMKGO", Prevedi(1034) & " - " & Prevedi(698)), Nothing, Nothing, Nothing)
            parovi.Add(New par("FMKDO", Prevedi(1034) & " - " & Prevedi(699)), Nothing, Nothing, Nothing)
            parovi.Add(New par("FMKGL", Prevedi(1034) & " - " & Prevedi(905)), Nothing, Nothing, Nothing)
            parovi.Add(New par("FMKPO", Prevedi(1034) & " - " & Prevedi(906)), Nothing, Nothing, Nothing)

            parovi.Add(New par("DPKR", Prevedi(1035)), Nothing, Nothing, Nothing)

            parovi.Add(New par("BRPPOR", Prevedi(1044)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRNPOR", Prevedi(1045)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DNRAR", Prevedi(1046)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VKUTR", Prevedi(1047)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SKUTR", Prevedi(1048)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DVRNP", Prevedi(1049)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DVRNK", Prevedi(1050)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SMVR", Prevedi(1051)), Nothing, Nothing, Nothing)
            parovi.Add(New par("FMVR", Prevedi(1052)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DKUTR", Prevedi(1053)), Nothing, Nothing, Nothing)

            parovi.Add(New par("DDUZKUT", Prevedi(1094)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DDUZPRK", Prevedi(1095)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DDVODJ", Prevedi(1096)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBPDV", Prevedi(1097)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBPJV", Prevedi(1098)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DPZBK", Prevedi(1099)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DPKOM", Prevedi(1100)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBVS", Prevedi(1101)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBKS", Prevedi(1102)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DPZK", Prevedi(1112)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DRV", Prevedi(1113)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DSG", Prevedi(1114)), Nothing, Nothing, Nothing)

            parovi.Add(New par("DBZBS", Prevedi(1128)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBPPDV", Prevedi(1135)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBPPJV", Prevedi(1136)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBNPDV", Prevedi(1137)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DBNPJV", Prevedi(1138)), Nothing, Nothing, Nothing)

            parovi.Add(New par("KGNB", Prevedi(1146)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDNB", Prevedi(1147)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNNB", Prevedi(1148)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZNB", Prevedi(1149)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPNB", Prevedi(1150)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMNB", Prevedi(1151)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLNB", Prevedi(1152)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALNB", Prevedi(1153)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJNB", Prevedi(1154)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDNB", Prevedi(1155)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KGPL", Prevedi(1156)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDPL", Prevedi(1157)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNPL", Prevedi(1158)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZPL", Prevedi(1159)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPPL", Prevedi(1160)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMPL", Prevedi(1161)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLPL", Prevedi(1162)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALPL", Prevedi(1163)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJPL", Prevedi(1164)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDPL", Prevedi(1165)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KGFL", Prevedi(1166)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDFL", Prevedi(1167)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNFL", Prevedi(1168)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZFL", Prevedi(1169)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPFL", Prevedi(1170)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMFL", Prevedi(1171)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLFL", Prevedi(1172)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALFL", Prevedi(1173)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJFL", Prevedi(1174)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDFL", Prevedi(1175)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KGSP", Prevedi(1362)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDSP", Prevedi(1363)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNSP", Prevedi(1364)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZSP", Prevedi(1365)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPSP", Prevedi(1366)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMSP", Prevedi(1367)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLSP", Prevedi(1368)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALSP", Prevedi(1369)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJSP", Prevedi(1370)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDSP", Prevedi(1371)), Nothing, Nothing, Nothing)

            parovi.Add(New par("STDFL", Prevedi(1372)), Nothing, Nothing, Nothing)

            parovi.Add(New par("KOMPOZ", Prevedi(1224)), Nothing, Nothing, Nothing)
            parovi.Add(New par("RKUP", Prevedi(1225)), Nothing, Nothing, Nothing)

            parovi.Add(New par("KGVM", Prevedi(1283)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDVM", Prevedi(1284)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNVM", Prevedi(1285)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZVM", Prevedi(1286)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPVM", Prevedi(1287)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMVM", Prevedi(1288)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLVM", Prevedi(1289)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALVM", Prevedi(1290)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJVM", Prevedi(1291)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDVM", Prevedi(1292)), Nothing, Nothing, Nothing)

            parovi.Add(New par("KPUP", Prevedi(1293)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LPUP", Prevedi(1294)), Nothing, Nothing, Nothing)
            parovi.Add(New par("RPZ", Prevedi(1295)), Nothing, Nothing, Nothing)

            parovi.Add(New par("DUZKOM", Prevedi(1296)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KGSB", Prevedi(1297)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDSB", Prevedi(1298)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNSB", Prevedi(1299)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZSB", Prevedi(1300)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPSB", Prevedi(1301)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMSB", Prevedi(1302)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLSB", Prevedi(1303)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALSB", Prevedi(1304)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJSB", Prevedi(1305)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDSB", Prevedi(1306)), Nothing, Nothing, Nothing)

            parovi.Add(New par("KGOB", Prevedi(1373)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KDOB", Prevedi(1374)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KNOB", Prevedi(1375)), Nothing, Nothing, Nothing)
            parovi.Add(New par("KZOB", Prevedi(1376)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPOB", Prevedi(1377)), Nothing, Nothing, Nothing)
            parovi.Add(New par("LMOB", Prevedi(1378)), Nothing, Nothing, Nothing)
            parovi.Add(New par("PLOB", Prevedi(1379)), Nothing, Nothing, Nothing)
            parovi.Add(New par("ALOB", Prevedi(1380)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VJOB", Prevedi(1381)), Nothing, Nothing, Nothing)
            parovi.Add(New par("VDOB", Prevedi(1382)), Nothing, Nothing, Nothing)

            parovi.Add(New par("UDUPO", Prevedi(1307)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRKV", Prevedi(1308)), Nothing, Nothing, Nothing)

            ' PARAMETRI PROFILA ZA POSEBNI PARAPET
            parovi.Add(New par("UDAK", Prevedi(1322)), Nothing, Nothing, Nothing)
            parovi.Add(New par("UDAR", Prevedi(1323)), Nothing, Nothing, Nothing)
            parovi.Add(New par("UDPR", Prevedi(1324)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPSA", Prevedi(1325)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPSP", Prevedi(1326)), Nothing, Nothing, Nothing)
            parovi.Add(New par("BRPSD", Prevedi(1329)), Nothing, Nothing, Nothing)

            parovi.Add(New par("DUPSA", Prevedi(1327)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUPSP", Prevedi(1328)), Nothing, Nothing, Nothing)
            parovi.Add(New par("DUPSD", Prevedi(1330)), Nothing, Nothing, Nothing)

            ' DOPUNA PROFILA
            parovi.Add(New par("VPOZ", Prevedi(1423)), Nothing, Nothing, Nothing)
            parovi.Add(New par("SPOZ", Prevedi(1424)), Nothing, Nothing, Nothing)
        End If
        ' The list is filled only after the pairs and the checkbox states are in place.
        PopuniListuFormula()
        ' Wires every existing checkbox to the shared filter handler. ControlCollection's string
        ' indexer returns Nothing for an unknown name, so missing checkboxes are skipped.
        For i As Integer = 0 To MAX_BROJ_NAMENA - 1
            Dim check As CheckBox = GroupBox_filtriranje.Controls(String.Format("CheckBox_{0}", i))
            If IsNothing(check) = False Then
                AddHandler check.Click, AddressOf CheckBox_0_CheckedChanged
            End If
        Next
    End Sub
    ''' <summary>
    ''' Acts only when a filter was given. It enables the filter group and sets each checkbox from
    ''' bit i. Example: filter 5 checks CheckBox_0 and CheckBox_2 and leaves the others cleared.
    ''' </summary>
    Private Sub PopuniCheckPolja()
        If _filter <> -1 Then
            GroupBox_filtriranje.Enabled = True

            For i As Integer = 0 To MAX_BROJ_NAMENA - 1
                Dim check As CheckBox = GroupBox_filtriranje.Controls(String.Format("CheckBox_{0}", i))
                If IsNothing(check) = False Then
                    ' The handler is detached while Checked is assigned and then reattached.
                    RemoveHandler check.Click, AddressOf CheckBox_0_CheckedChanged
                    check.Checked = (_filter And 2 ^ i) = (2 ^ i)
                    AddHandler check.Click, AddressOf CheckBox_0_CheckedChanged
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the whole list from parovi under the current _filter, dropping any previous rows
    ''' first.
    ''' </summary>
    Private Sub PopuniListuFormula()
        Dim lvItem As System.Windows.Forms.ListViewItem
        lst_profili.Items.Clear()
        ' Three slots (0 to 2), reused for every row; ListViewItem builds its own subitems from
        ' the strings passed in.
        Dim lvSubItems(2) As String

        For Each par As par In parovi
            Dim DaLiNacrtati As Boolean = False

            ' Unmasked entries always pass; masked ones must cover every bit of the filter.
            If par.Namena = -1 Or par.DaLiOdgovaraNameni(_filter) = True Then
                DaLiNacrtati = True
            End If
            ' With no filter every entry is drawn, including masked ones. DaLiOdgovaraNameni(-1)
            ' would demand all MAX_BROJ_NAMENA bits and reject them.
            If _filter = -1 Then
                DaLiNacrtati = True
            End If

            If DaLiNacrtati = True Then
                lvSubItems(0) = par.Akronim
                lvSubItems(1) = par.Objasnjenje
                lvItem = New System.Windows.Forms.ListViewItem(lvSubItems)
                lst_profili.Items.Add(lvItem)
            End If

        Next
    End Sub
    ''' <summary>
    ''' The insert button is only ever enabled here, which is why btn_unesi_Click itself checks for
    ''' a selection.
    ''' </summary>
    Private Sub lst_profili_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.SelectedIndexChanged
        btn_unesi.Enabled = True
    End Sub
    Private Sub lst_profili_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_profili.DoubleClick
        ' A double click goes through the same checks as the insert button.
        btn_unesi_Click(btn_unesi, Nothing)
    End Sub
    ''' <summary>
    ''' Appends the selected acronym to the calling control, but only if that control sits on a form
    ''' registered in MainFrame.VB7Forms.Forms. On any failed check it returns without inserting and
    ''' leaves the dialog open.
    ''' </summary>
    Private Sub btn_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_unesi.Click
        Dim ContainerForm As Form
        If lst_profili.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim PostojiDatiParent As Boolean = False
        ' The calling control is held as Object and cast here; its parent starts the climb.
        Dim parent As Object = CType(pozivna_kontrola, Control).Parent

        ' A calling control with no parent gets nothing inserted.
        If parent Is Nothing Then
            Exit Sub
        End If

        ' Climbs the parent chain to the first ancestor that is a Form.
        Do Until TypeOf (parent) Is Form
            parent = CType(parent, Control).Parent
        Loop

        ' The owning form must be among the registered forms; otherwise the insert is refused.
        For Each ContainerForm In MainFrame.VB7Forms.Forms
            If parent Is ContainerForm Then
                PostojiDatiParent = True
                Exit For
            End If
        Next
        If PostojiDatiParent = False Then
            Exit Sub
        End If

        ' Appends rather than replaces: the first column of the first selected row is added to the
        ' existing text, e.g. "X" plus "VM" gives "XVM". The dialog then unregisters itself and
        ' closes.
        CType(pozivna_kontrola, Control).Text &= lst_profili.SelectedItems(0).SubItems(0).Text
        MainFrame.VB7Forms.Forms.Remove(Me)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Redirects later inserts to another control. It does not rebuild parovi, so a dialog loaded
    ''' without a caller stays empty.
    ''' </summary>
    Public Sub PromeniPozivnuKontrolu(ByVal kontrola)
        pozivna_kontrola = kontrola
    End Sub
    ''' <summary>
    ''' Toggles the order: None or Descending becomes Ascending, and Ascending becomes Descending.
    ''' </summary>
    Private Sub lst_profili_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lst_profili.ColumnClick
        If lst_profili.Sorting = SortOrder.Ascending Then
            lst_profili.Sorting = SortOrder.Descending
        Else
            lst_profili.Sorting = SortOrder.Ascending
        End If
        ' A new comparer receives the clicked column and the order chosen above.
        lst_profili.ListViewItemSorter = New ListViewItemComparer(e.Column, lst_profili.Sorting)
    End Sub

    ''' <summary>
    ''' Rebuilds _filter from scratch as the sum of 2 ^ i over the checked boxes, then redraws the
    ''' list. Example: CheckBox_1 and CheckBox_3 checked give 2 + 8 = 10. After any click _filter is
    ''' never -1 again, so clearing every box gives 0, which shows only unmasked entries.
    ''' </summary>
    Private Sub CheckBox_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        _filter = 0
        For i As Integer = 0 To MAX_BROJ_NAMENA - 1
            Dim check As CheckBox = GroupBox_filtriranje.Controls(String.Format("CheckBox_{0}", i))
            If IsNothing(check) = False Then
                If check.Checked = True Then
                    ' The Double 2 ^ i is converted back to Integer implicitly under Option Strict
                    ' Off.
                    _filter += 2 ^ i
                End If
            End If
        Next
        PopuniListuFormula()
    End Sub
End Class
