/*
 * Checks that the batch drive check form keeps one row per machine number. The form is never
 * shown, so its private handlers are run by reflection: first Load, then the belt type choice,
 * then the clicks that add rows.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Xunit;
using static PTCalc.Tests.TestSupport;

namespace PTCalc.Tests
{
    /// <summary>
    /// The rule the batch list rests on: a machine number stands in it only once.
    /// </summary>
    public class ListTests
    {
        /// <summary>
        /// xUnit makes a new instance for each test, so every test gets its own form.
        /// </summary>
        private readonly frmBatchDriveCheck f = new frmBatchDriveCheck();

        public ListTests()
        {
            f.CreateControl();
            // Load only fires when a form is first shown, so the handler is run directly with the
            // form as sender.
            Call("Form_Load", f, EventArgs.Empty);
            ((ComboBox)Find("cmbBeltType")).SelectedValue = 7;   // SPA
            // Setting SelectedValue in code does not raise SelectionChangeCommitted, so its
            // handler is called by hand.
            Call("cmbBeltType_SelectionChangeCommitted", f, EventArgs.Empty);
        }

        /// <summary>
        /// The Any flags let Call find private handlers; the first argument in args is the sender.
        /// </summary>
        private object Call(string name, params object[] args) => typeof(frmBatchDriveCheck).GetMethod(name, Any).Invoke(f, args);
        /// <summary>
        /// Searches all nested controls; a name with no match throws on index 0.
        /// </summary>
        private Control Find(string name) => f.Controls.Find(name, true)[0];

        /// <summary>Clicks "Add to list", closing the message box it may show.</summary>
        private void AddToList() => Answering(x => x.Close(), () => Call("btnAddToList_Click", f, EventArgs.Empty));

        private DataRowView[] Rows(string machine)
        {
            var table = ((DataView)typeof(frmBatchDriveCheck).GetField("vBatchCheck", Any).GetValue(f)).Table;
            // A new view over the whole table, so the form's own view filter cannot hide rows.
            return new DataView(table) { RowFilter = "machinenumber = '" + machine + "'" }.Cast<DataRowView>().ToArray();
        }

        [Fact]
        public void AddToList_RefusesAMachineNumberAlreadyInTheList()
        {
            // "L-" plus eight hex digits makes a machine number unlikely to be in the table
            // already.
            string machine = "L-" + Guid.NewGuid().ToString("N").Substring(0, 8);
            string[] ctrls = { "tbMachineNumber", "tbRP", "tbSDriver", "tbSDriven", "tbCD", "cmbDriver", "cmbDriven", "cmbLength", "cmbNG" };
            string[] input = { machine, "7.5", "1450", "725", "985", "112", "224", "2500", "3" };
            for (int i = 0; i < ctrls.Length; i++)
                Find(ctrls[i]).Text = input[i];
            AddToList();
            Assert.Single(Rows(machine));

            Find("tbRP").Text = "11";
            AddToList();
            DataRowView[] rows = Rows(machine);
            Assert.Single(rows);
            // The second add carried motor power 11, so 7.5 shows the first row was kept and not
            // replaced.
            Assert.Equal(7.5, rows[0]["motorpower"]);
        }
    }
}
