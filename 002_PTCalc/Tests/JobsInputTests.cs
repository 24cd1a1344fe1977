using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;
using static PTCalc.Tests.TestSupport;

namespace PTCalc.Tests
{
    /// <summary>
    /// The batch input step of frmBatchDriveCheck as a user works it: the form is loaded on a
    /// fresh database (made from PTCalc.sql), values are typed into the boxes and the handlers
    /// of the boxes, lock icons and buttons are called. Modal boxes and dialogs are answered
    /// from a timer while the handler waits on them.
    /// </summary>
    public class JobsInputTests : IDisposable
    {
        private readonly frmBatchDriveCheck F;

        public JobsInputTests()
        {
            FreshDatabase();
            F = Open();
        }

        public void Dispose() => F.Dispose();

        /// <summary>The form as the program opens it (Form_Load), on the first belt type, A.</summary>
        private static frmBatchDriveCheck Open()
        {
            var f = new frmBatchDriveCheck();
            f.Show();
            return f;
        }

        private Control C(string name) => F.Controls.Find(name, true)[0];
        private DataGridView List => (DataGridView)C("dgvListOfDrives");
        /// <summary>Calls a handler of the form as its control would.</summary>
        private void Call(string name, object sender, EventArgs e = null) =>
            typeof(frmBatchDriveCheck).GetMethod(name, Any).Invoke(F, new[] { sender, e ?? EventArgs.Empty });

        /// <summary>Types text into a box and leaves it.</summary>
        private void Type(string box, string text)
        {
            C(box).Text = text;
            Call(box + "_Leave", C(box));
        }

        /// <summary>A drive on belt A: 7.5 kW at 1450 rpm, 100 mm driver, 725 rpm driven, 500 mm apart.</summary>
        private void TypeDrive(string machine)
        {
            C("tbMachineNumber").Text = machine;
            Type("tbRP", "7.5");
            Type("tbSDriver", "1450");
            Type("tbSDriven", "725");
            Type("cmbDriver", "100");
            Type("tbCD", "500");
        }

        private static void Press(Form box, string button) => box.Controls.OfType<Button>().First(b => b.Text == button).PerformClick();

        /// <summary>Mono's file dialog: the file name box and the Open/Save button.</summary>
        private static void ChooseFile(Form dialog, string path, string button)
        {
            dialog.Controls.OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
            Press(dialog, button);
        }

        [Fact]
        public void Job1_TypingADrive_ComputesTheUnlockedValues()
        {
            TypeDrive("M-1");
            Assert.Equal("49.39", C("tbT").Text);        // torque from power and driver speed
            Assert.Equal("200", C("cmbDriven").Text);    // the driven pulley is unlocked: from the speed ratio
            Assert.Equal("1476", C("cmbLength").Text);   // the length is unlocked: from the centre distance
            Assert.Equal("56.78", C("cmbLengthIn").Text);
            Assert.Equal("Non-standard belt length", C("lblNonStandLength").Text);
            Assert.NotNull(((PictureBox)C("pbDrwInput")).Image);
            Type("tbCD", "413.48");                      // gives a catalogue length: both lists on it
            Assert.Equal("1304", C("cmbLength").Text);
            Assert.Equal("50", C("cmbLengthIn").Text);

            // Lock the length and free the centre distance: a catalogue length gives the distance.
            Call("cbCD_Click", C("cbCD"));
            Type("cmbLength", "1253");
            Assert.Equal("387.78", C("tbCD").Text);
            Assert.Equal("1253", C("cmbLength").Text);
            Assert.Equal("48", C("cmbLengthIn").Text);
            Assert.Equal("", C("lblNonStandLength").Text);

            // Free the power: it follows the torque.
            Call("cbMotorPower_Click", C("cbMotorPower"));
            Type("tbT", "60");
            Assert.Equal("9.11", C("tbRP").Text);

            // With the belt's slip (0.985 for A) the driven pulley is smaller for the same driven speed.
            PropertyInfo slip = Settings.GetType().GetProperty("SlipCoefficient");
            slip.SetValue(Settings, true);
            try
            {
                Type("cmbDriver", "100");
                Assert.Equal("197", C("cmbDriven").Text);
            }
            finally
            {
                slip.SetValue(Settings, false);
            }
        }

        [Fact]
        public void Job1_SpeedLock_AFreedDrivenSpeedFollowsThePulleys()
        {
            TypeDrive("M-1");
            ClickOn(C("cbDrivenSpeed"));
            Assert.False(C("tbSDriven").Enabled);
            Assert.True(C("cmbDriven").Enabled);
            Type("cmbDriven", "250");
            Assert.Equal("580", C("tbSDriven").Text);    // 1450 rpm over the ratio 250/100
            ClickOn(C("cbDriverSpeed"));                 // now the driver speed follows: the driven one is fixed again
            Assert.Equal(new[] { false, true }, new[] { C("tbSDriver").Enabled, C("tbSDriven").Enabled });
            Type("tbSDriven", "500");                    // a typed driven speed: the driver speed follows it
            Assert.Equal("1250", C("tbSDriver").Text);
        }

        [Fact]
        public void Job1_LengthByInchDesignation_ReachesTheLength()
        {
            TypeDrive("M-1");
            ClickOn(C("cbCD"));                          // the length is fixed: lblBLIn becomes a link
            ClickOn(C("lblBLIn"));
            Assert.Equal(new[] { true, false }, new[] { C("cmbLengthIn").Enabled, C("cmbLength").Enabled });
            Assert.Equal(Cursors.Hand, C("lblBL").Cursor);
            Type("cmbLengthIn", "50");
            Assert.Equal("1304", C("cmbLength").Text);
            Assert.Equal("413.48", C("tbCD").Text);
            ClickOn(C("lblBL"));                         // back to the length in mm
            Assert.Equal(new[] { false, true }, new[] { C("cmbLengthIn").Enabled, C("cmbLength").Enabled });
            Assert.Equal(Cursors.Hand, C("lblBLIn").Cursor);
        }

        [Fact]
        public void Job2_BatchList_UpdateSortDeleteAndColumns()
        {
            var headerClick = new DataGridViewCellMouseEventArgs(4, -1, 0, 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));
            Call("dgvListOfDrives_CellMouseDown", List, headerClick);   // an empty list: nothing selected to keep
            TypeDrive("M-1");
            Call("btnAddToList_Click", C("btnAddToList"));
            Type("tbRP", "11");
            Answering(f => Press(f, "Yes"), () => Call("btnUpdate_Click", C("btnUpdate")));
            Assert.Equal(11.0, List.Rows[0].Cells["motorpower"].Value);
            Assert.Equal(72.44, List.Rows[0].Cells["motortorque"].Value);

            C("tbMachineNumber").Text = "M-2";
            Type("tbRP", "5.5");
            Call("btnAddToList_Click", C("btnAddToList"));
            Assert.Equal(2, List.RowCount);

            // The selected drive stays selected when a header click sorts the list.
            List.ClearSelection();
            List.Rows[0].Selected = true;
            object id = List.Rows[0].Cells["id"].Value;
            Call("dgvListOfDrives_CellMouseDown", List, headerClick);
            List.Sort(List.Columns["motorpower"], System.ComponentModel.ListSortDirection.Ascending);
            Assert.Equal("M-2", List.Rows[0].Cells["machinenumber"].Value);
            Assert.Equal(id, List.SelectedRows.Cast<DataGridViewRow>().Single().Cells["id"].Value);

            // The del column deletes after the confirmation.
            Answering(f => Press(f, "OK"), () => Call("dgvListOfDrives_CellContentClick", List, new DataGridViewCellEventArgs(0, 1)));
            Assert.Equal("M-2", List.Rows[0].Cells["machinenumber"].Value);
            Assert.Equal(1, List.RowCount);

            Answering(f => { ((CheckBox)f.Controls.Find("cb_motortorque", true)[0]).Checked = false; Press(f, "OK"); },
                () => Call("lblSelectColumns_Click", C("lblSelectColumns")));
            Assert.False(List.Columns["motortorque"].Visible);
            Assert.True(List.Columns["motorpower"].Visible);
            Assert.True(List.Columns["del"].Visible);
        }

        [Fact]
        public void Job3_Save_WritesTheListToABdcFile()
        {
            TypeDrive("M-1");
            Call("btnAddToList_Click", C("btnAddToList"));
            string file = Path.Combine(Path.GetTempPath(), "ptcalc-" + Guid.NewGuid().ToString("N"));
            Answering(f => ChooseFile(f, file, "Save"), () => Call("btnSave_Click", C("btnSave")));

            Assert.Contains("\"machinenumber\": \"M-1\"", File.ReadAllText(file + ".bdc"));
            File.Delete(file + ".bdc");
        }

        [Fact]
        public void Job4_ExcelExportAndImport_ComputesAMissingTorque()
        {
            TypeDrive("M-1");
            Call("btnAddToList_Click", C("btnAddToList"));
            Answering(f => Press(f, "OK"), () => Call("pbExportToExcelInput_Click", C("pbExportToExcelInput")));

            // The exported drive comes back as M-2 without its torque.
            var book = new CarlosAg.ExcelXmlWriter.Workbook();
            book.Load(Dir + "BatchDriveCheck.xls");
            book.Worksheets[0].Table.Rows[1].Cells[0].Data.Text = "M-2";
            book.Worksheets[0].Table.Rows[1].Cells[4].Data.Text = "";
            string edited = Path.Combine(Path.GetTempPath(), "ptcalc-" + Guid.NewGuid().ToString("N") + ".xls");
            book.Save(edited);
            Answering(f => ChooseFile(f, edited, "Open"), () => Call("pbImportFromExcelInput_Click", C("pbImportFromExcelInput")));
            DataGridViewRow row = List.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["machinenumber"].Value == "M-2");
            Assert.Equal(49.39, row.Cells["motortorque"].Value);
            Assert.Equal(200.0, row.Cells["drivendiameter"].Value);

            // In inches the missing torque is in lb.ft, from horsepower: 7.5 HP at 1450 rpm.
            Inch.SetValue(Settings, true);
            try
            {
                book.Worksheets[0].Table.Rows[1].Cells[0].Data.Text = "M-3";
                book.Save(edited);
                Answering(f => ChooseFile(f, edited, "Open"), () => Call("pbImportFromExcelInput_Click", C("pbImportFromExcelInput")));
                row = List.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells["machinenumber"].Value == "M-3");
                Assert.Equal(27.17, row.Cells["motortorque"].Value);
            }
            finally
            {
                Inch.SetValue(Settings, false);
            }
            File.Delete(edited);
        }

        [Fact]
        public void Job8_Help_ShowsTheHelpWindow()
        {
            Form shown = null;
            Answering(f => { shown = f; f.Close(); }, () => Call("btnHelp_Click", C("btnHelp")));
            Assert.IsType<frmHelp>(shown);
            Assert.StartsWith("Batch drive check", shown.Controls.OfType<TextBox>().First().Text);
        }

        [Fact]
        public void Job9_Language_FormLoadFillsTheFormForTheSetLanguage()
        {
            // A text of the form for language 1, on the form's connection to the database.
            Execute(F, "insert into Labels (pgid, controlid, lng_id, txt, fontsize, fontbold) values ('plantmapping', 'lblBelt', 1, 'Belt<br>type', 12, 1)");
            F.Close();
            using (var f = Open())
            {
                Assert.Equal(1, ((ComboBox)f.Controls.Find("cmbLng", true)[0]).SelectedValue);
                Assert.Equal("English", f.Controls.Find("lblLang", true)[0].Text);
                Control label = f.Controls.Find("lblBelt", true)[0];
                Assert.Equal("Belt\r\ntype", label.Text);
                Assert.True(label.Font.Bold);
                Assert.Equal("Select all", ((ToolStripItem)typeof(frmBatchDriveCheck).GetProperty("ToolStripMenuItem1", Any).GetValue(f)).Text);
            }
        }
    }
}
