/*
 * Reads an offer XML file named on the command line and turns it into an Excel cutting report
 * built from the CuttingReport.xls template found in the folder of the OPP ODBC database.
 * Form1_Load checks the arguments with InitInstance, looks up that folder and then calls
 * button1_Click. button1_Click parses every position into a Pozicija holding Profil, Staklo and
 * Ostalo rows, creates enough template copies per position to fit the fixed per-sheet capacities,
 * and fills each sheet through the Unos methods, PodesavanjeRednihBrojeva and UbaciSlikuPozicije.
 * The methods share state through the form's fields: the paths, the ponuda list and the open
 * workbook.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Xml;
using System.Drawing;
using System.Data.Odbc;
using System.Windows.Forms;
using Microsoft.Win32;
using System.Runtime.InteropServices;
using Excel = Microsoft.Office.Interop.Excel;
using System.Reflection;

namespace OPP2XLS
{
	public class Form1 : Form
	{
		/// <summary>
		/// Rows one worksheet holds for profiles, glass and other items. VratiPotrebanBrojWS
		/// divides list sizes by these, and the Unos methods and row numbering use them as page
		/// offsets, so they must match the template's ranges: profiles rows 3 to 34, glass rows 5
		/// to 16, other items two blocks of rows 24 to 31.
		/// </summary>
		private const int maxProfila = 32;
		private const int maxStakala = 12;
		private const int maxOstaloga = 16;

		private System.ComponentModel.IContainer components = null;
		private Label label1;
		private SaveFileDialog saveFileDialog1;

		/// <summary>
		/// One profile row, kept as the text read from the XML; uglovi holds both end angles joined
		/// as left/right.
		/// </summary>
		public class Profil
		{
			public string naziv;
			public string sifra;
			public string kolicina;
			public string komada;
			public string uglovi;
			public Profil(string naziv, string sifra, string kolicina, string komada, string uglovi)
			{
				this.naziv     = naziv;
				this.sifra     = sifra;
				this.kolicina  = kolicina;
				this.komada    = komada;
				this.uglovi    = uglovi;
			}
		}

		public class Staklo
		{
			public string sirina;
			public string visina;
			public string komada;
			public string sifra;
			/// <summary>
			/// The constructor takes sifra first, unlike the field order, so callers pass the code
			/// before the sizes.
			/// </summary>
			public Staklo(string sifra, string sirina, string visina, string komada)
			{
				this.sifra   = sifra;
				this.sirina  = sirina;
				this.visina  = visina;
				this.komada  = komada;
			}
		}

		/// <summary>
		/// komada and kolicina are numeric because the sheet shows their product rather than the
		/// raw values.
		/// </summary>
		public class Ostalo
		{
			public string naziv;
			public string sifra;
			public string jedMere;
			public int komada;
			public double kolicina;
			public int jedMereNum;
			public Ostalo(string naziv, string sifra, string jedMere, int komada, double kolicina, int jedMereNum)
			{
				this.naziv     = naziv;
				this.sifra     = sifra;
				this.komada    = komada;
				this.kolicina  = kolicina;
				this.jedMere   = jedMere;
				this.jedMereNum = jedMereNum;
			}
		}

		/// <summary>
		/// One position of the offer, with its material lists and the sheets made for it;
		/// worksheets is filled in sheet order, so sheet n shows list entries starting at n times
		/// each capacity.
		/// </summary>
		public class Pozicija
		{
			public string naziv;
			public string komada;
			public string sirina;
			public string visina;
			public string serijaProfila;
			/// <summary>
			/// Filled from the preklapanjaKrila attribute.
			/// </summary>
			public string upustanjaKrila;
			public string izvodjenje;
			public int brojSetovaOkova;

			public List<Profil> profili = new List<Profil>();
			public List<Staklo> stakla = new List<Staklo>();
			public List<Ostalo> ostatak = new List<Ostalo>();

			public List<Excel.Worksheet> worksheets = new List<Excel.Worksheet>();

			public Pozicija(string naziv, string komada, string sirina, string visina, string serijaProfila, string upustanjaKrila, string izvodjenje, int brojSetovaOkova)
			{
				this.naziv           = naziv;
				this.komada          = komada;
				this.sirina          = sirina;
				this.visina          = visina;
				this.serijaProfila   = serijaProfila;
				this.upustanjaKrila  = upustanjaKrila;
				this.izvodjenje      = izvodjenje;
				this.brojSetovaOkova  = brojSetovaOkova;
			}
		}

		/// <summary>
		/// Database folder with a trailing backslash, or empty if the connection failed; the
		/// template path and picture folder are resolved against it.
		/// </summary>
		private string putanjaBaze       = string.Empty;
		private string putanjaSlikaPozicija = string.Empty;
		private string putanjaDoXMLFajla = string.Empty;
		private string putanjaDoXLSFajla = string.Empty;
		private string nazivPonude = string.Empty;
		/// <summary>
		/// Stays -1 only while no arguments are accepted; int.TryParse writes 0 for a non-numeric
		/// /id, so only a literal -1 keeps the sentinel.
		/// </summary>
		private int id_korisnika = -1;
		/// <summary>
		/// Passed for optional COM parameters so Excel uses its defaults.
		/// </summary>
		private object misValue = System.Reflection.Missing.Value;
		/// <summary>
		/// One entry per position node, in XML order; button1_Click fills it and every later step
		/// indexes into it.
		/// </summary>
		private List<Pozicija> ponuda = new List<Pozicija>();
		private OdbcConnection conn;
		private Excel.Application xlApp;
		private Excel.Workbook xlWorkBook;
		private Excel.Range chartRange;
		private string[] args;

		public Form1(string[] args)
		{
			InitializeComponent();
			this.args = args;
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			this.label1 = new Label();
			this.saveFileDialog1 = new SaveFileDialog();
			this.SuspendLayout();
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new Point(60, 39);
			this.label1.Name = "label1";
			this.label1.Size = new Size(147, 13);
			this.label1.TabIndex = 0;
			this.label1.Text = "MS Excel export in progress...";
			// 
			// Form1
			// 
			this.AutoScaleDimensions = new SizeF(6F, 13F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.ClientSize = new Size(283, 87);
			this.ControlBox = false;
			this.Controls.Add(this.label1);
			this.Name = "Form1";
			this.Text = "Open PRO export tool";
			this.Load += new EventHandler(this.Form1_Load);
			this.ResumeLayout(false);
			this.PerformLayout();
		}

		/// <summary>
		/// A failed connection is ignored and the export still runs, with empty paths, so the
		/// template and pictures are then looked up relative to the working folder.
		/// </summary>
		private void Form1_Load(object sender, EventArgs e)
		{
			if (!InitInstance(args))
			{
				MessageBox.Show("Error! XML file is not present!");
			}
			else if (id_korisnika != -1)
			{
				string pass = "<db-password>";
				conn = new OdbcConnection("DSN=OPP;uid=;pwd="+pass+";");
				try 
				{
					conn.Open(); 
					// The database name is cut after its last backslash, e.g. C:\OPP\baza.mdb
					// gives C:\OPP\; with no backslash, LastIndexOf returns -1 and the result is
					// empty.
					putanjaBaze = conn.Database.Substring(0, conn.Database.LastIndexOf("\\") + 1);
					putanjaSlikaPozicija = Path.Combine(putanjaBaze, "izvestaji\\slike\\");
					conn.Close();
				}
				catch{}
				// Called directly with null arguments, which the handler never reads.
				button1_Click(null, null);
			}
			// Runs on every path, so the window never waits for input.
			Close();
		}

		private void button1_Click(object sender, EventArgs e)
		{
			// kopiranje sablona u privremeni fajl
			//--------------------------------------------------------------
			string tempFileName = Path.GetTempFileName();
			try
			{
				// Excel works on a copy so the template itself is never altered; a failed copy is
				// ignored.
				File.Copy(Path.Combine(putanjaBaze ,"CuttingReport.xls"), tempFileName, true);
			}
			catch{}
			//--------------------------------------------------------------

			int brojPozicija = 1;
			XmlDocument xmlDoc = new XmlDocument();
			// With no resolver, loading does not fetch external DTDs or entities named in the
			// file.
			xmlDoc.XmlResolver = null;
			try
			{
				xmlDoc.Load(putanjaDoXMLFajla);
			}
			catch (XmlException ex)
			{
				MessageBox.Show(ex.Message);
				MessageBox.Show("Unable to load XML file!");
				return;
			}
			xlApp = new Excel.Application();
			xlApp.Visible = true;
			// Opened read-only; the result is written out through SaveAs to a new file.
			xlWorkBook = xlApp.Workbooks.Open(tempFileName, 
											  0, 
											  true,
											  5,
											  "",
											  "",
											  true,
											  Excel.XlPlatform.xlWindows,
											  "\t",
											  false,
											  false,
											  0,
											  true,
											  1,
											  0);
			// Shares its name with the ponuda field, which is why the list is written as
			// this.ponuda below. The data node is the document's second child, which is the root
			// element when an XML declaration comes first; with a single child it stays null and
			// the export stops with No data.
			XmlNode ponuda = null;
			//trazenje cvora u kojem se nalaze podaci o pozicijama
			if (xmlDoc.ChildNodes.Count > 1)
			{
				ponuda = xmlDoc.ChildNodes[1];
			}
			if (ponuda != null)
			{
				int.TryParse(ponuda.Attributes.GetNamedItem("brojPozicija").Value, out brojPozicija);
			}
			if (ponuda != null && ponuda.HasChildNodes)
			{
				// citanje pozicija po pozicija i vracanje u listu ponuda
				foreach (XmlNode pozicija in ponuda.ChildNodes)
				{
					string naziv = string.Empty;
					string serijaProfila = string.Empty;
					string izvodjenje = string.Empty;
					int brojSetovaOkova = 0;
					//-----------------------------------------------------
					foreach (XmlNode item in pozicija.SelectNodes("Detalji").Item(0).ChildNodes)
					{ 
						// Only details whose first child is a CDATA section are read; a plain text
						// value leaves the field empty.
						if(item.FirstChild != null && item.FirstChild is XmlCDataSection)
						{
							XmlCDataSection cdata = item.FirstChild as XmlCDataSection;
							string cdataStr = cdata.Value;
							switch (item.Name)
							{
								case "Naziv":
									naziv = cdataStr;
									break;
								case "SerijaProfila":
									serijaProfila = cdataStr;
									break;
								case "Izvodjenje":
									izvodjenje = cdataStr;
									break;
								default:
									break;
							}
						}
					}
					// A non-numeric value gives 0, which makes ImportSvegaOstaloga leave out the
					// hardware row.
					int.TryParse(pozicija.Attributes.GetNamedItem("brojSetovaOkova").Value, out brojSetovaOkova);
					Pozicija poziciju = new Pozicija(naziv,
													 pozicija.Attributes.GetNamedItem("komada").Value,
													 pozicija.Attributes.GetNamedItem("sirina").Value,
													 pozicija.Attributes.GetNamedItem("visina").Value,
													 serijaProfila,
													 pozicija.Attributes.GetNamedItem("preklapanjaKrila").Value,
													 izvodjenje,
													 brojSetovaOkova);
					// brojSetovaOkova is already set by the constructor, which ImportSvegaOstaloga
					// relies on for its first row.
					ImportProfila(pozicija, poziciju);
					ImportStakala(pozicija, poziciju);
					ImportSvegaOstaloga(pozicija, poziciju);
					this.ponuda.Add(poziciju);
				}
			}
			else
			{
				MessageBox.Show("No data!");
				return;
			}
			// Sheet 1 is the blank template every extra sheet is copied from, so all copying
			// finishes before any value is written; otherwise copies would carry the first
			// position's data.
			Excel.Worksheet tempWS = xlWorkBook.Worksheets[1] as Excel.Worksheet;
			//.....................................................
			if(tempWS != null)
			{
				// broj potrebnih radnih strana (sa template strana samo podloga, bez podataka iz ponude)
				int brojacRadnihStrana = 1;
				//-------------------------------------------------------
				if(this.ponuda.Count > 0)
				{
					// ubacujemo prvu radnu stranu
					this.ponuda[0].worksheets.Add((Excel.Worksheet)xlWorkBook.Worksheets[1]);
					// The first position reuses sheet 1 itself, so its copy loop below starts at
					// 1.
					Excel.Worksheet currentWS = xlWorkBook.Worksheets[1] as Excel.Worksheet;
					//.................................................
					if(currentWS != null)
					{
						if(!string.IsNullOrEmpty(this.ponuda[0].naziv))
						{
							currentWS.Name = this.ponuda[0].naziv + "(1)";
						}
						else
						{
							currentWS.Name = "Item 1" + "(1)";
						}
					}
					// racunanje koliko WS je potrebno za tu poziciju
					int potrebanBrojWS = VratiPotrebanBrojWS(this.ponuda[0]);
					//--------------------------------------------------------
					for(int index = 1; index < potrebanBrojWS; index++)
					{
						// Copying with Before missing and After set to the last sheet made puts
						// the copy at index brojacRadnihStrana + 1, which the pre-increment then
						// reads.
						tempWS.Copy(misValue, xlWorkBook.Worksheets[brojacRadnihStrana]);
						this.ponuda[0].worksheets.Add((Excel.Worksheet)xlWorkBook.Worksheets[++brojacRadnihStrana]);
						currentWS = this.ponuda[0].worksheets[index];
						//.................................................
						if(currentWS != null)
						{
							if(!string.IsNullOrEmpty(this.ponuda[0].naziv))
							{
								currentWS.Name = string.Format("{0}({1})", this.ponuda[0].naziv, index + 1);
							}
							else
							{
								currentWS.Name = string.Format("Item {0}({1})", 1, index + 1);
							}
						}
					}
				}
				// Later positions start at sheet 0 since none of their sheets exist yet, and names
				// are deduplicated against earlier positions first. A position with all lists
				// empty gets no sheet, while the first always keeps sheet 1.
				for(int pozicijaIndex = 1; pozicijaIndex < this.ponuda.Count; pozicijaIndex++)
				{
					//ukloni iste nazive iz ponude
					ProveraImena(this.ponuda, pozicijaIndex);
					// racunanje koliko WS je potrebno za tu poziciju
					int potrebanBrojWS = VratiPotrebanBrojWS(this.ponuda[pozicijaIndex]);
					//--------------------------------------------------------
					for(int index = 0; index < potrebanBrojWS; index++)
					{
						tempWS.Copy(misValue, xlWorkBook.Worksheets[brojacRadnihStrana]);
						this.ponuda[pozicijaIndex].worksheets.Add((Excel.Worksheet)xlWorkBook.Worksheets[++brojacRadnihStrana]);
						Excel.Worksheet currentWS = this.ponuda[pozicijaIndex].worksheets[index];
						//.................................................
						if(currentWS != null)
						{
							if(!string.IsNullOrEmpty(this.ponuda[pozicijaIndex].naziv))
							{
								currentWS.Name = string.Format("{0}({1})", this.ponuda[pozicijaIndex].naziv, index + 1);
							}
							else
							{
								// Uses the 1-based position number, e.g. the third unnamed
								// position's second sheet becomes Item 3(2).
								currentWS.Name = string.Format("Item {0}({1})", pozicijaIndex + 1, index + 1);
							}
						}
					}
				}
				// Every sheet of a position gets the same header values; only the table slices
				// differ.
				for(int poz = 0; poz < this.ponuda.Count; poz++)
				{
					for(int ws = 0; ws < this.ponuda[poz].worksheets.Count; ws++)
					{
						Excel.Worksheet currentWS = this.ponuda[poz].worksheets[ws];
						// ispis naslovnih parametara iz xml-a
						//-------------------------------------------------
						currentWS.Cells[1, 6] = this.ponuda[poz].serijaProfila;
						currentWS.Cells[2, 9] = this.ponuda[poz].komada;
						currentWS.Cells[2, 10] = this.ponuda[poz].izvodjenje;
						currentWS.Cells[2, 12] = this.ponuda[poz].upustanjaKrila;
						currentWS.Cells[19, 7] = this.ponuda[poz].sirina;
						currentWS.Cells[19, 9] = this.ponuda[poz].visina;
						//-------------------------------------------------
						double sirina;
						double visina;
						double.TryParse(this.ponuda[poz].sirina, out sirina);
						double.TryParse(this.ponuda[poz].visina, out visina);
						// Unparsable sizes become 0; e.g. 1200 by 1500 gives 1800000 / 10^6 = 1.8.
						currentWS.Cells[21, 10] = sirina * visina / Math.Pow(10, 6);
						//-------------------------------------------------
						currentWS.Cells[2, 7] = this.ponuda[poz].naziv;
						// Ispis slike pozicije iz baze opp-a 
						currentWS.Cells[33, 1] = nazivPonude;
						// The picture is pasted on the first sheet of each position only.
						if(ws == 0)
						{
							UbaciSlikuPozicije(currentWS, poz + 1);
						}
						// Offsets pick each sheet's slice, e.g. sheet 1 shows profiles 32 to 63
						// and glass 12 to 23.
						PodesavanjeRednihBrojeva(currentWS, ws);
						UnosProfila(this.ponuda[poz], currentWS, ws * maxProfila);
						UnosStakala(this.ponuda[poz], currentWS, ws * maxStakala);
						UnosSvegaOstaloga(this.ponuda[poz], currentWS, ws * maxOstaloga);
						//-------------------------------------------------
					}
				}
			}
			string newName = putanjaDoXLSFajla;
			// The default file name is the offer name taken from the XML path; existing files are
			// not confirmed before overwriting.
			saveFileDialog1.FileName = nazivPonude + ".xls";
            saveFileDialog1.Filter = "Excel Files | *.xls";
            saveFileDialog1.CheckFileExists = false;
			saveFileDialog1.OverwritePrompt = false;
			// On cancel nothing is saved and the form closes.
			if(saveFileDialog1.ShowDialog() == DialogResult.OK)
			{
				newName = saveFileDialog1.FileName;
				try
				{
					xlWorkBook.SaveAs(newName, Excel.XlFileFormat.xlWorkbookNormal, 
							   misValue, misValue, misValue,
							   misValue, Excel.XlSaveAsAccessMode.xlExclusive,
							   misValue, misValue, misValue,
							   misValue, misValue);
				}
				catch(Exception excExc)
				{
					MessageBox.Show(excExc.Message);
				}
			}
			Close();
		}

		private void ImportProfila(XmlNode node, Pozicija pozicija)
		{
			// Both node groups feed one profili list, Profili entries first, then Kitlajsne.
			string[] cvorovi = {"Profili", "Kitlajsne"};
			//................................
			for(int cvor = 0; cvor < cvorovi.Length; cvor++)
			{
				foreach (XmlNode profil in node.SelectNodes(cvorovi[cvor]).Item(0).ChildNodes)
				{
					double ugaoLevo, ugaoDesno;
					string naziv = string.Empty;
					string sifra = string.Empty;
					//.................................
					double.TryParse(profil.Attributes.GetNamedItem("ugaoLevo").Value, out ugaoLevo);
					double.TryParse(profil.Attributes.GetNamedItem("ugaoDesno").Value, out ugaoDesno);
					//.................................
					foreach (XmlNode item in profil.SelectNodes("Detalji").Item(0).ChildNodes)
					{
						if(item.FirstChild != null && item.FirstChild is XmlCDataSection)
						{
							XmlCDataSection cdata = item.FirstChild as XmlCDataSection;
							string cdataStr = cdata.Value;
							switch (item.Name)
							{
								case "Boja":
									break;
								case "Naziv":
									naziv = cdataStr;
									break;
								case "Sifra":
									sifra = cdataStr;
									break;
								default:
									break;
							}
						}
					}
					// Angles are joined with a slash, e.g. 45 and 90 give 45/90.
					pozicija.profili.Add(new Profil(naziv, 
													sifra, 
													profil.Attributes.GetNamedItem("kolicina").Value, 
													profil.Attributes.GetNamedItem("komada").Value, 
													string.Format("{0}/{1}", ugaoLevo, ugaoDesno)));
				}
			}
		}

		private void ImportStakala(XmlNode node, Pozicija pozicija)
		{
			// The glass code comes from the Sifra detail and is passed as the Staklo's sifra.
			foreach (XmlNode staklo in node.SelectNodes("Stakla").Item(0).ChildNodes)
			{
				string naziv = string.Empty;
				foreach (XmlNode item in staklo.SelectNodes("Detalji").Item(0).ChildNodes)
				{
					if(item.FirstChild != null && item.FirstChild is XmlCDataSection)
					{
						XmlCDataSection cdata = item.FirstChild as XmlCDataSection;
						string cdataStr = cdata.Value;
						switch (item.Name)
						{
							case "Sifra":
								naziv = cdataStr;
								break;
							default:
								break;
						}
					}
				}
				pozicija.stakla.Add(new Staklo(naziv,
											   staklo.Attributes.GetNamedItem("sirina").Value,
											   staklo.Attributes.GetNamedItem("visina").Value,
											   staklo.Attributes.GetNamedItem("komada").Value));
			}
		}

		private void ImportSvegaOstaloga(XmlNode node, Pozicija pozicija)
		{
			// The hardware row always comes first, so it lands in the first cell of the
			// other-items block.
			if(pozicija.brojSetovaOkova != 0)
			{
				// kolicina is 1, so the quantity the sheet shows equals the number of sets.
				pozicija.ostatak.Add(new Ostalo("五金件", string.Empty, "套", pozicija.brojSetovaOkova, 1, 3));
			}
			//preuzimanje svih ostalih podataka iz XML-a
			foreach (XmlNode ostalo in node.SelectNodes("DodatniProfili").Item(0).ChildNodes)
			{
				// A non-numeric unit number becomes 0.
				string jedMereNumStr = ostalo.Attributes.GetNamedItem("jedinicaMereNum").Value;
				int jedMereNum = 0;
				int.TryParse(jedMereNumStr, out jedMereNum);
				string naziv = string.Empty;
				string sifra = string.Empty;
				string jedMere = string.Empty;
				//................................
				foreach (XmlNode item in ostalo.SelectNodes("Detalji").Item(0).ChildNodes)
				{
					if(item.FirstChild != null && item.FirstChild is XmlCDataSection)
					{
						XmlCDataSection cdata = item.FirstChild as XmlCDataSection;
						string cdataStr = cdata.Value;
						switch (item.Name)
						{
							case "Naziv":
								naziv = cdataStr;
								break;
							case "Sifra":
								sifra = cdataStr;
								break;
							case "JedinicaMereLok":
								jedMere = cdataStr;
								break;
							default:
								break;
						}
					}
				}
				int komada = 0;
				double kolicina = 0;
				int.TryParse(ostalo.Attributes.GetNamedItem("komada").Value, out komada);
				double.TryParse(ostalo.Attributes.GetNamedItem("kolicina").Value, out kolicina);
				pozicija.ostatak.Add(new Ostalo(naziv, sifra, jedMere, komada, kolicina, jedMereNum));
			}
			{
				{
					//preuzimanje guma iz XML-a
					foreach (XmlNode ostalo in node.SelectNodes("Gume").Item(0).ChildNodes)
					{
						string boja = string.Empty;
						//................................
						foreach (XmlNode item in ostalo.SelectNodes("Detalji").Item(0).ChildNodes)
						{
							if(item.FirstChild != null && item.FirstChild is XmlCDataSection)
							{
								XmlCDataSection cdata = item.FirstChild as XmlCDataSection;
								string cdataStr = cdata.Value;
								switch (item.Name)
								{
									case "Sifra":
										boja = cdataStr;
										break;
									case "Boja":
										break;
									default:
										break;
								}
							}
						}
						// A value with exactly one slash is split into name and code, e.g. A/B
						// gives A and B; no slash or several slashes keep the whole text as the
						// name with an empty code.
						string[] bojaInvi = boja.Split('/');
						string naziv = boja;
						string sifra = string.Empty;
						if(bojaInvi.Length == 2)
						{
							naziv = bojaInvi[0];
							sifra = bojaInvi[1];
						}
						int komada = 0;
						double kolicina = 0;
						int.TryParse(ostalo.Attributes.GetNamedItem("komada").Value, out komada);
						double.TryParse(ostalo.Attributes.GetNamedItem("kolicina").Value, out kolicina);
						pozicija.ostatak.Add(new Ostalo(naziv, sifra, "mm", komada, kolicina, 1));
					}
				}
			}
		}

		/// <summary>
		/// Writes up to maxProfila profiles starting at offset into columns 14 to 18 from row 3
		/// down.
		/// </summary>
		private void UnosProfila(Pozicija pozicija, Excel.Worksheet currentWS, int offset)
		{
			int rowOffset = 3;
			int colOffset = 14;
			//...............................
			for(int index = offset; index < offset + maxProfila; index++)
			{
				// Stops early on the last sheet when the list runs out before the page is full.
				if(index >= pozicija.profili.Count)
					break;
				Profil profil = pozicija.profili[index];
				currentWS.Cells[rowOffset, colOffset] = profil.naziv;
				currentWS.Cells[rowOffset, colOffset + 1] = profil.sifra;
				currentWS.Cells[rowOffset, colOffset + 2] = profil.kolicina;
				currentWS.Cells[rowOffset, colOffset + 3] = profil.komada;
				currentWS.Cells[rowOffset, colOffset + 4] = profil.uglovi;
				rowOffset++;
			}
		}

		/// <summary>
		/// Writes up to maxStakala glass rows from offset into columns 8 to 12 starting at row 5;
		/// column 12 is cleared.
		/// </summary>
		private void UnosStakala(Pozicija pozicija, Excel.Worksheet currentWS, int offset)
		{
			int rowOffset = 5;
			int colOffset = 8;
			//...............................
			for(int index = offset; index < offset + maxStakala; index++)
			{
				if(index >= pozicija.stakla.Count)
					break;
				Staklo staklo = pozicija.stakla[index];
				currentWS.Cells[rowOffset, colOffset] = staklo.sirina;
				currentWS.Cells[rowOffset, colOffset + 1] = staklo.visina;
				currentWS.Cells[rowOffset, colOffset + 2] = staklo.komada;
				currentWS.Cells[rowOffset, colOffset + 3] = staklo.sifra;
				currentWS.Cells[rowOffset, colOffset + 4] = string.Empty;
				rowOffset++;
			}
		}

		/// <summary>
		/// Fills two blocks of rows 24 to 31, columns 2 to 6 first and then 8 to 12.
		/// </summary>
		private void UnosSvegaOstaloga(Pozicija pozicija, Excel.Worksheet currentWS, int offset)
		{
			int rowOffset = 24;
			int colOffset = 2;
			//...............................
			for(int index = offset; index < offset + maxOstaloga; index++)
			{
				if(index >= pozicija.ostatak.Count)
					break;
				Ostalo ostalo = pozicija.ostatak[index];
				currentWS.Cells[rowOffset, colOffset] = ostalo.naziv;
				currentWS.Cells[rowOffset, colOffset + 1] = ostalo.sifra;
				currentWS.Cells[rowOffset, colOffset + 2] = ostalo.jedMere;
				// Shown quantity is kolicina times komada, e.g. 2.5 per piece times 4 pieces gives
				// 10.
				currentWS.Cells[rowOffset, colOffset + 3] = ostalo.kolicina * ostalo.komada;
				currentWS.Cells[rowOffset, colOffset + 4] = string.Empty;
				// After the eighth entry the row returns to 24 and the column moves to 8, which is
				// the layout the row numbering in PodesavanjeRednihBrojeva follows.
				if(rowOffset >= 31)
				{
					rowOffset = 24;
					colOffset = 8;
				}
				else
				{
					rowOffset++;
				}
			}
		}

		private void PodesavanjeRednihBrojeva(Excel.Worksheet currentWS, int index)
		{
			// The first sheet keeps the numbering printed in the template.
			if(index == 0)
				return;
			//...............................
			for(int profilCount = 1; profilCount <= maxProfila; profilCount++)
			{
				// Numbers continue across sheets, e.g. on sheet 2 the first profile row reads 1 +
				// 2 * 32 = 65.
				currentWS.Cells[2 + profilCount, 13] = profilCount + index * maxProfila;
			}
			for(int stakloCount = 1; stakloCount <= maxStakala; stakloCount++)
			{
				currentWS.Cells[4 + stakloCount, 7] = stakloCount + index * maxStakala;
			}
			// Numbering matches the two-block layout: entries 1..8 go in column 1, entries 9..16
			// go in column 7 on the same rows 24..31.
			for(int sveOstaloCount = 1; sveOstaloCount <= maxOstaloga; sveOstaloCount++)
			{
				if(sveOstaloCount < 9)
				{
					currentWS.Cells[23 + sveOstaloCount, 1] = sveOstaloCount + index * maxOstaloga;
				}
				else
				{
					currentWS.Cells[23 + sveOstaloCount - 8, 7] = sveOstaloCount + index * maxOstaloga;
				}
			}
		}

		/// <summary>
		/// Compares only with earlier positions and retries until no match, e.g. names A, A_1, A
		/// make the third A_1 and then A_2. Empty duplicates become _1, _2, which then count as
		/// names when sheets are named.
		/// </summary>
		private string ProveraImena(List<Pozicija> ponuda, int index)
		{
			string temp = ponuda[index].naziv;
			string unique = temp;
			bool wasChange = true;
			int j = 1;
			while(wasChange)
			{
				wasChange = false;
				for(int i = 0; i < index; i++)
				{
					if(ponuda[i].naziv == unique)
					{
						unique = string.Format("{0}_{1}", temp, j++);
						wasChange = true;
						break;
					}
				}
			}
			if(unique != temp)
			{
				ponuda[index].naziv = unique;
			}
			return unique;
		}
		
		private void UbaciSlikuPozicije(Excel.Worksheet currentWS, int brojacPozicije)
		{
			// The picture is pasted at the top left of A2:F16.
			chartRange = currentWS.get_Range("a2", "f16");
			Image reg = null;
			int merilo = 405;
			// Pictures are looked up by 1-based position number padded to four digits, e.g.
			// position 1 reads 0001.png.
			string fileName = Path.Combine(putanjaSlikaPozicija, string.Concat(brojacPozicije.ToString("d4"), ".png"));
			try
			{
				// A missing or unreadable picture file is ignored, and the sheet is left without a
				// drawing. The file is read through File, whose paths take backslashes under Mono too.
				reg = Image.FromStream(new MemoryStream(File.ReadAllBytes(fileName)));
			}
			catch{}
			if(reg != null)
			{
				int outImgHeight;
				int outImgWidth;
				// Landscape or square pictures get width 405, portrait ones height 305, keeping
				// the ratio; e.g. 800x600 gives 405x303 and 600x900 gives 203x305.
				if(reg.Height > reg.Width)
				{
					merilo = 305;
					outImgHeight = merilo;
					outImgWidth = (int)(reg.Width * ((float)merilo / (float)reg.Height));
				}
				else
				{
					outImgWidth = merilo;
					outImgHeight = (int)(reg.Height * ((float)merilo / (float)reg.Width));
				}
				Bitmap outputImage = new Bitmap(outImgWidth, outImgHeight,System.Drawing.Imaging.PixelFormat.Format24bppRgb);
				outputImage.SetResolution(300, 300);
				Graphics outputGraphic = Graphics.FromImage(outputImage);
				outputGraphic.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
				outputGraphic.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic; 
				outputGraphic.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality; 
				outputGraphic.DrawImage(reg, new Rectangle(0, 0, outImgWidth, outImgHeight),
										  0, 0, reg.Width, reg.Height, GraphicsUnit.Pixel);
				// The scaled bitmap is placed on the clipboard and pasted from there into the
				// sheet.
				Clipboard.SetDataObject(outputImage, true);
                currentWS.Paste(chartRange, outputImage);

				// Disposed only after the paste, since the clipboard data and the paste use the
				// bitmap.
				reg.Dispose();
				outputImage.Dispose();
				outputGraphic.Dispose();
			}
		}

		private int VratiPotrebanBrojWS(Pozicija pozicija)
		{
			// Sheets needed is the largest of the three page counts, e.g. 40 profiles, 5 glass and
			// 17 other items give max(2, 1, 2) = 2; all lists empty give 0.
			double brojProfilaStrana = Math.Ceiling(pozicija.profili.Count / (double)maxProfila);
				double brojStakalaStrana = Math.Ceiling(pozicija.stakla.Count / (double)maxStakala);
				double brojOstalogStrana = Math.Ceiling(pozicija.ostatak.Count / (double)maxOstaloga);
			return (int)Math.Max(brojProfilaStrana, Math.Max(brojStakalaStrana, brojOstalogStrana));
		}
		
		/// <summary>
		/// Accepts only exactly /id, number, /xml, path, where the path must contain a dot.
		/// </summary>
		private bool InitInstance(string[] args)
		{
			//length == 4 i da je u njemu inicirana klucna rec
			bool paramsExists = args != null && 
								args.Length == 4 &&
								args[0].Equals("/id") &&
								args[2].Equals("/xml") &&
								args[3].Contains(".");
			if(paramsExists)
			{
				int.TryParse(args[1], out id_korisnika);
				putanjaDoXMLFajla = args[3];
				// The XML path's extension is swapped, e.g. C:\a\P12.xml gives C:\a\P12.xls and
				// the offer name P12.
				putanjaDoXLSFajla = string.Concat(putanjaDoXMLFajla.Substring(0, putanjaDoXMLFajla.LastIndexOf('.')), ".xls");
				nazivPonude = putanjaDoXMLFajla.Substring(putanjaDoXMLFajla.LastIndexOf('\\') + 1, putanjaDoXMLFajla.LastIndexOf('.') - (putanjaDoXMLFajla.LastIndexOf('\\') + 1));
			}
			// True only when an XML path was accepted and the file exists.
			return !string.IsNullOrEmpty(putanjaDoXMLFajla) && File.Exists(putanjaDoXMLFajla);
		}
		
		// funkcija za oslobadjanje excel objekata za neki red
		private void releaseObject(object obj)
		{
			try 
			{ 
				// Releases the COM reference behind obj; any failure is shown in a message box,
				// and the collection in finally runs either way.
				Marshal.ReleaseComObject(obj); 
				obj = null; 
			} 
			catch(Exception ex) 
			{ 
				obj = null; 
				MessageBox.Show("Exception occured while releasing object " + ex.ToString()); 
			} 
			finally 
			{ 
				GC.Collect(); 
			} 
		}
	}
}
