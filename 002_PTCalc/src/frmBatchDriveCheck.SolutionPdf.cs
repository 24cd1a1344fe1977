/*
 * Builds a multi-page A4 PDF report for the current batch drive-check result, writes it to
 * itextsharp.pdf in the application's base directory and then opens it. The detail rows are filled
 * first. Page 1 lists them, with the batch forces placed beside the calculated ones, and page 2
 * shows the drive layout with the belt. Page 3 holds details recomputed for the result selected in
 * dgvResults2, page 4 shows its layout, belt, pulleys and bushes, and the remaining pages list
 * every row of vResults. Localised text comes from vMessages by setting its RowFilter to one id
 * and reading row 0, so every lookup depends on the filter set just before it. The filters of
 * vResults and vSelectedBeltsData are saved and restored around the recalculation, and each page
 * adds its flowing tables before the absolute-position footer and page number.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using iTextSharp.text.pdf;
using PTCalc.My;
namespace PTCalc
{
	public partial class frmBatchDriveCheck : Form
	{
		/// <summary>
		/// Writes the whole report in one pass and has no return value; on failure to create the
		/// output file it shows a message and returns before anything is written. The layout of
		/// pages 1 and 2 depends on the isSynchBelt and less fields. Pages 3 and 4 read the result
		/// selected in dgvResults2 through the same index into vResults, so a row must be selected
		/// before this runs.
		/// </summary>
		private void PrintSingleSolution()
		{
			// isSynchBelt chooses which filler populates the rows behind VDet. The same flag later
			// picks the captured row positions (24/30 or 25/29) and the list of force rows, so
			// these three choices must stay in step.
			if (isSynchBelt)
			{
				FillDetailsTableSynch();
			}
			else
			{
				FillDetailsTableV();
			}
			// The detail rows carry Less and More flags; the short view keeps only rows with
			// Less=1, the full view only rows with More=1.
			if (less)
			{
				VDet.RowFilter = "Less=1";
			}
			else
			{
				VDet.RowFilter = "More=1";
			}
			// A4 is 595 by 842 points in iTextSharp. All coordinates passed to SetTextMatrix below
			// are in points from the bottom-left corner of this page.
			iTextSharp.text.Document document = new iTextSharp.text.Document();
			document.SetPageSize(iTextSharp.text.PageSize.A4);
			// The arguments are left, right, top and bottom margins in points. They bound only the
			// flowing tables; text drawn through DirectContent ignores them.
			document.SetMargins(96.4f, 34.3f, 68.35f, 10f);
			PdfWriter writer;
			// Declared outside the try so the stream can still be closed after document.Close at
			// the end of the method.
			FileStream pdfFile = null;
			try
			{
				// FileMode.Create replaces any earlier report at the same fixed path. If that file
				// is held open by another program, the FileStream constructor throws and the catch
				// below runs.
				writer = PdfWriter.GetInstance(document, pdfFile = new FileStream(AppDomain.CurrentDomain.BaseDirectory + "itextsharp.pdf", FileMode.Create));
			}
			catch (Exception)
			{
				// Message 18 is shown as an error box. The method returns before document.Open, so
				// no partial report is produced and no page is written.
				this.vMessages.RowFilter = "id=18";
				MessageBox.Show(Conversions.ToString(this.vMessages[0]["txt"]), this.Text, MessageBoxButtons.OK, MessageBoxIcon.Hand);
				return;
			}
			// The document must be open before any Add call or any use of writer.DirectContent.
			document.Open();
			BaseFont bf;
			// The culture name is compared as a whole string, so only exactly "ru-RU" or "zh-CN"
			// take the Unicode-font branch; other Russian or Chinese cultures use the Verdana
			// branch.
			string culture = CultureInfo.CurrentCulture.ToString();
			if (culture == "ru-RU" || culture == "zh-CN")
			{
				// The presence of c:\winnt decides whether fonts are loaded from c:\winnt\fonts or
				// from c:\windows\fonts; the two inner blocks are otherwise identical.
				if (Directory.Exists("c:\\winnt"))
				{
					try
					{
						// Arial Unicode is tried first with the Identity-H encoding, and the third
						// argument true embeds the font in the PDF so the reader needs no local
						// copy.
						if (File.Exists("c:\\winnt\\fonts\\ARIALUNI.TTF"))
						{
							bf = BaseFont.CreateFont("c:\\winnt\\fonts\\ARIALUNI.TTF", "Identity-H", true);
						}
						else
						{
							// Without Arial Unicode the user is told, and the font falls back to
							// embedded Verdana if present, otherwise to the built-in Helvetica
							// without embedding.
							MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							if (File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
							{
								bf = BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", "Identity-H", true);
							}
							else
							{
								bf = BaseFont.CreateFont("Helvetica", "Identity-H", false);
							}
						}
					}
					catch (Exception)
					{
						// If any CreateFont call in the try throws, the same order of fonts is
						// tried again with the single-byte Cp1252 encoding in place of Identity-H;
						// the missing-font message can then appear a second time.
						if (File.Exists("c:\\winnt\\fonts\\ARIALUNI.TTF"))
						{
							bf = BaseFont.CreateFont("c:\\winnt\\fonts\\ARIALUNI.TTF", "Cp1252", true);
						}
						else
						{
							MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							if (File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
							{
								bf = BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", "Cp1252", true);
							}
							else
							{
								bf = BaseFont.CreateFont("Helvetica", "Cp1252", false);
							}
						}
					}
				}
				else
				{
					try
					{
						if (File.Exists("c:\\windows\\fonts\\ARIALUNI.TTF"))
						{
							bf = BaseFont.CreateFont("c:\\windows\\fonts\\ARIALUNI.TTF", "Identity-H", true);
						}
						else
						{
							MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							if (File.Exists("c:\\windows\\fonts\\verdana.ttf"))
							{
								bf = BaseFont.CreateFont("c:\\windows\\fonts\\verdana.ttf", "Identity-H", true);
							}
							else
							{
								bf = BaseFont.CreateFont("Helvetica", "Identity-H", false);
							}
						}
					}
					catch (Exception)
					{
						if (File.Exists("c:\\windows\\fonts\\ARIALUNI.TTF"))
						{
							bf = BaseFont.CreateFont("c:\\windows\\fonts\\ARIALUNI.TTF", "Cp1252", true);
						}
						else
						{
							MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
							if (File.Exists("c:\\windows\\fonts\\verdana.ttf"))
							{
								bf = BaseFont.CreateFont("c:\\windows\\fonts\\verdana.ttf", "Cp1252", true);
							}
							else
							{
								bf = BaseFont.CreateFont("Helvetica", "Cp1252", false);
							}
						}
					}
				}
			}
			else
			{
				// Every other culture skips Arial Unicode and goes straight to Verdana, then
				// Helvetica, with the same retry using Cp1252 when the Identity-H attempt throws.
				try
				{
					if (Directory.Exists("c:\\winnt"))
					{
						if (File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
						{
							bf = BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", "Identity-H", true);
						}
						else
						{
							bf = BaseFont.CreateFont("Helvetica", "Identity-H", false);
						}
					}
					else if (File.Exists("c:\\windows\\fonts\\verdana.ttf"))
					{
						bf = BaseFont.CreateFont("c:\\windows\\fonts\\verdana.ttf", "Identity-H", true);
					}
					else
					{
						bf = BaseFont.CreateFont("Helvetica", "Identity-H", false);
					}
				}
				catch (Exception)
				{
					if (Directory.Exists("c:\\winnt"))
					{
						if (File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
						{
							bf = BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", "Cp1252", true);
						}
						else
						{
							bf = BaseFont.CreateFont("Helvetica", "Cp1252", false);
						}
					}
					else if (File.Exists("c:\\windows\\fonts\\verdana.ttf"))
					{
						bf = BaseFont.CreateFont("c:\\windows\\fonts\\verdana.ttf", "Cp1252", true);
					}
					else
					{
						bf = BaseFont.CreateFont("Helvetica", "Cp1252", false);
					}
				}
			}
			// When the language setting is 22, the font chosen above is replaced by simsun.ttf
			// from the application's base directory, embedded with Identity-H. Every font object
			// created below uses bf, so this override applies to the whole report.
			if (MySettingsProperty.Settings.lng == 22)
			{
				bf = BaseFont.CreateFont(AppDomain.CurrentDomain.BaseDirectory + "simsun.ttf", "Identity-H", true);
			}
			// Counts the result-list pages at 48 rows each, rounded up. For example, 100 results
			// give 100 / 48 = 2.08, which rounds up to 3, so every page number reads "n/7", with 4
			// fixed pages plus 3 list pages.
			int listPages = (int)Math.Round(Math.Ceiling(this.vResults.Count / 48.0));
			// The header is a two-column table at 20:80 relative widths. Labels go in the narrow
			// column and values in the wide one, and each label/value pair forms one row.
			PdfPTable headerTable = new PdfPTable(2);
			int[] headerWidths = new int[]
			{
				20,
				80
			};
			headerTable.SetWidths(headerWidths);
			headerTable.WidthPercentage = 100f;
			headerTable.HorizontalAlignment = 0;
			// All sizes share bf, so the encoding picked above governs every font in the report,
			// including the bold and red variants.
			iTextSharp.text.Font font12n = new iTextSharp.text.Font(bf, 12f);
			iTextSharp.text.Font font10n = new iTextSharp.text.Font(bf, 10f);
			iTextSharp.text.Font font9n = new iTextSharp.text.Font(bf, 9f);
			iTextSharp.text.Font fontCaption = new iTextSharp.text.Font(bf, 8f);
			iTextSharp.text.Font font7n = new iTextSharp.text.Font(bf, 7f);
			iTextSharp.text.Font font8b = new iTextSharp.text.Font(bf, 8f, iTextSharp.text.Font.BOLD);
			iTextSharp.text.Font font8red = new iTextSharp.text.Font(bf, 8f, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED);
			PdfPCell pdfPCell = new PdfPCell();
			// Message 211 followed by " - " and the text of lblMN forms the page 1 title.
			this.vMessages.RowFilter = "id=211";
			iTextSharp.text.Phrase phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(this.vMessages[0]["txt"], " - "), this.lblMN.Text)), font12n);
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			pdfPCell.PaddingLeft = 0f;
			pdfPCell.PaddingTop = 0f;
			pdfPCell.PaddingBottom = 8f;
			// NoWrap keeps the title on one line even though its column is only 20 percent wide;
			// the empty cell that follows completes the row.
			pdfPCell.NoWrap = true;
			headerTable.AddCell(pdfPCell);
			pdfPCell = new PdfPCell();
			phrase = new iTextSharp.text.Phrase("", font12n);
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			pdfPCell.PaddingLeft = 0f;
			pdfPCell.PaddingTop = 0f;
			pdfPCell.PaddingBottom = 8f;
			headerTable.AddCell(pdfPCell);
			// font8n is created here and again on later pages; each instance has the same font and
			// size.
			iTextSharp.text.Font font8n = new iTextSharp.text.Font(bf, 8f);
			// Customer name, reference and comments each add a label/value row only when their
			// text box is not empty, so the header has between one and four rows.
			if (this.tbCustName.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=80";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbCustName.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			if (this.tbReference.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=81";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbReference.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			if (this.tbComments.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=82";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbComments.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			// The header table goes into the flowing layout first, so the detail table below
			// starts under it.
			document.Add(headerTable);
			// Three columns at 50:25:25. The name goes in the first, the calculated value in the
			// second, and the third starts empty; for force rows the batch value is moved into it
			// below.
			PdfPTable dataTable = new PdfPTable(3);
			dataTable.SetWidths(new int[]
			{
				50,
				25,
				25
			});
			dataTable.WidthPercentage = 100f;
			dataTable.HorizontalAlignment = 0;
			string valueLeft = "";
			string valueRight = "";
			// Walks VDet from index 0 to Count - 2, so the last row of the filtered view is not
			// printed.
			for (int i = 0; i <= this.VDet.Count - 2; i++)
			{
				// Rows that carry an image are skipped. After the first skipped row, a row's index
				// in dataTable is lower than its index in VDet, which matters for the forceRows
				// positions below.
				if (!Information.IsDBNull(this.VDet[i]["img"]))
				{
					continue;
				}
				// Any style other than Regular gets the bold font, but only an exact Bold also
				// gets the wider top padding set below.
				if (Operators.ConditionalCompareObjectEqual(this.VDet[i]["FontStyle"], FontStyle.Regular, false))
				{
					// "<br>" markers in the name, used for line breaks elsewhere, become spaces
					// because the PDF cell wraps by itself.
					phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(this.VDet[i]["name"]), "<br>", " ", 1, -1, CompareMethod.Binary), font8n);
				}
				else
				{
					phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(this.VDet[i]["name"]), "<br>", " ", 1, -1, CompareMethod.Binary), font8b);
				}
				// Bold rows act as section headings. Their cells get 6 points of top padding
				// instead of 1, so a gap opens above each section.
				bool isBold = Operators.ConditionalCompareObjectEqual(this.VDet[i]["FontStyle"], FontStyle.Bold, false);
				pdfPCell = new PdfPCell();
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingBottom = 2f;
				pdfPCell.PaddingTop = isBold ? 6f : 1f;
				dataTable.AddCell(pdfPCell);
				// A non-null txt column marks a value that comes with a warning text, and such
				// values print in red.
				if (!Information.IsDBNull(this.VDet[i]["txt"]))
				{
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.VDet[i]["valLeft"]), font8red);
				}
				else
				{
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.VDet[i]["valLeft"]), font8n);
				}
				pdfPCell = new PdfPCell();
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingBottom = 2f;
				pdfPCell.PaddingTop = isBold ? 6f : 1f;
				dataTable.AddCell(pdfPCell);
				// Left empty here so that every row has three cells and the table emits it;
				// PdfPTable writes only complete rows.
				pdfPCell = new PdfPCell();
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingBottom = 2f;
				pdfPCell.PaddingTop = isBold ? 6f : 1f;
				dataTable.AddCell(pdfPCell);
				// Captures two calculated values by their position in VDet, rows 25 and 29 for V
				// belts. Page 2 prints them as captions under the drive layout. If one of those
				// rows is an image row it is skipped above, and the value stays empty.
				if (!isSynchBelt)
				{
					if (i == 25)
					{
						valueLeft = Conversions.ToString(this.VDet[i]["valLeft"]);
					}
					if (i == 29)
					{
						valueRight = Conversions.ToString(this.VDet[i]["valLeft"]);
					}
				}
				// For synchronous belts the values come from VDet rows 24 and 30 instead.
				if (isSynchBelt)
				{
					if (i == 24)
					{
						valueLeft = Conversions.ToString(this.VDet[i]["valLeft"]);
					}
					if (i == 30)
					{
						valueRight = Conversions.ToString(this.VDet[i]["valLeft"]);
					}
				}
			}
			// These are row indices into dataTable, not into VDet. The synchronous list is the V
			// list shifted by 3, which matches the different row layouts of the two detail tables.
			int[] forceRows;
			if (isSynchBelt)
			{
				forceRows = new int[]
				{
					36,
					37,
					38,
					39,
					42,
					43,
					45,
					46,
					48,
					49
				};
			}
			else
			{
				forceRows = new int[]
				{
					33,
					34,
					35,
					36,
					39,
					40,
					42,
					43,
					45,
					46
				};
			}
			// forceColumns is paired with forceRows by position. Entry i of one names the
			// vBatchCheck column shown on row i of the other, so the two arrays must keep the same
			// length and order.
			string[] forceColumns = new string[]
			{
				"statichubloads",
				"statichubloadsrun",
				"dynamichubloads",
				"dynamichubloadsrun",
				"inststrandtension",
				"inststrandtensionrun",
				"deflectionforces",
				"deflectionforcesrun",
				"vibratingfreq",
				"vibratingfreqrun"
			};
			// The filter is set once outside the loop. Message 209 is the text printed when a
			// batch column is DBNull. The short view (less) holds none of these rows.
			this.vMessages.RowFilter = "id=209";
			for (int i = 0; !less && i < forceRows.Length; i++)
			{
				// The calculated value is moved from column 1 to column 2, and the batch value
				// then takes column 1. For example, on a synchronous belt, i = 0 changes row 36 so
				// that its middle cell shows statichubloads from vBatchCheck row 0 and its right
				// cell shows the old calculated value.
				PdfPCell[] cells = dataTable.GetRow(forceRows[i]).GetCells();
				cells[2].Phrase = cells[1].Phrase;
				// A DBNull batch value prints message 209 instead. vBatchCheck must hold at least
				// one row here, or the index 0 lookup throws.
				cells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Information.IsDBNull(this.vBatchCheck[0][forceColumns[i]]) ? this.vMessages[0]["txt"] : this.vBatchCheck[0][forceColumns[i]]), font8n);
			}
			// Adding the table lets iTextSharp flow it. If it outgrows page 1, the overflow goes
			// onto a new page without the background or footer drawn below.
			document.Add(dataTable);
			// DirectContent draws straight onto the current page at fixed coordinates, independent
			// of the margins and of where the flowing tables ended.
			PdfContentByte directContent = writer.DirectContent;
			directContent.BeginText();
			directContent.SetTextMatrix(110f, 90f);
			directContent.SetFontAndSize(bf, 8f);
			this.vMessages.RowFilter = "id=23";
			// Message 23 is followed by today's date in day/month/year form at 8 points, 90 points
			// above the bottom edge.
			directContent.ShowText(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(this.vMessages[0]["txt"], " "), DateTime.Now.ToString("dd/MM/yyyy"))));
			directContent.EndText();
			// A one-column warnings table. Its three empty red cells act only as vertical spacing
			// before the warning text.
			PdfPTable warningsTable = new PdfPTable(1);
			warningsTable.SetWidths(new int[]
			{
				100
			});
			warningsTable.WidthPercentage = 100f;
			warningsTable.HorizontalAlignment = 0;
			phrase = new iTextSharp.text.Phrase("", font8red);
			pdfPCell = new PdfPCell();
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			warningsTable.AddCell(pdfPCell);
			phrase = new iTextSharp.text.Phrase("", font8red);
			pdfPCell = new PdfPCell();
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			warningsTable.AddCell(pdfPCell);
			phrase = new iTextSharp.text.Phrase("", font8red);
			pdfPCell = new PdfPCell();
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			warningsTable.AddCell(pdfPCell);
			// The shared DefaultView of tSingleSolutions is filtered to the solution whose batchId
			// equals the current batch id, and DetWarningTxt is read from the first match. At
			// least one match must exist, or the index 0 lookup throws.
			DataView singleSolutions = this.tSingleSolutions.DefaultView;
			singleSolutions.RowFilter = Conversions.ToString(Operators.ConcatenateObject("batchId = ", this.vBatchCheck[0]["id"]));
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(singleSolutions[0]["DetWarningTxt"]), font8red);
			// The filter is cleared straight away, because DefaultView is shared with any other
			// code that reads this table.
			singleSolutions.RowFilter = "";
			pdfPCell = new PdfPCell();
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			pdfPCell.PaddingLeft = 0f;
			warningsTable.AddCell(pdfPCell);
			document.Add(warningsTable);
			directContent.BeginText();
			directContent.SetTextMatrix(110f, 75f);
			directContent.SetFontAndSize(bf, 7f);
			this.vMessages.RowFilter = "id=20";
			directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
			directContent.SetTextMatrix(110f, 67f);
			directContent.SetFontAndSize(bf, 7f);
			directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
			this.vMessages.RowFilter = "id=21";
			// The disclaimer is messages 21 and 22 joined and then split on "<br>". The str field
			// is overwritten here, and the same text is rebuilt on later pages.
			this.str = Conversions.ToString(this.vMessages[0]["txt"]);
			this.vMessages.RowFilter = "id=22";
			this.str = Conversions.ToString(Operators.ConcatenateObject(this.str, this.vMessages[0]["txt"]));
			string[] footerLines = Strings.Split(this.str, "<br>", -1, CompareMethod.Binary);
			for (int i = 0; i <= footerLines.Length - 1; i++)
			{
				// Each disclaimer line sits 8 points below the previous one, starting at y 59.
				// Three lines land at 59, 51 and 43, so long text eventually reaches the
				// page-number line at y 20.
				directContent.SetTextMatrix(110f, (float)(59 - i * 8));
				directContent.SetFontAndSize(bf, 7f);
				directContent.ShowText(footerLines[i]);
			}
			directContent.EndText();
			directContent.BeginText();
			directContent.SetTextMatrix(300f, 20f);
			directContent.SetFontAndSize(bf, 8f);
			// The page label is "1/" plus the total, which is the 4 fixed pages plus listPages.
			directContent.ShowText("1/" + Conversions.ToString(4 + listPages));
			directContent.EndText();
			// Background.gif is stretched to the full page size and pinned at the origin. The same
			// Image instance is reused on every later page.
			iTextSharp.text.Image background = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "images\\Background.gif");
			background.ScaleAbsoluteHeight(document.PageSize.Height);
			background.ScaleAbsoluteWidth(document.PageSize.Width);
			background.SetAbsolutePosition(0f, 0f);
			// The background is added after the page content. NewPage then closes page 1, and the
			// background is added again at once so page 2 starts with it.
			document.Add(background);
			document.NewPage();
			document.Add(background);
			// Closes the form's database connection if it is open, before the belt and pulley
			// lookups below.
			if (this.conn.State == ConnectionState.Open)
			{
				this.conn.Close();
			}
			// The page 2 and page 4 grids are two columns at 50:50, and each half holds a nested
			// table. A row appears only once both halves have a cell, so the number of cells added
			// must stay even.
			PdfPTable pdfPTable = new PdfPTable(2);
			PdfPTable pdfPTable2 = new PdfPTable(2);
			PdfPTable pdfPTable3;
			int[] halfWidths = new int[]
			{
				50,
				50
			};
			// The 65:35 widths are used by the nested detail tables, with the description text on
			// the left and the value on the right.
			int[] detailWidths = new int[]
			{
				65,
				35
			};
			pdfPTable.SetWidths(halfWidths);
			pdfPTable.WidthPercentage = 100f;
			pdfPTable.HorizontalAlignment = 0;
			pdfPTable2 = new PdfPTable(2);
			PdfPCell pdfPCell2 = new PdfPCell();
			PdfPCell pdfPCell3;
			pdfPCell2.BorderWidth = 0f;
			// Colspan 2 lets the section title span the whole nested table.
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=83";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			this.vMessages.RowFilter = "id=134";
			// Message 134 with a colon, a line break and the value captured from the detail rows.
			// Message 135 and the other captured value go in the right-aligned cell that follows.
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(this.vMessages[0]["txt"], ": "), "\r\n"), valueLeft)), fontCaption);
			pdfPCell2.Phrase = phrase;
			pdfPCell2.HorizontalAlignment = 0;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			this.vMessages.RowFilter = "id=135";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(this.vMessages[0]["txt"], ": "), "\r\n"), valueRight)), fontCaption);
			pdfPCell2.Phrase = phrase;
			// Alignment 0 is left and 2 is right in iTextSharp's element constants, so the two
			// captions sit at opposite ends of the row.
			pdfPCell2.HorizontalAlignment = 2;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			// The layout picture on the form is written to images\drivelayout.png and read back as
			// a PDF image. The file is overwritten each time, and pbDrw must hold an image.
			this.pbDrw.Image.Save(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayout.png", System.Drawing.Imaging.ImageFormat.Png);
			iTextSharp.text.Image instance = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayout.png");
			// The bitmap is drawn at 30 percent of its native size so it fits the left half of the
			// page.
			instance.ScalePercent(30f);
			pdfPCell2.Image = instance;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPTable.AddCell(pdfPTable2);
			pdfPTable2 = new PdfPTable(2);
			// DefaultCell settings apply only to cells the table creates itself, such as the cell
			// wrapping a nested table added with AddCell(PdfPTable). Cells passed in as PdfPCell
			// keep their own borders.
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=84";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			// The belt designation is looked up from the belt type of the batch row, with a fixed
			// prefix stripped for display.
			phrase = new iTextSharp.text.Phrase(GetBeltDsgnDetails(Conversions.ToInteger(this.vBatchCheck[0]["belttype"]), false).ToString().Replace("PHG ", ""), font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			// GetDescr returns an empty string when there is no description for the designation;
			// an empty result switches to the branch without a detail table.
			string descr = GetDescr(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(this.vBatchCheck[0]["belttype"]), false)));
			iTextSharp.text.Image drawing;
			DataTable dT;
			if (descr != "")
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				pdfPCell3 = new PdfPCell();
				pdfPCell3.PaddingBottom = 1f;
				pdfPCell3.PaddingTop = 1f;
				pdfPCell3.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(descr, font9n);
				pdfPCell3.Phrase = phrase;
				pdfPTable3.AddCell(pdfPCell3);
				// GetDataTable returns rows with left and right columns. Each row becomes two
				// bordered 7-point cells in the 65:35 table under the description.
				dT = GetDataTable(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(this.vBatchCheck[0]["belttype"]), false)));
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				// GetDrw may return nothing. In that case a blank cell is added, so the row of
				// pdfPTable2 is still complete.
				drawing = GetDrw(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(this.vBatchCheck[0]["belttype"]), false)));
				if (!Information.IsNothing(drawing))
				{
					drawing.ScalePercent(40f);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.BorderWidth = 0f;
					pdfPCell3.Image = drawing;
				}
				else
				{
					pdfPCell3 = new PdfPCell();
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				// Either the drawing cell or the blank cell fills the slot next to the detail
				// table, giving pdfPTable2 its second column.
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				// This branch starts a fresh nested table, so the title and designation cells
				// added above are not printed. This table repeats them and puts message 59 where
				// the details would be.
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=84";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(GetBeltDsgnDetails(Conversions.ToInteger(this.vBatchCheck[0]["belttype"]), false).ToString().Replace("PHG ", ""), font10n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// Page 2 has one row in pdfPTable: the layout half on the left and the belt half on
			// the right.
			document.Add(pdfPTable);
			// Pages 2 and 4 reuse footerLines built on page 1 and start the disclaimer at y 74,
			// above where page 1 puts it.
			directContent.BeginText();
			directContent.SetTextMatrix(110f, 90f);
			directContent.SetFontAndSize(bf, 7f);
			this.vMessages.RowFilter = "id=20";
			directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
			directContent.SetTextMatrix(110f, 82f);
			directContent.SetFontAndSize(bf, 7f);
			directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
			for (int i = 0; i <= footerLines.Length - 1; i++)
			{
				directContent.SetTextMatrix(110f, (float)(74 - i * 8));
				directContent.SetFontAndSize(bf, 7f);
				directContent.ShowText(footerLines[i]);
			}
			directContent.EndText();
			directContent.BeginText();
			directContent.SetTextMatrix(300f, 20f);
			directContent.SetFontAndSize(bf, 8f);
			directContent.ShowText("2/" + Conversions.ToString(4 + listPages));
			directContent.EndText();
			document.NewPage();
			document.Add(background);
			// The current filter of vSelectedBeltsData is kept so it can be put back after the
			// selected belt has been recomputed.
			string beltsFilter = this.vSelectedBeltsData.RowFilter;
			// The index of the selected grid row is used as an index into vResults, which assumes
			// the grid shows vResults in the same order. At least one row must be selected, or
			// SelectedRows[0] throws.
			this.vSelectedBeltsData.RowFilter = Conversions.ToString(Operators.ConcatenateObject("id = ", this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"]));
			// The multi-drive results for the selected belt are recomputed in three steps: overall
			// dimensions first, then the forces for that belt id, then the detail table that page
			// 3 prints.
			if (this.isSynchBeltMulti)
			{
				this.GetOverallDimensionsSynchMulti();
				this.ForcesSynchMulti(Conversions.ToInteger(this.dgvResults2.SelectedRows[0].Cells["beltid"].Value));
				this.FillDetailsTableSynchMulti();
			}
			else
			{
				this.GetOverallDimensionsVMulti();
				this.ForcesVMulti(Conversions.ToInteger(this.dgvResults2.SelectedRows[0].Cells["beltid"].Value));
				this.FillDetailsTableVMulti();
			}
			// The earlier filter is restored as soon as the recalculation has read the selected
			// belt's data.
			this.vSelectedBeltsData.RowFilter = beltsFilter;
			headerTable = new PdfPTable(2);
			headerTable.SetWidths(headerWidths);
			headerTable.WidthPercentage = 100f;
			headerTable.HorizontalAlignment = 0;
			// Page 3 uses message 212 as its title, with the same " - " and lblMN suffix as page
			// 1.
			this.vMessages.RowFilter = "id=212";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(this.vMessages[0]["txt"], " - "), this.lblMN.Text)), font12n);
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			pdfPCell.PaddingLeft = 0f;
			pdfPCell.PaddingTop = 0f;
			pdfPCell.PaddingBottom = 8f;
			pdfPCell.NoWrap = true;
			headerTable.AddCell(pdfPCell);
			phrase = new iTextSharp.text.Phrase("", font12n);
			pdfPCell = new PdfPCell();
			pdfPCell.Phrase = phrase;
			pdfPCell.BorderWidth = 0f;
			pdfPCell.PaddingLeft = 0f;
			pdfPCell.PaddingTop = 0f;
			pdfPCell.PaddingBottom = 8f;
			headerTable.AddCell(pdfPCell);
			// Page 3 takes its customer, reference and comments from the second set of text boxes,
			// with the same empty-text rule as page 1.
			if (this.tbCustName2.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=80";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbCustName2.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			if (this.tbReference2.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=81";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbReference2.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			if (this.tbComments2.Text != "")
			{
				pdfPCell = new PdfPCell();
				this.vMessages.RowFilter = "id=82";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
				pdfPCell = new PdfPCell();
				phrase = new iTextSharp.text.Phrase(this.tbComments2.Text, font8n);
				pdfPCell.Phrase = phrase;
				pdfPCell.BorderWidth = 0f;
				pdfPCell.PaddingLeft = 0f;
				pdfPCell.PaddingTop = 0f;
				pdfPCell.PaddingBottom = 0f;
				headerTable.AddCell(pdfPCell);
			}
			document.Add(headerTable);
			PdfPTable singleTable = new PdfPTable(2);
			singleTable.SetWidths(new float[]
			{
				50f,
				50f
			});
			singleTable.WidthPercentage = 100f;
			singleTable.HorizontalAlignment = 0;
			font8n = new iTextSharp.text.Font(bf, 8f);
			// SingleTableData fills and returns the two-column table, passing it the regular, bold
			// and red fonts.
			document.Add(this.SingleTableData(singleTable, font8n, font8b, font8red));
			directContent.BeginText();
			directContent.SetTextMatrix(110f, 90f);
			directContent.SetFontAndSize(bf, 7f);
			this.vMessages.RowFilter = "id=20";
			directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
			directContent.SetTextMatrix(110f, 82f);
			directContent.SetFontAndSize(bf, 7f);
			directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
			this.vMessages.RowFilter = "id=21";
			this.str = Conversions.ToString(this.vMessages[0]["txt"]);
			this.vMessages.RowFilter = "id=22";
			this.str = Conversions.ToString(Operators.ConcatenateObject(this.str, this.vMessages[0]["txt"]));
			// The disclaimer is rebuilt from messages 21 and 22 and starts at y 75 on this page.
			footerLines = Strings.Split(this.str, "<br>", -1, CompareMethod.Binary);
			for (int i = 0; i <= footerLines.Length - 1; i++)
			{
				directContent.SetTextMatrix(110f, (float)(75 - i * 8));
				directContent.SetFontAndSize(bf, 7f);
				directContent.ShowText(footerLines[i]);
			}
			directContent.EndText();
			directContent.BeginText();
			directContent.SetTextMatrix(300f, 20f);
			directContent.SetFontAndSize(bf, 8f);
			directContent.ShowText("3/" + Conversions.ToString(4 + listPages));
			directContent.EndText();
			document.NewPage();
			document.Add(background);
			// The vResults filter is saved here and restored again after page 4.
			string resultsFilter = this.vResults.RowFilter;
			this.vResults.RowFilter = "id = " + Conversions.ToString(this.selectedrecord);
			this.vResults.RowFilter = resultsFilter;
			// Page 4 grid: the layout beside the belt, the driver pulley beside the driver bush,
			// and the driven pulley beside the driven bush. That is six cells in three rows of
			// two.
			pdfPTable = new PdfPTable(2);
			pdfPTable.SetWidths(halfWidths);
			pdfPTable.WidthPercentage = 100f;
			pdfPTable.HorizontalAlignment = 0;
			pdfPTable2 = new PdfPTable(1);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			this.vMessages.RowFilter = "id=83";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			// The second layout picture, pbDrwD, goes through images\drivelayoutM.png in the same
			// way as on page 2.
			this.pbDrwD.Image.Save(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayoutM.png", System.Drawing.Imaging.ImageFormat.Png);
			instance = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayoutM.png");
			instance.ScalePercent(30f);
			pdfPCell2.Image = instance;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPTable.AddCell(pdfPTable2);
			pdfPTable2 = new PdfPTable(2);
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=84";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			// The belt designation comes from the BeltDsgn column of the selected result rather
			// than from the batch row used on page 2.
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"]), font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			descr = GetDescr(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"]));
			if (descr != "")
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				pdfPCell3 = new PdfPCell();
				pdfPCell3.PaddingBottom = 1f;
				pdfPCell3.PaddingTop = 1f;
				pdfPCell3.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(descr, font9n);
				pdfPCell3.Phrase = phrase;
				pdfPTable3.AddCell(pdfPCell3);
				dT = GetDataTable(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"]));
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				drawing = GetDrw(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"]));
				pdfPCell3 = new PdfPCell();
				pdfPCell3.BorderWidth = 0f;
				if (Information.IsNothing(drawing))
				{
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				else
				{
					drawing.ScalePercent(40f);
					pdfPCell3.Image = drawing;
				}
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=84";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"]), font10n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// The driver pulley designation depends on the pulley family for the selected belt id,
			// the driver size and the number of belts.
			descr = Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])), Conversions.ToDouble(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), Conversions.ToDouble(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"])));
			// Kept because descr is reused for the bush text; the driver bush section below looks
			// for "RSB" in this value.
			string driverPulley = descr;
			pdfPTable2 = new PdfPTable(2);
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=54";
			// Any colon in message 54 is removed so it reads as a heading.
			phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(this.vMessages[0]["txt"]), ":", "", 1, -1, CompareMethod.Binary), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			phrase = new iTextSharp.text.Phrase(descr, font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			string drawingDescr = GetDescr(descr);
			if (drawingDescr != "")
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				dT = GetDataTable(descr);
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				drawing = GetDrw(descr);
				if (!Information.IsNothing(drawing))
				{
					drawing.ScalePercent(55f);
				}
				// An empty cell is used when there is no drawing. Alignment 1 centres the image in
				// its cell.
				pdfPCell3 = Information.IsNothing(drawing) ? new PdfPCell() : new PdfPCell(drawing);
				pdfPCell3.BorderWidth = 0f;
				pdfPCell3.HorizontalAlignment = 1;
				if (Information.IsNothing(drawing))
				{
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=54";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(descr, font10n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// GetTaperLockMulti returns "$" when there is no bush product code for the driver
			// size; in that case message 59 is printed instead of a code.
			string prodcode = GetTaperLockMulti(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]));
			// The filter is set before the switch because Interaction.IIf evaluates both of its
			// value arguments. Message 59 is read, and the designation string is built, even when
			// only one of them is used.
			this.vMessages.RowFilter = "id=59";
			switch (GetDifferentPulleysId(Conversions.ToInteger(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])))
			{
			case 102:
			case 103:
			case 104:
			case 105:
			case 110:
			case 111:
			case 112:
			case 114:
			case 115:
			case 116:
			case 121:
			case 122:
			case 140:
			case 141:
			case 142:
				// The pulley families listed in this switch print the code with a hyphen before
				// the shaft size. With code "123" and a shaft of "25", the text is the prefix,
				// "123", then "-25MM"; an empty shaft box gives "-...MM".
				descr = Conversions.ToString(Interaction.IIf(Operators.CompareString(prodcode, "$", false) == 0, this.vMessages[0]["txt"], Operators.ConcatenateObject("PHF " + prodcode, Interaction.IIf(Operators.CompareString(this.tbShaftDriveRM.Text, "", false) == 0, "-...MM", "-" + this.tbShaftDriveRM.Text + "MM"))));
				break;
			default:
				// All other families add "TB" before the code and use "X" before the shaft, so
				// code "123" with a shaft of "25" gives the prefix, "TB123", then "X25MM".
				descr = Conversions.ToString(Interaction.IIf(Operators.CompareString(prodcode, "$", false) == 0, this.vMessages[0]["txt"], Operators.ConcatenateObject("PHF TB" + prodcode, Interaction.IIf(Operators.CompareString(this.tbShaftDriveRM.Text, "", false) == 0, "X...MM", "X" + this.tbShaftDriveRM.Text + "MM"))));
				break;
			}
			pdfPTable2 = new PdfPTable(2);
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=145";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			phrase = new iTextSharp.text.Phrase(descr, font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			drawingDescr = GetDescr(descr);
			// The detail table is shown only when a description exists and the shaft size is
			// known. A "..." placeholder in descr means the shaft box was empty.
			if (!(drawingDescr == "") && descr.IndexOf("...") < 0)
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				dT = GetDataTable(descr);
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				drawing = GetDrw(descr);
				if (!Information.IsNothing(drawing))
				{
					drawing.ScalePercent(35f);
					// The bush drawing is drawn at 35 percent and turned 90 degrees to fit the
					// half-page column.
					drawing.RotationDegrees = 90f;
				}
				pdfPCell3 = Information.IsNothing(drawing) ? new PdfPCell() : new PdfPCell(drawing);
				pdfPCell3.BorderWidth = 0f;
				pdfPCell3.HorizontalAlignment = 1;
				if (Information.IsNothing(drawing))
				{
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=145";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				// The code line is printed when "RSB" is absent from the driver pulley (-1) or
				// starts it (0). It is left out only when "RSB" appears after the first character.
				if (driverPulley.IndexOf("RSB") <= 0)
				{
					pdfPCell2 = new PdfPCell();
					pdfPCell2.BorderWidth = 0f;
					pdfPCell2.Colspan = 2;
					phrase = new iTextSharp.text.Phrase(descr, font10n);
					pdfPCell2.Phrase = phrase;
					pdfPTable2.AddCell(pdfPCell2);
				}
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// The driven pulley is handled like the driver, using the DriveN size with the same
			// belt count.
			descr = Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])), Conversions.ToDouble(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]), Conversions.ToDouble(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"])));
			string drivenPulley = descr;
			pdfPTable2 = new PdfPTable(2);
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=60";
			phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(this.vMessages[0]["txt"]), ":", "", 1, -1, CompareMethod.Binary), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			phrase = new iTextSharp.text.Phrase(descr, font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			drawingDescr = GetDescr(descr);
			if (drawingDescr != "")
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				dT = GetDataTable(descr);
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				drawing = GetDrw(descr);
				if (!Information.IsNothing(drawing))
				{
					drawing.ScalePercent(55f);
				}
				pdfPCell3 = Information.IsNothing(drawing) ? new PdfPCell() : new PdfPCell(drawing);
				pdfPCell3.BorderWidth = 0f;
				pdfPCell3.HorizontalAlignment = 1;
				if (Information.IsNothing(drawing))
				{
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=60";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				phrase = new iTextSharp.text.Phrase(descr, font10n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// The driven bush code comes from the DriveN size; its shaft text is read from
			// tbShaftDriveNM.
			prodcode = GetTaperLockMulti(Conversions.ToString(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]));
			this.vMessages.RowFilter = "id=59";
			switch (GetDifferentPulleysId(Conversions.ToInteger(this.vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])))
			{
			case 102:
			case 103:
			case 104:
			case 105:
			case 110:
			case 111:
			case 112:
			case 114:
			case 115:
			case 116:
			case 121:
			case 122:
			case 140:
			case 141:
			case 142:
				// Same format as the driver bush; the shaft text comes from the driven-side box.
				descr = Conversions.ToString(Interaction.IIf(Operators.CompareString(prodcode, "$", false) == 0, this.vMessages[0]["txt"], Operators.ConcatenateObject("PHF " + prodcode, Interaction.IIf(Operators.CompareString(this.tbShaftDriveNM.Text, "", false) == 0, "-...MM", "-" + this.tbShaftDriveNM.Text + "MM"))));
				break;
			default:
				descr = Conversions.ToString(Interaction.IIf(Operators.CompareString(prodcode, "$", false) == 0, this.vMessages[0]["txt"], Operators.ConcatenateObject("PHF TB" + prodcode, Interaction.IIf(Operators.CompareString(this.tbShaftDriveNM.Text, "", false) == 0, "X...MM", "X" + this.tbShaftDriveNM.Text + "MM"))));
				break;
			}
			pdfPTable2 = new PdfPTable(2);
			pdfPTable2.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			this.vMessages.RowFilter = "id=146";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			pdfPCell2 = new PdfPCell();
			pdfPCell2.BorderWidth = 0f;
			pdfPCell2.Colspan = 2;
			phrase = new iTextSharp.text.Phrase(descr, font10n);
			pdfPCell2.Phrase = phrase;
			pdfPTable2.AddCell(pdfPCell2);
			drawingDescr = GetDescr(descr);
			// The same rule as for the driver bush: a detail table only when a description exists
			// and no "..." placeholder is present.
			if (!(drawingDescr == "") && descr.IndexOf("...") < 0)
			{
				pdfPTable3 = new PdfPTable(2);
				pdfPTable3.SetWidths(detailWidths);
				dT = GetDataTable(descr);
				for (int i = 0; i <= dT.Rows.Count - 1; i++)
				{
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["left"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
					pdfPCell3 = new PdfPCell();
					pdfPCell3.PaddingBottom = 1f;
					pdfPCell3.PaddingTop = 1f;
					pdfPCell3.BorderColor = iTextSharp.text.Color.BLUE;
					phrase = new iTextSharp.text.Phrase(Conversions.ToString(dT.Rows[i]["right"]), font7n);
					pdfPCell3.Phrase = phrase;
					pdfPTable3.AddCell(pdfPCell3);
				}
				pdfPTable2.AddCell(pdfPTable3);
				drawing = GetDrw(descr);
				if (!Information.IsNothing(drawing))
				{
					drawing.ScalePercent(35f);
					drawing.RotationDegrees = 90f;
				}
				pdfPCell3 = Information.IsNothing(drawing) ? new PdfPCell() : new PdfPCell(drawing);
				pdfPCell3.BorderWidth = 0f;
				pdfPCell3.HorizontalAlignment = 1;
				if (Information.IsNothing(drawing))
				{
					phrase = new iTextSharp.text.Phrase("", font7n);
					pdfPCell3.Phrase = phrase;
				}
				pdfPTable2.AddCell(pdfPCell3);
				pdfPTable.AddCell(pdfPTable2);
			}
			else
			{
				pdfPTable2 = new PdfPTable(2);
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=146";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				// The same "RSB" position test as above, applied to the driven pulley designation.
				if (drivenPulley.IndexOf("RSB") <= 0)
				{
					pdfPCell2 = new PdfPCell();
					pdfPCell2.BorderWidth = 0f;
					pdfPCell2.Colspan = 2;
					phrase = new iTextSharp.text.Phrase(descr, font10n);
					pdfPCell2.Phrase = phrase;
					pdfPTable2.AddCell(pdfPCell2);
				}
				pdfPCell2 = new PdfPCell();
				pdfPCell2.BorderWidth = 0f;
				pdfPCell2.Colspan = 2;
				this.vMessages.RowFilter = "id=59";
				phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
				pdfPCell2.Phrase = phrase;
				pdfPTable2.AddCell(pdfPCell2);
				pdfPTable.AddCell(pdfPTable2);
			}
			// Page 4 is added as one table. If a nested detail table makes it too tall for the
			// page, iTextSharp splits it across pages.
			document.Add(pdfPTable);
			directContent.BeginText();
			directContent.SetTextMatrix(110f, 90f);
			directContent.SetFontAndSize(bf, 7f);
			this.vMessages.RowFilter = "id=20";
			directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
			directContent.SetTextMatrix(110f, 82f);
			directContent.SetFontAndSize(bf, 7f);
			directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
			for (int i = 0; i <= footerLines.Length - 1; i++)
			{
				directContent.SetTextMatrix(110f, (float)(74 - i * 8));
				directContent.SetFontAndSize(bf, 7f);
				directContent.ShowText(footerLines[i]);
			}
			directContent.EndText();
			directContent.BeginText();
			directContent.SetTextMatrix(300f, 20f);
			directContent.SetFontAndSize(bf, 8f);
			// "4/" plus the total; the list pages continue from 5.
			directContent.ShowText("4/" + Conversions.ToString(4 + listPages));
			directContent.EndText();
			// The vResults filter is restored, so the list pages iterate over the same view the
			// user sees in the grid.
			this.vResults.RowFilter = resultsFilter;
			// The result list starts on a new page with the background already placed.
			document.NewPage();
			document.Add(background);
			phrase = new iTextSharp.text.Phrase("", font8n);
			document.Add(new iTextSharp.text.Paragraph(phrase));
			this.vMessages.RowFilter = "id=213";
			phrase = new iTextSharp.text.Phrase(Conversions.ToString(this.vMessages[0]["txt"]), font12n);
			// vMessages is left unfiltered once the title has been read; later lookups set their
			// own filter.
			this.vMessages.RowFilter = "";
			document.Add(new iTextSharp.text.Paragraph(phrase));
			phrase = new iTextSharp.text.Phrase(" ", font12n);
			document.Add(new iTextSharp.text.Paragraph(phrase));
			// Nine relative column widths, each set summing to 100. The header uses one of two
			// sets depending on the language setting, and the data rows use a third set.
			int[] listWidths = new int[]
			{
				14,
				12,
				14,
				14,
				11,
				9,
				8,
				7,
				11
			};
			int[] listWidthsLng5 = new int[]
			{
				14,
				12,
				14,
				14,
				11,
				9,
				8,
				8,
				10
			};
			int[] listDataWidths = new int[]
			{
				19,
				8,
				14,
				14,
				10,
				9,
				8,
				7,
				11
			};
			font8n = new iTextSharp.text.Font(bf, 8f);
			iTextSharp.text.Table spacerTable;
			iTextSharp.text.Cell spacerCell;
			// Fewer than 45 results fit on a single list page, so one header, one footer and one
			// data table are enough.
			if (this.vResults.Count < 45)
			{
				headerTable = new PdfPTable(9);
				headerTable.WidthPercentage = 100f;
				if (MySettingsProperty.Settings.lng == 5)
				{
					headerTable.SetWidths(listWidthsLng5);
				}
				else
				{
					headerTable.SetWidths(listWidths);
				}
				dataTable = new PdfPTable(9);
				dataTable.WidthPercentage = 100f;
				dataTable.SetWidths(listDataWidths);
				document.Add(this.ListTableHeader(headerTable, font8n));
				directContent.BeginText();
				directContent.SetTextMatrix(110f, 90f);
				directContent.SetFontAndSize(bf, 7f);
				this.vMessages.RowFilter = "id=20";
				directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
				directContent.SetTextMatrix(110f, 82f);
				directContent.SetFontAndSize(bf, 7f);
				directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
				this.vMessages.RowFilter = "id=21";
				this.str = Conversions.ToString(this.vMessages[0]["txt"]);
				this.vMessages.RowFilter = "id=22";
				this.str = Conversions.ToString(Operators.ConcatenateObject(this.str, this.vMessages[0]["txt"]));
				this.vMessages.RowFilter = "";
				footerLines = Strings.Split(this.str, "<br>", -1, CompareMethod.Binary);
				for (int i = 0; i <= footerLines.Length - 1; i++)
				{
					directContent.SetTextMatrix(110f, (float)(75 - i * 8));
					directContent.SetFontAndSize(bf, 7f);
					directContent.ShowText(footerLines[i]);
				}
				directContent.EndText();
				directContent.BeginText();
				directContent.SetFontAndSize(bf, 8f);
				directContent.SetTextMatrix(325f, 20f);
				directContent.ShowText("5/" + Conversions.ToString(4 + listPages));
				directContent.EndText();
				// Rows 0 to Count - 1 of vResults are passed as an inclusive range.
				document.Add(this.ListTableData(0, this.vResults.Count - 1, dataTable, font8n));
				// On list pages the background is added after the data. The Image instance is
				// reused, so its absolute position is set again first.
				background.SetAbsolutePosition(0f, 0f);
				document.Add(background);
			}
			else
			{
				// Counts the full list pages written, so the last page knows which row to start
				// from and which number to print.
				int pagesDone = 0;
				// Writes listPages - 1 full pages of 47 rows each. With 45 to 48 results,
				// listPages is 1, so this loop does not run and the last page below holds every
				// row.
				for (int page = 0; page <= listPages - 2; page++)
				{
					background.SetAbsolutePosition(0f, 0f);
					document.Add(background);
					headerTable = new PdfPTable(9);
					headerTable.WidthPercentage = 100f;
					if (MySettingsProperty.Settings.lng == 5)
					{
						headerTable.SetWidths(listWidthsLng5);
					}
					else
					{
						headerTable.SetWidths(listWidths);
					}
					dataTable = new PdfPTable(9);
					dataTable.WidthPercentage = 100f;
					dataTable.SetWidths(listDataWidths);
					// From the second list page on, an empty one-cell table adds a little space
					// above the column header.
					if (page > 0)
					{
						spacerTable = new iTextSharp.text.Table(1);
						spacerTable.BorderWidth = 0f;
						spacerTable.Width = 100f;
						phrase = new iTextSharp.text.Phrase("", font8n);
						spacerCell = new iTextSharp.text.Cell(phrase);
						spacerCell.BorderWidth = 0f;
						spacerTable.AddCell(spacerCell, 0, 0);
						document.Add(spacerTable);
					}
					document.Add(this.ListTableHeader(headerTable, font8n));
					// Page p lists rows p·47 to p·47 + 46. For 100 results, page 0 takes rows 0 to
					// 46 and page 1 takes rows 47 to 93.
					document.Add(this.ListTableData(page * 47, page * 47 + 47 - 1, dataTable, font8n));
					// Only the first list page gets the disclaimer footer; the following pages get
					// just a page number.
					if (page == 0)
					{
						directContent.BeginText();
						directContent.SetTextMatrix(110f, 90f);
						directContent.SetFontAndSize(bf, 7f);
						this.vMessages.RowFilter = "id=20";
						directContent.ShowText(Conversions.ToString(this.vMessages[0]["txt"]));
						directContent.SetTextMatrix(110f, 82f);
						directContent.SetFontAndSize(bf, 7f);
						directContent.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
						this.vMessages.RowFilter = "id=21";
						this.str = Conversions.ToString(this.vMessages[0]["txt"]);
						this.vMessages.RowFilter = "id=22";
						this.str = Conversions.ToString(Operators.ConcatenateObject(this.str, this.vMessages[0]["txt"]));
						footerLines = Strings.Split(this.str, "<br>", -1, CompareMethod.Binary);
						for (int i = 0; i <= footerLines.Length - 1; i++)
						{
							directContent.SetTextMatrix(110f, (float)(75 - i * 8));
							directContent.SetFontAndSize(bf, 7f);
							directContent.ShowText(footerLines[i]);
						}
						directContent.EndText();
					}
					directContent.BeginText();
					directContent.SetFontAndSize(bf, 8f);
					directContent.SetTextMatrix(325f, 20f);
					// List page p is numbered p + 5 of 4 + listPages; for 100 results, the pages
					// read "5/7" and "6/7".
					directContent.ShowText((page + 1 + 4).ToString() + "/" + (4 + listPages).ToString());
					directContent.EndText();
					// NewPage closes the finished list page; the next iteration or the final block
					// adds the background to the new one.
					document.NewPage();
					pagesDone++;
				}
				background.SetAbsolutePosition(0f, 0f);
				document.Add(background);
				headerTable = new PdfPTable(9);
				headerTable.WidthPercentage = 100f;
				if (MySettingsProperty.Settings.lng == 5)
				{
					headerTable.SetWidths(listWidthsLng5);
				}
				else
				{
					headerTable.SetWidths(listWidths);
				}
				dataTable = new PdfPTable(9);
				dataTable.WidthPercentage = 100f;
				dataTable.SetWidths(listDataWidths);
				// The final list page always starts with the spacer, because at least one page
				// precedes it in this branch.
				spacerTable = new iTextSharp.text.Table(1);
				spacerTable.BorderWidth = 0f;
				spacerTable.Width = 100f;
				phrase = new iTextSharp.text.Phrase("", font8n);
				spacerCell = new iTextSharp.text.Cell(phrase);
				spacerCell.BorderWidth = 0f;
				spacerTable.AddCell(spacerCell, 0, 0);
				document.Add(spacerTable);
				document.Add(this.ListTableHeader(headerTable, font8n));
				directContent.BeginText();
				directContent.SetFontAndSize(bf, 8f);
				directContent.SetTextMatrix(325f, 20f);
				// Continues the numbering. For 100 results pagesDone is 2, so this page reads
				// "7/7".
				directContent.ShowText((pagesDone + 1 + 4).ToString() + "/" + (4 + listPages).ToString());
				directContent.EndText();
				// The remaining rows run from pagesDone·47 to the end; for 100 results that is
				// rows 94 to 99.
				document.Add(this.ListTableData(pagesDone * 47, this.vResults.Count - 1, dataTable, font8n));
			}
			// Close writes out the last page and the PDF trailer, and the file is complete only
			// after it.
			document.Close();
			// iTextSharp.LGPLv2.Core leaves the file open on Close: it is released here for the
			// viewer and for the next report.
			pdfFile.Close();
			// Opens the finished report from the same path it was written to.
			DocumentOpener.Open(AppDomain.CurrentDomain.BaseDirectory + "itextsharp.pdf");
		}
	}
}
