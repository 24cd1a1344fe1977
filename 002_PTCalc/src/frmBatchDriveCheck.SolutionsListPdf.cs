/*
 * Builds the solutions-list PDF for the batch drive check form and provides database lookups keyed
 * by a designation string. GetDataTable, GetDrw and GetDescr each open the form's shared OleDb
 * connection, run queries through the shared str, comm and dr fields, and close the connection
 * again. Because they reuse this one connection and command state, their calls must not overlap.
 * The button handler checks that vResults has rows and then calls PrintListOfSolutions. That
 * method picks a base font by culture and language setting, writes header and data tables in
 * blocks of 47 rows per page, draws footer text directly on each page, and opens the written file.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Data.OleDb;
using iTextSharp.text.pdf;
using System.Diagnostics;
using iTextSharp.text;
using System.IO;
using System.Globalization;
using Microsoft.VisualBasic;

namespace PTCalc
{
    #region frmBatchDriveCheck
    public partial class frmBatchDriveCheck
    {
#region "Methods"
        //Get Data From The Database
        public DataTable GetDataTable(string dsgn)
        {
            // flds holds the comma-separated field names read from [table]. The k-th name
            // (0-based) is paired with description column TC(k+1).
            string[] flds = null;
            DataTable dtData = new DataTable();
            dtData.Columns.Add("left", typeof(string));
            dtData.Columns.Add("right", typeof(string));
            DataRow drNewRow = dtData.NewRow();
            // tab_id stays 0 when no tabdata_m row matches dsgn, and the second query then runs
            // with tab_id=0.
            int tab_id = 0;
            // The connection must be closed on entry, or Open throws.
            conn.Open();
            try
            {
            // Get the Selected Record
            str = "select tab_id_w from tabdata_m where dsgn=?";
            comm = new OleDbCommand(str, conn);
            // OleDb binds ? placeholders by position, so "@dsgn" is only a label. A null dsgn is
            // sent as an empty string.
            comm.Parameters.AddWithValue("@dsgn", dsgn ?? "");
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                tab_id = Convert.ToInt32(dr["tab_id_w"]);
            }
            dr.Close();
            // tab_id comes from Convert.ToInt32, so it is concatenated into the SQL text as a
            // number instead of being bound.
            str = "select flds from [table] where tab_id=" + Convert.ToString(tab_id);
            comm = new OleDbCommand(str, conn);
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                // Entries may carry spaces after each comma. They are trimmed where each name is
                // used below.
                flds = Convert.ToString(dr["flds"]).Split(',');
            }
            dr.Close();
            str = "";
            // Builds a select list of 27 value/description pairs. For example, i = 1 appends
            // "tabdata_m.c1, tabdesc_lng.tc1, ".
            for (int i = 1; i <= 27; i++)
            {
                str = str + "tabdata_m.c" + i .ToString()+ ", tabdesc_lng.tc" + i .ToString()+ ", ";
            }
            // Drops the final ", " so the list ends with "tabdesc_lng.tc27 " before the from
            // clause.
            str = str.Substring(0, str.Length - 2) + " ";
            // The two ? placeholders receive dsgn in the order the parameters are added: the first
            // for the outer dsgn filter, the second for the nested subquery that finds tabdesc_id.
            // The language id from settings is appended as text.
            str = "select " + str + " from tabdata_m, tabdesc_lng, [table] where tabdata_m.dsgn=? and tabdesc_lng.tabdesc_id=" + "(select tabdesc_id from [table] where tab_id=(select top 1 tab_id_w from tabdata_m where dsgn=?)) and tabdesc_lng.lng_id=" + My.MySettingsProperty.Settings.lng; comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@dsgn1", dsgn ?? "");
            comm.Parameters.AddWithValue("@dsgn2", dsgn ?? "");
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                // Only the first result row is read.
                dr.Read();
                // i starts at 2 so that i - 1 names description columns from TC1 upward and i - 2
                // indexes flds from 0. Example: flds = {"c3", " c5"} gives the pairs (TC1, c3) and
                // (TC2, c5).
                for (int i = 2; i <= flds.Length + 1; i++)
                {
                    drNewRow = dtData.NewRow();
                    string strFld2, strFld1;
                    strFld1 = string.Format("TC{0}", (i - 1));
                    strFld2 = flds[i - 2].Trim();
                    // A row is added only when both the description and the value are non-null, so
                    // the result can have fewer rows than flds has entries. The non-short-circuit
                    // & looks up both columns every time.
                    if (!Information.IsDBNull(dr[strFld1]) & !Information.IsDBNull(dr[strFld2]))
                    {
                        drNewRow["left"] = dr[strFld1];
                        drNewRow["right"] = dr[strFld2];
                        dtData.Rows.Add(drNewRow);
                    }
                }
            }
            dr.Close();
            }
            finally
            {
                // The finally closes the connection even when a query or a column lookup throws,
                // leaving it closed for the next caller.
                conn.Close();
            }
            // The result has columns "left" (the description text) and "right" (the value), with
            // one row per field kept.
            return dtData;
        }


        //Get Image Drw From Database
        public Image GetDrw(string dsgn)
        {
            // Opens the shared connection unconditionally, so the connection must be closed on
            // entry, as in GetDataTable.
            conn.Open();
            str = "select drw from tabdata_m where dsgn=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@dsgn", dsgn ?? "");
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                // drw holds a file name relative to the drws folder under the application
                // directory.
                str = Convert.ToString(dr["drw"]);
            }
            else
            {
                str = "";
            }
            dr.Close();
            conn.Close();
            Image img;
            if ((str!=""))
            {
                // A stored value of a single dash means the design has no drawing. It yields null,
                // the same as an empty or missing value.
                if (str == "–")
                {
                    img = null;
                }
                else
                {
                    // Image.GetInstance loads the named file from disk. Only the empty and dash
                    // cases return null without reading a file.
                    img = Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "drws\\" + str);
                }

            }
            else
            {
                img = null;
            }
            return img;
        }
        //Get Head Description From Corresponding Table_lng table
        public string GetDescr(string dsgn)
        {
            string ret_value = "";
            // Opens only when the connection is closed, so unlike GetDataTable and GetDrw this
            // method can be called with it already open. It still closes the connection at the
            // end.
            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
            }
            // The subquery takes the first tab_id_w for dsgn, and the lng setting selects the
            // language row.
            str = "select description from table_lng where tab_id=(select top 1 tab_id_w from tabdata_m where dsgn=?) and lng_id=" + My.MySettingsProperty.Settings.lng;
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@dsgn", dsgn ?? "");
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                ret_value = Convert.ToString(dr["description"]);
            }
            dr.Close();
            conn.Close();
            // Returns an empty string when no description row exists for that table and language.
            return ret_value;
        }
#endregion

#region "Control Events Hadlers"
        //PrintSolution List Button Click event
        private void btnListPDF_Click(object sender, System.EventArgs e)
        {

            // Nothing is printed without results, so PrintListOfSolutions always starts with at
            // least one row in vResults and index 0 is valid.
            if (vResults is null)
            {
                return;
            }
            if (vResults.Count == 0)
            {
                return;
            }
            PrintListOfSolutions();

        }
        // PrintListOfSolutions
        private void PrintListOfSolutions()
        {
            // Writes itextsharpList.pdf in the application directory, replacing any previous list,
            // and then opens it. Every branch of the font selection below assigns bsFont, which
            // the compiler requires before the fonts are created from it.
            BaseFont bsFont;
            Document doc = new Document();
            doc.SetPageSize(PageSize.A4);
            // Change the Page setup here, 72 points = 1 inch
            // Left, Right, Top, Bottom
            doc.SetMargins(96.4F, 14.3F, 68.35F, 10);
            Font fontBlank;
            Font fontBlueBold, fontBoldFrst, fontBoldRed;
            PdfContentByte cb;
            int intFooterPage;
            Phrase prPhrase;
            Cell cl;
            PdfPTable tbl, tblDt;
            Table tblFooter;
            Image imLogo;
            PdfWriter writer;
            System.IO.FileStream pdfFile = null;
            // ...and this writer messages are going to be addressed to the file
            try
            {
                // FileMode.Create overwrites an existing file. If creating the stream or the
                // writer throws, message 18 is shown and the method returns without writing
                // anything.
                writer = PdfWriter.GetInstance(doc, pdfFile = new System.IO.FileStream(AppDomain.CurrentDomain.BaseDirectory + "itextsharpList.pdf", System.IO.FileMode.Create));
            }
            catch (Exception ex)
            {
                // vMessages is filtered to one message id, read at index 0, and then cleared
                // again. Every message below follows the same pattern.
                vMessages.RowFilter = "id=18";
                MessageBox.Show(Convert.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OK, MessageBoxIcon.Stop);
                vMessages.RowFilter = "";
                return;
            }
            // Open comes after GetInstance so the writer receives all the document's content.
            doc.Open();
            // The culture names "ru-RU" and "zh-CN" need glyphs outside CP1252, so only these two
            // cultures try a Unicode font first.
            string cur_cult = CultureInfo.CurrentCulture.ToString();
            if (cur_cult == "ru-RU" || cur_cult == "zh-CN")
            {
                // The fonts folder is chosen by whether c:\winnt exists: c:\winnt\fonts if it
                // does, c:\windows\fonts otherwise.
                if (Directory.Exists(@"c:\winnt"))
                {
                    try
                    {
                        if (File.Exists(@"c:\winnt\fonts\ARIALUNI.TTF"))
                        {
                            // IDENTITY_H encoding with embedding set to true lets any character
                            // the font contains be written.
                            bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", BaseFont.IDENTITY_H, true);
                        }
                        else
                        {
                            // When Arial Unicode is missing, the user is told, and Verdana is used
                            // instead, or the built-in Helvetica if Verdana is also missing.
                            MessageBox.Show("Please, install Arial Unicode MS font to view" + '\r' + "current culture\'s unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                            {
                                bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", BaseFont.IDENTITY_H, true);

                            }
                            else
                            {
                                bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, false);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // If creating the font with IDENTITY_H throws, the same file order is
                        // tried again with CP1252 encoding.
                        if (File.Exists(@"c:\winnt\fonts\ARIALUNI.TTF"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\ARIALUNI.TTF", BaseFont.CP1252, true);
                        }
                        else
                        {
                            MessageBox.Show("Please, install Arial Unicode MS font to view" + '\r' + "current culture\'s unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                            {
                                bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", BaseFont.CP1252, true);

                            }
                            else
                            {
                                bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, false);

                            }
                        }
                    }
                }
                else
                {
                    try
                    {
                        if (File.Exists(@"c:\windows\fonts\ARIALUNI.TTF"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", BaseFont.IDENTITY_H, true);
                        }
                        else
                        {
                            MessageBox.Show("Please, install Arial Unicode MS font to view" + '\r' + "current culture\'s unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                            {
                                bsFont = BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", BaseFont.IDENTITY_H, true);
                            }
                            else
                            {
                                bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, false);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        if (File.Exists(@"c:\windows\fonts\ARIALUNI.TTF"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\windows\fonts\ARIALUNI.TTF", BaseFont.CP1252, true);
                        }
                        else
                        {
                            MessageBox.Show("Please, install Arial Unicode MS font to view" + '\r' + "current culture\'s unicode characters.", "CALNORA Power Transmission Calculations", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                            {
                                bsFont = BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", BaseFont.CP1252, true);
                            }
                            else
                            {
                                bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, false);
                            }
                        }
                    }
                }
            }
            else
            {
                // Other cultures skip Arial Unicode and go straight to Verdana or Helvetica, with
                // the same CP1252 retry on failure.
                try
                {
                    if (Directory.Exists(@"c:\winnt"))
                    {
                        if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", BaseFont.IDENTITY_H, true);

                        }
                        else
                        {
                            bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, false);
                        }
                    }
                    else
                    {

                        if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", BaseFont.IDENTITY_H, true);
                        }
                        else
                        {
                            bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.IDENTITY_H, false);
                        }
                    }
                }
                catch (Exception ex)
                {
                    if (Directory.Exists(@"c:\winnt"))
                    {
                        if (File.Exists(@"c:\winnt\fonts\verdana.ttf"))
                        {
                            bsFont = BaseFont.CreateFont(@"c:\winnt\fonts\verdana.ttf", BaseFont.CP1252, true);

                        }
                        else
                        {
                            bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, false);
                        }
                    }
                    else if (File.Exists(@"c:\windows\fonts\verdana.ttf"))
                    {
                        bsFont = BaseFont.CreateFont(@"c:\windows\fonts\verdana.ttf", BaseFont.CP1252, true);
                    }
                    else
                    {
                        bsFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, false);
                    }
                }
            }
            // Language 22 replaces whatever font was chosen above with simsun.ttf from the
            // application directory. This call has no fallback, so a missing file throws here.
            if (My.MySettingsProperty.Settings.lng == 22)
            {
                bsFont = BaseFont.CreateFont(AppDomain.CurrentDomain.BaseDirectory + "simsun.ttf", BaseFont.IDENTITY_H, true);
            }
            // fontBlank at 5 points is only used to space the top of the first page. It is
            // replaced by an 8-point font before the tables are built.
            fontBlank = new Font(bsFont, 5);
            fontBlueBold = new Font(bsFont, 12);
            fontBoldFrst = new Font(bsFont, 8, iTextSharp.text.Font.BOLD);
            fontBoldRed = new Font(bsFont, 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED);
            //page Number
            doc.PageCount = 1;
            //Image
            imLogo = Image.GetInstance(AppDomain.CurrentDomain.BaseDirectory + "images/BackGround.gif");
            // The background image is stretched to the full A4 page size and later placed at 0,0
            // on every page.
            imLogo.ScaleAbsoluteHeight(doc.PageSize.Height);
            imLogo.ScaleAbsoluteWidth(doc.PageSize.Width);

            // cb writes straight onto the current page at absolute coordinates in points from the
            // bottom-left corner, outside the document flow. This keeps the footer text in fixed
            // positions whatever the table height.
            cb = writer.DirectContent;

            // Page-count estimate for the "n/N" footer uses 47 rows per page, the same as the
            // multi-page loop below. Example: 95 results gives ceil(95/47) = 3 pages,
            // and the last page then holds row 94.
            intFooterPage = Convert.ToInt32(Math.Round(Math.Ceiling(vResults.Count / (double)47)));
            // An empty paragraph in the 5-point font moves the title slightly below the top
            // margin.
            prPhrase = new Phrase("", fontBlank);
            doc.Add(new Paragraph(prPhrase));
            vMessages.RowFilter = "id=210";
            str = Convert.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=19";
            // Insert Title as Solutions List & Machine Number
            prPhrase = new Phrase(Convert.ToString(vMessages[0]["txt"] + " - " + str + " " + tbMachineNumber.Text), fontBlueBold);
            vMessages.RowFilter = "";
            doc.Add(new Paragraph(prPhrase));
            prPhrase = new Phrase(" ", fontBlueBold);
            doc.Add(new Paragraph(prPhrase));

            // Creat Table and set tables widths
            tbl = new PdfPTable(9);

            // These are relative column widths, and each of the three arrays sums to 100. tblW1 is
            // used for the header when the language setting is 5 and tblW90100 otherwise; tblWDt1
            // is always used for the data rows.
            int[] tblW90100 = {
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
            int[] tblW1 = {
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
            int[] tblWDt1 = {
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
            if (My.MySettingsProperty.Settings.lng == 5)
            {
                tbl.SetWidths(tblW1);
            }
            else
            {
                tbl.SetWidths(tblW90100);
            }
            // Both branches below replace these tables with new ones before any table is added to
            // the document.
            tblDt = new PdfPTable(9);
            tblFooter = new Table(1);
            // From here on, fontBlank is the 8-point font passed to the table builders and used
            // for spacer cells.
            fontBlank = new Font(bsFont, 8);
            // Footer 1 page
            if (vResults.Count < 45)
            {
                tbl = new PdfPTable(9);
                tbl.WidthPercentage = 100;
                if (My.MySettingsProperty.Settings.lng == 5)
                {
                    tbl.SetWidths(tblW1);
                }
                else
                {
                    tbl.SetWidths(tblW90100);
                }
                tblDt = new PdfPTable(9);
                tblDt.WidthPercentage = 100;
                tblDt.SetWidths(tblWDt1);
                // ListTableHeader receives the new header table and the 8-point font. Its result
                // goes into the flow before the data rows.
                doc.Add(ListTableHeader(tbl, fontBlank));
                cb.BeginText();
                // Footer lines start at x = 110, just right of the 96.4-point left margin.
                cb.SetTextMatrix(110, 75);
                cb.SetFontAndSize(bsFont, 7);
                vMessages.RowFilter = "id=20";
                cb.ShowText(Convert.ToString(vMessages[0]["txt"]));
                cb.SetTextMatrix(110, 67);
                cb.SetFontAndSize(bsFont, 7);
                cb.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
                vMessages.RowFilter = "id=21";
                str = Convert.ToString(vMessages[0]["txt"]);
                vMessages.RowFilter = "id=22";
                str = Convert.ToString(str + vMessages[0]["txt"]);
                vMessages.RowFilter = "";
                // Messages 21 and 22 are joined and split at "<br>", and each part is drawn 8
                // points lower than the last: y = 59, 51, 43 and so on.
                string[] arr = str.Split(new string[] {
            "<br>"
        }, StringSplitOptions.None);
                int i;
                for (i = 0; i <= arr.Length - 1; i++)
                {
                    cb.SetTextMatrix(110, 59 - i * 8);
                    cb.SetFontAndSize(bsFont, 7);
                    cb.ShowText(arr[i]);
                }
                cb.EndText();
                cb.BeginText();
                cb.SetTextMatrix(110, 90);
                cb.SetFontAndSize(bsFont, 8);
                vMessages.RowFilter = "id=23";
                // The date line sits above the footer block at y = 90, in day/month/year form.
                cb.ShowText(vMessages[0]["txt"] + " " + DateTime.Now.ToString("dd/MM/yyyy"));
                vMessages.RowFilter = "";
                cb.EndText();
                cb.BeginText();
                // This text block sets no font, so it draws with the 8-point font set in the block
                // just before.
                cb.SetTextMatrix(325, 20);
                cb.ShowText("1/1");
                cb.EndText();
                // ListTableData receives an inclusive index range into vResults, here 0 to Count -
                // 1, which covers every result.
                doc.Add(ListTableData(0, vResults.Count - 1, tblDt, fontBlank));
                // In this branch the background image is added after the tables; in the multi-page
                // branch it is added first on each page.
                imLogo.SetAbsolutePosition(0, 0);
                doc.Add(imLogo);
            }

            // Footer with X pages
            else
            {
                // latest_foot counts the pages the loop writes, so it ends at intFooterPage - 1,
                // the index of the last page.
                int latest_foot, i, ii;
                latest_foot = 0;
                // The loop writes every page except the last, which is built after the loop.
                // Example: 50 results give intFooterPage = 2, so the loop runs once for ii = 0
                // with rows 0 to 46. The final page then holds rows 47 to 49 and reads "2/2".
                var loopTo1 = intFooterPage - 2;
                for (ii = 0; ii <= loopTo1; ii++)
                {
                    imLogo.SetAbsolutePosition(0, 0);
                    doc.Add(imLogo);
                    tbl = new PdfPTable(9);
                    tbl.WidthPercentage = 100;
                    if (My.MySettingsProperty.Settings.lng == 5)
                    {
                        tbl.SetWidths(tblW1);
                    }
                    else
                    {
                        tbl.SetWidths(tblW90100);
                    }
                    tblDt = new PdfPTable(9);
                    tblDt.WidthPercentage = 100;

                    tblDt.SetWidths(tblWDt1);
                    // From the second page on, a borderless one-cell Table holding an empty phrase
                    // is added before the header as vertical spacing.
                    if (ii > 0)
                    {
                        tblFooter = new Table(1);
                        tblFooter.BorderWidth = 0;
                        tblFooter.Width = 100;
                        prPhrase = new Phrase("", fontBlank);
                        cl = new Cell(prPhrase);
                        cl.BorderWidth = 0;
                        tblFooter.AddCell(cl, 0, 0);
                        doc.Add(tblFooter);
                    }
                    doc.Add(ListTableHeader(tbl, fontBlank));
                    // Data
                    doc.Add(ListTableData(ii * 47, ii * 47 + 47 - 1, tblDt, fontBlank));
                    // Footer Text

                    if (ii == 0)
                    {
                        cb.BeginText();
                        cb.SetTextMatrix(110, 75);
                        cb.SetFontAndSize(bsFont, 7);
                        vMessages.RowFilter = "id=20";
                        cb.ShowText(Convert.ToString(vMessages[0]["txt"]));
                        cb.SetTextMatrix(110, 67);
                        cb.SetFontAndSize(bsFont, 7);
                        cb.ShowText("© CALNORA " + DateTime.Now.Year.ToString());
                        vMessages.RowFilter = "id=21";
                        str = Convert.ToString(vMessages[0]["txt"]);
                        vMessages.RowFilter = "id=22";
                        str = Convert.ToString(str + vMessages[0]["txt"]);
                        string[] arr1 = str.Split(new string[] {
                    "<br>"
                }, StringSplitOptions.None);
                        for (i = 0; i <= arr1.Length - 1; i++)
                        {
                            cb.SetTextMatrix(110, 59 - i * 8);
                            cb.SetFontAndSize(bsFont, 7);
                            cb.ShowText(arr1[i]);
                        }
                        cb.EndText();
                    }
                    cb.BeginText();
                    cb.SetTextMatrix(110, 90);
                    cb.SetFontAndSize(bsFont, 8);
                    vMessages.RowFilter = "id=23";
                    cb.ShowText(vMessages[0]["txt"] + " " + DateTime.Now.ToString("dd/MM/yyyy"));
                    vMessages.RowFilter = "";
                    cb.EndText();
                    cb.BeginText();
                    cb.SetTextMatrix(325, 20);
                    // The page label is ii + 1 over intFooterPage; for example, ii = 1 of 3 pages
                    // gives "2/3".
                    cb.ShowText((ii + 1).ToString() + "/" + intFooterPage.ToString());

                    cb.EndText();
                    // NewPage ends the current page, so the text just drawn through cb stays on
                    // it.
                    doc.NewPage();
                    latest_foot = latest_foot + 1;
                }
                // The final page always gets the spacer table, even when it is the only page, as
                // happens with 45 to 47 results.
                imLogo.SetAbsolutePosition(0, 0);
                doc.Add(imLogo);
                tbl = new PdfPTable(9);
                tbl.WidthPercentage = 100;
                if (My.MySettingsProperty.Settings.lng == 5)
                {
                    tbl.SetWidths(tblW1);
                }
                else
                {
                    tbl.SetWidths(tblW90100);
                }
                tblDt = new PdfPTable(9);
                tblDt.WidthPercentage = 100;
                tblDt.SetWidths(tblWDt1);
                tblFooter = new Table(1);
                tblFooter.BorderWidth = 0;
                tblFooter.Width = 100;
                prPhrase = new Phrase("", fontBlank);
                cl = new Cell(prPhrase);
                cl.BorderWidth = 0;
                tblFooter.AddCell(cl, 0, 0);
                doc.Add(tblFooter);
                doc.Add(ListTableHeader(tbl, fontBlank));
                cb.BeginText();
                cb.SetTextMatrix(110, 90);
                cb.SetFontAndSize(bsFont, 8);
                vMessages.RowFilter = "id=23";
                cb.ShowText(vMessages[0]["txt"] + " " + DateTime.Now.ToString("dd/MM/yyyy"));
                vMessages.RowFilter = "";
                cb.EndText();
                cb.BeginText();
                cb.SetTextMatrix(325, 20);
                // latest_foot + 1 equals intFooterPage here, so the last page always reads "N/N".
                cb.ShowText((latest_foot + 1).ToString() + "/" + intFooterPage.ToString());
                cb.EndText();
                // The final page takes every remaining row from latest_foot*47 to the end. It may
                // hold at most 47 rows, since the page estimate uses the same 47 rows per page.
                doc.Add(ListTableData(latest_foot * 47, vResults.Count - 1, tblDt, fontBlank));
            }
            // Close Document and show the output
            doc.Close();
            // iTextSharp.LGPLv2.Core leaves the file open on Close: it is released here for the
            // viewer and for the next report.
            pdfFile.Close();
            // DocumentOpener receives the finished file's path only after the stream has been
            // released.
            DocumentOpener.Open(AppDomain.CurrentDomain.BaseDirectory + "itextsharpList.pdf");
        }

#endregion

    }
    #endregion
}
