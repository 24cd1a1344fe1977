/*
 * Builds the drive-details views for the selected batch result and exports them to PDF.
 * DetailsMulti rebuilds the TableLayoutPanelDetails2 grid from the rows of VDet2 that match the
 * `less` flag, and in the full view it also adds two instrument images with captions taken from
 * vMessages. btnPdf_Click reads the selected grid row's batch from vBatchCheck and refills arrP
 * through FillListedPulleys. It then sets isSynchBelt from the belt type, recomputes the detail
 * tables and forces for index 0, restores the grid selection and calls the PDF export. The work
 * goes through the shared filters on VDet2, vMessages and vBatchCheck, so each step leaves its
 * filter set for the next.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void DetailsMulti()
        {
            lblWait.Visible = false;
            int r;
            FontStyle fontStyle = default;
            int i;
            Label m;
            PictureBox p;
            string save = VDet2.RowFilter;
            // The `less` flag picks the row subset: rows flagged Less=1 for the short view, More=1
            // otherwise. The filter stays in force for the loop and for the row count used below.
            if (less)
                VDet2.RowFilter = "Less=1";
            else VDet2.RowFilter = "More=1";

            // Find searches nested controls too, and [0] needs the panel to exist. The panel is
            // hidden and layout is suspended so the many Add calls below cause one relayout, at
            // ResumeLayout.
            TableLayoutPanel p2 = (TableLayoutPanel) Controls.Find("TableLayoutPanelDetails2", true)[0];
            p2.AutoSize = true;
            p2.Visible = false;
            p2.Controls.Clear();
            p2.SuspendLayout();
            m = new Label();
            p = new PictureBox();
            {
                int loopTo = VDet2.Count - 1;
                // Filtered row i always goes into table row i. When `less` is true, `& !less`
                // makes both tests false, so every row takes the name/value branch. In the full
                // view a row with an img value adds nothing but still uses up its row index.
                for (i = 0; i <= loopTo; i++)
                {
                    if (!Information.IsDBNull(RuntimeHelpers.GetObjectValue(VDet2[i]["img"])) & !less)
                    {
                    }
                    else if (!Information.IsDBNull(RuntimeHelpers.GetObjectValue(VDet2[i]["txt"])) & !less)
                    {
                        // The stored integer is cast to the FontStyle flags, so 1 gives Bold and 0
                        // gives Regular.
                        fontStyle = (FontStyle)Conversions.ToInteger(VDet2[i]["FontStyle"]);
                        m = new Label();
                        // With start 1 and count -1, every "<br>" is replaced, matched
                        // case-sensitively, so the text shows as separate lines.
                        m.Text = Strings.Replace(Conversions.ToString(VDet2[i]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
                        p2.Controls.Add(m, 0, i);
                        p2.SetColumnSpan(m, Conversions.ToInteger(VDet2[i]["Span"]));
                        m.Anchor = AnchorStyles.Right;
                        m.Font = new Font("Verdana", Conversions.ToSingle(VDet2[i]["FontSize"]), fontStyle);
                        m.ForeColor = Color.Red;
                        m.AutoSize = true;
                    }

                    else
                    {
                        fontStyle = (FontStyle)Conversions.ToInteger(VDet2[i]["FontStyle"]);
                        m = new Label();
                        m.Text = Strings.Replace(Conversions.ToString(VDet2[i]["Name"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
                        p2.Controls.Add(m, 0, i);
                        p2.SetColumnSpan(m, Conversions.ToInteger(VDet2[i]["Span"]));
                        m.Anchor = AnchorStyles.Left;
                        m.Font = new Font("Verdana", Conversions.ToSingle(VDet2[i]["FontSize"]), fontStyle);
                        m.ForeColor = Color.FromArgb(51, 51, 51);
                        m.AutoSize = true;
                        // A value label goes in column 1 only when the name spans one column. A
                        // wider span leaves the row with just the name. The name "l" + i lets the
                        // value label be found by its row index.
                        if (Operators.ConditionalCompareObjectEqual(VDet2[i]["Span"], 1, false))
                        {
                            m = new Label();
                            m.Name = "l" + Conversions.ToString(i);
                            m.Text = Strings.Replace(Conversions.ToString(VDet2[i]["valLeft"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
                            p2.Controls.Add(m, 1, i);
                            p2.SetColumnSpan(m, Conversions.ToInteger(VDet2[i]["Span"]));
                            m.Anchor = AnchorStyles.Right;
                            m.Font = new Font("Verdana", Conversions.ToSingle(VDet2[i]["FontSize"]), fontStyle);
                            m.ForeColor = Color.FromArgb(51, 51, 51);
                            m.AutoSize = true;
                        }
                    }
                }
            }

            // When the loop ends, i equals VDet2.Count, so r = Count + 1. For example, 5 rows give
            // r = 6, a spacer row at 12, images at rows 13 and 15, captions at 14 and 16, and a
            // last spacer at 17.
            r = i + 1;
            m = new Label();
            m.Text = "";
            // Empty labels in all three columns of one row pad the bottom of the table.
            p2.Controls.Add(m, 0, r + 6);
            m.Anchor = AnchorStyles.Left;
            m = new Label();
            m.Text = "";
            p2.Controls.Add(m, 1, r + 6);
            m.Anchor = AnchorStyles.Right;
            m = new Label();
            m.Text = "";
            p2.Controls.Add(m, 2, r + 6);
            m.Anchor = AnchorStyles.Right;

            // Only the full view adds the instrument images. They load from the images folder
            // under the application base directory, and Image.FromFile throws if a file is
            // missing.
            if (!less)
            {
                p = new PictureBox();
                p.Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images/Belt tension gauge.jpg");
                p.SizeMode = PictureBoxSizeMode.AutoSize;
                p2.Controls.Add(p, 0, r + 7);
                p2.SetColumnSpan(p, 3);
                m = new Label();
                m.Name = "l" + Conversions.ToString(1000);
                // The caption comes from the vMessages row with id 77, and [0] needs that row to
                // exist. Here "<br>" becomes a space instead of a line break. fontStyle is the
                // last loop row's style, or Regular if no rows matched.
                vMessages.RowFilter = "id=77";
                m.Text = Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", " ", 1, -1, CompareMethod.Binary);
                p2.Controls.Add(m, 0, r + 8);
                p2.SetColumnSpan(m, 3);
                m.Anchor = AnchorStyles.Left;
                m.Font = new Font("Verdana", 7f, fontStyle);
                m.ForeColor = Color.FromArgb(51, 51, 51);
                m.AutoSize = true;


                p = new PictureBox();
                p.Image = Image.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images/CALNORA Belt Frequency Meter.jpg");
                p.SizeMode = PictureBoxSizeMode.AutoSize;
                p2.Controls.Add(p, 0, r + 9);
                p2.SetColumnSpan(p, 3);
                m = new Label();
                m.Name = "l" + Conversions.ToString(1000);
                // This leaves vMessages filtered to id=78 after the method returns.
                vMessages.RowFilter = "id=78";
                m.Text = Strings.Replace(Conversions.ToString(vMessages[0]["txt"]), "<br>", " ", 1, -1, CompareMethod.Binary);
                p2.Controls.Add(m, 0, r + 10);
                p2.SetColumnSpan(m, 3);
                m.Anchor = AnchorStyles.Left;
                m.Font = new Font("Verdana", 7f, fontStyle);
                m.ForeColor = Color.FromArgb(51, 51, 51);
                m.AutoSize = true;

                m = new Label();
                m.Text = "";
                p2.Controls.Add(m, 0, r + 11);
                m.Anchor = AnchorStyles.Left;
                m = new Label();
                m.Text = "";
                p2.Controls.Add(m, 1, r + 11);
                m.Anchor = AnchorStyles.Right;
                m = new Label();
                m.Text = "";
                p2.Controls.Add(m, 2, r + 11);
                m.Anchor = AnchorStyles.Right;
            }


            p2.ResumeLayout();
            p2.Visible = true;
            // Clearing the filter lets later users of VDet2 see all its rows again.
            VDet2.RowFilter = "";
        }

        private void btnPdf_Click(object sender, EventArgs e)
        {
            // With no results there is nothing to export. The selected row's index is saved for
            // later, and SelectedRows[0] needs a row to be selected.
            if (dgvResults.Rows.Count <= 0)
                return;
            if (dgvResults.Rows.Count > 0)
                selRow = dgvResults.SelectedRows[0].Index;
            else
                selRow = 0;
            // visitedTab is raised to at least 3 and never lowered here.
            if (visitedTab < 3)
            {
                visitedTab = 3;
            }

            // Filtering vBatchCheck by the grid's batchid makes [0] that batch's row, which holds
            // its belt type.
            vBatchCheck.RowFilter = Conversions.ToString(Operators.ConcatenateObject("id = ", dgvResults.SelectedRows[0].Cells["batchid"].Value));
            object refType = vBatchCheck[0]["belttype"];
            FillListedPulleys(Conversions.ToInteger(refType));
            // Belt types 30 through 38 count as synchronous belts. VB object equality lets a
            // numeric value of any type match.
            if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 30, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 31, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 32, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 33, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 34, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 35, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 36, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 37, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(refType, 38, false)) ? 1 : 0))
            {
                isSynchBelt = true;// COMPARE TO SYNCH BELTS
            }
            else
            {
                isSynchBelt = false;
            }

            // The tables are rebuilt and the values set for index 0 before the synchronous or
            // V-belt forces are computed from them.
            MakeDetailsTable();
            MakeDetTable();
            SetValues(0);
            if (isSynchBelt)
            {
                ForcesSynch(0);// COMPARE TO Synch Belts 
            }
            else
            {
                ForcesV(0);
            }

            tlpResults_Click(null, null);
            if (dgvResults.Rows.Count > 0)
            {
                try
                {
                    // Selecting the saved row again brings back the earlier selection. Any
                    // exception is caught and cleared through ProjectData so the export still
                    // runs.
                    dgvResults.Rows[selRow].Selected = true;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    var error = ex;
                    ProjectData.ClearProjectError();
                }
            }

            // The PDF is written last, after all detail data has been recomputed for the selected
            // batch.
            SendToPdf_iTextSharp();
        }

        /// <summary>
        /// arrP for the drive whose details are shown: the listed diameters of its pulley family,
        /// as FillCmbPulleys lists them for the belt type of the input (frmBatchRedesign fills it
        /// per drive with its FillCmbPulleys(belttype)).
        /// </summary>
        private void FillListedPulleys(int belttype)
        {
            var listed = new DataSet();
            // Only diameters with status 1 or 2 are listed. Status 2 values get " #" appended so
            // they can be told apart in the list.
            var adapter = new System.Data.OleDb.OleDbDataAdapter("select iif(status=2, DatumDiam + ' #', DatumDiam) as diam from PulleysDiameters where status in (1,2) and belt_id=?", conn);
            // OleDb binds `?` placeholders by position, so the parameter name is not used for
            // matching.
            adapter.SelectCommand.Parameters.AddWithValue("@belt_id", GetDifferentPulleysId(belttype));
            adapter.Fill(listed);
            // arrP is replaced on each call, so it holds only the pulleys of the current belt
            // type.
            arrP = new System.Collections.ArrayList();
            foreach (DataRow p in listed.Tables[0].Rows)
                arrP.Add(p["diam"]);
        }
    }
}
