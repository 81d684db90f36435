' Edits one hardware raster: a table of prices and codes for a chosen hardware group and type,
' with one row per rebate height and one column per rebate width. The two sorted lists _sirine and
' _visine are filled by typed values, by intervals, from the stored set dimensions, or from an
' existing raster. Button_kreiraj_raster_Click turns the lists into two parallel DataTables,
' pricing each cell from the parts if asked, and InitGrid and PopuniteGridove show them in two
' grids. Cell edits are copied back into the tables when a cell loses focus. ButtonOK_Click writes
' the header row and one detail row per cell inside a single connection transaction. Any change to
' either list drops both tables through OdbaciTabeleRastera, so the raster must be built again
' before it can be saved.
Imports SourceGrid2
Imports SourceLibrary.ComponentModel.Converter
Imports SourceGrid2.Cells
Imports SourceGrid2.VisualModels
Imports System.ComponentModel
Imports ADODB
Imports SourceGrid2.DataModels

''' <summary>
''' strSQL, comm and recordset are shared by every query in the form. Queries run strictly one after
''' another, and each recordset.Open is paired with a Close before the next query reuses the object.
''' </summary>
Public Class RasterOkova
    Inherits LocalizedForm


    ''' <summary>
    ''' sql sring, u koji se smesta komanda
    ''' </summary>
    Private strSQL As String

    ''' <summary>
    ''' command sluzi za upisivanje podataka
    ''' </summary>
    Private comm As New ADODB.Command

    ''' <summary>
    ''' recordset sluzi za preuzimanje podataka
    ''' </summary>
    Private recordset As New ADODB.RecordSet

    ''' <summary>
    ''' Lista sirina za raster okova
    ''' </summary>
    Private _sirine As New List(Of Double)

    ''' <summary>
    ''' Lista visina za raster okova
    ''' </summary>
    Private _visine As New List(Of Double)

    ''' <summary>
    ''' Tabela u koju se smestaju cene rastera
    ''' </summary>
    Private _cene_rastera As DataTable = Nothing

    ''' <summary>
    ''' Tabela u koju se smestaju sifre rastera
    ''' </summary>
    Private _sifre_rastera As DataTable = Nothing

    ''' <summary>
    ''' Id rastera okova
    ''' </summary>
    Private _id_rastera As Integer


    ''' <summary>
    ''' Id grupe okova za koji se vezuje vrsta rastera
    ''' </summary>
    Private _id_grp_ok As Integer


    ''' <summary>
    ''' Id tipa okova za koji se vezuje vrsta rastera
    ''' </summary>
    Private _id_tip_ok As Integer = -1


    ''' <summary>
    ''' Naziv grupe okova. koji bira korisnik
    ''' </summary>
    Private _naziv_grp_ok As String = String.Empty

    ''' <summary>
    ''' Naziv tipa okova. koji bira korisnik
    ''' </summary>
    Private _naziv_tip_ok As String = String.Empty

    ''' <summary>
    ''' Tip prikaza rastera: cene/sifre
    ''' </summary>
    Private _tip_prikaza As RasteriPozicijaDetalj.TipPrikaza = RasteriPozicijaDetalj.TipPrikaza.TP_CENE


    ''' <summary>
    ''' Editor za celije cena
    ''' </summary>
    Private m_CellEditor_Id_cene As EditorTextBox


    ''' <summary>
    ''' Izgled celija cena
    ''' </summary>
    Private m_VisualProperties_cene As SourceGrid2.VisualModels.Common

    ''' <summary>
    ''' Editor za celije sifara
    ''' </summary>
    Private m_CellEditor_Id_sifre As IDataModel



    ''' <summary>
    ''' Izgled celija sifara
    ''' </summary>
    Private m_VisualProperties_sifre As SourceGrid2.VisualModels.Common



    ''' <summary>
    ''' True while creating a raster and False while editing a stored one. It decides whether the
    ''' group, type and opening combos can be changed, whether group changes reset the type, and
    ''' whether ButtonOK_Click inserts a new raster or updates the existing one.
    ''' </summary>
    Private novi_raster As Boolean = True


    ''' <summary>
    ''' When False, the Load handler returns at once and none of the combos, lists or grids are
    ''' filled.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' Rezija iz svojstava
    ''' </summary>
    Private rezija As Double = 0

    ''' <summary>
    ''' Amortizacija iz svojstava
    ''' </summary>
    Private amoprtizacija As Double = 0

    ''' <summary>
    ''' Zarada iz svojstava
    ''' </summary>
    Private zarada As Double = 0

    ''' <summary>
    ''' Opens the form for a new raster. _id_rastera stays 0 and novi_raster stays True, and
    ''' _id_grp_ok starts at 0, so a group is preselected only if one has that id.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        InitializeComponent()
        Me.loadForm = loadForm
    End Sub

    ''' <summary>
    ''' An id_rastera of -1 opens the form for a new raster with id_grp_ok preselected. Any other
    ''' value opens that stored raster, whose own group and type are later read by
    ''' PopuniOsnovnePodatke.
    ''' </summary>
    Public Sub New(ByVal id_rastera As Integer, ByVal id_grp_ok As Integer)
        MyBase.New()

        _id_grp_ok = id_grp_ok
        _id_rastera = id_rastera

        InitializeComponent()

        ' This is a comparison, not an assignment: novi_raster = (_id_rastera = -1).
        novi_raster = _id_rastera = -1

    End Sub
    ''' <summary>
    ''' Checks first for a duplicate raster, then checks that the tables exist and that a name and
    ''' type are given. After the user confirms, every write runs in one transaction: a new raster
    ''' gets a header row and detail rows, and an edited one has its header updated and its details
    ''' replaced. Every failure rolls back and returns with the form still open.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Moving focus to the header cell (0,0) makes the cell being edited lose focus, so the
        ' CellLostFocus handler copies its pending value into the table before anything is
        ' written.
        If (Not _cene_rastera Is Nothing And Not _sifre_rastera Is Nothing) Then
            _grid_cene.SetFocusCell(New Position(0, 0), True)
            _grid_sifre.SetFocusCell(New Position(0, 0), True)
        End If


        ' Only a new raster is checked here. At most one raster may exist for a group/type pair,
        ' and if one is found the user is told and nothing is written.
        If novi_raster Then
            Dim imaGa As Boolean = False
            strSQL = "SELECT RASTER_OKOVA.ID_RASTERA FROM RASTER_OKOVA "
            strSQL += String.Format("WHERE RASTER_OKOVA.ID_GRP_OK = {0} AND RASTER_OKOVA.ID_TIP_OK = {1}", _id_grp_ok, _id_tip_ok)

            recordset.Open(strSQL, MainFrame.DefInstance.conn)
            With recordset
                If Not .BOF And Not .EOF Then
                    imaGa = True
                End If
            End With
            recordset.Close()

            If imaGa Then
                MessageBox.Show(Prevedi(1352), "OpenPRO DB", MessageBoxButtons.OK)
                Exit Sub
            End If
        End If


        ' The tables are Nothing if the raster was never built, or was dropped after the lists
        ' changed. Answering No closes the form without saving. Answering Yes leaves the form
        ' open, since none of the other branches run.
        If _cene_rastera Is Nothing Or _sifre_rastera Is Nothing Then
            If MessageBox.Show(Prevedi(1351), "OpenPRO DB", System.Windows.Forms.MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Me.Close()
                Exit Sub
            End If
        ElseIf String.IsNullOrEmpty(TextBox_naziv.Text) Then
            MsgBox(Prevedi(1256))
        ElseIf ComboBox_tip_ok.SelectedIndex < 0 Then
            MsgBox(Prevedi(1257))
        Else

            Dim result As Integer
            result = MessageBox.Show(Prevedi(1258), "OpenPRO DB", System.Windows.Forms.MessageBoxButtons.YesNo)

            If result = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' From here on, every error path calls RollbackTrans and returns, so either all rows
            ' are written or none are.
            MainFrame.DefInstance.conn.BeginTrans()

            ' The error collection is cleared first so that the Count checks below only see errors
            ' from the statements of this save.
            MainFrame.DefInstance.conn.Errors.Clear()

            If novi_raster Then
                Dim id_rastera As Integer = 1
                Dim id_detalja As Integer = 1

                ' The next id is the highest existing id plus one, read from the first row of a
                ' descending sort. An empty table leaves the default of 1; a highest id of 41
                ' gives 42.
                strSQL = "SELECT ID_RASTERA FROM RASTER_OKOVA ORDER BY ID_RASTERA DESC"
                recordset.Open(strSQL, MainFrame.DefInstance.conn)
                With recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_rastera = CType(.Fields("ID_RASTERA").Value, Integer) + 1
                    End If
                End With
                recordset.Close()

                ' A single counter numbers all the new detail rows, starting after the current
                ' highest ID_DETALJA.
                strSQL = "SELECT ID_DETALJA FROM RASTER_OKOVA_DETALJ ORDER BY ID_DETALJA DESC"
                recordset.Open(strSQL, MainFrame.DefInstance.conn)
                With recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_detalja = CType(.Fields("ID_DETALJA").Value, Integer) + 1
                    End If
                End With
                recordset.Close()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                comm.ActiveConnection = MainFrame.DefInstance.conn


                ' Name and description have each apostrophe doubled so it stays part of the SQL
                ' string literal, for example a'b becomes 'a''b'. InvariantCulture makes numbers
                ' use a period as the decimal mark.
                strSQL = "INSERT INTO RASTER_OKOVA (ID_RASTERA, ID_GRP_OK, ID_TIP_OK, NAZIV, OPIS) "
                strSQL += String.Format(System.Globalization.CultureInfo.InvariantCulture, " VALUES ({0}, {1}, {2}, '{3}', '{4}' )", _
                                        id_rastera, _id_grp_ok, _id_tip_ok, TextBox_naziv.Text.Replace("'", "''"), TextBox_opis.Text.Replace("'", "''"))

                comm.CommandText = strSQL
                comm.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If




                ' Table row i belongs to height _visine(i) and column j to width _sirine(j),
                ' because the tables were built from these lists in the same order. For example, 2
                ' heights and 3 widths write 6 detail rows with consecutive ids.
                For i As Integer = 0 To _visine.Count - 1
                    For j As Integer = 0 To _sirine.Count - 1
                        strSQL = "INSERT INTO RASTER_OKOVA_DETALJ ( ID_DETALJA, ID_RASTERA, FALCNA_SIRINA, FALCNA_VISINA, CENA, SIFRA) VALUES "
                        strSQL += String.Format(System.Globalization.CultureInfo.InvariantCulture, _
                                                "({0}, {1}, {2}, {3}, {4}, '{5}' )", id_detalja, _
                                                id_rastera, _sirine(j), _visine(i), _cene_rastera.Rows(i).Item(j), Convert.ToString(_sifre_rastera.Rows(i).Item(j)).Replace("'", "''"))
                        comm.CommandText = strSQL
                        comm.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If


                        id_detalja += 1
                    Next
                Next
            Else
                ' While editing, the group and type combos are disabled, so only the name and
                ' description of the header row change.
                comm.ActiveConnection = MainFrame.DefInstance.conn

                strSQL = String.Format("UPDATE RASTER_OKOVA SET NAZIV = '{0}', OPIS = '{1}' WHERE ID_RASTERA = {2}", TextBox_naziv.Text.Replace("'", "''"), TextBox_opis.Text.Replace("'", "''"), _id_rastera)
                comm.CommandText = strSQL
                comm.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If

                ' All detail rows of this raster are removed and then written again from the
                ' current lists, so widths or heights the user removed do not survive.
                strSQL = String.Format("DELETE * FROM RASTER_OKOVA_DETALJ WHERE ID_RASTERA = {0}", _id_rastera)
                comm.CommandText = strSQL
                comm.Execute()

                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If


                ' The next detail id is read after the delete, so it follows the highest id still
                ' present.
                Dim id_detalja As Integer = 1

                strSQL = "SELECT ID_DETALJA FROM RASTER_OKOVA_DETALJ ORDER BY ID_DETALJA DESC"
                recordset.Open(strSQL, MainFrame.DefInstance.conn)
                With recordset
                    If Not .BOF And Not .EOF Then
                        .MoveFirst()
                        id_detalja = CType(.Fields("ID_DETALJA").Value, Integer) + 1
                    End If
                End With
                recordset.Close()


                ' This loop is the same as the insert loop for a new raster, but it uses the
                ' stored _id_rastera.
                For i As Integer = 0 To _visine.Count - 1
                    For j As Integer = 0 To _sirine.Count - 1
                        strSQL = "INSERT INTO RASTER_OKOVA_DETALJ ( ID_DETALJA, ID_RASTERA, FALCNA_SIRINA, FALCNA_VISINA, CENA, SIFRA) VALUES "
                        strSQL += String.Format(System.Globalization.CultureInfo.InvariantCulture, _
                                                "({0}, {1}, {2}, {3}, {4}, '{5}' )", id_detalja, _
                                                _id_rastera, _sirine(j), _visine(i), _cene_rastera.Rows(i).Item(j), Convert.ToString(_sifre_rastera.Rows(i).Item(j)).Replace("'", "''"))
                        comm.CommandText = strSQL
                        comm.Execute()

                        If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                            MainFrame.DefInstance.conn.RollbackTrans()
                            Exit Sub
                        End If

                        id_detalja += 1
                    Next
                Next

            End If

            ' The commit is reached only when every statement left the connection's error
            ' collection empty.
            MainFrame.DefInstance.conn.CommitTrans()

            ' These calls run only after a successful commit, before the dialog returns OK.
            MainFrame.DefInstance.OpenPro.SelektujKombo()

            NapraviLockFajl(0, String.Empty)

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Closes without writing anything. Data already changed in the form is dropped with it.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The order matters. The opening-symbol items must exist before PopuniOsnovnePodatke selects a
    ''' group, because the group handler sets and filters by that combo. A stored raster is loaded
    ''' into the lists and grids only after the combos are set.
    ''' </summary>
    Private Sub RasterOkova_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        If loadForm = False Then
            Exit Sub
        End If

        ApplyLocalization(0)

        imgcmb_otvaranja.DropDownStyle = ComboBoxStyle.DropDownList
        imgcmb_otvaranja.ImageList = ImageList
        ' Each item holds a translated caption, an image index and a key. The key is compared with
        ' TIP_OK.ID_SIMBOL in PopuniKomboTipovaOkova, and MainFrame.isChinese picks between two
        ' image indices.
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(628), IIf(MainFrame.isChinese, 1, 0), "KIP"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(888), IIf(MainFrame.isChinese, 0, 1), "KKIP"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(629), IIf(MainFrame.isChinese, 3, 2), "O(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(630), IIf(MainFrame.isChinese, 2, 3), "O(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(631), IIf(MainFrame.isChinese, 19, 4), "ON(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(632), IIf(MainFrame.isChinese, 18, 5), "ON(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(633), IIf(MainFrame.isChinese, 7, 6), "PKO(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(634), IIf(MainFrame.isChinese, 6, 7), "PKO(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(635), IIf(MainFrame.isChinese, 8, 8), "KO(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(636), IIf(MainFrame.isChinese, 9, 9), "KO(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(637), IIf(MainFrame.isChinese, 20, 10), "KN(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(638), IIf(MainFrame.isChinese, 21, 11), "KN(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(639), IIf(MainFrame.isChinese, 2, 12), "H(L)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(640), IIf(MainFrame.isChinese, 3, 13), "H(D)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(1357), 14, "P(V)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(1358), 15, "P(H)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(1359), 16, "KL(V)"))
        imgcmb_otvaranja.Items.Add(New ComboBoxIconItem(Prevedi(641), 17, "NO"))

        ' Selecting the group inside this call fires ComboBox_grp_ok_SelectedIndexChanged, which
        ' fills the type combo and, for a stored raster, selects its type.
        PopuniOsnovnePodatke()

        ComboBox_grp_ok.Enabled = novi_raster
        ComboBox_tip_ok.Enabled = novi_raster
        imgcmb_otvaranja.Enabled = novi_raster

        InicijalizacijaTroskova()
        PopuniComboGrpProf()


        ' A stored raster is shown at once. A new one waits until the user builds it with
        ' Button_kreiraj_raster_Click.
        If novi_raster = False Then
            PopuniRastere()
            InitGrid()
            PopuniteGridove()
        End If


    End Sub

    ''' <summary>
    ''' In single-value mode only the lower field is used, so the step and upper-bound fields are
    ''' disabled.
    ''' </summary>
    Private Sub Radio_sir_pojed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio_sir_pojed.CheckedChanged
        TextBox_sir_korak.Enabled = Not Radio_sir_pojed.Checked
        TextBox_sir_gornja.Enabled = Not Radio_sir_pojed.Checked
        Label_sir_korak.Enabled = Not Radio_sir_pojed.Checked
        Label_sir_gornja.Enabled = Not Radio_sir_pojed.Checked
    End Sub

    ''' <summary>
    ''' Same rule for heights: in single-value mode only the lower field counts.
    ''' </summary>
    Private Sub Radio_vis_pojed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio_vis_pojed.CheckedChanged
        TextBox_vis_korak.Enabled = Not Radio_vis_pojed.Checked
        TextBox_vis_gornja.Enabled = Not Radio_vis_pojed.Checked
        Label_vis_korak.Enabled = Not Radio_vis_pojed.Checked
        Label_vis_gornja.Enabled = Not Radio_vis_pojed.Checked
    End Sub

    ''' <summary>
    ''' Adds one width, or every width from lower to upper in steps, to _sirine. CInt rounds the
    ''' typed text to a whole number, so the list holds whole values even if decimals were typed.
    ''' </summary>
    Private Sub Button_sir_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_sir_unesi.Click
        If Radio_sir_pojed.Checked And (Not IsNumeric(TextBox_sir_donja.Text) Or String.IsNullOrEmpty(TextBox_sir_donja.Text)) Then
            MsgBox(Prevedi(1259))
            Exit Sub
        End If

        If Radio_sir_inteval.Checked And (Not IsNumeric(TextBox_sir_donja.Text) Or String.IsNullOrEmpty(TextBox_sir_donja.Text) Or _
                                          Not IsNumeric(TextBox_sir_korak.Text) Or String.IsNullOrEmpty(TextBox_sir_korak.Text) Or _
                                          Not IsNumeric(TextBox_sir_gornja.Text) Or String.IsNullOrEmpty(TextBox_sir_gornja.Text)) Then
            MsgBox(Prevedi(1260))
            Exit Sub
        End If

        Dim donja As Integer = CInt(TextBox_sir_donja.Text)
        Dim gornja As Integer = 0
        Dim korak As Integer = 0

        If donja < 0 Then
            MsgBox(Prevedi(1261))
            Exit Sub
        End If

        If Radio_sir_inteval.Checked Then
            gornja = CInt(TextBox_sir_gornja.Text)
            korak = CInt(TextBox_sir_korak.Text)
            If donja > gornja Then
                MsgBox(Prevedi(1262))
                Exit Sub
            End If

            ' The step must be positive and no larger than the span. For example, 500 to 1000 with
            ' step 100 is accepted, but step 600 is rejected. When lower equals upper the span is
            ' 0, so any step is rejected and single-value mode must be used instead.
            If korak <= 0 Or korak > (gornja - donja) Then
                MsgBox(Prevedi(1263))
                Exit Sub
            End If

        End If

        Dim pokazivac As Integer = donja
        Dim broj_elemenata As Integer = _sirine.Count

        If Radio_sir_inteval.Checked Then
            ' The upper bound is included only if a step lands on it exactly. For example, 500 to
            ' 950 with step 200 adds 500, 700 and 900. Values already in the list are skipped.
            While pokazivac <= gornja
                If Not _sirine.Contains(pokazivac) Then
                    _sirine.Add(pokazivac)
                End If
                pokazivac += korak
            End While
        Else
            If Not _sirine.Contains(donja) Then
                _sirine.Add(donja)
            End If
        End If

        ' Only a real addition re-sorts the list, refreshes the list box and drops the tables.
        ' Typing a width that is already there keeps the built raster.
        If _sirine.Count > broj_elemenata Then
            _sirine.Sort()
            PopuniListuSirina()
            OdbaciTabeleRastera()
        End If


    End Sub

    ''' <summary>
    ''' Same rules as the width entry, applied to _visine and the height fields.
    ''' </summary>
    Private Sub Button_vis_unesi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_vis_unesi.Click
        If Radio_vis_pojed.Checked And (Not IsNumeric(TextBox_vis_donja.Text) Or String.IsNullOrEmpty(TextBox_vis_donja.Text)) Then
            MsgBox(Prevedi(1259))
            Exit Sub
        End If


        If Radio_vis_inteval.Checked And (Not IsNumeric(TextBox_vis_donja.Text) Or String.IsNullOrEmpty(TextBox_vis_donja.Text) Or _
                                          Not IsNumeric(TextBox_vis_korak.Text) Or String.IsNullOrEmpty(TextBox_vis_korak.Text) Or _
                                          Not IsNumeric(TextBox_vis_gornja.Text) Or String.IsNullOrEmpty(TextBox_vis_gornja.Text)) Then
            MsgBox(Prevedi(1260))
            Exit Sub
        End If


        Dim donja As Integer = CInt(TextBox_vis_donja.Text)
        Dim gornja As Integer = 0
        Dim korak As Integer = 0

        If donja < 0 Then
            MsgBox(Prevedi(1261))
            Exit Sub
        End If

        If Radio_vis_inteval.Checked Then
            gornja = CInt(TextBox_vis_gornja.Text)
            korak = CInt(TextBox_vis_korak.Text)
            If donja > gornja Then
                MsgBox(Prevedi(1262))
                Exit Sub
            End If

            If korak <= 0 Or korak > (gornja - donja) Then
                MsgBox(Prevedi(1263))
                Exit Sub
            End If

        End If

        Dim pokazivac As Integer = donja
        Dim broj_elemenata As Integer = _visine.Count

        If Radio_vis_inteval.Checked Then
            While pokazivac <= gornja
                If Not _visine.Contains(pokazivac) Then
                    _visine.Add(pokazivac)
                End If
                pokazivac += korak
            End While
        Else

            If Not _visine.Contains(donja) Then
                _visine.Add(donja)
            End If

        End If

        ' As for widths, the tables are dropped only when at least one new height was added.
        If _visine.Count > broj_elemenata Then
            _visine.Sort()
            PopuniListuVisina()
            OdbaciTabeleRastera()
        End If


    End Sub

    ''' <summary>
    ''' Removing is possible only while a width is selected.
    ''' </summary>
    Private Sub ListBox_sir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_sir.SelectedIndexChanged
        Button_sir_izbaci.Enabled = (ListBox_sir.SelectedIndex >= 0)
    End Sub

    Private Sub ListBox_vis_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_vis.SelectedIndexChanged
        Button_vis_izbaci.Enabled = (ListBox_vis.SelectedIndex >= 0)
    End Sub

    ''' <summary>
    ''' The selected items are copied first, because the list box is refilled afterwards. Each
    ''' selected value removes its first match from _sirine, and values there are unique. The tables
    ''' are always dropped afterwards.
    ''' </summary>
    Private Sub Button_sir_izbaci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_sir_izbaci.Click
        Dim selected As New List(Of Integer)

        For Each brojka As Integer In ListBox_sir.SelectedItems
            selected.Add(brojka)
        Next

        For i As Integer = 0 To selected.Count - 1
            For j As Integer = 0 To _sirine.Count - 1
                If _sirine(j) = selected(i) Then
                    _sirine.RemoveAt(j)
                    Exit For
                End If
            Next
        Next

        PopuniListuSirina()
        OdbaciTabeleRastera()
    End Sub

    ''' <summary>
    ''' Mirrors the width removal for _visine and the height list box.
    ''' </summary>
    Private Sub Button_vis_izbaci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_vis_izbaci.Click

        Dim selected As New List(Of Integer)

        For Each brojka As Integer In ListBox_vis.SelectedItems
            selected.Add(brojka)
        Next

        For i As Integer = 0 To selected.Count - 1
            For j As Integer = 0 To _visine.Count - 1
                If _visine(j) = selected(i) Then
                    _visine.RemoveAt(j)
                    Exit For
                End If
            Next
        Next

        PopuniListuVisina()
        OdbaciTabeleRastera()

    End Sub


    ''' <summary>
    ''' UredjeniPar holds the display text in Prvi and the id in Drugi. For a new raster the type is
    ''' reset to -1, and setting the opening combo to its first item fires its handler, which
    ''' refills the types. The call below then refills them again, and with no type set
    ''' PopuniKomboTipovaOkova selects the first one.
    ''' </summary>
    Private Sub ComboBox_grp_ok_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_grp_ok.SelectedIndexChanged
        If ComboBox_grp_ok.SelectedIndex < 0 Then
            Exit Sub
        Else
            _id_grp_ok = CType(ComboBox_grp_ok.SelectedItem, UredjeniPar).Drugi
            _naziv_grp_ok = CType(ComboBox_grp_ok.SelectedItem, UredjeniPar).Prvi.ToString()

            If novi_raster Then
                _id_tip_ok = -1
                imgcmb_otvaranja.SelectedIndex = 0

                ' The default name is rebuilt only once a type name is known. Selecting a type
                ' later overwrites it again.
                If Not String.IsNullOrEmpty(_naziv_tip_ok) Then
                    TextBox_naziv.Text = String.Format("{0} - {1}", _naziv_grp_ok, _naziv_tip_ok)
                End If

            End If

            PopuniKomboTipovaOkova()
        End If
    End Sub

    ''' <summary>
    ''' Builds both tables from the current lists: one column per width and one row per height.
    ''' Prices are 0 unless price generation is on and a profile group is chosen. Codes are always
    ''' generated as text. The finished tables are then shown in the grids.
    ''' </summary>
    Private Sub Button_kreiraj_raster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_kreiraj_raster.Click


        If _sirine.Count = 0 Or _visine.Count = 0 Then
            MsgBox(Prevedi(1264))
            Exit Sub
        End If

        ' A type is required only when prices are generated, because the price lookup filters the
        ' parts by _id_tip_ok.
        If ComboBox_tip_ok.SelectedIndex < 0 And CheckBox_generisi_cene.Checked Then
            MsgBox(Prevedi(1257))
            Exit Sub
        End If


        _cene_rastera = New DataTable()
        _sifre_rastera = New DataTable()

        ' Each column is named by the width as a whole number, so 600 becomes "600". The rows
        ' below address columns by _sirine(j).ToString, which gives the same text for a whole
        ' width.
        For Each sirina As Double In _sirine
            Dim intSirina As Integer = CInt(sirina)
            _cene_rastera.Columns.Add(New DataColumn(intSirina.ToString, GetType(Double)))
            _sifre_rastera.Columns.Add(New DataColumn(intSirina.ToString, GetType(String)))
        Next

        Dim broj_kombinacija As Integer = _sirine.Count * _visine.Count
        Dim broj_obradjenih As Integer = 0

        ProgressBar_raster.Value = 0

        Dim novi_red_cene As DataRow
        Dim novi_red_sifre As DataRow


        Dim cena As Double
        Dim cena_kom As Integer


        ' A missing profile group only shows a warning. Building continues, and the check at 641
        ' then leaves every price at 0.
        If XComboBox_grp_prof.SelectedIndex < 0 Then
            MessageBox.Show(Prevedi(1524))
        End If


        For i As Integer = 0 To _visine.Count - 1
            novi_red_cene = _cene_rastera.NewRow
            novi_red_sifre = _sifre_rastera.NewRow

            For j As Integer = 0 To _sirine.Count - 1

                If CheckBox_generisi_cene.Checked And XComboBox_grp_prof.SelectedIndex >= 0 Then
                    cena = IzracunajCenuZaRaster(_sirine(j), _visine(i))

                    ' Overhead and depreciation are added as one factor, then profit as a second.
                    ' For example, a part sum of 100 with 0.1 and 0.05 gives 115, and profit 0.2
                    ' then gives 138.
                    cena *= (rezija + amoprtizacija + 1.0)
                    cena *= (zarada + 1.0)

                    ' A non-zero value rounds the price up to the next multiple of it. With step
                    ' 5, a price of 138 has remainder 3, so 138 + 5 - 3 = 140. A price of 140 is
                    ' already a multiple and stays 140.
                    If NumericUpDown_zaokruzivanje.Value <> 0 Then
                        cena_kom = CInt(Math.Ceiling(cena))

                        If cena Mod CDbl(NumericUpDown_zaokruzivanje.Value) <> 0 Then
                            cena_kom = CInt(cena + CDbl(NumericUpDown_zaokruzivanje.Value) - cena Mod CDbl(NumericUpDown_zaokruzivanje.Value))
                        End If
                        novi_red_cene(_sirine(j).ToString) = cena_kom
                    Else
                        novi_red_cene(_sirine(j).ToString) = cena
                    End If
                Else
                    novi_red_cene(_sirine(j).ToString) = 0.0
                End If

                ' The code text is "group - type WxH", with the width and height as they stand in
                ' the lists, for example "... 600x800".
                novi_red_sifre(_sirine(j).ToString) = String.Format("{0} - {1} {2}x{3}", _naziv_grp_ok, _naziv_tip_ok, _sirine(j), _visine(i))

                broj_obradjenih += 1

                ' The / operator divides as Double here, so 3 of 8 cells gives 37.5, which
                ' Math.Floor turns into 37 percent.
                ProgressBar_raster.Value = CInt(Math.Floor(broj_obradjenih / broj_kombinacija * 100))
            Next

            ' Rows are added in height order, so table row i stays aligned with _visine(i) and
            ' with grid row i + 1.
            _cene_rastera.Rows.Add(novi_red_cene)
            _sifre_rastera.Rows.Add(novi_red_sifre)
        Next

        ' InitGrid must come first. It sets the column count and creates the editors and visual
        ' models that PopuniteGridove gives to each cell.
        InitGrid()
        PopuniteGridove()

    End Sub

    ''' <summary>
    ''' Row 0 and column 0 are headers with no matching table cell. Any exception while copying, for
    ''' example when the tables have been dropped or the value does not convert, is ignored and the
    ''' edit is not stored.
    ''' </summary>
    Private Sub _grid_cene_CellLostFocus(ByVal sender As Object, ByVal e As SourceGrid2.PositionCancelEventArgs) Handles grid_cene.CellLostFocus, grid_sifre.CellLostFocus
        If e.Position.Column = 0 Or e.Position.Row = 0 Then
            Exit Sub
        End If

        Try
            ' One handler serves both grids. The target table is chosen by the grid that raised
            ' the event.
            If sender Is grid_cene Then
                ' Grid position (r, c) maps to table position (r - 1, c - 1). For example, grid
                ' cell (2, 3) writes table row 1, column 2, which is height _visine(1) and width
                ' _sirine(2).
                _cene_rastera.Rows(e.Position.Row - 1).Item(e.Position.Column - 1) = CType(e.Cell.GetValue(e.Position), Double)
            Else
                _sifre_rastera.Rows(e.Position.Row - 1).Item(e.Position.Column - 1) = CType(e.Cell.GetValue(e.Position), String)
            End If
        Catch ex As Exception
            'nemoj nista hvatam izuzetak
        End Try


    End Sub

    ''' <summary>
    ''' Stores the id and name of the selected type. PopuniKomboTipovaOkova also calls it directly
    ''' with Nothing arguments, which it does not use. For a new raster, the name box gets "group -
    ''' type" once a group is known.
    ''' </summary>
    Private Sub ComboBox_tip_ok_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_tip_ok.SelectedIndexChanged
        If ComboBox_tip_ok.SelectedIndex < 0 Then
            Exit Sub
        Else
            _id_tip_ok = CType(ComboBox_tip_ok.SelectedItem, UredjeniPar).Drugi
            _naziv_tip_ok = CType(ComboBox_tip_ok.SelectedItem, UredjeniPar).Prvi.ToString()
            If novi_raster And Not String.IsNullOrEmpty(_naziv_grp_ok) Then
                TextBox_naziv.Text = String.Format("{0} - {1}", _naziv_grp_ok, _naziv_tip_ok)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also switches which grid is shown.
    ''' </summary>
    Private Sub RadioButton_cene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_cene.CheckedChanged
        If RadioButton_cene.Checked Then
            _tip_prikaza = RasteriPozicijaDetalj.TipPrikaza.TP_CENE
            _grid_cene.Visible = True
            _grid_sifre.Visible = False
        Else
            _tip_prikaza = RasteriPozicijaDetalj.TipPrikaza.TP_SIFRE
            _grid_cene.Visible = False
            _grid_sifre.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the part cost of one width/height cell, before overhead and profit. For each
    ''' hardware kind in the set of the current group and type, it takes the set row with the
    ''' smallest dimension that covers the size. It then adds the rebated price of every dependent
    ''' part of those rows, plus each part's supplement. Without a profile group it returns 0.
    ''' </summary>
    Private Function IzracunajCenuZaRaster(ByVal sirina As Double, ByVal visina As Double) As Double

        If XComboBox_grp_prof.SelectedIndex < 0 Then
            Return 0.0
        End If


        Dim cena As Double = 0.0

        'promenljive za sprovodjenje
        Dim id_velicine As List(Of UredjeniPar) = New List(Of UredjeniPar)
        Dim id_nez_del As List(Of Integer) = New List(Of Integer)
        Dim id_izvodjenja As Integer = -1
        Dim id_grp_prof As Integer = CType(XComboBox_grp_prof.SelectedItem, UredjeniPar).Drugi

        strSQL = String.Format("SELECT ID_IZVODJENJA FROM IZVODJENJA_OK WHERE ID_GRP_OK = {0} AND PODRAZUMEVANO = 1", _id_grp_ok)
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                id_izvodjenja = CType(.Fields("ID_IZVODJENJA").Value, Integer)
            End If
        End With
        recordset.Close()


        ' Each hardware kind comes with its PROMENA_VELICINE value, stored in Prvi, while the kind
        ' id is stored in Drugi.
        strSQL = "SELECT DISTINCT SET_OK.ID_VRSTE_OK, VRSTE_OK.PROMENA_VELICINE FROM VRSTE_OK INNER JOIN SET_OK ON "
        strSQL += String.Format("VRSTE_OK.ID_VRSTE_OK = SET_OK.ID_VRSTE_OK WHERE SET_OK.ID_TIP_OK = {0} AND SET_OK.ID_GRP_OK = {1} ORDER BY ", _
                                _id_tip_ok, _id_grp_ok)
        strSQL += "SET_OK.ID_VRSTE_OK; "

        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    id_velicine.Add(New UredjeniPar(CInt(.Fields("PROMENA_VELICINE").Value), CInt(.Fields("ID_VRSTE_OK").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        recordset.Close()

        Dim velicina As Double

        For Each vrsta_velicine As UredjeniPar In id_velicine
            velicina = 0.0

            ' Values 0 and 2 compare the set dimension with the width, and any other value
            ' compares it with the height. XButton_generisi_raster_Click splits widths (0, 2) and
            ' heights (1, 3) the same way.
            If CInt(vrsta_velicine.Prvi) = 0 Or CInt(vrsta_velicine.Prvi) = 2 Then
                velicina = sirina
            Else
                velicina = visina
            End If

            ' Rows are sorted by dimension ascending and only the first is used, so the smallest
            ' dimension not below the size wins. For example, with dimensions 400, 600 and 800 and
            ' width 550, the 600 row is used. If no row is large enough, that kind adds no part.
            strSQL = String.Format("SELECT SET_OK.ID_NEZ_DELA FROM SET_OK WHERE SET_OK.DIMENZIJA >= {0} AND SET_OK.ID_VRSTE_OK = {1} AND ", velicina, vrsta_velicine.Drugi)
            strSQL += String.Format("SET_OK.ID_TIP_OK = {0} AND SET_OK.ID_GRP_OK = {1} ", _id_tip_ok, _id_grp_ok)
            strSQL += "ORDER BY SET_OK.DIMENZIJA"

            recordset.Open(strSQL, MainFrame.DefInstance.conn)
            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    id_nez_del.Add(CInt(.Fields("ID_NEZ_DELA").Value))
                End If
            End With
            recordset.Close()

        Next

        Dim cena_komada As Double
        Dim dodatak As Double = 0.0
        Dim id_nezavisnog As Integer

        ' Each returned row is pieces times the price less its rebate, for example 2 × (10 − 10 ×
        ' 0.2) = 16. DODATAK is a fraction of that amount, so 0.1 adds 1.6. Only rows of the
        ' default execution, this group and the chosen profile group are counted.
        For Each id_nezavisnog In id_nez_del
            strSQL = "SELECT ZAV_NEZ_DEL.KOMADA * ( OKOVI_SIFRE.CENA - OKOVI_SIFRE.CENA * RABATNE_GRUPE.PROCENAT ) AS CENA, RABATNE_GRUPE.DODATAK "
            strSQL += "FROM (IZVODJENJA_OK INNER JOIN IZVODJENJA_OK_DETALJI ON IZVODJENJA_OK.ID_IZVODJENJA = IZVODJENJA_OK_DETALJI.ID_IZVODJENJA) "
            strSQL += "INNER JOIN (RABATNE_GRUPE INNER JOIN (ZAV_NEZ_DEL INNER JOIN OKOVI_SIFRE ON (ZAV_NEZ_DEL.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) "
            strSQL += "AND (ZAV_NEZ_DEL.ID_ZAV_DELA = OKOVI_SIFRE.ID_POJED_DEL)) ON RABATNE_GRUPE.ID_GRUPE = OKOVI_SIFRE.RABATNA_GRUPA) ON "
            strSQL += "(IZVODJENJA_OK_DETALJI.ID_BOJE = OKOVI_SIFRE.ID_BOJE) And (IZVODJENJA_OK_DETALJI.ID_GRP_OK = OKOVI_SIFRE.ID_GRP_OK) And "
            strSQL += "(IZVODJENJA_OK_DETALJI.ID_POJED_DEL = OKOVI_SIFRE.ID_POJED_DEL) WHERE IZVODJENJA_OK.PODRAZUMEVANO = 1 "
            strSQL += String.Format("AND ZAV_NEZ_DEL.ID_NEZ_DELA = {0} AND ZAV_NEZ_DEL.ID_GRP_OK = {1} AND OKOVI_SIFRE.ID_GRP_PROF = {2}", id_nezavisnog, _id_grp_ok, id_grp_prof)

            recordset.Open(strSQL, MainFrame.DefInstance.conn)
            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    Do
                        cena_komada = CType(.Fields("CENA").Value, Double)
                        cena += cena_komada
                        dodatak += cena_komada * CType(.Fields("DODATAK").Value, Double)

                        .MoveNext()

                    Loop While Not .EOF
                End If
            End With
            recordset.Close()
        Next

        ' Parts and supplements are returned together. The caller applies overhead, depreciation,
        ' profit and rounding.
        Return cena + dodatak
    End Function


    ''' <summary>
    ''' Called once from the Load handler while both lists are still empty, and it appends to them.
    ''' The distinct widths become the table columns in ascending order, and the distinct heights
    ''' become the rows.
    ''' </summary>
    Private Sub PopuniRastere()
        'ucitavanje rastera    
        _cene_rastera = New DataTable()
        _sifre_rastera = New DataTable()

        strSQL = "SELECT DISTINCT FALCNA_SIRINA FROM RASTER_OKOVA_DETALJ WHERE ID_RASTERA = " & _id_rastera & " ORDER BY FALCNA_SIRINA ASC"

        recordset.Open(strSQL, MainFrame.DefInstance.conn)

        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    _sirine.Add(CType(.Fields("FALCNA_SIRINA").Value, Double))
                    ' The column name is the stored width's text. The row loop below addresses
                    ' cells by the same text, so each detail lands under its own width.
                    _cene_rastera.Columns.Add(New DataColumn((.Fields("FALCNA_SIRINA").Value).ToString(), GetType(Double)))
                    _sifre_rastera.Columns.Add(New DataColumn((.Fields("FALCNA_SIRINA").Value).ToString(), GetType(String)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With

        recordset.Close()

        strSQL = "SELECT DISTINCT FALCNA_VISINA FROM RASTER_OKOVA_DETALJ WHERE ID_RASTERA = " & _id_rastera & " ORDER BY FALCNA_VISINA ASC"

        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    _visine.Add(CType(.Fields("FALCNA_VISINA").Value, Double))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        recordset.Close()

        PopuniListuSirina()
        PopuniListuVisina()

        Dim noviRedCene As DataRow
        Dim noviRedSifre As DataRow

        ' One query per height fills one row. Cells are placed by column name, so the order of the
        ' returned details does not matter. Because the heights themselves come from these
        ' details, each height has at least one row.
        For Each visina As Double In _visine

            strSQL = "SELECT FALCNA_SIRINA, CENA, SIFRA FROM RASTER_OKOVA_DETALJ WHERE ID_RASTERA = " & _id_rastera & _
                     " AND FALCNA_VISINA = " & visina & " ORDER BY FALCNA_VISINA ASC"

            recordset.Open(strSQL, MainFrame.DefInstance.conn)
            With recordset

                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    noviRedCene = _cene_rastera.NewRow()
                    noviRedSifre = _sifre_rastera.NewRow()
                    Do
                        noviRedCene((.Fields("FALCNA_SIRINA").Value).ToString()) = CType(.Fields("CENA").Value, Double)
                        noviRedSifre((.Fields("FALCNA_SIRINA").Value).ToString()) = .Fields("SIFRA").Value
                        .MoveNext()
                    Loop While Not .EOF

                    _cene_rastera.Rows.Add(noviRedCene)
                    _sifre_rastera.Rows.Add(noviRedSifre)

                End If
            End With
            recordset.Close()
        Next
    End Sub

    ''' <summary>
    ''' Prepares both grids with one fixed header row, one fixed header column and one column per
    ''' width. Setting RowsCount to 1 drops the rows of an earlier build. Column 0 has a fixed width
    ''' of 60 and holds the height headers.
    ''' </summary>
    Private Sub InitGrid()

        grid_cene.RowsCount = 1
        grid_cene.ColumnsCount = _sirine.Count + 1
        grid_cene.FixedRows = 1
        grid_cene.FixedColumns = 1
        grid_cene.Selection.SelectionMode = CType(1, SourceGrid2.GridSelectionMode)
        grid_cene.AutoStretchColumnsToFitWidth = False

        grid_cene.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        grid_cene.Columns(0).Width = 60

        Dim header As New SourceGrid2.Cells.Real.Header()

        grid_cene(0, 0) = header

        ' One visual model and one editor per grid are created here and shared by all its data
        ' cells in PopuniteGridove. Price cells accept only Double values through the number
        ' converter.
        m_VisualProperties_cene = New SourceGrid2.VisualModels.Common(False)

        m_VisualProperties_cene.TextAlignment = ContentAlignment.MiddleRight

        m_CellEditor_Id_cene = New EditorTextBox(GetType(Double))

        m_CellEditor_Id_cene.TypeConverter = New SourceLibrary.ComponentModel.Converter.NumberTypeConverter(GetType(Double))
        m_CellEditor_Id_cene.EditableMode = CType(29, SourceGrid2.EditableMode)


        _grid_sifre.RowsCount = 1
        _grid_sifre.ColumnsCount = _sirine.Count + 1
        _grid_sifre.FixedRows = 1
        _grid_sifre.FixedColumns = 1
        _grid_sifre.Selection.SelectionMode = CType(1, SourceGrid2.GridSelectionMode)
        _grid_sifre.AutoStretchColumnsToFitWidth = False

        _grid_sifre.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        _grid_sifre.Columns(0).Width = 60

        Dim headerSifre As New SourceGrid2.Cells.Real.Header()

        _grid_sifre(0, 0) = headerSifre

        m_VisualProperties_sifre = New SourceGrid2.VisualModels.Common(False)

        m_VisualProperties_sifre.TextAlignment = ContentAlignment.MiddleRight

        m_CellEditor_Id_sifre = New EditorTextBox(GetType(String))

        m_CellEditor_Id_sifre.EditableMode = CType(29, SourceGrid2.EditableMode)


        ' Header cell (0, j + 1) shows width _sirine(j), which matches table column j.
        For i As Integer = 0 To _sirine.Count - 1
            grid_cene(0, i + 1) = New SourceGrid2.Cells.Real.Header(_sirine(i).ToString())
            grid_sifre(0, i + 1) = New SourceGrid2.Cells.Real.Header(_sirine(i).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the data rows from the tables, so it needs tables whose rows and columns match
    ''' _visine and _sirine. Table row i goes to grid row i + 1, headed by _visine(i).
    ''' </summary>
    Private Sub PopuniteGridove()
        grid_cene.RowsCount = 1
        grid_sifre.RowsCount = 1

        For i As Integer = 0 To _visine.Count - 1
            grid_cene.RowsCount += 1
            grid_cene(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(_visine(i))

            grid_sifre.RowsCount += 1
            grid_sifre(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(_visine(i))

            For j As Integer = 0 To _sirine.Count - 1
                grid_cene(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(_cene_rastera.Rows(i).Item(j))
                grid_cene(i + 1, j + 1).DataModel = m_CellEditor_Id_cene
                grid_cene(i + 1, j + 1).VisualModel = m_VisualProperties_cene

                grid_sifre(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(_sifre_rastera.Rows(i).Item(j))
                grid_sifre(i + 1, j + 1).DataModel = m_CellEditor_Id_sifre
                grid_sifre(i + 1, j + 1).VisualModel = m_VisualProperties_sifre

            Next
        Next
    End Sub


    ''' <summary>
    ''' Lists the types of _id_grp_ok, narrowed to the selected opening symbol when there is one.
    ''' The items dictionary maps each type id to its symbol. A type already set in _id_tip_ok is
    ''' reselected, and its symbol is mirrored into the opening combo; otherwise the first type is
    ''' selected, which fires the type handler.
    ''' </summary>
    Private Sub PopuniKomboTipovaOkova()
        ComboBox_tip_ok.Items.Clear()

        Dim items As New Dictionary(Of Integer, String)

        strSQL = "SELECT * FROM TIP_OK WHERE ID_GRP_OK = " & _id_grp_ok
        If imgcmb_otvaranja.SelectedItem IsNot Nothing Then
            strSQL += " AND ID_SIMBOL = '" & DirectCast(imgcmb_otvaranja.SelectedItem, ComboBoxIconItem).Key & "'"
        End If
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim data As String
                While Not .EOF
                    data = String.Format("{0}", .Fields("NAZIV_TIP").Value)

                    ComboBox_tip_ok.Items.Add(New UredjeniPar(data, Integer.Parse(.Fields("ID_TIP_OK").Value)))
                    items.Add(Integer.Parse(.Fields("ID_TIP_OK").Value), .Fields("ID_SIMBOL").Value.ToString())
                    .MoveNext()
                End While
            End If
        End With
        recordset.Close()

        If ComboBox_tip_ok.Items.Count > 0 Then

            If _id_tip_ok <> -1 Then

                For Each cmb_tip_ok As UredjeniPar In ComboBox_tip_ok.Items
                    If cmb_tip_ok.Drugi = _id_tip_ok Then
                        ComboBox_tip_ok.SelectedItem = cmb_tip_ok

                        ' The handler is also called explicitly so that the id, name and default
                        ' raster name follow the restored selection.
                        ComboBox_tip_ok_SelectedIndexChanged(Nothing, Nothing)


                        ' Selecting the symbol fires the opening combo handler, but that handler
                        ' refills the types only for a new raster.
                        For Each item As ComboBoxIconItem In imgcmb_otvaranja.Items
                            If item.Key = items.Item(_id_tip_ok) Then
                                imgcmb_otvaranja.SelectedItem = item
                                Exit For
                            End If
                        Next

                        Exit For
                    End If
                Next

            Else
                ComboBox_tip_ok.SelectedIndex = 0
            End If


        End If
    End Sub

    ''' <summary>
    ''' For a stored raster, the name, description, group and type are read before the group combo
    ''' is filled. That way the group handler, fired by the selection below, already sees the stored
    ''' type id. If no group has the id in _id_grp_ok, nothing is selected and the type combo stays
    ''' empty.
    ''' </summary>
    Private Sub PopuniOsnovnePodatke()
        If Not novi_raster Then
            strSQL = "SELECT NAZIV, OPIS, ID_GRP_OK, ID_TIP_OK FROM RASTER_OKOVA WHERE ID_RASTERA = " & _id_rastera
            recordset.Open(strSQL, MainFrame.DefInstance.conn)
            With recordset
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    TextBox_naziv.Text = .Fields("NAZIV").Value.ToString()
                    TextBox_opis.Text = .Fields("OPIS").Value.ToString()
                    _id_grp_ok = CInt(.Fields("ID_GRP_OK").Value.ToString())
                    _id_tip_ok = CInt(.Fields("ID_TIP_OK").Value.ToString())
                End If
            End With
            recordset.Close()
        End If

        ComboBox_grp_ok.Items.Clear()

        strSQL = "SELECT ID_GRP_OK, NAZIV_GRP_OK FROM GRP_OK"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    ComboBox_grp_ok.Items.Add(New UredjeniPar(.Fields("NAZIV_GRP_OK").Value, Integer.Parse(.Fields("id_grp_ok").Value)))
                    .MoveNext()
                End While
            End If
        End With
        recordset.Close()

        If ComboBox_grp_ok.Items.Count > 0 Then

            For Each element As UredjeniPar In ComboBox_grp_ok.Items
                If element.Drugi = _id_grp_ok Then
                    ComboBox_grp_ok.SelectedItem = element
                    Exit For
                End If
            Next


        End If

    End Sub

    ''' <summary>
    ''' The widths or heights changed, so the grid's tables no longer match them; the grid is
    ''' built again by Kreiraj raster.
    ''' </summary>
    Private Sub OdbaciTabeleRastera()
        _cene_rastera = Nothing
        _sifre_rastera = Nothing
    End Sub

    ''' <summary>
    ''' Shows each width as a whole number. These Integer items are what Button_sir_izbaci_Click
    ''' reads back from the selection.
    ''' </summary>
    Private Sub PopuniListuSirina()
        ListBox_sir.ClearItems()

        For Each sirina As Double In _sirine
            ListBox_sir.AddItem(CInt(sirina))
        Next
    End Sub


    ''' <summary>
    ''' Same as the width list, but for _visine.
    ''' </summary>
    Private Sub PopuniListuVisina()

        ListBox_vis.ClearItems()

        For Each visina As Double In _visine
            ListBox_vis.AddItem(CInt(visina))
        Next
    End Sub

    ''' <summary>
    ''' Reads the logged user's overhead, depreciation and profit fractions, which
    ''' Button_kreiraj_raster_Click uses as (1 + value) factors. With no logged user (-1) all three
    ''' stay 0, so generated prices are the bare part sums.
    ''' </summary>
    Private Sub InicijalizacijaTroskova()
        If MainFrame.loggedUserID = -1 Then
            Exit Sub
        End If

        Dim svojstva As Dictionary(Of String, String) = New Dictionary(Of String, String)

        strSQL = String.Format("SELECT ID_SVOJSTVA, VREDNOST FROM SVOJSTVA WHERE ID_KORISNIKA = {0}", MainFrame.loggedUserID)

        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                While Not .EOF
                    ' Property ids are lowercased, so the key lookups below match regardless of
                    ' how the ids are stored.
                    svojstva.Add(.Fields("ID_SVOJSTVA").Value.ToString().ToLower(), .Fields("VREDNOST").Value.ToString())
                    .MoveNext()
                End While
            End If
        End With
        recordset.Close()

        If svojstva.ContainsKey("amortizacija") Then
            ' Only digits and the current culture's decimal mark are allowed. A value that does
            ' not parse sets the field to 0.
            Double.TryParse(svojstva("amortizacija"), Globalization.NumberStyles.AllowDecimalPoint, Threading.Thread.CurrentThread.CurrentCulture, amoprtizacija)
        End If

        If svojstva.ContainsKey("zarada") Then
            Double.TryParse(svojstva("zarada"), Globalization.NumberStyles.AllowDecimalPoint, Threading.Thread.CurrentThread.CurrentCulture, zarada)
        End If

        If svojstva.ContainsKey("rezija") Then
            Double.TryParse(svojstva("rezija"), Globalization.NumberStyles.AllowDecimalPoint, Threading.Thread.CurrentThread.CurrentCulture, rezija)
        End If

    End Sub

    ''' <summary>
    ''' Rounding and the profile group matter only when prices are generated, so their controls
    ''' follow the check box.
    ''' </summary>
    Private Sub CheckBox_generisi_cene_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_generisi_cene.CheckedChanged
        NumericUpDown_zaokruzivanje.Enabled = CheckBox_generisi_cene.Checked
        XComboBox_grp_prof.Enabled = CheckBox_generisi_cene.Checked
        Label_zaokruzivanje.Enabled = CheckBox_generisi_cene.Checked
        Label_grp_prof.Enabled = CheckBox_generisi_cene.Checked
    End Sub

    ''' <summary>
    ''' Adds every set dimension of the selected type to the lists: dimensions of kinds 0 and 2
    ''' become widths, and those of kinds 1 and 3 become heights. The queries filter by type id
    ''' only. Without a selected type it does nothing.
    ''' </summary>
    Private Sub XButton_generisi_raster_Click(sender As System.Object, e As System.EventArgs) Handles XButton_generisi_raster.Click

        If _id_tip_ok = -1 Then
            Exit Sub
        End If


        Dim falcne_sirine As New List(Of Integer)
        Dim falcne_visine As New List(Of Integer)

        strSQL = "SELECT SET_OK.DIMENZIJA FROM VRSTE_OK INNER JOIN SET_OK ON VRSTE_OK.ID_VRSTE_OK = SET_OK.ID_VRSTE_OK "
        strSQL += String.Format("WHERE SET_OK.ID_TIP_OK = {0} And VRSTE_OK.PROMENA_VELICINE IN (0, 2) ORDER BY SET_OK.DIMENZIJA ASC", _id_tip_ok)
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Dim intDimenzija As Integer = -1
                While Not .EOF
                    intDimenzija = -1
                    Integer.TryParse(.Fields("DIMENZIJA").Value, intDimenzija)
                    falcne_sirine.Add(intDimenzija)
                    .MoveNext()
                End While

            End If
        End With
        recordset.Close()
        strSQL = "SELECT SET_OK.DIMENZIJA FROM VRSTE_OK INNER JOIN SET_OK ON VRSTE_OK.ID_VRSTE_OK = SET_OK.ID_VRSTE_OK "
        strSQL += String.Format("WHERE SET_OK.ID_TIP_OK = {0} And VRSTE_OK.PROMENA_VELICINE IN (1, 3) ORDER BY SET_OK.DIMENZIJA ASC", _id_tip_ok)
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Dim intDimenzija As Integer = -1

                While Not .EOF
                    intDimenzija = -1
                    Integer.TryParse(.Fields("DIMENZIJA").Value, intDimenzija)
                    falcne_visine.Add(intDimenzija)
                    .MoveNext()
                End While
            End If
        End With
        recordset.Close()

        ' Each list follows the same rule as manual entry: duplicates are skipped, and only a real
        ' addition sorts the list, refreshes the list box and drops the tables.
        Dim broj_sirina_pre As Integer = _sirine.Count

        For Each element As Integer In falcne_sirine
            If Not _sirine.Contains(element) Then
                _sirine.Add(element)
            End If
        Next

        If _sirine.Count > broj_sirina_pre Then
            _sirine.Sort()
            PopuniListuSirina()
            OdbaciTabeleRastera()
        End If

        Dim broj_visina_pre As Integer = _visine.Count

        For Each element As Integer In falcne_visine
            If Not _visine.Contains(element) Then
                _visine.Add(element)
            End If
        Next

        If _visine.Count > broj_visina_pre Then
            _visine.Sort()
            PopuniListuVisina()
            OdbaciTabeleRastera()
        End If

    End Sub

    ''' <summary>
    ''' Only a new raster refills the types when the symbol changes. For a stored raster, this combo
    ''' is disabled and only mirrors the stored type's symbol.
    ''' </summary>
    Private Sub imgcmb_otvaranja_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles imgcmb_otvaranja.SelectedIndexChanged
        If imgcmb_otvaranja.SelectedIndex <> -1 And novi_raster Then
            PopuniKomboTipovaOkova()
        End If
    End Sub

    ''' <summary>
    ''' Lists the profile groups with the name in Prvi and the id in Drugi. Nothing is preselected,
    ''' so prices are generated only after the user picks a group.
    ''' </summary>
    Public Sub PopuniComboGrpProf()
        XComboBox_grp_prof.Items.Clear()

        strSQL = "SELECT ID_GRP_PROF, IME_GRP_PROF FROM GRP_PROF"
        recordset.Open(strSQL, MainFrame.DefInstance.conn)
        With recordset
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Dim data As String
                Do
                    data = .Fields("IME_GRP_PROF").Value.ToString()
                    XComboBox_grp_prof.Items.Add(New UredjeniPar(data, Integer.Parse(.Fields("id_grp_prof").Value)))
                    .MoveNext()
                Loop While Not .EOF
            End If
        End With
        recordset.Close()
    End Sub

End Class
