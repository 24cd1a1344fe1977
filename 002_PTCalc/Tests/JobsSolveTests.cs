using System;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;
using static PTCalc.Tests.TestSupport;

namespace PTCalc.Tests
{
    /// <summary>
    /// Jobs 5, 6, 7 and 10 of frmBatchDriveCheck as a user runs them on the program's own database:
    /// check the list, detail a result and report it as PDF, redesign a drive, and the same in
    /// inches. A timer answers the dialogs a handler opens; the written files are handed to an
    /// xdg-open of the test's own, which records them instead of starting a viewer.
    /// </summary>
    public class JobsSolveTests : IDisposable
    {
        private frmBatchDriveCheck F;

        /// <summary>Opens the form (Form_Load) on a list of the given BatchCheck rows.</summary>
        private void Start(params string[] drives)
        {
            FreshDatabase();
            F = new frmBatchDriveCheck();
            F.Show();
            Execute(F, drives.Select(d => "insert into BatchCheck (machinenumber, belttype, dsgn, nogrooves, motorpower, servicefactor, driverspeed, drivenspeed, driverdiameter, drivendiameter, centerdistance, beltlength) values (" + d + ")").ToArray());
            Call("FillListOfDrives");
        }

        public void Dispose() => F?.Dispose();

        private object Call(string method, params object[] args) => typeof(frmBatchDriveCheck).GetMethod(method, Any).Invoke(F, args);
        private T C<T>(string name) where T : Control => (T)F.Controls.Find(name, true)[0];
        private int Tab => C<TabControl>("TabControl1").SelectedIndex;
        private string[] Texts(params string[] controls) => controls.Select(c => C<Control>(c).Text).ToArray();

        /// <summary>Types text into a box and leaves it.</summary>
        private void Type(string box, string text)
        {
            C<Control>(box).Text = text;
            Call(box + "_Leave", C<Control>(box), EventArgs.Empty);
        }
        private ArrayList Belts => (ArrayList)typeof(frmBatchDriveCheck).GetField("arrBelts", Any).GetValue(F);

        /// <summary>Runs a handler as a click; the modal boxes it opens get answer (a message box is closed).</summary>
        private void Click(string handler, Action<Form> answer = null, object sender = null) =>
            Answering(answer ?? (m => m.Close()), () => Call(handler, sender ?? F, EventArgs.Empty));

        /// <summary>The file was written as a PDF and handed to the viewer.</summary>
        private static byte[] Pdf(string name)
        {
            byte[] pdf = File.ReadAllBytes(Dir + name);
            Assert.StartsWith("%PDF", System.Text.Encoding.ASCII.GetString(pdf, 0, Math.Min(4, pdf.Length)));
            Opened(name);
            return pdf;
        }

        /// <summary>The value beside a label of the solution's details.</summary>
        private string Detail(string label)
        {
            var details = C<TableLayoutPanel>("TableLayoutPanelDetails2").Controls.Cast<Control>().ToList();
            return details[details.FindIndex(c => c.Text == label) + 1].Text;
        }

        private const string M1 = "'M1', 7, 'SPA1320', 3, 7.5, 1.2, 1450, 725, 112, 224, 400, 1320";
        private const string M2 = "'M2', 36, '1200-8M-30', 30, 5.5, 1.4, 1450, 725, 30, 60, 400, 1200";
        private const string M3 = "'M3', 2, 'A50', 2, 4, 1.2, 1450, 725, 100, 200, 400, 1304";

        [Fact]
        public void Job5_CheckTheList_ResultsWithColouredWarnings_ColumnsAndExcel()
        {
            Start(M1, M2, M3);
            Click("btnSolve_Click");
            DataGridView g = C<DataGridView>("dgvResults");
            Assert.Equal(1, Tab);
            Assert.Equal(new[] { "1.21", "2.72", "0.92" }, g.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["ActSF"].Value));
            Assert.Equal(new[] { "8.5", "5.8", "7.59" }, g.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["beltspeedsingle"].Value));
            Assert.Equal(new[] { Color.Green, Color.Orange, Color.Red }, g.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["WarningTxt"].Style.ForeColor));
            Assert.Equal("OK", g.Rows[0].Cells["WarningTxt"].Value);

            Click("lblSelectColumnsSingle_Click", f => { ((CheckBox)f.Controls.Find("cb_ccsingle", true)[0]).Checked = false; ((Button)f.AcceptButton).PerformClick(); });
            Assert.False(g.Columns["ccsingle"].Visible);
            Assert.True(g.Columns["ActSF"].Visible);

            Click("pbExportToExcelSingle_Click");
            string xls = File.ReadAllText(Dir + "BatchDriveCheck.xls");
            Assert.Contains("Service factor below the required range", xls);
            Assert.Contains("Actual service factor", xls);
            Assert.DoesNotContain("Center distance (mm)", xls);
            Opened("BatchDriveCheck.xls");
        }

        [Fact]
        public void Job6_DetailsOfASelectedResult_DrawnAndEachReportedAsPdf()
        {
            Start(M1, M2);
            Click("btnSolve_Click");
            DataGridView g = C<DataGridView>("dgvResults");
            g.Rows[0].Selected = true;
            C<TextBox>("tbCD").Text = "900";             // left in the step-1 box by another drive
            Click("tlpDetails_Click");
            Assert.Equal(2, Tab);
            Assert.Contains(C<TableLayoutPanel>("TableLayoutPanelDetails").Controls.Cast<Control>(), c => c.Text == "573.5"); // overall length: 56 + 112 + M1's 400 + the allowance
            Assert.NotNull(C<PictureBox>("pbDrw").Image);
            Assert.Contains(C<TableLayoutPanel>("TableLayoutPanelDetails").Controls.Cast<Control>(), c => c.Text == "3SPA112"); // catalogue pulley
            Click("btnPdf_Click");
            byte[] first = Pdf("itextsharp.pdf");

            g.Rows[1].Selected = true;
            Click("tlpDetails_Click");
            Click("btnPdf_Click");
            Assert.NotEqual(first, Pdf("itextsharp.pdf")); // the second report replaces the first
            Click("tlpBelt_Click");
            Assert.Equal(2, C<DataGridView>("dgvListOfDrives").RowCount); // back at the list: all drives again
        }

        [Fact]
        public void Job6_LessAndMore_ShortAndFullDetails()
        {
            Start(M1);
            Click("btnSolve_Click");
            C<DataGridView>("dgvResults").Rows[0].Selected = true;
            Click("tlpDetails_Click");
            TableLayoutPanel details = C<TableLayoutPanel>("TableLayoutPanelDetails");
            int full = details.Controls.Count;
            ClickOn(C<Button>("btnLess"));
            Assert.InRange(details.Controls.Count, 1, full - 1);
            Click("btnPdf_Click");                       // the report of the short view
            int shortReport = Pdf("itextsharp.pdf").Length;
            ClickOn(C<Button>("btnMore"));
            Assert.Equal(full, details.Controls.Count);
            Click("btnPdf_Click");
            Assert.True(Pdf("itextsharp.pdf").Length > shortReport);
        }

        [Fact]
        public void Job7_RedesignOfASelectedDrive_SolutionsDetailsAndPdfs()
        {
            Start(M1, M2);
            Click("btnSolve_Click");
            C<DataGridView>("dgvResults").Rows[0].Selected = true;
            Click("tlpDetails_Click");
            Click("btnNext3_Click");
            Assert.Equal(3, Tab);
            Assert.Equal(new[] { "7.5", "49.39", "1.2", "1450", "725", "400" }, new[] { "tbRPM", "tbTM", "tbSFV", "tbSDriveRM", "tbSDriveNM", "tbCDM" }.Select(n => C<TextBox>(n).Text));

            // Service factors for a medium-duty machine, up to 10 h a day, soft start.
            Click("btnSF_Click", f => { f.Controls.OfType<GroupBox>().SelectMany(b => b.Controls.OfType<RadioButton>()).First(r => r.Text == "medium duty").Checked = true; ((Button)f.AcceptButton).PerformClick(); });
            Assert.Equal("1.1", C<TextBox>("tbSFV").Text);
            Assert.Equal("1.3", C<TextBox>("tbSFS").Text);
            Assert.Equal(new[] { 2, 7, 36 }, Belts.Cast<int>().OrderBy(b => b)); // the belts able to carry 7.5 kW
            Click("SelectAllSynch_Click");
            Assert.Equal(Enumerable.Range(30, 9), Belts.Cast<int>().OrderBy(b => b));
            Click("ChkDblClick", null, C<PictureBox>("cb8M"));  // its category: the HTD belts
            Assert.Equal(Enumerable.Range(35, 4), Belts.Cast<int>().OrderBy(b => b));
            Click("ChkChanged", null, C<PictureBox>("cbSPA"));
            Click("btnNext4_Click");
            Assert.Equal(4, Tab);

            Click("btnSolveMulti_Click");
            DataGridView g = C<DataGridView>("dgvResults2");
            Assert.Equal(14, g.Rows.Count);
            Assert.Equal(new object[] { "VALNEMEX SPA1400", 2.0, 132.0, 250.0, "100.000" }, new[] { "Belt2", "NB2", "DriveR", "DriveN", "PriceIndex" }.Select(c => g.Rows[0].Cells[c].Value));
            Assert.Contains(g.Rows.Cast<DataGridViewRow>(), r => ((string)r.Cells["Belt2"].Value).Contains("-8M-"));
            // The checked drive itself, at the centre distance its belt length gives (392 mm for 400).
            DataGridViewRow own = g.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["Belt2"].Value == "VALNEMEX SPA1320" && (double)r.Cells["DriveR"].Value == 112);
            Assert.Equal(1.204, (double)own.Cells["ActualSF"].Value, 3);
            Click("cbTB_Click", null, C<PictureBox>("cbTB"));  // pulleys for a taper bush off: the catalogue has no others
            Click("btnSolveMulti_Click");
            Assert.Equal(0, g.Rows.Count);
            Click("cbTB_Click", null, C<PictureBox>("cbTB"));
            Click("cbStock_Click", null, C<PictureBox>("cbStock"));  // nothing of these drives is in stock
            Click("btnSolveMulti_Click");
            Assert.Equal(0, g.Rows.Count);
            Click("cbStock_Click", null, C<PictureBox>("cbStock"));
            Click("btnSolveMulti_Click");
            Click("btnListPDF_Click");
            Pdf("itextsharpList.pdf");

            // A solution after the first row: its own number of belts gives the overall width.
            g.Rows.Cast<DataGridViewRow>().First(r => (double)r.Cells["NB2"].Value == 3).Selected = true;
            Click("tlpDetails2_Click");
            Assert.Equal("50", Detail("Overall width [mm]"));
            g.ClearSelection();
            g.Rows[0].Selected = true;
            Click("tlpDetails2_Click");
            Assert.Equal(5, Tab);
            Assert.NotNull(C<PictureBox>("pbDrwD").Image);
            TableLayoutPanel details = C<TableLayoutPanel>("TableLayoutPanelDetails2");
            int full = details.Controls.Count;
            ClickOn(C<Button>("btnLess2"));
            Assert.InRange(details.Controls.Count, 1, full - 1);
            Click("btnPdf2_Click");
            Pdf("itextsharp.pdf");
            ClickOn(C<Button>("btnMore2"));
            Assert.Equal(full, details.Controls.Count);
            File.Delete(Dir + "itextsharp.pdf");
            Click("btnPdf2_Click");
            Pdf("itextsharp.pdf");

            // Only a plus tolerance of the centre distance: no solution lies above 400 mm + 1 %.
            C<TextBox>("tbCDTolMinus").Text = "0";
            C<TextBox>("tbCDTolPlus").Text = "1";
            Click("btnNext4_Click");
            Click("btnSolveMulti_Click");
            Assert.NotEmpty(g.Rows);
            Assert.All(g.Rows.Cast<DataGridViewRow>(), r => Assert.InRange((double)r.Cells["CD"].Value, 0, 404));
        }

        [Fact]
        public void Job10_InchMode_InchUnitsAndTheStockedDesignation()
        {
            Inch.SetValue(Settings, true);
            try
            {
                Start();
                Assert.Equal(new[] { "Motor power (HP)", "Motor torque (lb.ft)", "Belt length (in.)", "Static hub loads (lb)" },
                    Texts("lblRP", "Label92", "lblBL", "Label77"));
                // An A belt of a catalogue length, 49.331 in. (A48, 1253 mm), is listed as the stocked belt.
                C<TextBox>("tbMachineNumber").Text = "M1";
                foreach (var (box, text) in new[] { ("tbRP", "10"), ("tbSDriver", "1450"), ("tbSDriven", "725"), ("cmbDriver", "3.937"), ("tbCD", "16") })
                    Type(box, text);
                ClickOn(C<PictureBox>("cbCD"));
                Type("cmbLength", "49.331");
                Click("btnAddToList_Click");
                Assert.Equal("VALNEMEX A48", C<DataGridView>("dgvListOfDrives").Rows[0].Cells["dsgn"].Value);
            }
            finally
            {
                Inch.SetValue(Settings, false);
            }
        }

        [Fact]
        public void Job10_InchMode_TypingCheckAndRedesignInInches()
        {
            Inch.SetValue(Settings, true);
            try
            {
                // 10 HP, pulleys 4.409 and 8.819 in., 15.75 in. apart, belt 51.97 in.: M1 in inches.
                Start("'M1', 7, 'SPA1320', 3, 10, 1.2, 1450, 725, 4.409, 8.819, 15.75, 51.97");

                // Typing a drive: pulleys keep three decimals, also before a centre distance is typed.
                Type("tbSDriver", "1450");
                Call("cbDriverPulley_Click", C<PictureBox>("cbDriverPulley"), EventArgs.Empty);
                Type("tbSDriven", "725");
                Assert.Equal(new[] { "1.398", "2.795" }, Texts("cmbDriver", "cmbDriven"));
                Call("cbDrivenPulley_Click", C<PictureBox>("cbDrivenPulley"), EventArgs.Empty);
                Type("cmbDriver", "3.937");
                Type("tbCD", "16.279");
                Assert.Equal(new[] { "7.874", "51.339", "" }, Texts("cmbDriven", "cmbLength", "lblNonStandLength")); // A50, 1304 mm
                Call("cbCD_Click", C<PictureBox>("cbCD"), EventArgs.Empty);
                Type("cmbLength", "49.331");
                Assert.Equal(new[] { "15.27", "" }, Texts("tbCD", "lblNonStandLength"));
                Click("btnSolve_Click");
                DataGridView g = C<DataGridView>("dgvResults");
                Assert.Equal("1.21", g.Rows[0].Cells["ActSF"].Value);
                g.Rows[0].Selected = true;
                Click("btnNext3_Click");
                C<TextBox>("tbSFS").Text = "1.4";
                Click("DeselectAll_Click");
                Click("ChkChanged", null, C<PictureBox>("cbSPA"));
                Click("btnNext4_Click");
                Click("btnSolveMulti_Click");
                DataGridViewRow same = C<DataGridView>("dgvResults2").Rows.Cast<DataGridViewRow>().First(r => (double)r.Cells["DriveR"].Value == 4.409);
                Assert.Equal(new object[] { 3.0, 8.819, 15.443, 725.0 }, new[] { "NB2", "DriveN", "CD", "DrivenS" }.Select(c => same.Cells[c].Value));
                Assert.Equal(1673.9, (double)same.Cells["BeltSpeed"].Value, 1);  // ft/min
                // A taper-lock bush names its shaft in inches and a fraction; a whole-inch shaft has none.
                Assert.Equal(new[] { "2-3/8", "1" }, new[] { _main.GetFraction(2.375), _main.GetFraction(1) });
                // A timing belt's length goes to the nearer whole number of teeth: 47.2 in. is 149.86 of 8M's 0.315 in. teeth.
                C<ComboBox>("cmbBeltType").SelectedValue = 36;
                Call("cmbBeltType_SelectionChangeCommitted", F, EventArgs.Empty);
                Type("cmbDriver", "30");
                Type("cmbDriven", "60");
                Type("cmbLength", "47.2");
                Assert.Equal("47.24", C<Control>("cmbLength").Text);
            }
            finally
            {
                Inch.SetValue(Settings, false);
            }
        }
    }
}
