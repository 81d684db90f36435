' Lets the user view and edit, for one raster, a price and a code for every width/height pair and
' for each of three position types (fixed, single-leaf, double-leaf), then writes them all back in
' one transaction. On load, PopuniDetalje reads the distinct widths and heights from
' RASTER_POZICIJE_DETALJ and builds three price tables and three code tables, one of each per
' type, with a column per width and a row per height. PopuniKontrole copies the tables of the
' selected type into two grids whose header row holds widths and whose header column holds
' heights. An edit reaches its table only when the grid cell loses focus. Switching the type in
' the combo rebuilds the grids from that type's tables, so edits to every type are kept until OK.
' The radio button only chooses which grid is visible, and OK sends one UPDATE per grid cell
' covering all six columns.
Option Explicit On

Imports ADODB
Imports System.Windows.Forms
Imports SourceLibrary.ComponentModel.Validator
Imports SourceLibrary.ComponentModel.Converter
Imports SourceGrid2
Imports SourceGrid2.Cells
Imports SourceGrid2.VisualModels
Imports SourceGrid2.Cells.Real
Imports SourceGrid2.DataModels
Imports OPP3CustomControls


Public Class RasteriPozicijaDetalj

    ''' <summary>
    ''' Values serve both as the index into cene_rastera and sifre_rastera and as the combo's
    ''' SelectedIndex, so their order must match the order in which PopuniKomboTipovaPozicija adds
    ''' the items.
    ''' </summary>
    Enum TipPozicije As Integer
        TPOZ_FIKSNI = 0
        TPOZ_JEDNOKRILNI = 1
        TPOZ_DVOKRILNI = 2
    End Enum

    Enum TipPrikaza As Integer
        TP_CENE = 0
        TP_SIFRE = 1
    End Enum

    ''' <summary>
    ''' Shared fields are common to every instance of this form; _tipPozicije is set again through
    ''' the combo's SelectedIndexChanged when the combo is filled on load, and it picks which tables
    ''' PopuniKontrole shows and CellLostFocus writes to.
    ''' </summary>
    Private Shared _tipPozicije As TipPozicije = TipPozicije.TPOZ_FIKSNI
    Private Shared _tipPrikaza As TipPrikaza = TipPrikaza.TP_CENE

    ''' <summary>
    ''' One recordset is reused for every query in PopuniDetalje, so each Open must be matched by a
    ''' Close before the next query.
    ''' </summary>
    Private recSet As New RecordSet
    Private comm As New Command
    Private strSQL As String                ' SQL statement

    Private id_rastera As Integer           ' Id rastera
    ''' <summary>
    ''' Indexed by TipPozicije, and only elements 0 to 2 are created. Each table has one Double
    ''' column per width, named by the width's text, and one row per height, so Rows(i)(j) is the
    ''' value for visine_(i) and sirine_(j).
    ''' </summary>
    Private cene_rastera(3) As DataTable    ' DataTable-ovi za jednu tabelu rastera
    ''' <summary>
    ''' Same shape as cene_rastera, but with String columns holding the codes.
    ''' </summary>
    Private sifre_rastera(3) As DataTable   ' DataTable-ovi za jednu tabelu sifara
    ''' <summary>
    ''' Distinct widths in ascending order; position j matches table column j and grid column j + 1.
    ''' </summary>
    Private sirine_ As New ArrayList
    ''' <summary>
    ''' Distinct heights in ascending order; position i matches table row i and grid row i + 1.
    ''' </summary>
    Private visine_ As New ArrayList

    Private textBoxMatrica As New RasteriRoletniDetalj.MatrixTextBox(0, 0, New System.Drawing.Point, 0.0R, 0.0R, 0.0R, String.Empty)

    Private m_CellEditor_Id_cene As SourceGrid2.DataModels.EditorTextBox
    Private m_VisualProperties_cene As SourceGrid2.VisualModels.Common
    Private m_CellEditor_Id_sifre As SourceGrid2.DataModels.IDataModel
    Private m_VisualProperties_sifre As SourceGrid2.VisualModels.Common

    ''' <summary>
    ''' When False, the Load handler returns at once, so no data is read and the grids are not set
    ''' up.
    ''' </summary>
    Private loadForm As Boolean = True

    ''' <summary>
    ''' With this constructor id_rastera keeps its default of 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.loadForm = loadForm

    End Sub

    ''' <summary>
    ''' loadForm keeps its default of True, so Load reads and shows the raster with this id.
    ''' </summary>
    Public Sub New(ByRef idRastera As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        id_rastera = idRastera

    End Sub

    ''' <summary>
    ''' Saves every cell of all three position types, not only the type being shown, because the
    ''' tables keep the edits made to each type.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim i As Integer
        Dim j As Integer

        ' Moving focus to the header corner makes the cell being edited lose focus, so
        ' _grid_cene_CellLostFocus copies its last value into the tables before they are read
        ' below.
        Me._grid_cene.SetFocusCell(New Position(0, 0), True)
        Me._grid_sifre.SetFocusCell(New Position(0, 0), True)

        MainFrame.DefInstance.conn.BeginTrans()

        ' Errors are cleared so that the count checked after each Execute reflects only the
        ' statements run in this transaction.
        MainFrame.DefInstance.conn.Errors.Clear()

        For i = 0 To visine_.Count - 1
            For j = 0 To sirine_.Count - 1
                comm.let_ActiveConnection(MainFrame.DefInstance.conn)

                ' One UPDATE per width/height pair writes the prices and codes of all three types
                ' at once; prices left empty are written as NULL by CenaZaSQL.
                strSQL = "UPDATE RASTER_POZICIJE_DETALJ SET CENA_FIKS = " & CenaZaSQL(cene_rastera(0).Rows(i)(j))
                strSQL = strSQL & ", CENA_JEDNOKRILNI = " & CenaZaSQL(cene_rastera(1).Rows(i)(j))
                strSQL = strSQL & ", CENA_DVOKRILNI = " & CenaZaSQL(cene_rastera(2).Rows(i)(j))

                ' Single quotes are doubled to keep the code inside its SQL literal; a DBNull code
                ' converts to an empty string, so it is stored as '' rather than NULL.
                strSQL = strSQL + (", SIFRA_FIKS = '" & Replace(sifre_rastera(0).Rows(i)(j).ToString, "'", "''"))
                strSQL = strSQL + ("', SIFRA_JEDNOKRILNI = '" & Replace(sifre_rastera(1).Rows(i)(j).ToString, "'", "''"))
                strSQL = strSQL + ("', SIFRA_DVOKRILNI = '" & Replace(sifre_rastera(2).Rows(i)(j).ToString, "'", "''"))

                strSQL = strSQL & "' WHERE ID_RASTERA = " & id_rastera
                ' Width and height are read back from the price grid's headers and formatted with
                ' the invariant culture, so the decimal separator is a point, e.g. 12.5 and not
                ' 12,5.
                strSQL = strSQL & " AND SIRINA = " & CDbl(_grid_cene(0, j + 1).Value).ToString(Globalization.CultureInfo.InvariantCulture) & _
                        " AND VISINA = " & CDbl(_grid_cene(i + 1, 0).Value).ToString(Globalization.CultureInfo.InvariantCulture)

                comm.CommandText = strSQL
                comm.Execute()

                ' On any error the whole save is rolled back and the method returns before
                ' closing, so the form stays open with its edits.
                If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                    MainFrame.DefInstance.conn.RollbackTrans()
                    Exit Sub
                End If
            Next
        Next

        MainFrame.DefInstance.conn.CommitTrans()

        deklaracije.NapraviLockFajl(0, String.Empty)

        ' zatvara prozor.
        Me.DialogResult = DialogResult.OK
        'zatvaranje prozora
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns a price cell into SQL text: DBNull becomes NULL, and anything else is converted to
    ''' Double and written with the invariant culture, e.g. 1250.75 stays 1250.75 whatever the
    ''' user's locale.
    ''' </summary>
    Private Shared Function CenaZaSQL(ByVal vrednost As Object) As String
        If IsDBNull(vrednost) Then Return "NULL"
        Return CDbl(vrednost).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub Button_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_odustani.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        'zatvaranje prozora
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: PopuniDetalje must fill sirine_ before the column counts and width headers
    ''' are set, and PopuniKontrole runs last, once those columns exist.
    ''' </summary>
    Private Sub RasteriRoletni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not loadForm Then Exit Sub

        ApplyLocalization(0)

        ' Called directly so that the visible grid matches the radio button's initial state.
        RadioButton_cene_CheckedChanged(Nothing, Nothing)

        ' Clearing the items and then setting SelectedIndex to 0 raises SelectedIndexChanged;
        ' PopuniKontrole runs then while visine_ is still empty, so that call only resets the
        ' grids to their header row, and the real fill happens at the end of this method.
        Call PopuniKomboTipovaPozicija()

        'popunjavanje svih podteksta za stakla staklo
        Call PopuniDetalje()

        ' Setovanje broja redova i kolona za grid i nekih osnova za oba grida

        Me._grid_cene.RowsCount = 1
        ' One extra column holds the height row headers.
        Me._grid_cene.ColumnsCount = sirine_.Count + 1
        Me._grid_cene.FixedRows = 1
        Me._grid_cene.FixedColumns = 1
        Me._grid_cene.Selection.SelectionMode = SourceGrid2.GridSelectionMode.Cell
        Me._grid_cene.AutoStretchColumnsToFitWidth = False
        Me._grid_cene.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        Me._grid_cene.Columns(0).Width = 60
        Me._grid_cene(0, 0) = New SourceGrid2.Cells.Real.Header

        'Visual properties for the TextBoxControl cells
        Me.m_VisualProperties_cene = New VisualModels.Common(False)
        Me.m_VisualProperties_cene.TextAlignment = System.Drawing.ContentAlignment.MiddleRight

        ' Cell model for the edit control
        Me.m_CellEditor_Id_cene = New DataModels.EditorTextBox(GetType(Double))
        ' The cast exposes the editor's TypeConverter property so that a NumberTypeConverter for
        ' Double can be set on it.
        CType(Me.m_CellEditor_Id_cene, SourceLibrary.ComponentModel.Validator.ValidatorTypeConverter).TypeConverter = New NumberTypeConverter(GetType(Double))

        ' Editing starts on F2, on a single click, on any key, or when the cell gets focus.
        Me.m_CellEditor_Id_cene.EditableMode = SourceGrid2.EditableMode.F2Key Or _
                                               SourceGrid2.EditableMode.SingleClick Or _
                                               SourceGrid2.EditableMode.AnyKey Or _
                                               SourceGrid2.EditableMode.Focus


        Me._grid_sifre.RowsCount = 1
        Me._grid_sifre.ColumnsCount = sirine_.Count + 1
        Me._grid_sifre.FixedRows = 1
        Me._grid_sifre.FixedColumns = 1
        Me._grid_sifre.Selection.SelectionMode = SourceGrid2.GridSelectionMode.Cell
        Me._grid_sifre.AutoStretchColumnsToFitWidth = False
        Me._grid_sifre.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        Me._grid_sifre.Columns(0).Width = 60
        Me._grid_sifre(0, 0) = New SourceGrid2.Cells.Real.Header

        'Visual properties for the TextBoxControl cells
        Me.m_VisualProperties_sifre = New VisualModels.Common(False)
        Me.m_VisualProperties_sifre.TextAlignment = System.Drawing.ContentAlignment.MiddleRight

        ' Cell model for the edit control
        Me.m_CellEditor_Id_sifre = New DataModels.EditorTextBox(GetType(String))
        Me.m_CellEditor_Id_sifre.EditableMode = SourceGrid2.EditableMode.F2Key Or _
                                                    SourceGrid2.EditableMode.SingleClick Or _
                                                    SourceGrid2.EditableMode.AnyKey Or _
                                                    SourceGrid2.EditableMode.Focus

        ' Upisuju se sirine u zaglavlja
        Dim startColumn As Integer
        ' Width headers are built from the values as text; ButtonOK_Click converts them back with
        ' CDbl to build its WHERE clause.
        For startColumn = 0 To sirine_.Count - 1
            Me._grid_cene(0, startColumn + 1) = New SourceGrid2.Cells.Real.Header(sirine_(startColumn).ToString)
            Me._grid_sifre(0, startColumn + 1) = New SourceGrid2.Cells.Real.Header(sirine_(startColumn).ToString)
        Next

        ' Ovde se pozivaju funkcije popunjavanja kontrola.
        Call PopuniKontrole()
    End Sub

    ''' <summary>
    ''' Items are added in TipPozicije order so that the combo's SelectedIndex can be cast straight
    ''' to the enum in combo_tip_pozicije_SelectedIndexChanged.
    ''' </summary>
    Private Sub PopuniKomboTipovaPozicija()
        Me.combo_tip_pozicije.Items.Clear()

        Me.combo_tip_pozicije.Items.Add(New UredjeniPar(deklaracije.Prevedi(1236), TipPozicije.TPOZ_FIKSNI))
        Me.combo_tip_pozicije.Items.Add(New UredjeniPar(deklaracije.Prevedi(1237), TipPozicije.TPOZ_JEDNOKRILNI))
        Me.combo_tip_pozicije.Items.Add(New UredjeniPar(deklaracije.Prevedi(1238), TipPozicije.TPOZ_DVOKRILNI))

        ' Selektovani index prvog tipa pozicije.
        Me.combo_tip_pozicije.SelectedIndex = 0
    End Sub


    ' Popunjavanje sifrara
    Private Sub PopuniDetalje()
        Dim i As Integer

        ' Fresh tables for the three position types are created every time this runs.
        For i = 0 To 2

            cene_rastera(i) = New DataTable()

            ' Brisanje columns u tabelama, inace se stalno dodaju na vec postojece.
            cene_rastera(i).Columns.Clear()
            cene_rastera(i).Clear()

            sifre_rastera(i) = New DataTable()
            ' Brisanje columns u tabelama, inace se stalno dodaju na vec postojece.
            sifre_rastera(i).Columns.Clear()
            sifre_rastera(i).Clear()
        Next

        ' Joins the raster's position with its glass, frame and sash systems only to read names
        ' for the labels.
        strSQL = "SELECT SIS_STAKLO.NAZIV_SIS_STAKLA, SIS_RAM.IME_SIS_RAM, SIS_KRILO.IME_SIS_KRILO, RASTER_POZICIJE.NAZIV "
        strSQL = strSQL & "FROM SIS_KRILO INNER JOIN (SIS_RAM INNER JOIN (SIS_STAKLO INNER JOIN RASTER_POZICIJE ON SIS_STAKLO.ID_SIS_STAKLA = RASTER_POZICIJE.ID_SIS_STAKLA) "
        strSQL = strSQL & "ON SIS_RAM.ID_SIS_RAM = RASTER_POZICIJE.ID_SIS_RAM) ON SIS_KRILO.ID_SIS_KRILO = RASTER_POZICIJE.ID_SIS_KRILO "
        strSQL = strSQL & "WHERE RASTER_POZICIJE.ID_RASTERA =" & id_rastera

        ' Popunjavanje podataka za nazive kontrola.
        recSet.Open(strSQL, MainFrame.DefInstance.conn)

        With recSet
            ' With no matching row the labels keep their current text.
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Label_naziv.Text = deklaracije.Prevedi(1090) + ": " + .Fields("NAZIV").Value.ToString
                Label_sis_ram.Text = deklaracije.Prevedi(228) + ": " + .Fields("IME_SIS_RAM").Value.ToString
                Label_sis_krilo.Text = deklaracije.Prevedi(227) + ": " + .Fields("IME_SIS_KRILO").Value.ToString
                Label_sis_staklo.Text = deklaracije.Prevedi(218) + ": " + .Fields("NAZIV_SIS_STAKLA").Value.ToString
            End If
        End With

        recSet.Close()

        '
        ' Popunjavanje podataka za rastere.
        '
        Dim j As Integer
        Dim tempVisina As Double
        Dim noviRedCene_fiks As DataRow
        Dim noviRedCene_jednokrilni As DataRow
        Dim noviRedCene_dvokrilni As DataRow
        Dim noviRedSifre_fiks As DataRow
        Dim noviRedSifre_jednokrilni As DataRow
        Dim noviRedSifre_dvokrilni As DataRow

        ' Ovaj SQL nam je najbitniji jer kod rastera se sve cene prikazuju po sirinama.
        ' Zbog toga, sve sto ce se dodati kao redovi u data tabelama se gradi preko 
        ' sirina, a svaka visina formira jedan red.
        ' Dakle, za svaku pojavu neke visine, neka sirina se
        ' pojavljuje samo jednom i tada se formira jedan red.

        ' Prvo, dodajem kolone u sva tri data table-a
        strSQL = "SELECT DISTINCT SIRINA FROM RASTER_POZICIJE_DETALJ WHERE ID_RASTERA = " & id_rastera & " ORDER BY SIRINA ASC"

        ' Widths are read first because each one becomes a column in all six tables, and the
        ' columns must exist before rows are filled by column name.
        recSet.Open(strSQL, MainFrame.DefInstance.conn)

        With recSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    ' Column names come from the field's text, and the row loop below looks
                    ' columns up by the same text, so both sides must use the same conversion.
                    sirine_.Add(CType(.Fields("SIRINA").Value, Double))

                    For j = 0 To 2
                        cene_rastera(j).Columns.Add(New DataColumn(.Fields("SIRINA").Value.ToString, GetType(Double)))
                        sifre_rastera(j).Columns.Add(New DataColumn(.Fields("SIRINA").Value.ToString, GetType(String)))
                    Next

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recSet.Close()

        '
        ' Dodavanje redova u sva tri data table-a
        '
        strSQL = "SELECT DISTINCT VISINA FROM RASTER_POZICIJE_DETALJ WHERE ID_RASTERA = " & id_rastera & " ORDER BY VISINA ASC"

        recSet.Open(strSQL, MainFrame.DefInstance.conn)

        With recSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()

                Do
                    ' Heights are only collected here; the loop below creates the rows, one per
                    ' height.
                    visine_.Add(CType(.Fields("VISINA").Value, Double))

                    .MoveNext()
                Loop Until .EOF
            End If
        End With

        recSet.Close()

        ' For each height, one row per table is filled from the records at that height, so table
        ' row order matches visine_.
        For Each tempVisina In visine_
            ' za Svaku visinu se pronalaze sve sirine koja pripadaju njoj, 
            ' i sirine koje su unete za tu visinu za ovaj raster, time i popunjava se
            ' jedan red data table-a.
            strSQL = "SELECT SIRINA, CENA_FIKS, CENA_JEDNOKRILNI, CENA_DVOKRILNI, SIFRA_FIKS, SIFRA_JEDNOKRILNI, SIFRA_DVOKRILNI FROM RASTER_POZICIJE_DETALJ WHERE ID_RASTERA = " & id_rastera & " AND VISINA = " & _
                        tempVisina.ToString(Globalization.CultureInfo.InvariantCulture) & " ORDER BY VISINA ASC"

            recSet.Open(strSQL, MainFrame.DefInstance.conn)

            With recSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()

                    ' Kreiranje novih redova.
                    noviRedCene_fiks = cene_rastera(0).NewRow
                    noviRedCene_jednokrilni = cene_rastera(1).NewRow
                    noviRedCene_dvokrilni = cene_rastera(2).NewRow
                    noviRedSifre_fiks = sifre_rastera(0).NewRow
                    noviRedSifre_jednokrilni = sifre_rastera(1).NewRow
                    noviRedSifre_dvokrilni = sifre_rastera(2).NewRow

                    ' Mora se voditi racuna da se resetuju campovi u nizu, jer 
                    ' inace, ne ulaze u red ona sirina koje ne postoje.
                    Do
                        ' Each record fills one width's column in all six rows; widths with no
                        ' record at this height keep DBNull, which shows as an empty cell.
                        noviRedCene_fiks(.Fields("SIRINA").Value.ToString) = _
                            CType(.Fields("CENA_FIKS").Value, Double)
                        noviRedSifre_fiks(.Fields("SIRINA").Value.ToString) = _
                            .Fields("SIFRA_FIKS").Value

                        noviRedCene_jednokrilni(.Fields("SIRINA").Value.ToString) = _
                                    CType(.Fields("CENA_JEDNOKRILNI").Value, Double)
                        noviRedSifre_jednokrilni(.Fields("SIRINA").Value.ToString) = _
                            .Fields("SIFRA_JEDNOKRILNI").Value

                        noviRedCene_dvokrilni(.Fields("SIRINA").Value.ToString) = _
                                            CType(.Fields("CENA_DVOKRILNI").Value, Double)
                        noviRedSifre_dvokrilni(.Fields("SIRINA").Value.ToString) = _
                                            .Fields("SIFRA_DVOKRILNI").Value

                        .MoveNext()
                    Loop Until .EOF

                    ' Dodavanje redova u svaki data table.
                    cene_rastera(0).Rows.Add(noviRedCene_fiks)
                    sifre_rastera(0).Rows.Add(noviRedSifre_fiks)

                    cene_rastera(1).Rows.Add(noviRedCene_jednokrilni)
                    sifre_rastera(1).Rows.Add(noviRedSifre_jednokrilni)

                    cene_rastera(2).Rows.Add(noviRedCene_dvokrilni)
                    sifre_rastera(2).Rows.Add(noviRedSifre_dvokrilni)
                End If
            End With

            recSet.Close()
        Next
    End Sub

    Private Sub PopuniKontrole()
        ' Punjenje kontrola podacima. 
        ' Ovde se podaci uzimaju iz data table-ova rastera i cene.

        ' Reset-ovanje broja redova.
        Me._grid_cene.RowsCount = 1
        Me._grid_sifre.RowsCount = 1

        Dim i As Integer
        Dim j As Integer

        ' Punjenje kontrola sifara.
        For i = 0 To visine_.Count - 1
            Me._grid_cene.RowsCount += 1
            ' Height header for grid row i + 1.
            Me._grid_cene(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(visine_(i))
            Me._grid_sifre.RowsCount += 1
            Me._grid_sifre(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(visine_(i))

            For j = 0 To sirine_.Count - 1
                ' Cells take their values from the tables of the current position type, and every
                ' cell shares the same editor and visual model.
                Me._grid_cene(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(cene_rastera(_tipPozicije).Rows(i)(j))

                Me._grid_cene(i + 1, j + 1).DataModel = Me.m_CellEditor_Id_cene
                Me._grid_cene(i + 1, j + 1).VisualModel = m_VisualProperties_cene

                Me._grid_sifre(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(sifre_rastera(_tipPozicije).Rows(i)(j))

                Me._grid_sifre(i + 1, j + 1).DataModel = Me.m_CellEditor_Id_sifre
                Me._grid_sifre(i + 1, j + 1).VisualModel = m_VisualProperties_sifre
            Next
        Next
    End Sub

    ''' <summary>
    ''' Also called from Load with Nothing arguments; it reads only the radio button's state.
    ''' </summary>
    Private Sub RadioButton_cene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_cene.CheckedChanged
        If Me.RadioButton_cene.Checked Then
            _tipPrikaza = TipPrikaza.TP_CENE

            Me._grid_cene.Visible = True

            Me._grid_sifre.Visible = False
        Else
            _tipPrikaza = TipPrikaza.TP_SIFRE

            Me._grid_cene.Visible = False

            Me._grid_sifre.Visible = True
        End If
    End Sub

    Private Sub combo_tip_pozicije_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combo_tip_pozicije.SelectedIndexChanged
        ' Prilikom inicijalnog set-ovanja kontrole.
        If Me.combo_tip_pozicije.SelectedIndex < 0 Then Exit Sub

        ' Da ne bi dolazilo do pozivanja CellLostFocus events-a sa praznim vrednostima
        ' za setovane kontrole.
        RemoveHandler Me._grid_cene.CellLostFocus, AddressOf _grid_cene_CellLostFocus
        ' Both grids share one handler, so it is removed from and re-added to each grid.
        RemoveHandler Me._grid_sifre.CellLostFocus, AddressOf _grid_cene_CellLostFocus

        ' Changing the type before PopuniKontrole makes the grids show that type's tables, while
        ' edits already made to the previous type stay in its tables.
        _tipPozicije = CType(Me.combo_tip_pozicije.SelectedIndex, TipPozicije)

        Call PopuniKontrole()

        AddHandler Me._grid_cene.CellLostFocus, AddressOf _grid_cene_CellLostFocus
        AddHandler Me._grid_sifre.CellLostFocus, AddressOf _grid_cene_CellLostFocus
    End Sub

    ''' <summary>
    ''' Copies one edited grid value back into the table of the current position type; this is the
    ''' only way edits reach the tables that ButtonOK_Click saves.
    ''' </summary>
    Private Sub _grid_cene_CellLostFocus(ByVal sender As Object, ByVal e As SourceGrid2.PositionCancelEventArgs) Handles _grid_cene.CellLostFocus, _grid_sifre.CellLostFocus
        If IsNothing(sender) Then Exit Sub

        ' Row 0 and column 0 are headers; grid row r and column c map to table row r - 1 and
        ' column c - 1. The code table's size is used for both grids because all six tables have
        ' the same widths and heights.
        If e.Position.Row = 0 Or e.Position.Row > Me.sifre_rastera(_tipPozicije).Rows.Count Then Exit Sub
        If e.Position.Column = 0 Or e.Position.Column > Me.sifre_rastera(_tipPozicije).Columns.Count Then Exit Sub

        ' 
        ' Na svaku promenu unutar kontrole odgovarajuci podatak treba promeniti i u data-tabeli.
        ' Ovo je najjednostavnije uraditi prilikom razmene fokusa.
        ' 
        ' A cell that holds DBNull (NULL in the database, not edited) leaves its table cell as it is.
        If IsDBNull(e.Cell.GetValue(e.Position)) Then Exit Sub
        ' The sender picks the table: the price grid writes a Double, the code grid a String.
        If sender Is Me._grid_cene Then
            ' Vrsi se update cene.
            cene_rastera(_tipPozicije).Rows(e.Position.Row - 1)(e.Position.Column - 1) = _
                    CType(e.Cell.GetValue(e.Position), Double)
        Else
            ' Vrsi se update sifre.
            sifre_rastera(_tipPozicije).Rows(e.Position.Row - 1)(e.Position.Column - 1) = _
                                                    CStr(e.Cell.GetValue(e.Position))
        End If
    End Sub

End Class
