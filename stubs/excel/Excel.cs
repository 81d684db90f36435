// Stand-in for Microsoft.Office.Interop.Excel, Excel's COM interop, for machines without Excel.
// It has only the types and members that 006_OPP2XLS calls, and reads and writes the .xls
// workbook through NPOI.
using System.Drawing.Imaging;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;

namespace Microsoft.Office.Interop.Excel
{
	public enum XlPlatform { xlMacintosh = 1, xlWindows = 2, xlMSDOS = 3 }
	public enum XlFileFormat { xlWorkbookNormal = -4143 }
	public enum XlSaveAsAccessMode { xlNoChange = 1, xlShared = 2, xlExclusive = 3 }

	public class Application
	{
		public bool Visible { get; set; }
		public Workbooks Workbooks { get; } = new Workbooks();
	}

	public class Workbooks
	{
		public Workbook Open(string Filename, object UpdateLinks, object ReadOnly, object Format, object Password, object WriteResPassword, object IgnoreReadOnlyRecommended, object Origin, object Delimiter, object Editable, object Notify, object Converter, object AddToMru, object Local, object CorruptLoad)
		{
			using (FileStream s = File.OpenRead(Filename))
				return new Workbook(new HSSFWorkbook(s));
		}
	}

	public class Workbook
	{
		public Sheets Worksheets { get; }
		private readonly HSSFWorkbook book;
		internal Workbook(HSSFWorkbook book) { this.book = book; Worksheets = new Sheets(book); }

		public void SaveAs(object Filename, object FileFormat, object Password, object WriteResPassword, object ReadOnlyRecommended, object CreateBackup, XlSaveAsAccessMode AccessMode, object ConflictResolution, object AddToMru, object TextCodepage, object TextVisualLayout, object Local)
		{
			using (FileStream s = File.Create((string)Filename))
				book.Write(s);
		}
	}

	public class Sheets
	{
		private readonly HSSFWorkbook book;
		internal Sheets(HSSFWorkbook book) { this.book = book; }
		// Index counts from 1, as in Excel.
		public object this[object Index] { get { return new Worksheet(book.GetSheetAt((int)Index - 1)); } }
	}

	public class Worksheet
	{
		private readonly ISheet sheet;
		internal Worksheet(ISheet sheet) { this.sheet = sheet; }
		public Range Cells { get { return new Range(sheet, 0, 0); } }

		public string Name
		{
			get { return sheet.SheetName; }
			set { sheet.Workbook.SetSheetName(sheet.Workbook.GetSheetIndex(sheet), value); }
		}

		// Puts a copy of this sheet right after the sheet After.
		public void Copy(object Before, object After)
		{
			IWorkbook book = sheet.Workbook;
			ISheet copy = book.CloneSheet(book.GetSheetIndex(sheet));
			book.SetSheetOrder(copy.SheetName, book.GetSheetIndex(((Worksheet)After).sheet) + 1);
		}

		public Range get_Range(object Cell1, object Cell2)
		{
			CellReference a = new CellReference((string)Cell1);
			return new Range(sheet, a.Row, a.Col);
		}

		// Pastes the picture on the clipboard with its top left corner at Destination. Mono's
		// clipboard holds no pictures; then the picture is the one that the caller passes as Link.
		public void Paste(object Destination, object Link)
		{
			Range at = (Range)Destination;
			using (MemoryStream png = new MemoryStream())
			{
				(System.Windows.Forms.Clipboard.GetImage() ?? (System.Drawing.Image)Link).Save(png, ImageFormat.Png);
				int picture = sheet.Workbook.AddPicture(png.ToArray(), PictureType.PNG);
				IDrawing drawing = sheet.DrawingPatriarch ?? sheet.CreateDrawingPatriarch();
				drawing.CreatePicture(new HSSFClientAnchor(0, 0, 0, 0, at.col, at.row, at.col, at.row), picture).Resize();
			}
		}
	}

	public class Range
	{
		private readonly ISheet sheet;
		internal readonly int row, col;
		internal Range(ISheet sheet, int row, int col) { this.sheet = sheet; this.row = row; this.col = col; }

		// Cells[RowIndex, ColumnIndex], counted from 1 at this range's top left corner; setting it
		// writes the value into that cell.
		public object this[object RowIndex, object ColumnIndex]
		{
			get { return new Range(sheet, row + (int)RowIndex - 1, col + (int)ColumnIndex - 1); }
			set
			{
				int r = row + (int)RowIndex - 1, c = col + (int)ColumnIndex - 1;
				ICell cell = (sheet.GetRow(r) ?? sheet.CreateRow(r)).GetCell(c) ?? sheet.GetRow(r).CreateCell(c);
				if (value is string)
					cell.SetCellValue((string)value);
				else
					cell.SetCellValue(System.Convert.ToDouble(value));
			}
		}
	}
}
