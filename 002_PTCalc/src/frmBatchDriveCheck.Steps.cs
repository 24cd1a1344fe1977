using System;
using System.Data;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.My;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// A small picture showing a short text, for the clickable icons whose artwork is not in
        /// the code base (Excel export/import, the delete column).
        /// </summary>
        private static Bitmap TextIcon(string text)
        {
            var bmp = new Bitmap(36, 16);
            using (Graphics g = Graphics.FromImage(bmp))
            using (var fnt = new Font("Verdana", 7f, FontStyle.Bold))
            using (var format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
            {
                g.Clear(Color.FromArgb(33, 115, 70));
                g.DrawString(text, fnt, Brushes.White, new RectangleF(0, 0, bmp.Width, bmp.Height), format);
            }
            return bmp;
        }

        /// <summary>
        /// Checks the list: every drive of BatchCheck is solved (V-belts with GetSolutionsV,
        /// belt types 30 to 38 with GetSolutionsSynch) into a fresh results table with its
        /// warnings, which the results step then shows.
        /// </summary>
        private void btnSolve_Click(object sender, EventArgs e)
        {
            vBatchCheck.RowFilter = "";
            if (vBatchCheck.Count == 0)
                return;
            Cursor = CursorFactory.Create("Working.ani");
            MakeGridTable();
            for (int i = 0; i < vBatchCheck.Count; i++)
            {
                int belttype = Conversions.ToInteger(vBatchCheck[i]["belttype"]);
                // SetValues reads isSynchBelt, so it is set for each drive first.
                isSynchBelt = belttype >= 30 && belttype <= 38;
                SetValues(i);
                if (isSynchBelt)
                    GetSolutionsSynch(i);
                else
                    GetSolutionsV(i);
                // The solve marks a service factor outside its band as "under" or "over"; that is
                // the drive's warning (Warnings 2 and 3), in the grid and in the details.
                DataRow solution = tSingleSolutions.Rows[tSingleSolutions.Rows.Count - 1];
                string warning = "";
                object underover = solution["underover"];
                if (Operators.ConditionalCompareObjectEqual(underover, "under", false) || Operators.ConditionalCompareObjectEqual(underover, "over", false))
                {
                    vWarnings.RowFilter = Operators.ConditionalCompareObjectEqual(underover, "under", false) ? "id=2" : "id=3";
                    warning = Conversions.ToString(vWarnings[0]["txt"]);
                    vWarnings.RowFilter = "";
                }
                solution["WarningTxt"] = warning;
                solution["DetWarningTxt"] = warning;
            }
            vBelts.RowFilter = "";
            // A view of its own: the details and the PDF filter the table's DefaultView for a drive.
            vSingleSolutions = new DataView(tSingleSolutions);
            Cursor = Cursors.Default;
            tlpResults_Click(sender, e);
        }

        /// <summary>
        /// Step 3: the details of the drive selected in the results, with its drawing.
        /// vBatchCheck stays filtered to that drive, as the PDF and redesign steps read row 0.
        /// </summary>
        private void tlpDetails_Click(object sender, EventArgs e)
        {
            if (dgvResults.SelectedRows.Count == 0)
                return;
            if (visitedTab < 3)
                visitedTab = 3;
            object beltspeed = dgvResults.SelectedRows[0].Cells["beltspeedsingle"].Value;
            vBatchCheck.RowFilter = "id = " + Conversions.ToString(dgvResults.SelectedRows[0].Cells["batchid"].Value);
            int belttype = Conversions.ToInteger(vBatchCheck[0]["belttype"]);
            isSynchBelt = belttype >= 30 && belttype <= 38;
            FillListedPulleys(belttype);
            MakeDetailsTable();
            MakeDetTable();
            Details();
            GetBelt();
            lblBeltLengthTextD.Text = Conversions.ToString(vBatchCheck[0]["beltlength"]);
            lblBeltSpeedTextD.Text = Conversions.ToString(beltspeed);

            double driver = Conversions.ToDouble(vBatchCheck[0]["driverdiameter"]);
            double driven = Conversions.ToDouble(vBatchCheck[0]["drivendiameter"]);
            // Synchronous pulleys are given in teeth: the drawing takes the pitch diameter.
            double pitch = MySettingsProperty.Settings.Inch ? _unitConverter.ConvertMMToInch(synchpitch) : synchpitch;
            double k = isSynchBelt ? pitch / 3.14159 : 1.0;
            _main.CalledFromPlantMappingMulti = false;
            try
            {
                _main.Drw(pbDrw, pbDrw, tlpMessage, lblErr, tlpMessage, lblErr, Conversions.ToSingle(vBatchCheck[0]["centerdistance"]),
                    (float)(driver * k), (float)(driven * k), belttype, driver, driven);
            }
            catch (Exception exc)
            {
            }
            tlpDetails.Enabled = true;
            TabControl1.SelectedTab = TabPage3;
        }

        /// <summary>
        /// From the details to the redesign: the redesign input is taken from the selected drive.
        /// </summary>
        private void btnNext3_Click(object sender, EventArgs e)
        {
            if (dgvResults.SelectedRows.Count == 0)
                return;
            vBatchCheck.RowFilter = "id = " + Conversions.ToString(dgvResults.SelectedRows[0].Cells["batchid"].Value);
            TransferInput();
            tlpInput.Enabled = true;
            tlpInput_Click(sender, e);
        }

        /// <summary>
        /// Step 4: the redesign input and the belt choice.
        /// </summary>
        private void tlpInput_Click(object sender, EventArgs e)
        {
            if (visitedTab < 4)
                visitedTab = 4;
            TabControl1.SelectedTab = TabPage4;
        }

        /// <summary>
        /// From the redesign input to the solutions: the mandatory fields must hold positive
        /// numbers and at least one belt must be chosen. The input is kept in tblInput (an empty
        /// optional field as 0) and the data of the chosen belts is read for the solve.
        /// </summary>
        private void btnNext4_Click(object sender, EventArgs e)
        {
            errp.Tag = 1;
            CheckMandatoryFields();
            if (Operators.ConditionalCompareObjectEqual(errp.Tag, 0, false))
                return;
            if (!IsAnythingSelected())
            {
                vMessages.RowFilter = "id=5";
                MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            tblInput.Rows.Clear();
            DataRow row = tblInput.NewRow();
            foreach (string name in Input)
            {
                string text = TableLayoutPanelInput.Controls.Find(name, true)[0].Text.Trim();
                row[name] = text == "" ? 0.0 : Convert.ToDouble(text.Replace(",", "."), numFormat);
            }
            tblInput.Rows.Add(row);

            // A progress window while the data is read; GetPulleysAndBeltsViews ends the thread
            // that keeps it open, and the window closes.
            var progress = new Form
            {
                FormBorderStyle = FormBorderStyle.FixedToolWindow, ControlBox = false, ShowInTaskbar = false,
                StartPosition = FormStartPosition.CenterParent, ClientSize = new Size(240, 60), Text = Text
            };
            progress.Controls.Add(new Label { Text = lblWait.Text, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter });
            progress.Show(this);
            progress.Refresh();
            m_ProdThread = new Thread(KeepProgress);
            m_ProdThread.IsBackground = true;
            m_ProdThread.Start(progress);
            while ((m_ProdThread.ThreadState & ThreadState.WaitSleepJoin) == 0)
                Thread.Sleep(1);
            GetPulleysAndBeltsViews();
            tlpList.Enabled = true;
            tlpList_Click(sender, e);
        }

        /// <summary>
        /// Lives as long as the progress window: when the thread is aborted, the window is closed
        /// on the form's thread.
        /// </summary>
        private void KeepProgress(object progress)
        {
            try
            {
                Thread.Sleep(Timeout.Infinite);
            }
            catch (ThreadAbortException)
            {
                var frm = (Form)progress;
                frm.BeginInvoke(new MethodInvoker(frm.Close));
            }
        }

        /// <summary>
        /// Step 5: the solutions of the redesign.
        /// </summary>
        private void tlpList_Click(object sender, EventArgs e)
        {
            if (visitedTab < 5)
                visitedTab = 5;
            TabControl1.SelectedTab = TabPage5;
        }

        /// <summary>
        /// Step 6: the details of the solution selected in the solutions list, with its drawing,
        /// computed as its PDF page does.
        /// </summary>
        private void tlpDetails2_Click(object sender, EventArgs e)
        {
            if (dgvResults2.SelectedRows.Count == 0)
                return;
            if (visitedTab < 6)
                visitedTab = 6;
            DataGridViewRow row = dgvResults2.SelectedRows[0];
            int beltid = Conversions.ToInteger(row.Cells["beltid"].Value);
            isSynchBeltMulti = beltid >= 30 && beltid <= 38;
            string beltsFilter = vSelectedBeltsData.RowFilter;
            vSelectedBeltsData.RowFilter = "id = " + Conversions.ToString(beltid);
            double pitch = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[0]["SynchPitch"]), 0, vSelectedBeltsData[0]["SynchPitch"]));
            if (isSynchBeltMulti)
            {
                GetOverallDimensionsSynchMulti();
                ForcesSynchMulti(beltid);
                FillDetailsTableSynchMulti();
            }
            else
            {
                GetOverallDimensionsVMulti();
                ForcesVMulti(beltid);
                FillDetailsTableVMulti();
            }
            vSelectedBeltsData.RowFilter = beltsFilter;
            DetailsMulti();
            GetBeltType(beltid);
            double length = Conversions.ToDouble(row.Cells["BeltLength"].Value);
            lblBeltLengthTextD2.Text = Conversions.ToString(MySettingsProperty.Settings.Inch ? Math.Round(_unitConverter.ConvertMMToInch(length), 3) : length);
            lblBeltSpeedTextD2.Text = Conversions.ToString(row.Cells["BeltSpeed"].FormattedValue);

            // The grid shows inch values in inch mode, as the drawing of the multi view expects;
            // synchronous pulleys are in teeth and are drawn with their pitch diameter in mm.
            double driver = Conversions.ToDouble(row.Cells["DriveR"].Value);
            double driven = Conversions.ToDouble(row.Cells["DriveN"].Value);
            double k = isSynchBeltMulti ? pitch / 3.14159 : 1.0;
            _main.CalledFromPlantMappingMulti = true;
            try
            {
                _main.Drw(pbDrwD, pbDrwD, tlpMessageD, lblErrD2, tlpMessageD, lblErrD2, Conversions.ToSingle(row.Cells["CD"].Value),
                    (float)(driver * k), (float)(driven * k), beltid, driver, driven);
            }
            catch (Exception exc)
            {
            }
            _main.CalledFromPlantMappingMulti = false;
            tlpDetails2.Enabled = true;
            TabControl1.SelectedTab = TabPage6;
        }

        /// <summary>
        /// A new belt type: its pulleys, lengths and grooves are listed, and the belt data the
        /// input handlers compute with (synchronous or not, pitch, diameter correction, slip) is
        /// taken from Belts.
        /// </summary>
        private void cmbBeltType_SelectionChangeCommitted(object sender, EventArgs e)
        {
            int beltType = Conversions.ToInteger(cmbBeltType.SelectedValue);
            isSynchBelt = beltType >= 30 && beltType <= 38;
            vBelts.RowFilter = "id = " + Conversions.ToString(beltType);
            corr = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["diamcorrection"]), 0, vBelts[0]["diamcorrection"]));
            if (MySettingsProperty.Settings.Inch)
                corr = _unitConverter.ConvertMMToInch(corr);
            synchpitch = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["synchpitch"]), 0, vBelts[0]["synchpitch"]));
            vBelts.RowFilter = "";
            // The slip of the belt family, as for an imported drive.
            if (!MySettingsProperty.Settings.SlipCoefficient || isSynchBelt)
                SlipCoefficient = 1.0;
            else if (beltType == 23 || beltType == 24 || beltType == 25 || beltType == 39 || beltType == 40 || beltType == 41 || beltType == 42)
                SlipCoefficient = 0.995;
            else
                SlipCoefficient = 0.985;
            FillCmbPulleys();
            FillCmbLengths();
            FillCmbGrooves();
        }

        /// <summary>
        /// Another language: the form's texts, the messages and the warnings are read for it.
        /// </summary>
        private void cmbLng_SelectionChangeCommitted(object sender, EventArgs e)
        {
            FillForm(Conversions.ToInteger(cmbLng.SelectedValue));
            FillMessages();
            MakeWarningsTables();
        }

        /// <summary>
        /// Writes the visible columns of the solutions list to BatchDriveCheck.xls and opens it,
        /// as frmBatchRedesign's handler of the same name does for its list.
        /// </summary>
        private void pbExportToExcelMulti_Click(object sender, EventArgs e)
        {
            ExportGridToExcel(dgvResults2, "ListOfResults");
        }
    }
}
