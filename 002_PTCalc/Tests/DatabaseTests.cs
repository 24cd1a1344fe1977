using System;
using System.Data;
using System.Windows.Forms;
using Xunit;
using static PTCalc.Tests.TestSupport;

namespace PTCalc.Tests
{
    /// <summary>
    /// The program's own database, made from PTCalc.sql next to the program: the pulley and
    /// language lookups of _main and the drive list of frmBatchDriveCheck.
    /// </summary>
    public class DatabaseTests
    {
        static DatabaseTests()
        {
            FreshDatabase();
        }

        [Fact]
        public void IsStandardPulley_MetricAndInch()
        {
            object inch = Inch.GetValue(Settings);
            try
            {
                Inch.SetValue(Settings, false);
                Assert.True(_main.IsStandardPulley(112, 7));
                Assert.True(_main.IsStandardPulley(106, 7));     // listed on request (status 2)
                Assert.False(_main.IsStandardPulley(113, 7));
                Assert.False(_main.IsStandardPulley(100, 36));   // 8M pulleys are listed by teeth
                Inch.SetValue(Settings, true);
                Assert.True(_main.IsStandardPulley(4.409, 7));   // 112 mm in inches, to 3 places
                Assert.False(_main.IsStandardPulley(112, 7));
                Assert.True(_main.IsStandardPulley(36, 36));     // teeth are compared as they are
            }
            finally
            {
                Inch.SetValue(Settings, inch);
            }
        }

        [Fact]
        public void GetLng_NamesTheLanguageOfTheSettings()
        {
            Assert.Equal("English", _main.GetLng());
        }

        [Fact]
        public void DriveList_AddedDriveIsReadBackAndUpdated()
        {
            var f = new frmBatchDriveCheck();
            Func<string, object> get = name => typeof(frmBatchDriveCheck).GetField(name, Any).GetValue(f);
            Func<string, object[], object> call = (name, args) => typeof(frmBatchDriveCheck).GetMethod(name, Any).Invoke(f, args);
            f.CreateControl();
            call("Form_Load", new object[] { f, EventArgs.Empty });
            ((ComboBox)f.Controls.Find("cmbBeltType", true)[0]).SelectedValue = 7;   // SPA, as picked by the user
            call("cmbBeltType_SelectionChangeCommitted", new object[] { f, EventArgs.Empty });
            string machine = "T-" + Guid.NewGuid().ToString("N").Substring(0, 8);
            string[] ctrls = { "tbMachineNumber", "tbRP", "tbSDriver", "tbSDriven", "tbCD", "cmbDriver", "cmbDriven", "cmbLength", "cmbNG" };
            string[] input = { machine, "7.5", "1450", "725", "985", "112", "224", "2500", "3" };
            for (int i = 0; i < ctrls.Length; i++)
                f.Controls.Find(ctrls[i], true)[0].Text = input[i];

            call("AddToList", null);
            call("FillListOfDrives", null);
            var list = (DataView)get("vBatchCheck");
            list.RowFilter = "machinenumber = '" + machine + "'";
            Assert.Equal(1, list.Count);
            DataRowView row = list[0];
            Assert.Equal(7, row["belttype"]);
            Assert.Equal(7.5, row["motorpower"]);
            Assert.Equal(112.0, row["driverdiameter"]);
            Assert.Equal(2500.0, row["beltlength"]);
            Assert.Equal(DBNull.Value, row["servicefactor"]);   // empty box
            Assert.Equal("VALNEMEX SPA2500", row["dsgn"]);      // from the stocked lengths

            int id = Convert.ToInt32(row["id"]);
            f.Controls.Find("tbRP", true)[0].Text = "11";
            call("UpdateList", new object[] { id });
            call("FillListOfDrives", null);
            list = (DataView)get("vBatchCheck");
            list.RowFilter = "id = " + id;
            Assert.Equal(11.0, list[0]["motorpower"]);
            Assert.Equal(machine, list[0]["machinenumber"]);
        }
    }
}
