/*
 * Builds a two-page A4 PDF report of a batch drive check with iTextSharp, writes it to
 * itextsharp.pdf in the application base directory, and then passes that path to
 * DocumentOpener.Open. SendToPdf_iTextSharp first fills and filters the detail view VDet and opens
 * the output file. It then picks a base font from the culture and the font files found, and
 * derives every font from that base font. Page one holds a header table, a three-column results
 * table read from VDet (outside the short view, ten of its rows are patched from vBatchCheck), a
 * warning text, and footer text drawn at fixed positions. Page two places the saved drive layout
 * picture beside the belt description. Each label comes from vMessages: the code sets its
 * RowFilter to one id and reads row 0, so every id used must match at least one row.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// Reads only form state (isSynchBelt, less, VDet, vMessages, vBatchCheck,
        /// tSingleSolutions, pbDrw and the text boxes) and returns nothing. When the output file
        /// cannot be created, it shows message 18 and returns before any content is added.
        /// </summary>
        private void SendToPdf_iTextSharp()
        {
            // One of the two fill routines runs, chosen by isSynchBelt, before VDet is read. The
            // same flag later chooses the VDet indexes for cval and c1val and the table rows in
            // vrows.
            if (isSynchBelt)
            {
                FillDetailsTableSynch();
            }
            else
            {
                FillDetailsTableV();
            }

            iTextSharp.text.Image img;
            // bf starts null, and every path through the culture switch below either assigns it or
            // throws.
            iTextSharp.text.pdf.BaseFont bf = null;
            System.Data.DataTable dt1;
            string str;
            string cval = null, c1val = null;
            iTextSharp.text.pdf.PdfPCell pCell;
            iTextSharp.text.Font fnt, fnt1, fntTitle;
            iTextSharp.text.Font fnt6, fnt7, fnt8;
            iTextSharp.text.pdf.PdfPCell[] vCells;
            iTextSharp.text.pdf.PdfPCell cell = null;
            iTextSharp.text.pdf.PdfPCell cell2 = null;
            var i = 0;
            iTextSharp.text.Phrase phrase = null;
            iTextSharp.text.pdf.PdfPRow row;
            int[] vrows;
            iTextSharp.text.pdf.PdfPTable iTbL = null;
            iTextSharp.text.pdf.PdfPTable iTbL1 = null, iTbL2 = null, iTbL3 = null;
            System.Data.DataView w;
            int[] vWidths, vWidths3;
            int[] vWidths2;
            iTextSharp.text.pdf.PdfWriter writer = null;
            iTextSharp.text.pdf.PdfContentByte o;
            string vDescr;
            // The filter decides which VDet rows reach the results table. Each kept row becomes
            // one three-cell table row, so the filter also fixes the table row positions that
            // vrows points at further down.
            if (less)
                VDet.RowFilter = "Less=1";
            else
                VDet.RowFilter = "More=1";

            // this code prints output from grid with all messages

            // PageSize.A4, marginLeft, marginRight, marginTop, marginBottom
            var document = new iTextSharp.text.Document();
            // Stays null until the FileStream is created inside the GetInstance argument list.
            // That one assignment is what lets the stream be closed explicitly after
            // document.Close.
            FileStream pdfFile = null;
            document.SetPageSize(iTextSharp.text.PageSize.A4);
            // Values are in PDF points (1/72 inch). The footer lines are drawn later at absolute
            // coordinates, so these margins do not place them.
            document.SetMargins(96.4f, 34.3f, 68.35f, 10);

            // FileMode.Create replaces any earlier report at the same fixed path, so each run
            // overwrites the last one. If the file cannot be created, for example while another
            // program still holds it, the catch branch below takes over.
            try
            {
                // create a PdfWriter that will listen to this doc
                writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, pdfFile = new FileStream(AppDomain.CurrentDomain.BaseDirectory + @"itextsharp.pdf", FileMode.Create));
            }
            catch (Exception err)
            {
                // Records the error in the Visual Basic runtime error state and clears it again
                // before leaving the handler, as every catch block in this method does.
                ProjectData.SetProjectError(err);
                vMessages.RowFilter = "id=18"; // file in use
                // The method returns before document.Open, so nothing is added to the document and
                // the viewer is not started.
                MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                ProjectData.ClearProjectError();
                return;
            }

            // Open must follow GetInstance so the writer receives every element added from here
            // on. No content is added until the base font has been chosen below.
            document.Open();

            // simsun.ttf (in our case) is already our custom font to support Chinese

            // ru for Cyrilic, zh-CN for Chinese
            int i1;
            iTextSharp.text.Image image;
            // The culture name, such as ru-RU, selects the font search below. Any name other than
            // the two listed goes to the default branch.
            var Culture = System.Globalization.CultureInfo.CurrentCulture.ToString();
            switch (Culture ?? "")
            {
                // These two cultures look for the ARIALUNI.TTF file first, then verdana.ttf, then
                // the built-in Helvetica. The first attempt uses the IDENTITY_H encoding and
                // embeds the file fonts. The font folder is under c:\winnt when that directory
                // exists, otherwise under c:\windows.
                case "ru-RU":
                case "zh-CN":
                    {
                        if (Directory.Exists(@"c:\winnt"))
                        {
                            try
                            {
                                if (File.Exists(@"c:\winnt\fonts\ARIALUNI.TTF"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                                }
                                else
                                {
                                    // The notice appears only when the first-choice file is
                                    // absent. The code then continues with a fallback rather than
                                    // stopping.
                                    MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                    if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                                    }
                                    else
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                                    }
                                }
                            }
                            catch (Exception err)
                            {
                                // Any exception in the first attempt reruns the same file checks
                                // with the single-byte CP1252 encoding instead of IDENTITY_H. When
                                // ARIALUNI.TTF is absent, the notice can appear here a second
                                // time. This retry has no handler of its own, so an exception from
                                // it propagates out of the method.
                                ProjectData.SetProjectError(err);
                                if (File.Exists(@"c:\winnt\fonts\ARIALUNI.TTF"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.CP1252, true);
                                }
                                else
                                {
                                    MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                    if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, true);
                                    }
                                    else
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                                    }
                                }
                                ProjectData.ClearProjectError();
                            }
                        }
                        else
                        {
                            // The same chain as the c:\winnt branch, rooted at c:\windows instead.
                            try
                            {
                                if (File.Exists(@"c:\windows\fonts\ARIALUNI.TTF"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                                }
                                else
                                {
                                    MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                    if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                                    }
                                    else
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                                    }
                                }
                            }
                            catch (Exception err)
                            {
                                // The CP1252 retry for the c:\windows root, mirroring the c:\winnt
                                // catch above.
                                ProjectData.SetProjectError(err);
                                if (File.Exists(@"c:\windows\fonts\ARIALUNI.TTF"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.CP1252, true);
                                }
                                else
                                {
                                    MessageBox.Show("Please, install Arial Unicode MS font to view\rcurrent culture's unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                    if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, true);
                                    }
                                    else
                                    {
                                        bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                                    }
                                }
                                ProjectData.ClearProjectError();
                            }
                        }

                        break;
                    }

                // All other cultures skip ARIALUNI.TTF and show no notice. They embed verdana.ttf
                // when it is found under the chosen root, else use Helvetica, again trying
                // IDENTITY_H first.
                default:
                    {
                        try
                        {
                            // c:\winnt is checked first; the c:\windows folder is tried only when
                            // c:\winnt is missing.
                            if (Directory.Exists(@"c:\winnt"))
                            {
                                if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                                }
                                else
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                                }
                            }
                            // maybe XP
                            else if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                            {
                                bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
                            }
                            else
                            {
                                bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                            }
                        }
                        catch (Exception err)
                        {
                            // Retries the same choice with CP1252. As in the other branches, a
                            // failure inside this handler is not caught.
                            ProjectData.SetProjectError(err);
                            if (Directory.Exists(@"c:\winnt"))
                            {
                                if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, true);
                                }
                                else
                                {
                                    bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                                }
                            }
                            // maybe XP
                            else if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                            {
                                bf = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, true);
                            }
                            else
                            {
                                bf = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                            }
                            ProjectData.ClearProjectError();
                        }

                        break;
                    }
            }

            // A saved lng value of 22 replaces whatever font was chosen above with simsun.ttf from
            // the application directory, embedded with IDENTITY_H. This call sits outside any try
            // block, so a failure to load that file propagates.
            if (My.MySettingsProperty.Settings.lng == 22)
            {
                bf = iTextSharp.text.pdf.BaseFont.CreateFont(AppDomain.CurrentDomain.BaseDirectory + @"simsun.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, true);
            }

            // =============== new pages fonts section
            fntTitle = new iTextSharp.text.Font(bf, 12);
            // Together with fntTitle above, every font shares the one base font bf and differs
            // only in size, weight or colour: 12 point for titles, 10, 9, 8 and 7 point for body
            // text, plus an 8 point bold and an 8 point red variant.
            fnt1 = new iTextSharp.text.Font(bf, 10);
            fnt6 = new iTextSharp.text.Font(bf, 9);
            fnt7 = new iTextSharp.text.Font(bf, 8);
            fnt8 = new iTextSharp.text.Font(bf, 7);
            // fnt9 is used for results rows whose FontStyle is anything other than Regular.
            var fnt9 = new iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.BOLD); // bold
            // fnt10 prints values whose VDet row has a txt entry, as well as the warning text.
            var fnt10 = new iTextSharp.text.Font(bf, 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED);

            // d. top table
            iTbL = new iTextSharp.text.pdf.PdfPTable(2);
            // Relative widths: the label column gets 20 of 100 parts of the table width and the
            // value column gets 80.
            vWidths = new[] { 20, 80 };
            iTbL.SetWidths(vWidths);
            iTbL.WidthPercentage = System.Convert.ToSingle(100);
            iTbL.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT;
            // The title cell has no border and no left or top padding. Its 8 point bottom padding
            // separates it from the label rows.
            pCell = new iTextSharp.text.pdf.PdfPCell();
            vMessages.RowFilter = "id=208";
            // The title is message 208, a dash separator, and the current text of lblMN.
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(vMessages[0]["txt"], " - "), lblMN.Text)), fntTitle);
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            pCell.PaddingLeft = Convert.ToSingle(0);
            pCell.PaddingTop = Convert.ToSingle(0);
            pCell.PaddingBottom = Convert.ToSingle(8);
            // NoWrap keeps the title on one line even though its column is only a fifth of the
            // table width.
            pCell.NoWrap = true;
            iTbL.AddCell(pCell);
            // Each table row needs two cells. This empty cell finishes the title row, so every
            // label/value pair below gets a row of its own.
            pCell = new iTextSharp.text.pdf.PdfPCell();
            phrase = new iTextSharp.text.Phrase("", fntTitle);
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            pCell.PaddingLeft = Convert.ToSingle(0);
            pCell.PaddingTop = Convert.ToSingle(0);
            pCell.PaddingBottom = Convert.ToSingle(8);
            iTbL.AddCell(pCell);
            // The 8 point body font for the header pairs and the results table. It has the same
            // size as fnt7 but is a separate instance.
            fnt = new iTextSharp.text.Font(bf, 8);
            // The customer, reference and comments rows are added only when their text box is not
            // empty. Each one adds a label from vMessages (ids 80, 81 and 82) and then the typed
            // text, always as a pair, so the two-column rows stay whole.
            if (Operators.CompareString(tbCustName.Text, "", false) != 0)
            {
                pCell = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=80";
                phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
                pCell = new iTextSharp.text.pdf.PdfPCell();
                phrase = new iTextSharp.text.Phrase(tbCustName.Text, fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
            }

            if (Operators.CompareString(tbReference.Text, "", false) != 0)
            {
                pCell = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=81";
                phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
                pCell = new iTextSharp.text.pdf.PdfPCell();
                phrase = new iTextSharp.text.Phrase(tbReference.Text, fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
            }

            if (Operators.CompareString(tbComments.Text, "", false) != 0)
            {
                pCell = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=82";
                phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
                pCell = new iTextSharp.text.pdf.PdfPCell();
                phrase = new iTextSharp.text.Phrase(tbComments.Text, fnt);
                pCell.Phrase = phrase;
                pCell.BorderWidth = Convert.ToSingle(0);
                pCell.PaddingLeft = Convert.ToSingle(0);
                pCell.PaddingTop = Convert.ToSingle(0);
                pCell.PaddingBottom = Convert.ToSingle(0);
                iTbL.AddCell(pCell);
            }

            // push it to the doc
            document.Add(iTbL);

            // ================= start detailed results table =================
            iTbL = new iTextSharp.text.pdf.PdfPTable(3);
            // Three columns split 50/25/25: the row name, the value, and a third column. The third
            // column is empty for most rows and receives the original value for the patched rows
            // below.
            vWidths = new[] { 50, 25, 25 };
            iTbL.SetWidths(vWidths);
            iTbL.WidthPercentage = Convert.ToSingle(100);
            iTbL.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT;
            // cval and c1val stay empty unless the loop reaches the VDet index that supplies them.
            cval = "";
            c1val = "";
            {
                // The bound VDet.Count - 1 - 1 stops at the second-to-last row of the filtered
                // view. With 40 rows, i runs from 0 to 38 and row 39 is not printed. With an empty
                // view the bound is -2 and the loop adds nothing.
                for (i = 0; i <= VDet.Count - 1 - 1; i++)
                {
                    // skip summary tab images
                    if (!Information.IsDBNull(VDet[i]["img"]))
                        continue;
                    // A row skipped for its image adds no table row, so from then on table row
                    // positions fall behind the VDet index i. Only a Regular style gets the plain
                    // font; any other style value gets the bold one. Each "<br>" in the name
                    // becomes a space.
                    if (Operators.ConditionalCompareObjectEqual(VDet[i]["FontStyle"], FontStyle.Regular, false))
                    {
                        phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(VDet[i]["name"]), "<br>", " "), fnt);
                    }
                    else
                    {
                        phrase = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(VDet[i]["name"]), "<br>", " "), fnt9);
                    }

                    pCell = new iTextSharp.text.pdf.PdfPCell();
                    pCell.Phrase = phrase;
                    pCell.BorderWidth = Convert.ToSingle(0);
                    pCell.PaddingLeft = Convert.ToSingle(0);
                    // Only an exact Bold style gets 6 points of top padding; every other row gets
                    // 1. The same test repeats for all three cells so the cells of a row share
                    // their padding.
                    if (Operators.ConditionalCompareObjectEqual(VDet[i]["FontStyle"], FontStyle.Bold, false))
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(6);
                    }
                    else
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(1);
                    }

                    iTbL.AddCell(pCell);
                    // A non-null txt only switches the value to the red font. The txt text itself
                    // is not printed in this table.
                    if (!Information.IsDBNull(VDet[i]["txt"]))
                    {
                        phrase = new iTextSharp.text.Phrase(Conversions.ToString(VDet[i]["valLeft"]), fnt10);
                    }
                    else
                    {
                        phrase = new iTextSharp.text.Phrase(Conversions.ToString(VDet[i]["valLeft"]), fnt);
                    }

                    pCell = new iTextSharp.text.pdf.PdfPCell();
                    pCell.Phrase = phrase;
                    pCell.BorderWidth = Convert.ToSingle(0);
                    pCell.PaddingLeft = Convert.ToSingle(0);
                    if (Operators.ConditionalCompareObjectEqual(VDet[i]["FontStyle"], FontStyle.Bold, false))
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(6);
                    }
                    else
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(1);
                    }

                    iTbL.AddCell(pCell);
                    // The third cell gets no phrase here. For the ten patched rows it later
                    // receives the value moved out of the middle column.
                    pCell = new iTextSharp.text.pdf.PdfPCell();
                    pCell.BorderWidth = Convert.ToSingle(0);
                    pCell.PaddingLeft = Convert.ToSingle(0);
                    if (Operators.ConditionalCompareObjectEqual(VDet[i]["FontStyle"], FontStyle.Bold, false))
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(6);
                    }
                    else
                    {
                        pCell.PaddingBottom = Convert.ToSingle(2);
                        pCell.PaddingTop = Convert.ToSingle(1);
                    }

                    iTbL.AddCell(pCell);
                    // With isSynchBelt false, cval and c1val come from VDet indexes 25 and 29;
                    // with it true, from indexes 24 and 30. These indexes are checked after the
                    // image skip, so an image row at one of them leaves that value empty. Both
                    // values are printed on page two.
                    if (!isSynchBelt)
                    {
                        if (i == 25)
                            cval = Conversions.ToString(VDet[i]["valLeft"]);
                        if (i == 29)
                            c1val = Conversions.ToString(VDet[i]["valLeft"]);
                    }

                    if (isSynchBelt)
                    {
                        if (i == 24)
                            cval = Conversions.ToString(VDet[i]["valLeft"]);
                        if (i == 30)
                            c1val = Conversions.ToString(VDet[i]["valLeft"]);
                    }
                }
            }

            // Custom sheft forces notes
            if (isSynchBelt)
            {
                // These are table row positions, not VDet indexes, listed in the same order as the
                // ten vBatchCheck columns read below.
                vrows = new[] { 36, 37, 38, 39, 42, 43, 45, 46, 48, 49 };
            }
            else
            {
                vrows = new[] { 33, 34, 35, 36, 39, 40, 42, 43, 45, 46 };
            }

            // The short view (less) holds none of these rows.
            if (!less)
            {
                // Each of the ten steps does the same thing. It fetches the table row, moves the
                // middle cell's phrase to the third cell, and puts the matching vBatchCheck column
                // in the middle cell. These rows must already exist, which is why this runs after
                // the loop and before the table is added.
                row = iTbL.GetRow(vrows[0]);
                vCells = row.GetCells();
                // The filter stays on message 209 for all ten steps. Interaction.IIf evaluates
                // both arguments before choosing, so message 209 must exist even when every column
                // has a value; it is printed only for DBNull columns.
                vMessages.RowFilter = "id=209";
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["statichubloads"]), vMessages[0]["txt"], vBatchCheck[0]["statichubloads"])), fnt);
                row = iTbL.GetRow(vrows[1]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["statichubloadsrun"]), vMessages[0]["txt"], vBatchCheck[0]["statichubloadsrun"])), fnt);
                row = iTbL.GetRow(vrows[2]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["dynamichubloads"]), vMessages[0]["txt"], vBatchCheck[0]["dynamichubloads"])), fnt);
                row = iTbL.GetRow(vrows[3]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["dynamichubloadsrun"]), vMessages[0]["txt"], vBatchCheck[0]["dynamichubloadsrun"])), fnt);
                row = iTbL.GetRow(vrows[4]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["inststrandtension"]), vMessages[0]["txt"], vBatchCheck[0]["inststrandtension"])), fnt);
                row = iTbL.GetRow(vrows[5]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["inststrandtensionrun"]), vMessages[0]["txt"], vBatchCheck[0]["inststrandtensionrun"])), fnt);
                row = iTbL.GetRow(vrows[6]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["deflectionforces"]), vMessages[0]["txt"], vBatchCheck[0]["deflectionforces"])), fnt);
                row = iTbL.GetRow(vrows[7]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["deflectionforcesrun"]), vMessages[0]["txt"], vBatchCheck[0]["deflectionforcesrun"])), fnt);
                row = iTbL.GetRow(vrows[8]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["vibratingfreq"]), vMessages[0]["txt"], vBatchCheck[0]["vibratingfreq"])), fnt);
                row = iTbL.GetRow(vrows[9]);
                vCells = row.GetCells();
                vCells[2].Phrase = vCells[1].Phrase;
                vCells[1].Phrase = new iTextSharp.text.Phrase(Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBatchCheck[0]["vibratingfreqrun"]), vMessages[0]["txt"], vBatchCheck[0]["vibratingfreqrun"])), fnt);
            }
            // Added only after patching, since the cell phrases must be final before the table is
            // handed to the document.
            document.Add(iTbL);

            // push to document above
            o = writer.DirectContent;
            // DirectContent writes at absolute coordinates, in points from the bottom-left corner,
            // outside the flowing content. The text lands on whichever page is current, so all
            // page-one footer text must be written before document.NewPage.
            o.BeginText();
            o.SetTextMatrix(110, 90);
            o.SetFontAndSize(bf, 8);
            vMessages.RowFilter = "id=23";
            // The message object joined with the date goes to ShowText through the Visual Basic
            // late binder, which picks the overload at run time. The pattern fixes the order as
            // day, month, year; the "/" becomes the current culture's date separator.
            NewLateBinding.LateCall(o, null, "ShowText", new object[] { Operators.ConcatenateObject(Operators.ConcatenateObject(vMessages[0]["txt"], " "), DateTime.Now.ToString("dd/MM/yyyy")) }, null, null, null, true);
            o.EndText();

            // warnings
            iTbL1 = new iTextSharp.text.pdf.PdfPTable(1);
            // A one-column table holding the warning text.
            vWidths = new[] { 100 };
            iTbL1.SetWidths(vWidths);
            iTbL1.WidthPercentage = Convert.ToSingle(100);
            iTbL1.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT;

            // These three empty red cells act as spacer rows above the warning.
            phrase = new iTextSharp.text.Phrase("", fnt10);
            pCell = new iTextSharp.text.pdf.PdfPCell();
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            iTbL1.AddCell(pCell);
            phrase = new iTextSharp.text.Phrase("", fnt10);
            pCell = new iTextSharp.text.pdf.PdfPCell();
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            iTbL1.AddCell(pCell);
            phrase = new iTextSharp.text.Phrase("", fnt10);
            pCell = new iTextSharp.text.pdf.PdfPCell();
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            iTbL1.AddCell(pCell);
            // DefaultView is the table's shared view. The filter is set only long enough to read
            // the first solution for this batch, then cleared so other code reading DefaultView
            // sees every row again. At least one solution row with that batchId must exist for
            // w[0].
            w = tSingleSolutions.DefaultView;
            w.RowFilter = Conversions.ToString(Operators.ConcatenateObject("batchId = ", vBatchCheck[0]["id"]));
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(w[0]["DetWarningTxt"]), fnt10);
            w.RowFilter = "";
            pCell = new iTextSharp.text.pdf.PdfPCell();
            pCell.Phrase = phrase;
            pCell.BorderWidth = Convert.ToSingle(0);
            pCell.PaddingLeft = Convert.ToSingle(0);
            iTbL1.AddCell(pCell);
            document.Add(iTbL1);

            // push to document above
            o.BeginText();
            o.SetTextMatrix(110, 75);
            o.SetFontAndSize(bf, 7);
            vMessages.RowFilter = "id=20";
            // showArgs and copyBack reproduce Visual Basic by-reference passing. After the call,
            // copyBack[0] tells whether the binder treated the argument as by-reference. Only then
            // is showArgs[0] written back into the txt of the current message row.
            var showArgs = new object[] { vMessages[0]["txt"] };
            var copyBack = new bool[] { true };
            NewLateBinding.LateCall(o, null, "ShowText", showArgs, null, null, copyBack, true);
            if (copyBack[0])
            {
                vMessages[0]["txt"] = showArgs[0];
            }

            o.SetTextMatrix(110, 67);
            o.SetFontAndSize(bf, 7);
            o.ShowText("© CALNORA " + DateTime.Now.Year);
            vMessages.RowFilter = "id=21";
            // Messages 21 and 22 are joined and then split on "<br>", so the number of "<br>"
            // markers decides how many footer lines are drawn. str1 is kept and reused for the
            // page-two footer.
            str = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=22";
            str = Conversions.ToString(Operators.ConcatenateObject(str, vMessages[0]["txt"]));
            var str1 = Strings.Split(str, "<br>");
            for (i1 = 0; i1 <= str1.Length - 1; i1++)
            {
                // Each piece sits 8 points below the previous one; three pieces land at y 59, 51
                // and 43.
                o.SetTextMatrix(110, checked(59 - i1 * 8));
                o.SetFontAndSize(bf, 7);
                o.ShowText(str1[i1]);
            }

            o.EndText();

            // page number
            o.BeginText();
            // The page number is placed at x 300, near the middle of the 595 point wide A4 page,
            // and at y 20.
            o.SetTextMatrix(300, 20);
            o.SetFontAndSize(bf, 8);
            // Page numbers are fixed text that matches the two-page layout built here.
            o.ShowText("1/2");
            o.EndText();

            // page logo
            img = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\Background.gif");
            // Height and width are scaled separately, so the picture fills the whole page without
            // keeping its aspect ratio. It is pinned at the bottom-left corner.
            img.ScaleAbsoluteHeight(document.PageSize.Height);
            img.ScaleAbsoluteWidth(document.PageSize.Width);
            img.SetAbsolutePosition(0, 0);
            // The same image object is added to page one and, after NewPage, to page two.
            document.Add(img);
            // Ends page one; all DirectContent text from here on belongs to page two.
            document.NewPage();
            document.Add(img);
            if (conn.State == System.Data.ConnectionState.Open)
                conn.Close();

            // new page - add drawing
            iTbL3 = new iTextSharp.text.pdf.PdfPTable(2);
            iTbL1 = new iTextSharp.text.pdf.PdfPTable(2);
            iTbL2 = new iTextSharp.text.pdf.PdfPTable(2);

            // drive layout
            vWidths2 = new[] { 50, 50 };
            // vWidths2 splits page two into two equal halves. vWidths3 gives the belt details
            // table a 65/35 split.
            vWidths3 = new[] { 65, 35 };

            // Table for 2 columns.
            iTbL2.SetWidths(vWidths2);
            iTbL2.WidthPercentage = Convert.ToSingle(100);
            iTbL2.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT;

            // Table for 2 columns.
            iTbL3 = new iTextSharp.text.pdf.PdfPTable(2);

            // page header
            cell = new iTextSharp.text.pdf.PdfPCell();
            // The left half gets a heading spanning both columns, then the two texts from the
            // results loop side by side, then the layout drawing spanning both columns.
            cell.BorderWidth = Convert.ToSingle(0);
            vMessages.RowFilter = "id=83";
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fntTitle);
            cell.Phrase = phrase;
            cell.Colspan = 2;
            iTbL3.AddCell(cell);

            // prime mover
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = Convert.ToSingle(0);
            vMessages.RowFilter = "id=134";
            // Label 134, a colon and a line break, then cval. An empty cval leaves only the label.
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(vMessages[0]["txt"], ": "), "\r\n"), cval)), fnt7);
            cell.Phrase = phrase;
            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT;
            iTbL3.AddCell(cell);

            // dr. machine
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = Convert.ToSingle(0);
            vMessages.RowFilter = "id=135";
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(vMessages[0]["txt"], ": "), "\r\n"), c1val)), fnt7);
            cell.Phrase = phrase;
            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT;
            iTbL3.AddCell(cell);

            // arrangement drawing
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = Convert.ToSingle(0);
            // The picture in pbDrw is saved as a PNG under images in the application directory and
            // read back from that file. The images directory must exist and be writable, and the
            // file is overwritten by every report.
            pbDrw.Image.Save(AppDomain.CurrentDomain.BaseDirectory + @"images\drivelayout.png", System.Drawing.Imaging.ImageFormat.Png);
            image = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\drivelayout.png");
            // The drawing is shrunk to 30 percent, and its colspan of 2 lets it use the whole left
            // half.
            image.ScalePercent(30);
            cell.Image = image;
            cell.Colspan = 2;
            iTbL3.AddCell(cell);
            // The nested table becomes the first cell of iTbL2, filling its left half.
            iTbL2.AddCell(iTbL3);

            // belt description
            iTbL3 = new iTextSharp.text.pdf.PdfPTable(2);
            // DefaultCell settings reach only the cells the table creates itself, such as the
            // wrapper made when iTbL1 is added below. Cells passed in as PdfPCell keep their own
            // borders.
            iTbL3.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell2 = new iTextSharp.text.pdf.PdfPCell();
            cell2.BorderWidth = Convert.ToSingle(0);
            cell2.Colspan = 2;
            vMessages.RowFilter = "id=84";
            phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fntTitle);
            cell2.Phrase = phrase;
            iTbL3.AddCell(cell2);
            cell2 = new iTextSharp.text.pdf.PdfPCell();
            cell2.BorderWidth = Convert.ToSingle(0);
            cell2.Colspan = 2;
            // The belt name comes from GetBeltDsgnDetails for vBatchCheck's belttype, with every
            // "PHG " substring removed.
            phrase = new iTextSharp.text.Phrase(GetBeltDsgnDetails(Conversions.ToInteger(vBatchCheck[0]["belttype"]), false).ToString().Replace("PHG ", ""), fnt1);
            cell2.Phrase = phrase;
            iTbL3.AddCell(cell2);
            // GetDescr, GetDataTable and GetDrw all receive the same belt details string. A
            // non-empty description selects the detailed layout; an empty one selects the short
            // layout in the else branch.
            vDescr = GetDescr(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(vBatchCheck[0]["belttype"]), false)));
            if (Operators.CompareString(vDescr, "", false) != 0)
            {
                iTbL1 = new iTextSharp.text.pdf.PdfPTable(2);
                // In the details table the description spans both columns. Each dt1 row then gives
                // a left and a right cell with blue borders in 7 point text.
                iTbL1.SetWidths(vWidths3);
                cell2 = new iTextSharp.text.pdf.PdfPCell();
                cell2.PaddingBottom = Convert.ToSingle(1);
                cell2.PaddingTop = Convert.ToSingle(1);
                cell2.Colspan = 2;
                phrase = new iTextSharp.text.Phrase(vDescr, fnt6);
                cell2.Phrase = phrase;
                iTbL1.AddCell(cell2);
                dt1 = GetDataTable(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(vBatchCheck[0]["belttype"]), false)));
                for (i1 = 0; i1 <= dt1.Rows.Count - 1; i1++)
                {
                    cell2 = new iTextSharp.text.pdf.PdfPCell();
                    cell2.PaddingBottom = Convert.ToSingle(1);
                    cell2.PaddingTop = Convert.ToSingle(1);
                    cell2.BorderColor = iTextSharp.text.Color.BLUE;
                    phrase = new iTextSharp.text.Phrase(Conversions.ToString(dt1.Rows[i1]["left"]), fnt8);
                    cell2.Phrase = phrase;
                    iTbL1.AddCell(cell2);
                    cell2 = new iTextSharp.text.pdf.PdfPCell();
                    cell2.PaddingBottom = Convert.ToSingle(1);
                    cell2.PaddingTop = Convert.ToSingle(1);
                    cell2.BorderColor = iTextSharp.text.Color.BLUE;
                    phrase = new iTextSharp.text.Phrase(Conversions.ToString(dt1.Rows[i1]["right"]), fnt8);
                    cell2.Phrase = phrase;
                    iTbL1.AddCell(cell2);
                }

                // The details table takes one of iTbL3's two columns. The next cell, drawing or
                // empty, completes that row.
                iTbL3.AddCell(iTbL1);

                // arrangement drawing
                image = GetDrw(Conversions.ToString(GetBeltDsgnDetails(Conversions.ToInteger(vBatchCheck[0]["belttype"]), false)));
                // When GetDrw returns nothing, an empty bordered cell keeps the row complete.
                // Otherwise the drawing is scaled to 40 percent inside a borderless cell.
                if (!Information.IsNothing(image))
                {
                    image.ScalePercent(40);
                    cell2 = new iTextSharp.text.pdf.PdfPCell();
                    cell2.BorderWidth = Convert.ToSingle(0);
                    cell2.Image = image;
                }
                else
                {
                    cell2 = new iTextSharp.text.pdf.PdfPCell();
                    phrase = new iTextSharp.text.Phrase("", fnt8);
                    cell2.Phrase = phrase;
                }

                iTbL3.AddCell(cell2);
                // This nested table fills the right half of page two.
                iTbL2.AddCell(iTbL3);
            }
            else
            {
                // Without a description, the belt table is rebuilt from scratch: the same heading
                // and belt name, followed by message 59 in the title font. The table built just
                // above is not used.
                iTbL3 = new iTextSharp.text.pdf.PdfPTable(2);
                cell2 = new iTextSharp.text.pdf.PdfPCell();
                cell2.BorderWidth = Convert.ToSingle(0);
                cell2.Colspan = 2;
                vMessages.RowFilter = "id=84";
                phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fntTitle);
                cell2.Phrase = phrase;
                iTbL3.AddCell(cell2);

                // belt type & reference
                cell2 = new iTextSharp.text.pdf.PdfPCell();
                cell2.BorderWidth = Convert.ToSingle(0);
                cell2.Colspan = 2;
                phrase = new iTextSharp.text.Phrase(GetBeltDsgnDetails(Conversions.ToInteger(vBatchCheck[0]["belttype"]), false).ToString().Replace("PHG ", ""), fnt1);
                cell2.Phrase = phrase;
                iTbL3.AddCell(cell2);

                // reference
                cell2 = new iTextSharp.text.pdf.PdfPCell();
                cell2.BorderWidth = Convert.ToSingle(0);
                cell2.Colspan = 2;
                vMessages.RowFilter = "id=59";
                phrase = new iTextSharp.text.Phrase(Conversions.ToString(vMessages[0]["txt"]), fntTitle);
                cell2.Phrase = phrase;
                iTbL3.AddCell(cell2);
                iTbL2.AddCell(iTbL3);
            }

            // push the table to the doc
            document.Add(iTbL2);

            // page footer
            o.BeginText();
            o.SetTextMatrix(110, 90);
            o.SetFontAndSize(bf, 7);
            vMessages.RowFilter = "id=20";
            showArgs = new object[] { vMessages[0]["txt"] };
            copyBack = new bool[] { true };
            // The same by-reference write-back as on page one.
            NewLateBinding.LateCall(o, null, "ShowText", showArgs, null, null, copyBack, true);
            if (copyBack[0])
            {
                vMessages[0]["txt"] = showArgs[0];
            }

            o.SetTextMatrix(110, 82);
            o.SetFontAndSize(bf, 7);
            o.ShowText("© CALNORA " + DateTime.Now.Year);
            // Reuses str1 from page one; messages 21 and 22 are not read again.
            for (i1 = 0; i1 <= str1.Length - 1; i1++)
            {
                o.SetTextMatrix(110, checked(74 - i1 * 8));
                o.SetFontAndSize(bf, 7);
                o.ShowText(str1[i1]);
            }

            o.EndText();
            o.BeginText();
            o.SetTextMatrix(300, 20);
            o.SetFontAndSize(bf, 8);

            // page number
            o.ShowText("2/2");
            o.EndText();
            // Close writes the rest of the PDF structure. It must come before the stream is closed
            // and the file is handed on for viewing.
            document.Close();
            // iTextSharp.LGPLv2.Core leaves the file open on Close: it is released here for the
            // viewer and for the next report.
            pdfFile.Close();

            // === show in a default viewer ===
            DocumentOpener.Open(AppDomain.CurrentDomain.BaseDirectory + @"itextsharp.pdf");
        }
    }
}
