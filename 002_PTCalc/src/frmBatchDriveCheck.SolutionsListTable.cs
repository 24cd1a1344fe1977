/*
 * Fills iTextSharp tables for a PDF list of batch drive-check solutions. ListTableHeader adds nine
 * borderless, left-aligned cells whose texts come from the vMessages view by message id.
 * ListTableData adds nine borderless cells for each row of vResults within an inclusive index
 * range. A PdfPTable fills its cells left to right and row by row, so each call of nine cells
 * fills one row of a nine-column table. Both methods return the same table object they were given,
 * so calls can be chained with the header first.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using iTextSharp.text;
using iTextSharp.text.pdf;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        private PdfPTable ListTableHeader(PdfPTable tbl, Font f)
        {
            // For language settings 3 and 7, the header font is cut to 7 points. The change is
            // made on the Font object the caller passed in, so it lasts after the method returns
            // and also applies to any data rows drawn with that same font.
            switch (My.MySettingsProperty.Settings.lng)
            {
                case 3:
                case 7:
                    {
                        f.Size = 7.0f;
                        break;
                    }
            }
            // Each RowFilter leaves only the message with that id in view, so vMessages[0] is that
            // message. If the id is missing, indexing [0] throws. Replace with start 1 and count
            // -1 turns every "<br>" into a CRLF line break. The comparison is binary and
            // case-sensitive, so "<BR>" is left as it is.
            vMessages.RowFilter = "id=84";
            Phrase p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            PdfPCell cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=24";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=25";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=26";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=27";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=28";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=29";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=30";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            vMessages.RowFilter = "id=31";
            p = new Phrase(Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary), f);
            cell = new PdfPCell();
            cell.Phrase = p;
            cell.BorderWidth = 0.0f;
            cell.HorizontalAlignment = Element.ALIGN_LEFT;
            tbl.AddCell(cell);
            // Clears the filter so that later reads of vMessages see all rows again rather than
            // only message 31.
            vMessages.RowFilter = "";
            return tbl;
        }
        private PdfPTable ListTableData(int start1, int end1, PdfPTable tbl, Font f)
        {
            // Both ends of the loop are included. For example, start1 = 0 and end1 = 9 write 10
            // rows, or 90 cells. If end1 is less than start1, nothing is added.
            int t = start1;
            int loopTo = end1;
            for (int i = t; i <= loopTo; i++)
            {
                // Each row is written in the same column order: design, belt count, the two drive
                // values, driven speed, CD, belt speed, SF, then price index. The first four are
                // written as plain text.
                Phrase p = new Phrase(Conversions.ToString(vResults[i]["BeltDsgn"]), f);
                PdfPCell cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                p = new Phrase(Conversions.ToString(vResults[i]["NoBelts"]), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                p = new Phrase(Conversions.ToString(vResults[i]["DriveR"]), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                p = new Phrase(Conversions.ToString(vResults[i]["DriveN"]), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                // Driven speed is rounded to two decimals first. The pattern then groups thousands
                // with a literal space, so 1234.567 appears as "1 234.57" when the decimal
                // separator is a period.
                p = new Phrase(Strings.Format(Math.Round(Conversions.ToDouble(vResults[i]["DrivenSpeed"]), 2), "### ##0.00"), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                // CD and belt speed are not rounded beforehand. The two-decimal pattern rounds
                // them when it formats them.
                p = new Phrase(Strings.Format(Conversions.ToDouble(vResults[i]["CD"]), "### ##0.00"), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);

                p = new Phrase(Strings.Format(Conversions.ToDouble(vResults[i]["BeltSpeed"]), "### ##0.00"), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);
                p = new Phrase(Strings.Format(vResults[i]["SF"], "### ##0.00"), f);
                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                cell.HorizontalAlignment = Element.ALIGN_LEFT;
                tbl.AddCell(cell);
                // Price index is shown to three decimals. If the value cannot be converted to a
                // double, the exception is caught and the raw value is written as text instead, so
                // the row is still completed.
                try
                {
                    p = new Phrase(Strings.Format(Conversions.ToDouble(vResults[i]["PriceIndex"]), "### ##0.000"), f);
                }
                catch (Exception ex)
                {
                    // SetProjectError and ClearProjectError keep the Visual Basic Err state in
                    // step with the caught exception. They do not change the result shown.
                    ProjectData.SetProjectError(ex);
                    p = new Phrase(Conversions.ToString(vResults[i]["PriceIndex"]), f);
                    ProjectData.ClearProjectError();
                }

                cell = new PdfPCell();
                cell.Phrase = p;
                cell.BorderWidth = 0.0f;
                // Only this last column is right-aligned; every other cell in both methods is
                // left-aligned.
                cell.HorizontalAlignment = Element.ALIGN_RIGHT;
                tbl.AddCell(cell);
            }

            return tbl;
        }

        private void btnPdf2_Click(object sender, EventArgs e)
        {
            // This handler builds no table itself; it passes the whole job to PrintSingleSolution.
            PrintSingleSolution();
        }
    }
}
