/*
 * Builds a two-page A4 PDF report for the solution selected in the results view, writes it to
 * itextsharpSingle.pdf in the application folder and then passes that file to DocumentOpener.Open.
 * PrintSingleSolution_old first picks one base font from the current culture and the font files it
 * finds. It then lays out page one from the customer text boxes, the element returned by
 * SingleTableData, two product images with captions and a footer drawn on the writer's direct
 * content. Page two is a two-column grid showing the drive layout, the belt, and the pulley and
 * bush on each side. Every caption comes from vMessages by setting its RowFilter to one id and
 * reading row 0, so each lookup depends on the filter set just before it. vResults is narrowed to
 * selectedrecord for page two, and its earlier filter is put back once the document is closed.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Globalization;
using System.Drawing.Printing;
using System.Data;
using System.Xml.Linq;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel.Design;
using System.Drawing.Drawing2D;
using iTextSharp.text.pdf;
using iTextSharp.text;
using iTextSharp.text.html;
using CarlosAg.ExcelXmlWriter;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Xml.Serialization;
using System.IO.IsolatedStorage;
using Microsoft.Win32.SafeHandles;
using Microsoft.Win32;
using Newtonsoft.Json;
using PTCalc;
using PTCalc.My;
using PTCalc.My.Resources;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void PrintSingleSolution_old()
        {
            // j counts how many of the optional customer name, reference and comments rows get
            // printed. Each printed row moves the absolutely placed images and captions on page
            // one down by 8 points, so they stay below the taller header table.
            int j = 0;
            iTextSharp.text.Image img;
            iTextSharp.text.Image img2;
            iTextSharp.text.pdf.BaseFont bfComic;
            iTextSharp.text.pdf.PdfPCell c1;
            iTextSharp.text.pdf.PdfContentByte cb;
            iTextSharp.text.pdf.PdfPCell cell;
            iTextSharp.text.pdf.PdfPCell c11;
            iTextSharp.text.pdf.PdfPCell cd;
            iTextSharp.text.Document document = new iTextSharp.text.Document();
            document.SetPageSize(iTextSharp.text.PageSize.A4);
            // iText takes the margins in the order left, right, top, bottom, in points; they bound
            // only the flowing tables and paragraphs, not anything placed at absolute positions.
            document.SetMargins(96.4f, 34.3f, 68.35f, 10f);
            string picture;
            iTextSharp.text.Image pic;
            string descr = "";
            string descr1;
            string descr2;
            string descr3;
            iTextSharp.text.Font fu, fb, fb10, fu9, fu10, fu8, fu8r;
            iTextSharp.text.Phrase ph;
            string[] id;
            string[] id1;
            string[] id2;
            int i;
            iTextSharp.text.pdf.PdfPTable d3, tablem;
            int countr;
            iTextSharp.text.pdf.PdfPTable table;
            iTextSharp.text.pdf.PdfPTable c;
            float[] position;
            int[] widths, widths1, widths2;
            iTextSharp.text.pdf.PdfWriter writer;
            try
            {
                // FileMode.Create replaces any earlier report with the same fixed name. If the
                // stream or the writer can't be created, for example because the previous PDF is
                // still held open by another program, message 18 is shown and the method returns
                // before anything is written.
                writer = iTextSharp.text.pdf.PdfWriter.GetInstance(document, new System.IO.FileStream(System.AppDomain.CurrentDomain.BaseDirectory + @"itextsharpSingle.pdf", System.IO.FileMode.Create));
            }
            catch (Exception ex)
            {
                vMessages.RowFilter = "id=18";
                Interaction.MsgBox(vMessages[0]["txt"], MsgBoxStyle.OkOnly | MsgBoxStyle.Critical, this.Text);
                // The filter is cleared so that vMessages is left unfiltered after this early
                // return.
                vMessages.RowFilter = "";
                return;
            }

            document.Open();
            string s;
            int d1, d2, ds;
            iTextSharp.text.Image imgr;
            DataTable dt;
            int d;
            iTextSharp.text.Image img1;
            DataTable dtr;
            int i2;
            iTextSharp.text.Image imgp;
            DataTable dtp;
            iTextSharp.text.Image imgm;
            DataTable dtm;
            iTextSharp.text.Image imgl;
            DataTable dtl;
            // The culture name is compared exactly, so only ru-RU and zh-CN take the branch that
            // looks for ARIALUNI.TTF first, then verdana.ttf, then the built-in Helvetica. The
            // other cultures skip ARIALUNI.TTF and show no message.
            string culture = System.Globalization.CultureInfo.CurrentCulture.ToString();
            if (culture == "ru-RU" | culture == "zh-CN")
            {
                // The existence of c:\winnt decides which system fonts folder is searched; the
                // c:\windows branch below repeats the same steps with the other path.
                if (System.IO.Directory.Exists("c:\\winnt"))
                {
                    try
                    {
                        if (System.IO.File.Exists("c:\\winnt\\fonts\\ARIALUNI.TTF"))
                        {
                            // IDENTITY_H with an embedded font writes the used glyphs into the PDF
                            // with two-byte codes, so characters outside a single-byte code page
                            // can be shown.
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            Interaction.MsgBox("Please, install Arial Unicode MS font to enable" + "\r" + "current culture's unicode characters.", MsgBoxStyle.Information, "CALNORA Power Transmission Calculations");
                            if (System.IO.File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                            }
                            else
                            {
                                // Helvetica is one of the standard PDF fonts, so it is referenced
                                // by name with embedding off instead of being loaded from a file.
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // If any font creation in the try block throws, the same file search runs
                        // again with CP1252. That is a single-byte Western code page, so Cyrillic
                        // and Chinese characters can't be encoded with a font created this way.
                        if (System.IO.File.Exists("c:\\winnt\\fonts\\ARIALUNI.TTF"))
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            Interaction.MsgBox("Please, install Arial Unicode MS font to enable" + "\r" + "current culture's unicode characters.", MsgBoxStyle.Information, "CALNORA Power Transmission Calculations");
                            if (System.IO.File.Exists("c:\\winnt\\fonts\\verdana.ttf"))
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("c:\\winnt\\fonts\\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                            }
                            else
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                            }
                        }
                    }
                }
                else
                {
                    try
                    {
                        if (System.IO.File.Exists("c:\\windows\\fonts\\ARIALUNI.TTF"))
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            Interaction.MsgBox("Please, install Arial Unicode MS font to enable" + "\r" + "current culture's unicode characters.", MsgBoxStyle.Information, "CALNORA Power Transmission Calculations");
                            if (System.IO.File.Exists("c:\\windows\\fonts\\verdana.ttf"))
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                            }
                            else
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        if (System.IO.File.Exists("c:\\windows\\fonts\\ARIALUNI.TTF"))
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            Interaction.MsgBox("Please, install Arial Unicode MS font to enable" + "\r" + "current culture's unicode characters.", MsgBoxStyle.Information, "CALNORA Power Transmission Calculations");
                            if (System.IO.File.Exists("c:\\windows\\fonts\\verdana.ttf"))
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                            }
                            else
                            {
                                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                            }
                        }
                    }
                }
            }
            else
            {
                // For every other culture, verdana.ttf from whichever fonts folder exists is used,
                // falling back to Helvetica. The catch below repeats the same choice with CP1252.
                try
                {
                    if (System.IO.Directory.Exists(@"c:\winnt"))
                    {
                        if (System.IO.File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                        }
                    }
                    else if (System.IO.File.Exists(@"c:\windows\fonts\verdana.ttf"))
                    {
                        bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
                    }
                    else
                    {
                        bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.IDENTITY_H, false);
                    }
                }
                catch (Exception ex)
                {
                    if (System.IO.Directory.Exists(@"c:\winnt"))
                    {
                        if (System.IO.File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                        }
                        else
                        {
                            bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                        }
                    }
                    else if (System.IO.File.Exists(@"c:\windows\fonts\verdana.ttf"))
                    {
                        bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", iTextSharp.text.pdf.BaseFont.CP1252, BaseFont.EMBEDDED);
                    }
                    else
                    {
                        bfComic = iTextSharp.text.pdf.BaseFont.CreateFont("Helvetica", iTextSharp.text.pdf.BaseFont.CP1252, false);
                    }
                }
            }

            // A language setting of 22 replaces whatever was chosen above with simsun.ttf from the
            // application folder, embedded with IDENTITY_H. This call sits outside any try, so the
            // file has to be there.
            if (PTCalc.My.MySettingsProperty.Settings.lng == 22)
            {
                bfComic = iTextSharp.text.pdf.BaseFont.CreateFont(System.AppDomain.CurrentDomain.BaseDirectory + "simsun.ttf", iTextSharp.text.pdf.BaseFont.IDENTITY_H, BaseFont.EMBEDDED);
            }

            // Sets the page counter that iText starts this document from.
            document.PageCount = 1;
            // tablem is the header table: two columns at a 20:80 ratio holding caption and value
            // pairs. Its first row is two empty cells with 8 points of bottom padding, which act
            // as a spacer under the title.
            tablem = new iTextSharp.text.pdf.PdfPTable(2);
            widths = new int[] {20, 80};
            tablem.SetWidths(widths);
            tablem.WidthPercentage = 100f;
            tablem.HorizontalAlignment = Element.ALIGN_LEFT;
            // The background is stretched to the exact page size and placed at the origin. Because
            // it has an absolute position, it does not push the flowing content down.
            img2 = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\Background.gif");
            img2.ScaleAbsoluteHeight(document.PageSize.Height);
            img2.ScaleAbsoluteWidth(document.PageSize.Width);
            img2.SetAbsolutePosition(0, 0);
            document.Add(img2);
            // The font names don't follow their sizes: fu8 is 7 point, fu8r is 8 point bold and
            // fb10 is 8 point red. fu starts at 5 point only for the empty paragraph that opens
            // the page and is then reset to 8 point.
            fu = new iTextSharp.text.Font(bfComic, 5f);
            fb = new iTextSharp.text.Font(bfComic, 12f);
            fu10 = new iTextSharp.text.Font(bfComic, 10f);
            fu9 = new iTextSharp.text.Font(bfComic, 9f);
            fu8 = new iTextSharp.text.Font(bfComic, 7f);
            fu8r = new iTextSharp.text.Font(bfComic, 8f, iTextSharp.text.Font.BOLD);
            fb10 = new iTextSharp.text.Font(bfComic, 8f, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED);
            // An empty 5-point paragraph adds a small gap above the title taken from message 79.
            ph = new Phrase("", fu);
            document.Add(new iTextSharp.text.Paragraph(ph));
            fu = new iTextSharp.text.Font(bfComic, 8f);
            vMessages.RowFilter = "id=79";
            ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
            document.Add(new iTextSharp.text.Paragraph(ph));
            c1 = new iTextSharp.text.pdf.PdfPCell();
            ph = new Phrase("", fb);
            c1.Phrase = ph;
            c1.BorderWidth = 0f;
            c1.PaddingLeft = 0f;
            c1.PaddingTop = 0f;
            c1.PaddingBottom = 8f;
            tablem.AddCell(c1);
            c1 = new iTextSharp.text.pdf.PdfPCell();
            ph = new Phrase("", fb);
            c1.Phrase = ph;
            c1.BorderWidth = 0f;
            c1.PaddingLeft = 0f;
            c1.PaddingTop = 0f;
            c1.PaddingBottom = 8f;
            tablem.AddCell(c1);
            // customer name
            if (tbCustName.Text != "")
            {
                // Each optional field adds one caption and value row only when its text box is not
                // empty; text made only of spaces still counts as filled. Each added row also
                // increments j.
                c1 = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=80";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                ph = new Phrase(tbCustName.Text, fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                j = checked(j + 1);
            }
            // reference 
            if (tbReference.Text != "")
            {
                c1 = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=81";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                ph = new Phrase(tbReference.Text, fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                j = checked(j + 1);
            }
            // comments
            if (tbComments.Text != "")
            {
                c1 = new iTextSharp.text.pdf.PdfPCell();
                vMessages.RowFilter = "id=82";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                ph = new Phrase(tbComments.Text, fu);
                c1.Phrase = ph;
                c1.BorderWidth = 0f;
                c1.PaddingLeft = 0f;
                c1.PaddingTop = 0f;
                c1.PaddingBottom = 0f;
                tablem.AddCell(c1);
                j = checked(j + 1);
            }

            // All rows of tablem are complete pairs, because each field adds exactly two cells.
            document.Add(tablem);
            // d3 is a fresh 50:50 table passed to SingleTableData together with the 8-point, bold
            // and red fonts, and the element it returns is what gets added. The same variable is
            // reused later for page two's grid.
            d3 = new iTextSharp.text.pdf.PdfPTable(2);
            position = new float[] {50f, 50f};
            d3.SetWidths(position);
            d3.WidthPercentage = 100f;
            d3.HorizontalAlignment = Element.ALIGN_LEFT;
            fu = new iTextSharp.text.Font(bfComic, 8f);
            document.Add(SingleTableData(d3, fu, fu8r, fb10));
            // The footer is drawn straight onto the page with absolute coordinates measured from
            // the bottom-left corner. It can overlap flowing content, and each ShowText must sit
            // between BeginText and EndText.
            cb = writer.DirectContent;
            cb.BeginText();
            cb.SetTextMatrix(110f, 90f);
            cb.SetFontAndSize(bfComic, 8f);
            vMessages.RowFilter = "id=23";
            // The '/' in the custom date pattern is replaced by the current culture's date
            // separator, so the printed date is not always slash-separated; ru-RU, for example,
            // gives dots.
            cb.ShowText(vMessages[0]["txt"] + " " + DateTime.Now.ToString("dd/MM/yyyy"));
            cb.EndText();
            cb.BeginText();
            cb.SetTextMatrix(110f, 75f);
            cb.SetFontAndSize(bfComic, 7f);
            vMessages.RowFilter = "id=20";
            cb.ShowText(Conversions.ToString(vMessages[0]["txt"]));
            cb.SetTextMatrix(110f, 67f);
            cb.SetFontAndSize(bfComic, 7f);
            cb.ShowText("© CALNORA " + Conversions.ToString(DateTime.Now.Year));
            vMessages.RowFilter = "id=21";
            // Messages 21 and 22 are joined with no separator and then split on "<br>". Example:
            // "A<br>B" joined with "C" gives {"A", "BC"}. The id array is kept so the same lines
            // can be drawn again in the footer of page two.
            s = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=22";
            s = Conversions.ToString(s + vMessages[0]["txt"]);
            id = Strings.Split(s, "<br>", -1, CompareMethod.Binary);
            {
                var m9 = Information.UBound(id);
                for (i = 0; i <= m9; i = checked(i + 1))
                {
                    // Each line sits 8 points below the one before it, starting at y 59: three
                    // lines land at 59, 51 and 43.
                    cb.SetTextMatrix(110f, checked(59 - i * 8));
                    cb.SetFontAndSize(bfComic, 7f);
                    cb.ShowText(id[i]);
                }
            }

            cb.EndText();
            cb.BeginText();
            cb.SetTextMatrix(300f, 20f);
            cb.SetFontAndSize(bfComic, 8f);
            // The page numbers are fixed text because this method always produces exactly two
            // pages.
            cb.ShowText("1/2");
            cb.EndText();
            // img is loaded from the same background file. It is added here on page one and added
            // again after NewPage so that page two also gets the background.
            img = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\Background.gif");
            img.ScaleAbsoluteHeight(document.PageSize.Height);
            img.ScaleAbsoluteWidth(document.PageSize.Width);
            img.SetAbsolutePosition(0, 0);
            document.Add(img);
            // ds lowers the product images by a further 30 points when BeltIdReport is 30 to 38
            // and by 50 points otherwise. Example: with j = 2 and ds = 50, the image's lower-left
            // corner is at 220 - 16 - 50 = 154, and the caption lines fall at 149, 144, 139 and so
            // on.
            ds = 0;
            switch (BeltIdReport)
            {
                case 30:
                case 31:
                case 32:
                case 33:
                case 34:
                case 35:
                case 36:
                case 37:
                case 38:
                    {
                        ds = 30;
                        break;
                    }

                default:
                    {
                        ds = 50;
                        break;
                    }
            }

            // SetAbsolutePosition sets the image's lower-left corner; the image is scaled to 70
            // percent of its natural size.
            img1 = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\Belt tension gauge.jpg");
            img1.ScalePercent(70f);
            img1.SetAbsolutePosition(380f, checked(220 - j * 8 - ds));
            document.Add(img1);
            cb.BeginText();
            // The 4-point size set here is replaced before any text is shown, because each caption
            // line sets 5 point first.
            cb.SetFontAndSize(bfComic, 4f);
            vMessages.RowFilter = "id=77";
            id1 = Strings.Split(Conversions.ToString(vMessages[0]["txt"]), "<br>", -1, CompareMethod.Binary);
            {
                var m10 = Information.UBound(id1);
                for (d1 = 0; d1 <= m10; d1 = checked(d1 + 1))
                {
                    // The caption lines start 5 points below the image's lower edge and step down
                    // 5 points each, so they run underneath the image.
                    cb.SetTextMatrix(380f, checked(215 - j * 8 - ds - d1 * 5));
                    cb.SetFontAndSize(bfComic, 5f);
                    cb.ShowText(id1[d1]);
                }
            }

            cb.EndText();
            // The second image and its captions from message 78 use the same vertical formula at x
            // 485, so the two pictures stand side by side.
            img1 = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + @"images\CALNORA Belt Frequency Meter.jpg");
            img1.ScalePercent(70f);
            img1.SetAbsolutePosition(485f, checked(220 - j * 8 - ds));
            document.Add(img1);
            cb.BeginText();
            vMessages.RowFilter = "id=78";
            id2 = Strings.Split(Conversions.ToString(vMessages[0]["txt"]), "<br>", -1, CompareMethod.Binary);
            {
                var m11 = Information.UBound(id2);
                for (d2 = 0; d2 <= m11; d2 = checked(d2 + 1))
                {
                    cb.SetTextMatrix(485f, checked(215 - j * 8 - ds - d2 * 5));
                    cb.SetFontAndSize(bfComic, 5f);
                    cb.ShowText(id2[d2]);
                }
            }

            cb.EndText();
            // NewPage closes page one; the background is added again because absolutely placed
            // images belong only to the page that is current when they are added.
            document.NewPage();
            document.Add(img);
            // picture holds the current results filter so it can be restored after the document is
            // closed. Every vResults[0] read below sees only the row whose id equals
            // selectedrecord, so a matching row has to exist.
            picture = vResults.RowFilter;
            vResults.RowFilter = "id = " + selectedrecord;
            countr = 0;
            // The page-two grid is filled in this order: layout, belt, driver pulley, driver bush,
            // driven pulley, driven bush. Each section adds exactly one cell, giving three
            // complete rows. A section that added none or two would shift every later cell and
            // leave the last row incomplete, and iText does not render an incomplete final row.
            d3 = new iTextSharp.text.pdf.PdfPTable(2);
            table = new iTextSharp.text.pdf.PdfPTable(2);
            c = new iTextSharp.text.pdf.PdfPTable(2);
            widths2 = new int[] {50, 50};
            widths1 = new int[] {65, 35};
            d3.SetWidths(widths2);
            d3.WidthPercentage = 100f;
            d3.HorizontalAlignment = Element.ALIGN_LEFT;
            cd = new iTextSharp.text.pdf.PdfPCell();
            // The layout cell is a one-column table: the heading from message 83 above the drive
            // drawing.
            table = new iTextSharp.text.pdf.PdfPTable(1);
            c11 = new iTextSharp.text.pdf.PdfPCell();
            c11.BorderWidth = 0;
            vMessages.RowFilter = "id=83";
            ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
            c11.Phrase = ph;
            table.AddCell(c11);
            c11 = new iTextSharp.text.pdf.PdfPCell();
            c11.BorderWidth = 0;
            // The picture box image is written as a PNG into the images folder and read back by
            // path for iText. The file is overwritten on each run, and pbDrwD.Image must hold an
            // image at this point.
            pbDrwD.Image.Save(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayout.png", System.Drawing.Imaging.ImageFormat.Png);
            pic = iTextSharp.text.Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "images\\drivelayout.png");
            pic.ScalePercent(30);
            c11.Image = pic;
            table.AddCell(c11);
            d3.AddCell(table);
            cd = new iTextSharp.text.pdf.PdfPCell();
            table = new iTextSharp.text.pdf.PdfPTable(2);
            // The default cell's blue border applies to cells that iText builds from the default
            // cell. That includes the wrapper it makes when a nested table such as c is added; the
            // explicit PdfPCell objects carry their own borders.
            table.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            vMessages.RowFilter = "id=84";
            ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
            cell.Phrase = ph;
            table.AddCell(cell);
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            // The belt designation from the selected result spans both columns in 10 point under
            // the heading.
            ph = new Phrase(Conversions.ToString(vResults[0]["BeltDsgn"]), fu10);
            cell.Phrase = ph;
            table.AddCell(cell);
            // A non-empty result from GetDescr selects the detailed layout. An empty result gives
            // the short fallback, which ends with message 59.
            descr = GetDescr(Conversions.ToString(vResults[0]["BeltDsgn"]));
            if (descr != "")
            {
                // The nested table c uses the 65:35 widths. Its first row is the description
                // across both columns, followed by one 7-point row for each row of the DataTable,
                // taken from its "left" and "right" columns.
                c = new iTextSharp.text.pdf.PdfPTable(2);
                c.SetWidths(widths1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.PaddingBottom = 1f;
                c1.PaddingTop = 1f;
                c1.Colspan = 2;
                ph = new Phrase(descr, fu9);
                c1.Phrase = ph;
                c.AddCell(c1);
                dt = new DataTable();
                dt = GetDataTable(Conversions.ToString(vResults[0]["BeltDsgn"]));
                {
                    // For an empty DataTable the upper bound is -1, so the loop adds nothing and c
                    // holds only the description row.
                    var m12 = checked(dt.Rows.Count - 1);
                    for (d = 0; d <= m12; d = checked(d + 1))
                    {
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dt.Rows[d]["left"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dt.Rows[d]["right"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                    }
                }

                // The nested table and the drawing cell fill the two columns of the row that
                // follows the two full-width rows.
                table.AddCell(c);
                img = GetDrw(Conversions.ToString(vResults[0]["BeltDsgn"]));
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.BorderWidth = 0;
                c1.BorderWidth = 0;
                // When GetDrw returns nothing, an empty phrase still fills the cell, so the row
                // stays complete.
                if (Information.IsNothing(img))
                {
                    ph = new Phrase("", fu8);
                    c1.Phrase = ph;
                }
                else
                {
                    img.ScalePercent(40);
                    c1.Image = img;
                }

                table.AddCell(c1);
                d3.AddCell(table);
            }
            else
            {
                // The fallback starts a new table, dropping the one already begun, so the heading
                // and designation are added again before message 59.
                table = new iTextSharp.text.pdf.PdfPTable(2);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=84";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                ph = new Phrase(Conversions.ToString(vResults[0]["BeltDsgn"]), fu10);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=59";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                d3.AddCell(table);
            }

            cd = new iTextSharp.text.pdf.PdfPCell();
            // The driver pulley designation comes from GetPulleyDsgnMulti, using the pulley family
            // id found from beltid, the DriveR value and the number of belts. descr2 keeps it
            // because descr1 is overwritten by the bush code and the bush section checks it for
            // "RSB".
            descr1 = Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(vResults[0]["beltid"])), Conversions.ToDouble(vResults[0]["DriveR"]), Conversions.ToDouble(vResults[0]["NoBelts"])));
            descr2 = descr1;
            table = new iTextSharp.text.pdf.PdfPTable(2);
            table.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            vMessages.RowFilter = "id=54";
            // Strings.Replace with a start of 1 and a count of -1 removes every colon from message
            // 54 before it is used as a heading.
            ph = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), ":", "", 1, -1, CompareMethod.Binary), fb);
            cell.Phrase = ph;
            table.AddCell(cell);
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            ph = new Phrase(descr1, fu10);
            cell.Phrase = ph;
            table.AddCell(cell);
            descr = GetDescr(descr1);
            if (descr != "")
            {
                // Unlike the belt section, this nested table has no description row and holds only
                // the DataTable rows.
                c = new iTextSharp.text.pdf.PdfPTable(2);
                c.SetWidths(widths1);
                dtr = new DataTable();
                dtr = GetDataTable(descr1);
                {
                    var m13 = checked(dtr.Rows.Count - 1);
                    for (d = 0; d <= m13; d = checked(d + 1))
                    {
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtr.Rows[d]["left"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtr.Rows[d]["right"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                    }
                }

                table.AddCell(c);
                imgr = GetDrw(descr1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.BorderWidth = 0;
                if (Information.IsNothing(imgr))
                {
                    ph = new Phrase("", fu8);
                    c1.Phrase = ph;
                }
                else
                {
                    imgr.ScalePercent(40);
                    c1.Image = imgr;
                }

                table.AddCell(c1);
                d3.AddCell(table);
            }
            else
            {
                table = new iTextSharp.text.pdf.PdfPTable(2);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=54";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                ph = new Phrase(descr1, fu10);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=59";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                d3.AddCell(table);
            }

            cd = new iTextSharp.text.pdf.PdfPCell();
            // GetTaperLockMulti works on the DriveR value as text. When it returns "$", message 59
            // is printed instead of a part code. The filter is set to 59 before the switch because
            // IIf evaluates both of its arms, so vMessages[0] is read on either path.
            descr = GetTaperLockMulti(Conversions.ToString(vResults[0]["DriveR"]));
            vMessages.RowFilter = "id=59";
            // The listed family ids form the bush code as "PHF " + code + "-" + shaft + "MM";
            // every other id uses "PHF TB" + code + "X" + shaft + "MM". Example with code "N" and
            // shaft "25": listed ids give "PHF N-25MM", the others give "PHF TBNX25MM". An empty
            // shaft box puts "..." in place of the size, as in "PHF TBNX...MM".
            switch (GetDifferentPulleysId(Conversions.ToInteger(vResults[0]["beltid"])))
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
                    {
                        descr1 = Conversions.ToString(Interaction.IIf(descr == "$", vMessages[0]["txt"], "PHF " + descr + Interaction.IIf(tbShaftDriveR.Text == "", "-...MM", "-" + tbShaftDriveR.Text + "MM")));
                        break;
                    }

                default:
                    {
                        descr1 = Conversions.ToString(Interaction.IIf(descr == "$", vMessages[0]["txt"], "PHF TB" + descr + Interaction.IIf(tbShaftDriveR.Text == "", "X...MM", "X" + tbShaftDriveR.Text + "MM")));
                        break;
                    }
            }

            table = new iTextSharp.text.pdf.PdfPTable(2);
            table.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            vMessages.RowFilter = "id=145";
            ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
            cell.Phrase = ph;
            table.AddCell(cell);
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            ph = new Phrase(descr1, fu10);
            cell.Phrase = ph;
            table.AddCell(cell);
            descr = GetDescr(descr1);
            // The detailed layout needs both a non-empty description and a code without "...".
            // InStr is 1-based and returns 0 when the text is absent, so an empty shaft box always
            // leads to the fallback.
            if (descr != "" & Strings.InStr(descr1, "...") < 1)
            {
                c = new iTextSharp.text.pdf.PdfPTable(2);
                c.SetWidths(widths1);
                dtp = new DataTable();
                dtp = GetDataTable(descr1);
                {
                    var m14 = checked(dtp.Rows.Count - 1);
                    for (d = 0; d <= m14; d = checked(d + 1))
                    {
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtp.Rows[d]["left"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtp.Rows[d]["right"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                    }
                }

                table.AddCell(c);
                imgp = GetDrw(descr1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.BorderWidth = 0;
                if (Information.IsNothing(imgp))
                {
                    ph = new Phrase("", fu8);
                    c1.Phrase = ph;
                }
                else
                {
                    imgp.ScalePercent(40);
                    c1.Image = imgp;
                }

                table.AddCell(c1);
                d3.AddCell(table);
            }
            else
            {
                table = new iTextSharp.text.pdf.PdfPTable(2);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=145";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                // The bush code line is left out only when descr2 contains "RSB" after its first
                // character. IndexOf returns -1 when the text is absent and 0 when it is at the
                // start, and both of those print the line.
                if (descr2.IndexOf("RSB") <= 0)
                {
                    cell = new iTextSharp.text.pdf.PdfPCell();
                    cell.BorderWidth = 0;
                    cell.Colspan = 2;
                    ph = new Phrase(descr1, fu10);
                    cell.Phrase = ph;
                    table.AddCell(cell);
                }

                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=59";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                d3.AddCell(table);
            }

            cd = new iTextSharp.text.pdf.PdfPCell();
            // The driven side repeats the driver steps with DriveN and heading 60; descr3 keeps
            // the driven pulley designation for the "RSB" check in the driven bush section.
            descr1 = Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(vResults[0]["beltid"])), Conversions.ToDouble(vResults[0]["DriveN"]), Conversions.ToDouble(vResults[0]["NoBelts"])));
            descr3 = descr1;
            table = new iTextSharp.text.pdf.PdfPTable(2);
            table.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            vMessages.RowFilter = "id=60";
            ph = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), ":", "", 1, -1, CompareMethod.Binary), fb);
            cell.Phrase = ph;
            table.AddCell(cell);
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            ph = new Phrase(descr1, fu10);
            cell.Phrase = ph;
            table.AddCell(cell);
            descr = GetDescr(descr1);
            if (descr != "")
            {
                c = new iTextSharp.text.pdf.PdfPTable(2);
                c.SetWidths(widths1);
                dtm = new DataTable();
                dtm = GetDataTable(descr1);
                {
                    var m15 = checked(dtm.Rows.Count - 1);
                    for (d = 0; d <= m15; d = checked(d + 1))
                    {
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtm.Rows[d]["left"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtm.Rows[d]["right"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                    }
                }

                table.AddCell(c);
                imgm = GetDrw(descr1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.BorderWidth = 0;
                if (Information.IsNothing(imgm))
                {
                    ph = new Phrase("", fu8);
                    c1.Phrase = ph;
                }
                else
                {
                    imgm.ScalePercent(40);
                    c1.Image = imgm;
                }

                table.AddCell(c1);
                d3.AddCell(table);
            }
            else
            {
                table = new iTextSharp.text.pdf.PdfPTable(2);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=60";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                ph = new Phrase(descr1, fu10);
                cell.Phrase = ph;
                table.AddCell(cell);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=59";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                d3.AddCell(table);
            }

            cd = new iTextSharp.text.pdf.PdfPCell();
            // The driven bush follows the same rules as the driver bush, using tbShaftDriveN for
            // the shaft size and message 146 as its heading.
            descr = GetTaperLockMulti(Conversions.ToString(vResults[0]["DriveN"]));
            vMessages.RowFilter = "id=59";
            switch (GetDifferentPulleysId(Conversions.ToInteger(vResults[0]["beltid"])))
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
                    {
                        descr1 = Conversions.ToString(Interaction.IIf(descr == "$", vMessages[0]["txt"], "PHF " + descr + Interaction.IIf(tbShaftDriveN.Text == "", "-...MM", "-" + tbShaftDriveN.Text + "MM")));
                        break;
                    }

                default:
                    {
                        descr1 = Conversions.ToString(Interaction.IIf(descr == "$", vMessages[0]["txt"], "PHF TB" + descr + Interaction.IIf(tbShaftDriveN.Text == "", "X...MM", "X" + tbShaftDriveN.Text + "MM")));
                        break;
                    }
            }

            table = new iTextSharp.text.pdf.PdfPTable(2);
            table.DefaultCell.BorderColor = iTextSharp.text.Color.BLUE;
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            vMessages.RowFilter = "id=146";
            ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
            cell.Phrase = ph;
            table.AddCell(cell);
            cell = new iTextSharp.text.pdf.PdfPCell();
            cell.BorderWidth = 0;
            cell.Colspan = 2;
            ph = new Phrase(descr1, fu10);
            cell.Phrase = ph;
            table.AddCell(cell);
            descr = GetDescr(descr1);
            if (descr != "" & Strings.InStr(descr1, "...") < 1)
            {
                c = new iTextSharp.text.pdf.PdfPTable(2);
                c.SetWidths(widths1);
                dtl = new DataTable();
                dtl = GetDataTable(descr1);
                {
                    var m16 = checked(dtl.Rows.Count - 1);
                    for (d = 0; d <= m16; d = checked(d + 1))
                    {
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtl.Rows[d]["left"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                        c1 = new iTextSharp.text.pdf.PdfPCell();
                        c1.PaddingBottom = 1f;
                        c1.PaddingTop = 1f;
                        c1.BorderColor = iTextSharp.text.Color.BLUE;
                        ph = new Phrase(Conversions.ToString(dtl.Rows[d]["right"]), fu8);
                        c1.Phrase = ph;
                        c.AddCell(c1);
                    }
                }

                table.AddCell(c);
                imgl = GetDrw(descr1);
                c1 = new iTextSharp.text.pdf.PdfPCell();
                c1.BorderWidth = 0;
                if (Information.IsNothing(imgl))
                {
                    ph = new Phrase("", fu8);
                    c1.Phrase = ph;
                }
                else
                {
                    imgl.ScalePercent(40);
                    c1.Image = imgl;
                }

                table.AddCell(c1);
                d3.AddCell(table);
            }
            else
            {
                table = new iTextSharp.text.pdf.PdfPTable(2);
                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=146";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                // This check reads descr3, so whether the driven bush line is printed depends on
                // the driven pulley designation.
                if (descr3.IndexOf("RSB") <= 0)
                {
                    cell = new iTextSharp.text.pdf.PdfPCell();
                    cell.BorderWidth = 0;
                    cell.Colspan = 2;
                    ph = new Phrase(descr1, fu10);
                    cell.Phrase = ph;
                    table.AddCell(cell);
                }

                cell = new iTextSharp.text.pdf.PdfPCell();
                cell.BorderWidth = 0;
                cell.Colspan = 2;
                vMessages.RowFilter = "id=59";
                ph = new Phrase(Conversions.ToString(vMessages[0]["txt"]), fb);
                cell.Phrase = ph;
                table.AddCell(cell);
                d3.AddCell(table);
            }

            // At this point d3 holds the six section cells, which form three full rows.
            document.Add(d3);
            cb.BeginText();
            cb.SetTextMatrix(110f, 90f);
            cb.SetFontAndSize(bfComic, 7f);
            vMessages.RowFilter = "id=20";
            cb.ShowText(Conversions.ToString(vMessages[0]["txt"]));
            cb.SetTextMatrix(110f, 82f);
            cb.SetFontAndSize(bfComic, 7f);
            cb.ShowText("© CALNORA " + Conversions.ToString(DateTime.Now.Year));
            {
                var m17 = Information.UBound(id);
                for (i2 = 0; i2 <= m17; i2 = checked(i2 + 1))
                {
                    cb.SetTextMatrix(110f, checked(74 - i2 * 8));
                    cb.SetFontAndSize(bfComic, 7f);
                    cb.ShowText(id[i2]);
                }
            }

            cb.EndText();
            cb.BeginText();
            cb.SetTextMatrix(300f, 20f);
            cb.SetFontAndSize(bfComic, 8f);
            cb.ShowText("2/2");
            cb.EndText();
            // Close writes the file and releases the stream. DocumentOpener.Open must come after this,
            // or the viewer would see an incomplete file.
            document.Close();
            // The results view gets back the filter saved in picture, so the form shows the same
            // rows as before the report was built.
            vResults.RowFilter = picture;
            DocumentOpener.Open(AppDomain.CurrentDomain.BaseDirectory + "itextsharpSingle.pdf");
        }
    }
}
