/*
 * Turns the summary detail rows into PDF table cells, interpolates belt-length correction curves,
 * lets the user pick which grid columns are visible, and moves grid data to and from spreadsheet
 * files. SingleTableData briefly refilters VDet2 by the less flag and puts the old filter back
 * before returning. The column pickers keep the last choice in pomarr and pomarrsingle, so the
 * dialog reopens with it. Both exports build a styled workbook, then hand it to SaveBook, which
 * writes one fixed file, offers retries on failure and opens it on success. Message texts are
 * fetched by refiltering vMessages to one id, and that filter is left in place.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        /// <summary>
        /// Summary table data print
        /// </summary>
        private iTextSharp.text.pdf.PdfPTable SingleTableData(iTextSharp.text.pdf.PdfPTable tbl, iTextSharp.text.Font f, iTextSharp.text.Font fb, iTextSharp.text.Font fr)
        {
            iTextSharp.text.pdf.PdfPCell c;
            int j;
            // The current filter is saved and restored at the end, so callers see VDet2 unchanged;
            // less picks the rows flagged Less=1, otherwise those flagged More=1.
            string oldFilter = VDet2.RowFilter;
            if (less)
            {
                VDet2.RowFilter = "Less=1";
            }
            else
            {
                VDet2.RowFilter = "More=1";
            }

            j = 0;
            // The bound stops one short of Count - 1, so the last row of the filtered view is not
            // printed; with 5 rows only indexes 0 to 3 are read.
            for (int i = 0; i <= VDet2.Count - 1 - 1; i++)
            {
                // Only rows without an image produce cells, and each such row adds exactly two
                // cells, name then value, so in a two-column table every printed row fills one
                // table row.
                if (Information.IsDBNull(VDet2[i]["img"]))
                {
                    // Regular rows use f and every other style uses fb; "<br>" is replaced by a
                    // space at every occurrence from the first character on.
                    if (Operators.ConditionalCompareObjectEqual(VDet2[i]["FontStyle"], FontStyle.Regular, false))
                    {
                        iTextSharp.text.Phrase p = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(VDet2[i]["name"]), "<br>", " ", 1, -1, CompareMethod.Binary), f);
                        c = new iTextSharp.text.pdf.PdfPCell();
                        c.Phrase = p;
                        c.BorderWidth = 0f;
                        c.PaddingLeft = 0f;
                        // Padding depends on the row style: Bold rows get 6 points above, others
                        // 1, and all get 2 below.
                        if (Operators.ConditionalCompareObjectEqual(VDet2[i]["FontStyle"], FontStyle.Bold, false))
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 6f;
                        }
                        else
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 1f;
                        }

                        tbl.AddCell(c);
                    }
                    else
                    {
                        iTextSharp.text.Phrase p = new iTextSharp.text.Phrase(Strings.Replace(Conversions.ToString(VDet2[i]["name"]), "<br>", " ", 1, -1, CompareMethod.Binary), fb);
                        c = new iTextSharp.text.pdf.PdfPCell();
                        c.Phrase = p;
                        c.BorderWidth = 0f;
                        c.PaddingLeft = 0f;
                        if (Operators.ConditionalCompareObjectEqual(VDet2[i]["FontStyle"], FontStyle.Bold, false))
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 6f;
                        }
                        else
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 1f;
                        }

                        tbl.AddCell(c);
                    }

                    // The txt column only chooses the font: valLeft is printed in fr when txt is
                    // set and in f when it is DBNull; txt itself is never printed.
                    if (!Information.IsDBNull(VDet2[i]["txt"]))
                    {
                        iTextSharp.text.Phrase p = new iTextSharp.text.Phrase(Conversions.ToString(VDet2[i]["valLeft"]), fr);
                        c = new iTextSharp.text.pdf.PdfPCell();
                        c.Phrase = p;
                        c.BorderWidth = 0f;
                        c.PaddingLeft = 0f;
                        if (Operators.ConditionalCompareObjectEqual(VDet2[i]["FontStyle"], FontStyle.Bold, false))
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 6f;
                        }
                        else
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 1f;
                        }

                        tbl.AddCell(c);
                    }
                    else
                    {
                        iTextSharp.text.Phrase p = new iTextSharp.text.Phrase(Conversions.ToString(VDet2[i]["valLeft"]), f);
                        c = new iTextSharp.text.pdf.PdfPCell();
                        c.Phrase = p;
                        c.BorderWidth = 0f;
                        c.PaddingLeft = 0f;
                        if (Operators.ConditionalCompareObjectEqual(VDet2[i]["FontStyle"], FontStyle.Bold, false))
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 6f;
                        }
                        else
                        {
                            c.PaddingBottom = 2f;
                            c.PaddingTop = 1f;
                        }

                        tbl.AddCell(c);
                    }

                    j += 1;
                }
            }

            // The same table object that was passed in is returned, now with the new cells added.
            VDet2.RowFilter = oldFilter;
            return tbl;
        }

        public float CurveAprox(string Tbl, float Xval, int Yptr, string AproxType)
        {
            float CurveAprox;
            int j, i;
            float[,] x = new float[101, 201];
            float[] y = new float[101];
            int nx = default;
            float[] px = new float[101];
            float[] py = new float[101];
            int ny = default;
            float[] pz = new float[101];
            // Only "BeltLengthCorrection" sets sizes, 39 points per curve and 43 rows; for any
            // other name nx and ny stay 0, so the loops below read nothing.
            switch (Tbl ?? "")
            {
                case "BeltLengthCorrection":
                    {
                        nx = 39;
                        ny = 43;
                        break;
                    }
            }

            // Row 0 of vBeltLengthCorrection holds the abscissae c1 to c39, stored in y[0] to
            // y[38]; this view is read whatever Tbl names.
            for (j = 1; j <= nx; j++)
                y[j - 1] = Conversions.ToSingle(vBeltLengthCorrection[0]["c" + Conversions.ToString(j)]);
            // Rows 1 to 42 of the view go to x[1] to x[42], so Yptr 1 picks the first curve after
            // the abscissa row and Yptr 0 yields all zeros.
            for (j = 1; j <= ny - 1; j++)
            {
                for (i = 1; i <= nx; i++)
                    x[j, i - 1] = Conversions.ToSingle(vBeltLengthCorrection[j]["c" + Conversions.ToString(i)]);
            }

            for (i = 0; i <= nx - 1; i++)
                pz[i] = x[Yptr, i];
            // The first two characters are compared case-sensitively: "LINEAR" or "LI" selects
            // Linear, while "li", "" or anything else falls to Lagrange.
            if (Operators.CompareString(Strings.Mid(AproxType, 1, 2), "LI", false) == 0)
            {
                // nx - 1 is 38, the last index of the 39 points held in y and pz.
                CurveAprox = Linear(nx - 1, y, pz, Xval);
            }
            else
            {
                CurveAprox = Lagrange(nx - 1, y, pz, Xval);
            }

            return CurveAprox;
        }

        /// <summary>
        /// Same interpolation as CurveAprox, but the curve table is read from the database through
        /// the shared conn, comm, dr and str fields, which are overwritten here.
        /// </summary>
        public float CurveAproxSingle(string Tbl, float Xval, int Yptr, string AproxType)
        {
            float CurveAproxSingle;
            int j, i;
            float[,] x = new float[101, 201];
            float[] y = new float[101];
            int nx = default;
            float[] px = new float[101];
            float[] py = new float[101];
            int ny = default;
            float[] pz = new float[101];
            switch (Tbl ?? "")
            {
                case "BeltLengthCorrection":
                    {
                        nx = 39;
                        ny = 43;
                        break;
                    }
            }

            // Closing brackets in the name are doubled so it stays one bracketed identifier;
            // ordering by id gives both reads below the same row order.
            str = "select * from [" + (Tbl ?? "").Replace("]", "]]") + "] order by id";
            comm = new System.Data.OleDb.OleDbCommand(str, conn);
            dr = comm.ExecuteReader();
            // The first row supplies the abscissae; if the table is empty y stays all zeros.
            if (dr.Read())
            {
                for (j = 1; j <= nx; j++)
                    y[j - 1] = Conversions.ToSingle(dr["c" + Conversions.ToString(j)]);
            }

            // The reader is closed and the query run again so the rows can be walked from the
            // start a second time.
            dr.Close();
            dr = comm.ExecuteReader();
            // This read skips the abscissa row already used above.
            dr.Read();
            // The second table row lands in x[2], the third in x[3], up to x[43]; x[1] is never
            // filled, so Yptr 1 gives zeros here.
            for (j = 2; j <= ny; j++)
            {
                // If the table has fewer than ny rows, the remaining curves stay zero.
                if (dr.Read())
                {
                    for (i = 1; i <= nx; i++)
                        x[j, i - 1] = Conversions.ToSingle(dr["c" + Conversions.ToString(i)]);
                }
            }

            for (i = 0; i <= nx - 1; i++)
                pz[i] = x[Yptr, i];
            if (Operators.CompareString(Strings.Mid(AproxType, 1, 2), "LI", false) == 0)
            {
                CurveAproxSingle = Linear(nx - 1, y, pz, Xval);
            }
            else
            {
                CurveAproxSingle = Lagrange(nx - 1, y, pz, Xval);
            }

            // The second reader stays open through the interpolation and is closed only here.
            dr.Close();
            return CurveAproxSingle;
        }

        /// <summary>
        /// Always returns 0; none of the arguments are read.
        /// </summary>
        public float CurveAprox_old(string Tbl, float Xval, int Yptr, string AproxType)
        {
            float CurveAprox = default;
            return CurveAprox;
        }

        private void lblSelectColumns_Click(object sender, EventArgs e)
        {
            var frm = new frmSelectVisibleColumns();
            // An earlier choice is handed to the dialog so it opens with it; on first use the
            // dialog starts from its own default.
            if (!Information.IsNothing(pomarr))
            {
                frm.ArrSelectedColumns = pomarr;
            }

            if (frm.ShowDialog() == DialogResult.OK)
            {
                // The returned list is kept so the next opening of the dialog shows this choice.
                pomarr = frm.ArrSelectedColumns;
                SetColumnsVisibility(frm.ArrSelectedColumns);
            }
        }

        private void SetColumnsVisibility(System.Collections.ArrayList arr)
        {
            int j, i;
            // Columns 0 to 2 are never hidden here; every later column is hidden before the chosen
            // ones are shown.
            for (j = 3; j <= dgvListOfDrives.ColumnCount - 1; j++)
                dgvListOfDrives.Columns[j].Visible = false;
            // Each entry is a checkbox name, and dropping "cb_" gives the column name, so "cb_X"
            // shows column "X"; a name with no matching column makes the indexer return null and
            // the assignment throw.
            for (i = 0; i <= arr.Count - 1; i++)
                dgvListOfDrives.Columns[arr[i].ToString().Replace("cb_", "")].Visible = true;
            // The del column is shown whether or not the list names it.
            dgvListOfDrives.Columns["del"].Visible = true;
        }

        private void lblSelectColumnsSingle_Click(object sender, EventArgs e)
        {
            var frm = new frmSelectVisibleColumnsSingle();
            if (!Information.IsNothing(pomarrsingle))
            {
                frm.ArrSelectedColumns = pomarrsingle;
            }

            if (frm.ShowDialog() == DialogResult.OK)
            {
                pomarrsingle = frm.ArrSelectedColumns;
                SetColumnsVisibilitySingle(frm.ArrSelectedColumns);
            }
        }

        private void SetColumnsVisibilitySingle(System.Collections.ArrayList arr)
        {
            int j, i;
            for (j = 3; j <= dgvResults.ColumnCount - 1; j++)
            {
                // WarningTxt is left as it is while the other columns are hidden, and is forced
                // visible below.
                if (Operators.CompareString(dgvResults.Columns[j].Name, "WarningTxt", false) != 0)
                {
                    dgvResults.Columns[j].Visible = false;
                }
            }

            for (i = 0; i <= arr.Count - 1; i++)
                dgvResults.Columns[arr[i].ToString().Replace("cb_", "")].Visible = true;
            dgvResults.Columns["WarningTxt"].Visible = true;
        }

        private void pbExportToExcelSingle_Click(object sender, EventArgs e)
        {
            // The results grid is exported under the sheet name "Batch drive check".
            ExportGridToExcel(dgvResults, "Batch drive check");
        }

        /// <summary>
        /// Writes the visible columns of a results grid to BatchDriveCheck.xls and opens it.
        /// </summary>
        private void ExportGridToExcel(DataGridView grid, string sheetName)
        {
            int colcount, i, j;
            // An empty grid returns before any message is shown or any file is written.
            if (grid.RowCount == 0)
                return;
            // Message 174 is shown before every export; indexing [0] throws if no message has that
            // id.
            vMessages.RowFilter = "id=174";
            MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);

            // Excel
            var book = new CarlosAg.ExcelXmlWriter.Workbook();
            // Four styles are registered; the cells written here use only sHead and sText.
            CarlosAg.ExcelXmlWriter.WorksheetStyle style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sHead");
            style.Font.Bold = true;
            style.Alignment.WrapText = true;
            style.Alignment.Vertical = CarlosAg.ExcelXmlWriter.StyleVerticalAlignment.Top;
            style.Font.FontName = "CALNORA Chevin Light";
            style.Interior.Color = "#c0c0c0";
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sText");
            style.Font.Bold = false;
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sGreen");
            style.Font.Bold = false;
            style.Font.Color = "Green";
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sRed");
            style.Font.Bold = false;
            style.Font.Color = "Red";
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            var eDbl = CarlosAg.ExcelXmlWriter.DataType.NotSet;
            var eStr = CarlosAg.ExcelXmlWriter.DataType.String;
            var eNumber = CarlosAg.ExcelXmlWriter.DataType.Number;
            var sheet = book.Worksheets.Add(sheetName);

            // Columns
            colcount = 1;
            CarlosAg.ExcelXmlWriter.WorksheetRow headerRow = sheet.Table.Rows.Add();
            // Only visible columns are exported, in grid order; "-\r\n" is removed so a header
            // split with a hyphen over two lines is joined, "Ab-\r\ncd" becoming "Abcd".
            for (i = 0; i <= grid.ColumnCount - 1; i++)
            {
                if (grid.Columns[i].Visible)
                {
                    headerRow.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(grid.Columns[i].HeaderText.Replace("-\r\n", ""), "sHead"));
                    colcount += 1;
                }
            }

            // Data 
            for (j = 0; j <= grid.RowCount - 1; j++)
            {
                CarlosAg.ExcelXmlWriter.WorksheetRow row = sheet.Table.Rows.Add();
                for (i = 0; i <= grid.ColumnCount - 1; i++)
                {
                    if (grid.Columns[i].Visible)
                    {
                        // Numeric values are written as numbers with commas turned into periods,
                        // so "12,5" is stored as 12.5.
                        if (Versioned.IsNumeric(grid.Rows[j].Cells[i].Value))
                        {
                            row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(grid.Rows[j].Cells[i].Value.ToString().Replace(",", "."), eNumber, "sText"));
                        }
                        else
                        {
                            // Non-numeric values are written as text; a null value becomes an
                            // empty string.
                            row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(Conversions.ToString(grid.Rows[j].Cells[i].Value), eStr, "sText"));
                        }
                    }
                }
            }

            // colcount starts at 1 and counts visible columns, so with 3 visible columns widths
            // are set on columns 1 to 4.
            for (i = 1; i <= colcount; i++)
            {
                var c = new CarlosAg.ExcelXmlWriter.WorksheetColumn();
                c.Index = i;
                c.Width = 120;
                sheet.Table.Columns.Add(c);
            }

            SaveBook(book);
            book = null;
        }

        private void pbExportToExcelInput_Click(object sender, EventArgs e)
        {
            int colcount, i, j, k;
            if (dgvListOfDrives.RowCount == 0)
                return;
            // Three message texts, ids 175 to 177, are joined line by line into one warning shown
            // before the export.
            vMessages.RowFilter = "id=175";
            CarlosAg.ExcelXmlWriter.Workbook book;
            CarlosAg.ExcelXmlWriter.WorksheetColumn c;
            CarlosAg.ExcelXmlWriter.DataType eStr, eNumber;
            CarlosAg.ExcelXmlWriter.WorksheetRow row;
            CarlosAg.ExcelXmlWriter.DataType eDbl;
            CarlosAg.ExcelXmlWriter.Worksheet sheet;
            CarlosAg.ExcelXmlWriter.WorksheetStyle style;
            string mes1, mes2, mes3;
            mes1 = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=176";
            mes2 = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=177";
            mes3 = Conversions.ToString(vMessages[0]["txt"]);
            MessageBox.Show(mes1 + "\r\n" + mes2 + "\r\n" + mes3, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);

            // Excel
            book = new CarlosAg.ExcelXmlWriter.Workbook();
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sHead");
            style.Font.Bold = true;
            style.Alignment.WrapText = true;
            style.Alignment.Vertical = CarlosAg.ExcelXmlWriter.StyleVerticalAlignment.Top;
            style.Font.FontName = "CALNORA Chevin Light";
            style.Interior.Color = "#c0c0c0";
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sText");
            style.Font.Bold = false;
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sGreen");
            style.Font.Bold = false;
            style.Font.Color = "Green";
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            style = new CarlosAg.ExcelXmlWriter.WorksheetStyle("sRed");
            style.Font.Bold = false;
            style.Font.Color = "Red";
            style.Font.FontName = "CALNORA Chevin Light";
            style.Font.Size = 10;
            book.Styles.Add(style);
            eDbl = CarlosAg.ExcelXmlWriter.DataType.NotSet;
            eStr = CarlosAg.ExcelXmlWriter.DataType.String;
            eNumber = CarlosAg.ExcelXmlWriter.DataType.Number;
            sheet = book.Worksheets.Add("Batch drive check");

            // Columns
            colcount = 1;
            row = sheet.Table.Rows.Add();
            // The header comes from tblColumns, or tblColumnsInch when the Inch setting is on, and
            // writes every entry whatever the grid's column visibility.
            for (k = 0; k <= tblColumns.Length - 1; k++)
            {
                row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(Conversions.ToString(Interaction.IIf(My.MySettingsProperty.Settings.Inch, tblColumnsInch[k], tblColumns[k])), eStr, "sHead"));
                colcount += 1;
            }

            // Data 
            for (j = 0; j <= dgvListOfDrives.RowCount - 1; j++)
            {
                row = sheet.Table.Rows.Add();
                // Data comes from grid columns 1 to ColumnCount - 2, leaving out column 0 and the
                // last column; the header lines up only when tblColumns has ColumnCount - 2
                // entries.
                var loopTo2 = checked(dgvListOfDrives.ColumnCount - 2);
                for (i = 1; i <= loopTo2; i++) // col 'del' is ignored
                {
                    // Columns 1 and 2 are written as text; from column 3 on, a blank value gives
                    // an empty cell and any other value a number.
                    if (i >= 3)
                    {
                        if (Operators.CompareString(GetVal(dgvListOfDrives.Rows[j].Cells[i].Value), "", false) == 0)
                        {
                            row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell("", "sText"));
                        }
                        else
                        {
                            // Commas become periods so a value such as "3,75" is stored as the
                            // number 3.75.
                            row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(GetVal(dgvListOfDrives.Rows[j].Cells[i].Value).ToString().Replace(",", "."), eNumber, "sText"));
                        }
                    }
                    else
                    {
                        row.Cells.Add(new CarlosAg.ExcelXmlWriter.WorksheetCell(GetVal(dgvListOfDrives.Rows[j].Cells[i].Value), eStr, "sText"));
                    }
                }
            }

            // colcount is tblColumns.Length + 1; with 10 headers, column 10, the last data column,
            // is hidden and the others are 170 wide.
            for (i = 1; i <= colcount; i++)
            {
                c = new CarlosAg.ExcelXmlWriter.WorksheetColumn();
                c.Index = i;
                if (i == checked(colcount - 1))
                {
                    c.Hidden = true;
                }
                else
                {
                    c.Width = 170;
                }

                sheet.Table.Columns.Add(c);
            }

            SaveBook(book);
            book = null;
        }

        private void SaveBook(CarlosAg.ExcelXmlWriter.Workbook book)
        {
            string appName;
            bool done;
            // The file always has this name in the application base directory, so each export
            // overwrites the previous one.
            appName = AppDomain.CurrentDomain.BaseDirectory + "BatchDriveCheck.xls";

            done = false;
            // Saving is retried until it succeeds or the user cancels.
            while (!done)
            {
                try
                {
                    book.Save(appName);
                    done = true;
                }
                catch (Exception ex)
                {
                    done = false;
                    // Any save failure shows message 178 with Retry and Cancel; Cancel leaves done
                    // false, so nothing is opened.
                    vMessages.RowFilter = "id=178";
                    if (MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning) == DialogResult.Cancel)
                        break;
                }
            }

            if (done)
            {
                // The file is opened only after a successful save.
                DocumentOpener.Open(appName);
            }
        }

        private void pbImportFromExcelInput_Click(object sender, EventArgs e)
        {
            var fDialog = new OpenFileDialog();
            fDialog.DefaultExt = "xls";
            fDialog.AddExtension = true;
            fDialog.Filter = "CALNORA Power Transmission Calculation (*.xls, *.xlsx)|*.xls;*.xlsx";
            // Cancelling clears opened and returns without reading anything.
            if (fDialog.ShowDialog() == DialogResult.Cancel)
            {
                opened = false;
                return;
            }

            // The non-standard length label is cleared before the file is read.
            lblNonStandLength.Text = "";
            // Only names ending in ".xls" or ".xlsx" go on; these checks are case-sensitive, so
            // ".XLS" returns here with opened unchanged.
            if (!fDialog.FileName.EndsWith(".xls") & !fDialog.FileName.EndsWith(".xlsx"))
                return;
            if (!fDialog.FileName.EndsWith(".xlsx") & !fDialog.FileName.EndsWith(".xls"))
                return;
            string path = fDialog.FileName;
            // An animated busy cursor is shown while ReadFromExcel runs, then the default cursor
            // is restored.
            this.Cursor = PTCalc.CursorFactory.Create("Working.ani");
            ReadFromExcel(path);
            this.Cursor = Cursors.Default;
            // opened is cleared after the import, as it is on cancel.
            opened = false;
        }
    }
}
