using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;

namespace PTCalc
{
    /// <summary>
    /// Chooses the visible columns of the batch input list (lblSelectColumns). ArrSelectedColumns
    /// holds the chosen columns as "cb_" + column name, in (previous choice; all when unset) and
    /// out (after OK).
    /// </summary>
    public class frmSelectVisibleColumns : Form
    {
        private ArrayList _arrSelectedColumns;
        private FlowLayoutPanel flpColumns;
        private Button btnOK, btnCancel;

        public ArrayList ArrSelectedColumns
        {
            get { return _arrSelectedColumns; }
            set { _arrSelectedColumns = value; }
        }

        public frmSelectVisibleColumns() : this(new string[,] {
            { "nogrooves", "Number of grooves" }, { "motorpower", "Motor power" }, { "motortorque", "Motor torque" },
            { "servicefactor", "Service factor" }, { "driverspeed", "Driver speed" }, { "driverdiameter", "Driver diameter" },
            { "drivenspeed", "Driven speed" }, { "drivendiameter", "Driven diameter" }, { "centerdistance", "Centre distance" },
            { "beltlength", "Belt length" }, { "drivershaftdiameter", "Driver shaft diameter" }, { "drivenshaftdiameter", "Driven shaft diameter" },
            { "statichubloads", "Static hub loads new" }, { "statichubloadsrun", "Static hub loads run" },
            { "dynamichubloads", "Dynamic hub loads new" }, { "dynamichubloadsrun", "Dynamic hub loads run" },
            { "inststrandtension", "Installation strand tension new" }, { "inststrandtensionrun", "Installation strand tension run" },
            { "deflectionforces", "Deflection forces new" }, { "deflectionforcesrun", "Deflection forces run" },
            { "vibratingfreq", "Vibrating frequency new" }, { "vibratingfreqrun", "Vibrating frequency run" } })
        {
        }

        /// <param name="columns">Pairs of grid column name and the text shown for it.</param>
        protected frmSelectVisibleColumns(string[,] columns)
        {
            SuspendLayout();
            flpColumns = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, Location = new Point(12, 12), Size = new Size(460, 290), AutoScroll = true };
            for (int i = 0; i < columns.GetLength(0); i++)
            {
                flpColumns.Controls.Add(new CheckBox { Name = "cb_" + columns[i, 0], Text = columns[i, 1], AutoSize = true });
            }
            btnOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(316, 312) };
            btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(397, 312) };
            btnOK.Click += btnOK_Click;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            Controls.AddRange(new Control[] { flpColumns, btnOK, btnCancel });
            ClientSize = new Size(484, 347);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Visible columns";
            Load += frmSelectVisibleColumns_Load;
            ResumeLayout(false);
        }

        private void frmSelectVisibleColumns_Load(object sender, EventArgs e)
        {
            foreach (CheckBox cb in flpColumns.Controls)
            {
                cb.Checked = _arrSelectedColumns == null || _arrSelectedColumns.Contains(cb.Name);
            }
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            _arrSelectedColumns = new ArrayList();
            foreach (CheckBox cb in flpColumns.Controls)
            {
                if (cb.Checked)
                {
                    _arrSelectedColumns.Add(cb.Name);
                }
            }
        }
    }
}
