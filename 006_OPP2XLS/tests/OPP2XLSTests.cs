using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using Xunit;

public class OPP2XLSTests : IDisposable
{
	readonly string dir = Path.Combine(Path.GetTempPath(), "opp2xls-" + Guid.NewGuid().ToString("N"));
	readonly List<string> messages = new List<string>();

	// Form1 takes the template (and the pictures) from the database's folder: each test has its
	// own database, made from the schema in its own folder, which is also the working directory.
	public OPP2XLSTests()
	{
		Directory.CreateDirectory(dir);
		Environment.SetEnvironmentVariable("OPP_DB", Path.Combine(dir, "OPP.sqlite"));
		File.Copy(Path.Combine(Path.GetDirectoryName(typeof(OPP2XLSTests).Assembly.Location), "CuttingReport.xls"), Path.Combine(dir, "CuttingReport.xls"));
		Environment.CurrentDirectory = dir;
	}

	public void Dispose()
	{
		Environment.CurrentDirectory = Path.GetTempPath();
		Directory.Delete(dir, true);
	}

	static string Entries(string tag, int count, Func<int, string> entry)
	{
		StringBuilder s = new StringBuilder("<" + tag + ">");
		for (int i = 1; i <= count; i++)
			s.Append(entry(i));
		return s.Append("</" + tag + ">").ToString();
	}

	// One item of an offer: entry i of each list is named after its list and i (P1, K1, G1, D1, E1).
	static string Item(string name, int profili, int kitlajsne, int stakla, int dodatni, int gume, int okovi)
	{
		Func<string, string, int, string> profil = (tag, n, i) => string.Format("<{0} ugaoLevo=\"45\" ugaoDesno=\"90\" kolicina=\"{1}\" komada=\"2\"><Detalji><Naziv><![CDATA[{2}{3}]]></Naziv><Sifra><![CDATA[S{3}]]></Sifra></Detalji></{0}>", tag, 1000 + i, n, i);
		return string.Format("<Pozicija komada=\"2\" sirina=\"1200\" visina=\"1500\" preklapanjaKrila=\"8\" brojSetovaOkova=\"{0}\"><Detalji><Naziv><![CDATA[{1}]]></Naziv><SerijaProfila><![CDATA[S70]]></SerijaProfila><Izvodjenje><![CDATA[Left]]></Izvodjenje></Detalji>", okovi, name)
			+ Entries("Profili", profili, i => profil("Profil", "P", i))
			+ Entries("Kitlajsne", kitlajsne, i => profil("Kitlajsna", "K", i))
			+ Entries("Stakla", stakla, i => string.Format("<Staklo sirina=\"{0}\" visina=\"{1}\" komada=\"1\"><Detalji><Sifra><![CDATA[G{2}]]></Sifra></Detalji></Staklo>", 500 + i, 600 + i, i))
			+ Entries("DodatniProfili", dodatni, i => string.Format("<Profil jedinicaMereNum=\"1\" komada=\"2\" kolicina=\"1.5\"><Detalji><Naziv><![CDATA[D{0}]]></Naziv><Sifra><![CDATA[DS{0}]]></Sifra><JedinicaMereLok><![CDATA[m]]></JedinicaMereLok></Detalji></Profil>", i))
			+ Entries("Gume", gume, i => string.Format("<Guma komada=\"1\" kolicina=\"3000\"><Detalji><Sifra><![CDATA[EPDM/E{0}]]></Sifra></Detalji></Guma>", i))
			+ "</Pozicija>";
	}

	void Offer(params string[] items)
	{
		File.WriteAllText(Path.Combine(dir, "Offer.xml"), "<?xml version=\"1.0\"?><Ponuda brojPozicija=\"" + items.Length + "\">" + string.Concat(items) + "</Ponuda>");
	}

	// Runs the program as its Main does; a timer answers its message boxes (noting their text)
	// and its save dialog (saving under the name it offers). Gives the saved workbook, if any.
	HSSFWorkbook Run(params string[] args)
	{
		Timer timer = new Timer { Interval = 50 };
		timer.Tick += (s, e) =>
		{
			// The window opened last is the one waiting for an answer.
			Form f = Application.OpenForms[Application.OpenForms.Count - 1];
			if (f.GetType().Name == "MessageBoxForm")
			{
				messages.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
				f.Close();
			}
			else if (f.Text == "Save As")
				foreach (Control c in f.Controls)
					if (c.Text == "Save")
						f.BeginInvoke((Action)((Button)c).PerformClick);
		};
		OPP2XLS.Form1 form = new OPP2XLS.Form1(args);
		// The save dialog opens in the test's folder (not in the last folder used, maybe gone).
		((SaveFileDialog)typeof(OPP2XLS.Form1).GetField("saveFileDialog1", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form)).InitialDirectory = dir;
		timer.Start();
		Application.Run(form);
		timer.Stop();
		string xls = Path.Combine(dir, "Offer.xls");
		if (!File.Exists(xls))
			return null;
		using (FileStream s = File.OpenRead(xls))
			return new HSSFWorkbook(s);
	}

	static string Text(ISheet sheet, string cell)
	{
		NPOI.SS.Util.CellReference r = new NPOI.SS.Util.CellReference(cell);
		ICell c = sheet.GetRow(r.Row).GetCell(r.Col);
		return c.CellType == CellType.Numeric ? c.NumericCellValue.ToString() : c.StringCellValue;
	}

	[Fact]
	public void MoreProfilesThanOneSheetHoldsFillTwoSheetsWithContinuedNumbers()
	{
		// 32 profiles fill the first sheet; the Kitlajsne follow the Profili onto the second.
		Offer(Item("W1", 32, 1, 0, 0, 0, 0));
		Directory.CreateDirectory(Path.Combine(dir, "izvestaji", "slike"));
		new Bitmap(200, 100).Save(Path.Combine(dir, "izvestaji", "slike", "0001.png"));
		HSSFWorkbook book = Run("/id", "1", "/xml", "Offer.xml");
		Assert.Equal(2, book.NumberOfSheets);
		ISheet first = book.GetSheet("W1(1)"), second = book.GetSheet("W1(2)");
		Assert.Equal(new[] { "1", "P1", "S1", "1001", "2", "45/90" }, new[] { Text(first, "M3"), Text(first, "N3"), Text(first, "O3"), Text(first, "P3"), Text(first, "Q3"), Text(first, "R3") });
		Assert.Equal(new[] { "32", "P32" }, new[] { Text(first, "M34"), Text(first, "N34") });
		// The second sheet holds the 33rd only, under the numbers 33..64.
		Assert.Equal(new[] { "33", "K1", "64" }, new[] { Text(second, "M3"), Text(second, "N3"), Text(second, "M34") });
		Assert.Null(second.GetRow(3).GetCell(13));
		// The other lists' numbers go on too, and the header repeats on every sheet.
		Assert.Equal(new[] { "13", "17", "25" }, new[] { Text(second, "G5"), Text(second, "A24"), Text(second, "G24") });
		foreach (ISheet sheet in new[] { first, second })
			Assert.Equal(new[] { "S70", "W1", "2", "Left", "8", "1200", "1500", "1.8", "Offer" }, new[] { Text(sheet, "F1"), Text(sheet, "G2"), Text(sheet, "I2"), Text(sheet, "J2"), Text(sheet, "L2"), Text(sheet, "G19"), Text(sheet, "I19"), Text(sheet, "J21"), Text(sheet, "A33") });
		// The item's picture goes on its first sheet only.
		Assert.Single(((HSSFPatriarch)first.DrawingPatriarch).Children);
		Assert.Null(second.DrawingPatriarch);
	}

	[Fact]
	public void GlassAndOtherItemsLandInTheirCells()
	{
		// The second item has the first's name, so its sheet gets a suffix.
		Offer(Item("W1", 0, 0, 1, 0, 0, 0), Item("W1", 0, 0, 2, 8, 1, 3));
		HSSFWorkbook book = Run("/id", "1", "/xml", "Offer.xml");
		Assert.Equal(new[] { "W1(1)", "W1_1(1)" }, new[] { book.GetSheetName(0), book.GetSheetName(1) });
		ISheet sheet = book.GetSheetAt(1);
		Assert.Equal(new[] { "502", "602", "1", "G2" }, new[] { Text(sheet, "H6"), Text(sheet, "I6"), Text(sheet, "J6"), Text(sheet, "K6") });
		// The fitting sets lead the other items, then the other profiles, then the gaskets
		// (name and code split at '/'); after eight rows the list goes on in the second block.
		Assert.Equal(new[] { "五金件", "", "套", "3" }, new[] { Text(sheet, "B24"), Text(sheet, "C24"), Text(sheet, "D24"), Text(sheet, "E24") });
		Assert.Equal(new[] { "D1", "DS1", "m", "3" }, new[] { Text(sheet, "B25"), Text(sheet, "C25"), Text(sheet, "D25"), Text(sheet, "E25") });
		Assert.Equal(new[] { "D7", "D8", "EPDM", "E1", "mm", "3000" }, new[] { Text(sheet, "B31"), Text(sheet, "H24"), Text(sheet, "H25"), Text(sheet, "I25"), Text(sheet, "J25"), Text(sheet, "K25") });
	}

	[Fact]
	public void WrongArgumentsShowTheMessage()
	{
		Offer(Item("W1", 1, 0, 0, 0, 0, 0));
		Assert.Null(Run("/xml", "Offer.xml", "/id", "1"));
		Assert.Equal(new[] { "Error! XML file is not present!" }, messages);
	}
}
