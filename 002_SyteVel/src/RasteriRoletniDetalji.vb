' Lets the user edit the price and the code stored for each width/height cell of one
' roller-shutter raster, shown as two parallel grids with widths across and heights down. On Load,
' PopuniDetalje reads the raster's distinct widths, its distinct heights and each cell into two
' DataTables and two sorted lists. PopuniKontrole then copies those values into the grids.
' ButtonOK_Click compares the tables, which still hold the loaded values, with the edited grid
' cells and sends one UPDATE per changed cell inside one transaction. The radio button chooses
' which grid is visible.
Imports System.Globalization
Imports System.Threading

''' <summary>
''' Forma koja sluzi za izmenu cena za roletnu
''' </summary>
''' <remarks></remarks>
Partial Public Class RasteriRoletniDetalj
    Inherits LocalizedForm

#Region "Klasa koja predstavlja textbox"
    ''' <summary>
    ''' Textbox koji predstavlja jedno polje matrice cena
    ''' </summary>
    ''' <remarks></remarks>
    Public Class MatrixTextBox
        Inherits TextBox

        ''' <summary>
        ''' Konstruktor koji se koristi
        ''' </summary>
        ''' <param name="x">Redni broj kolone kojoj pripada</param>
        ''' <param name="y">Redni broj reda kojem pripada</param>
        ''' <param name="cena">Predstavlja cenu za polje koje predstavlja</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal x As Integer, ByVal y As Integer, _
                       ByVal offset As Point, ByVal sirina As Double, _
                       ByVal visina As Double, ByVal cena As Double, ByVal sifra As String)

            _x = x
            _y = y
            _sirina = sirina
            _visina = visina
            _cena = cena
            _sifra = sifra

            Me.BorderStyle = Windows.Forms.BorderStyle.None
            Me.Width = 80

            ' Cells sit one pixel apart: with Width 80, column x=2 lands at 2*80+2 = 162 before
            ' the offset is added, and rows step by Height+1 the same way.
            Dim loc As Point = New Point((x * Me.Width) + x, (y * Me.Height) + y)
            loc.Offset(offset.X, offset.Y)
            Me.Location = loc
            Me.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
            ' "f2" formats with the current culture, so the decimal separator shown depends on the
            ' user's regional settings.
            Me.Text = _cena.ToString("f2")

        End Sub

        Public Property Cena() As Double
            Get
                Return _cena
            End Get
            Set(ByVal value As Double)
                _cena = value
            End Set
        End Property

        Public Property Sifra() As String
            Get
                Return _sifra
            End Get
            Set(ByVal value As String)
                _sifra = value
            End Set
        End Property

        Public ReadOnly Property X() As Integer
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y() As Integer
            Get
                Return _y
            End Get
        End Property

        Public ReadOnly Property Sirina() As Double
            Get
                Return _sirina
            End Get
        End Property

        Public ReadOnly Property Visina() As Double
            Get
                Return _visina
            End Get
        End Property

        ''' <summary>
        ''' Set to True by textBox_textChanged after a valid price or any code text is taken from
        ''' the box.
        ''' </summary>
        Public Property IsModified() As Boolean
            Get
                Return _modified
            End Get
            Set(ByVal value As Boolean)
                _modified = value
            End Set
        End Property


        Private _x As Integer
        Private _y As Integer
        Private _sirina As Double
        Private _visina As Double
        Private _modified As Boolean = False
        Private _cena As Double
        Private _sifra As String = String.Empty
    End Class
#End Region


    ''' <summary>
    ''' Chooses both which grid is visible and whether textBox_textChanged parses the text as a
    ''' price or stores it as a code.
    ''' </summary>
    Public Enum TipPrikaza
        TP_CENE
        TP_SIFRE
    End Enum

    ''' <summary>
    ''' One recordset is reused for every query, so each Open must be matched by Close before the
    ''' next query opens it.
    ''' </summary>
    Private recordSet As New ADODB.RecordSet
    Private comm As New ADODB.Command
    Private strSQL As String
    Private id_rastera As Integer
    ''' <summary>
    ''' One row per height and one column per width, with the width's text as column name; it keeps
    ''' the values as loaded so ButtonOK_Click can find which cells changed.
    ''' </summary>
    Private cene_rastera As New DataTable
    Private sifre_rastera As New DataTable
    ''' <summary>
    ''' Distinct widths and heights in ascending order; index j of sirine_ matches table column j
    ''' and grid column j+1, and index i of visine_ matches table row i and grid row i+1.
    ''' </summary>
    Private sirine_ As New ArrayList
    Private visine_ As New ArrayList
    ''' <summary>
    ''' Used only for its Width and Height when OnPanelPaint places labels and lines.
    ''' </summary>
    Private textBox As New MatrixTextBox(0, 0, New Point(0, 0), 0, 0, 0, String.Empty)
    ''' <summary>
    ''' Shared, so the current display mode is common to every instance of this form.
    ''' </summary>
    Private Shared _tipPrikaza As TipPrikaza = TipPrikaza.TP_CENE

    ''' <summary>
    ''' One editor and one visual model instance are assigned to every value cell of a grid.
    ''' </summary>
    Private m_CellEditor_Id_cene As SourceGrid2.DataModels.EditorTextBox
    Private m_VisualProperties_cene As SourceGrid2.VisualModels.Common
    Private m_CellEditor_Id_sifre As SourceGrid2.DataModels.IDataModel
    Private m_VisualProperties_sifre As SourceGrid2.VisualModels.Common

    Private loadForm As Boolean = True
    ''' <summary>
    ''' With loadForm False the Load handler returns at once and no data is read; id_rastera stays
    ''' 0.
    ''' </summary>
    Public Sub New(ByVal loadForm As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.loadForm = loadForm

    End Sub
    ''' <summary>
    ''' loadForm keeps its default True, so Load reads and shows the raster with this id.
    ''' </summary>
    Public Sub New(ByRef idRastera As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        id_rastera = idRastera

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click

        'Kazem transaction manager
        MainFrame.DefInstance.conn.BeginTrans()
        ' Clearing first means the check after each UPDATE counts only errors raised by this save.
        MainFrame.DefInstance.conn.Errors.Clear()
        Dim i, j As Integer
        ' Row 0 and column 0 of each grid are headers, so table cell (i, j) is compared with grid
        ' cell (i+1, j+1); cells with no stored price are skipped and never updated.
        For i = 0 To visine_.Count - 1
            For j = 0 To sirine_.Count - 1
                'Ako postoji promena u celiji, azuriraj je u bazi
                If Not IsDBNull(cene_rastera.Rows(i).Item(j)) AndAlso _
                (cene_rastera.Rows(i).Item(j) <> _grid_cene(i + 1, j + 1).Value Or _
                sifre_rastera.Rows(i).Item(j) <> _grid_sifre(i + 1, j + 1).Value) Then

                    'Azuriranje polja u SQL bazi

                    comm.let_ActiveConnection(MainFrame.DefInstance.conn)
                    ' The price is written with the invariant culture so the SQL always gets a dot
                    ' as decimal point; in the code, & "" turns a null cell value into an empty
                    ' string and single quotes are doubled.
                    strSQL = "UPDATE RASTER_ROLETNE_DETALJ SET CENA = " & CDbl(_grid_cene(i + 1, j + 1).Value).ToString(CultureInfo.InvariantCulture) & ", SIFRA = '" & Replace(CStr(_grid_sifre(i + 1, j + 1).Value & ""), "'", "''")
                    strSQL = strSQL & "' WHERE ID_RASTERA = " & CStr(id_rastera)
                    ' The row is found by id, width and height; the width is read back from the
                    ' column header text with CDbl and the height from the row header value, both
                    ' then written invariantly.
                    strSQL = strSQL & " AND SIRINA = " & CDbl(_grid_cene(0, j + 1).Value).ToString(CultureInfo.InvariantCulture) & " AND VISINA = " & CDbl(_grid_cene(i + 1, 0).Value).ToString(CultureInfo.InvariantCulture)
                    comm.CommandText = strSQL
                    comm.Execute()

                    ' On the first error the whole save is undone and the form stays open, so no
                    ' earlier update in this loop remains.
                    If MainFrame.DefInstance.conn.Errors.Count > 0 Then
                        MainFrame.DefInstance.conn.RollbackTrans()
                        Exit Sub
                    End If
                End If
            Next
        Next
        ' Reached only when every changed cell updated without error.
        MainFrame.DefInstance.conn.CommitTrans()

        'kreiraj fajl koji signalizira da je doslo do promene
        Dim justLocked As Short = 0
        Dim username As String = String.Empty
        ' Called only after a commit, so a rolled-back save never reaches it.
        NapraviLockFajl(justLocked, username)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button_odustani_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_odustani.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.close()
    End Sub

    Private Sub RasteriRoletni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form built with loadForm False shows no data.
        If Not loadForm Then Return

        ApplyLocalization(0)

        ' Passing Nothing just syncs grid visibility and _tipPrikaza with the current radio state.
        RadioButton_cene_CheckedChanged(Nothing, Nothing)
        ' Must run before the grids are sized, because ColumnsCount uses sirine_.Count.
        PopuniDetalje()

        _grid_cene.RowsCount = 1
        _grid_cene.ColumnsCount = sirine_.Count + 1
        _grid_cene.FixedRows = 1
        _grid_cene.FixedColumns = 1
        _grid_cene.Selection.SelectionMode = SourceGrid2.GridSelectionMode.Cell
        _grid_cene.AutoStretchColumnsToFitWidth = False
        _grid_cene.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        _grid_cene.Columns(0).Width = 60

        'Header cell for top-left corner
        Dim header As New SourceGrid2.Cells.Real.Header()
        ' Both grids start with just the header row; PopuniKontrole adds one row per height.
        _grid_cene(0, 0) = header

        m_VisualProperties_cene = New SourceGrid2.VisualModels.Common(False)
        m_VisualProperties_cene.TextAlignment = ContentAlignment.MiddleRight

        m_CellEditor_Id_cene = New SourceGrid2.DataModels.EditorTextBox(GetType(Double))
        ' A number converter makes the price editor accept and return Double values.
        DirectCast(m_CellEditor_Id_cene, SourceLibrary.ComponentModel.Validator.ValidatorTypeConverter).TypeConverter = New SourceLibrary.ComponentModel.Converter.NumberTypeConverter(GetType(Double))
        ' Editing starts on focus, F2, a single click or any key press.
        m_CellEditor_Id_cene.EditableMode = SourceGrid2.EditableMode.Focus Or SourceGrid2.EditableMode.F2Key Or SourceGrid2.EditableMode.SingleClick Or SourceGrid2.EditableMode.AnyKey


        _grid_sifre.RowsCount = 1
        _grid_sifre.ColumnsCount = sirine_.Count + 1
        _grid_sifre.FixedRows = 1
        _grid_sifre.FixedColumns = 1
        _grid_sifre.Selection.SelectionMode = SourceGrid2.GridSelectionMode.Cell
        _grid_sifre.AutoStretchColumnsToFitWidth = False
        _grid_sifre.Columns(0).AutoSizeMode = SourceGrid2.AutoSizeMode.None
        _grid_sifre.Columns(0).Width = 60

        'Header cell for top-left corner
        Dim header_ As New SourceGrid2.Cells.Real.Header()
        _grid_sifre(0, 0) = header_

        m_VisualProperties_sifre = New SourceGrid2.VisualModels.Common(False)
        m_VisualProperties_sifre.TextAlignment = ContentAlignment.MiddleRight

        ' Codes use a plain string data model, so any text is accepted.
        m_CellEditor_Id_sifre = SourceGrid2.Utility.CreateDataModel(GetType(String))
        m_CellEditor_Id_sifre.EditableMode = SourceGrid2.EditableMode.Focus Or SourceGrid2.EditableMode.F2Key Or SourceGrid2.EditableMode.SingleClick Or SourceGrid2.EditableMode.AnyKey

        Dim j As Integer
        For j = 0 To sirine_.Count - 1
            ' Width headers hold the width as text; ButtonOK_Click converts this text back to a
            ' number.
            _grid_cene(0, j + 1) = New SourceGrid2.Cells.Real.Header(sirine_.Item(j).ToString())
            _grid_sifre(0, j + 1) = New SourceGrid2.Cells.Real.Header(sirine_.Item(j).ToString())
        Next
        'Popuni celije gridova
        PopuniKontrole()

    End Sub

    ''' <summary>
    ''' Popunjava potrebne datatable-ove i strukture sa podacima za detalje
    ''' </summary>
    Private Sub PopuniDetalje()

        ' Only the price table is reset here; the lists and the code table are filled once per
        ' Load.
        cene_rastera.Columns.Clear()
        cene_rastera.Clear()

        'nadji naziv rasterije i sistema-roletne
        strSQL = "SELECT SIS_ROLETNE.IME_SIS_ROLETNE, RASTER_ROLETNE.NAZIV "
        strSQL = strSQL & "FROM SIS_ROLETNE INNER JOIN RASTER_ROLETNE ON SIS_ROLETNE.ID_SIS_ROLETNE = RASTER_ROLETNE.ID_SIS_ROLETNE "
        strSQL = strSQL & " WHERE RASTER_ROLETNE.ID_RASTERA = " & CStr(id_rastera)
        ' The two labels get a translated caption and the raster and system names, left unchanged
        ' if no row matches.
        recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With recordSet
          If Not .BOF And Not .EOF Then
            .MoveFirst()
            Label_naziv.Text = Prevedi(1090) & ": " & .Fields("NAZIV").Value.ToString
            Label_sis_roletni.Text = Prevedi(214) & ": " & .Fields("IME_SIS_ROLETNE").Value.ToString
          End If
        End With
        recordSet.Close()


        'kreiranje kolona za nove sirine
        strSQL = "SELECT DISTINCT SIRINA FROM RASTER_ROLETNE_DETALJ WHERE ID_RASTERA = " & CStr(id_rastera) & " ORDER BY SIRINA ASC"
        ' Each distinct width becomes one list entry and one column in both tables, named by its
        ' text so cell rows can be matched by width.
        recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    sirine_.Add(CDbl(.Fields("SIRINA").Value))
                    cene_rastera.Columns.Add(New DataColumn(.Fields("SIRINA").Value.ToString, GetType(Double)))
                    sifre_rastera.Columns.Add(New DataColumn(.Fields("SIRINA").Value.ToString))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        recordSet.Close()

        'kreiranje redova za nove visine
        strSQL = "SELECT DISTINCT VISINA FROM RASTER_ROLETNE_DETALJ WHERE ID_RASTERA = " & CStr(id_rastera) & " ORDER BY VISINA ASC"
        ' Heights fill only the list; table rows are built per height below.
        recordSet.Open(strSQL, MainFrame.DefInstance.conn)
        With recordSet
            If Not .BOF And Not .EOF Then
                .MoveFirst()
                Do
                    visine_.Add(CDbl(.Fields("VISINA").Value))
                    .MoveNext()
                Loop Until .EOF
            End If
        End With
        recordSet.Close()

        'napuni datatable podacima o cenama
        For Each visina As Double In visine_
            ' Each height came from this table, so every query here returns at least one row,
            ' keeping table row i aligned with visine_ item i.
            strSQL = "SELECT SIRINA, CENA, SIFRA FROM RASTER_ROLETNE_DETALJ WHERE ID_RASTERA = " & CStr(id_rastera) & " AND VISINA = " & visina.ToString(CultureInfo.InvariantCulture) & " ORDER BY VISINA ASC"
            recordSet.Open(strSQL, MainFrame.DefInstance.conn)
            With recordSet
                If Not .BOF And Not .EOF Then
                    .MoveFirst()
                    ' A width absent for this height keeps a null price, which ButtonOK_Click
                    ' skips.
                    Dim row As DataRow = cene_rastera.NewRow
                    Dim rowSifre As DataRow = sifre_rastera.NewRow
                    Do
                        ' The column is found by the width's text, which matches the name given
                        ' when the column was added.
                        row.Item(.Fields("SIRINA").Value.ToString) = CDbl(.Fields("CENA").Value)
                        rowSifre.Item(.Fields("SIRINA").Value.ToString) = .Fields("SIFRA").Value
                        .MoveNext()
                    Loop While Not .EOF
                    cene_rastera.Rows.Add(row)
                    sifre_rastera.Rows.Add(rowSifre)
                End If
            End With
            recordSet.Close()
        Next

    End Sub

    ''' <summary>
    ''' Popunjava celije gridova cena i sifara vrednostima iz matrice.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopuniKontrole()

        Dim i, j As Integer
        For i = 0 To visine_.Count - 1
            'Kreiranje visinskog Header kontrola
            _grid_cene.RowsCount += 1
            ' Row headers keep the height as a Double, which ButtonOK_Click passes to CDbl.
            _grid_cene(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(visine_.Item(i))

            _grid_sifre.RowsCount += 1
            _grid_sifre(i + 1, 0) = New SourceGrid2.Cells.Real.RowHeader(visine_.Item(i))

            For j = 0 To sirine_.Count - 1
                'vrednosti
                _grid_cene(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(cene_rastera.Rows.Item(i).Item(j))
                ' The cell holds the loaded value; the shared editor and visual model are attached
                ' after it is created.
                _grid_cene(i + 1, j + 1).DataModel = m_CellEditor_Id_cene
                _grid_cene(i + 1, j + 1).VisualModel = m_VisualProperties_cene

                'vrednosti
                _grid_sifre(i + 1, j + 1) = New SourceGrid2.Cells.Real.Cell(sifre_rastera.Rows.Item(i).Item(j))
                _grid_sifre(i + 1, j + 1).DataModel = m_CellEditor_Id_sifre
                _grid_sifre(i + 1, j + 1).VisualModel = m_VisualProperties_sifre
            Next
        Next
        
    End Sub

    ''' <summary>
    ''' Iscrtava liniju na pozadini matrice za jasniji prikaz matrice.
    ''' </summary>
    ''' <param name="sender">Panel na koji se iscrtava grafika</param>
    ''' <param name="args">Argumenti potrebni za izvrsavanje metode iscrtavanja</param>
    ''' <remarks></remarks>
    Protected Sub OnPanelPaint(ByVal sender As Object, ByVal args As System.Windows.Forms.PaintEventArgs)
        ' Nothing is drawn when the sender is empty.
        Dim panel = DirectCast(sender, Panel)
        If IsNothing(panel) Then Return

        'Pomeranje crteza na panelu
        Dim point As Point = panel.AutoScrollPosition

        'Iscrtavanje linija na pozadini matrice (prozirna matrica)
        Dim brush As New Pen(Color.Black)
        Dim font As New Font(Me.Font, FontStyle.Bold)
        Dim brushFont As New SolidBrush(Color.Black)
        Dim graph As Graphics = args.Graphics

        'Ucitavanje sirina
        Dim i, j As Integer

        'Podesavanje iseckavanja matrice
        graph.SetClip(New Rectangle(-point.X, -point.Y, CInt(graph.VisibleClipBounds.Width), CInt(graph.VisibleClipBounds.Height)))
        ' Columns step by textBox.Width+1 = 81: width i=1 is written at x = 51+80+1 = 132 and its
        ' line drawn at 130; rows step by Height+1 from y 20 for text and 19 for lines, matching
        ' MatrixTextBox placement.
        For i = 0 To sirine_.Count - 1
            'ispis sirine
            graph.DrawString(sirine_.Item(i).ToString, font, brushFont, CSng(51 + (textBox.Width * i) + i), 2.0F)
            'vertikalne linije
            graph.DrawLine(brush, CInt(49 + (textBox.Width * i) + i), CInt(0), CInt(49 + (textBox.Width * i) + i), CInt(panel.Height))
        Next


        'Ucitavanje visina
        For j = 0 To visine_.Count - 1
            'ispis visine
            graph.DrawString(visine_.Item(j).ToString, font, brushFont, CSng(2.0F), CSng(20 + (textBox.Height * j) + j))
            'horizontalne linije
            graph.DrawLine(brush, CInt(0), CInt(19 + (textBox.Height * j) + j), CInt(panel.Width), CInt(19 + (textBox.Height * j) + j))
        Next

        ' The pen, font and brush are made anew on each paint and released here.
        brush.Dispose()
        font.Dispose()
        brushFont.Dispose()

    End Sub

    Private Sub textBox_textChanged(ByVal sender As Object, ByVal args As EventArgs)
        ' Works only for MatrixTextBox senders, as the cast fails for other types.
        Dim txtBox As MatrixTextBox = DirectCast(sender, MatrixTextBox)
        If IsNothing(txtBox) Then Return

        Dim cena_ As Double = 0
        If _tipPrikaza = TipPrikaza.TP_CENE Then
            ' AllowDecimalPoint alone rejects signs and thousands separators, so "-5" or
            ' "1,000.00" in an English culture fails and shows the translated message; a rejected
            ' value leaves Cena and IsModified unchanged.
            If Double.TryParse(txtBox.Text, NumberStyles.AllowDecimalPoint, Thread.CurrentThread.CurrentCulture, cena_) Then
                txtBox.Cena = cena_
                txtBox.IsModified = True
            Else
                MsgBox(Prevedi(315))
            End If
        Else
            ' Codes are taken as typed, with no check.
            txtBox.Sifra = txtBox.Text
            txtBox.IsModified = True
        End If

    End Sub


    Private Sub RadioButton_cene_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_cene.CheckedChanged
        ' The shared mode and the grid visibility always change together, so the visible grid
        ' matches how text edits are read.
        If RadioButton_cene.Checked Then
            _tipPrikaza = TipPrikaza.TP_CENE
            _grid_cene.Visible = True
            _grid_sifre.Visible = False
        Else
            _tipPrikaza = TipPrikaza.TP_SIFRE
            _grid_cene.Visible = False
            _grid_sifre.Visible = True
        End If
    End Sub
End Class
