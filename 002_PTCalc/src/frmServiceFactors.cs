/*
 * Builds a fixed-size dialog in code with three radio-button groups and turns the chosen running
 * time, load class and start type into service factors. The constructor lays out the groups
 * through the Group helpers and wires the Load and OK handlers. On Load the flags stored in
 * _serviceFactorData preselect one button per group. On OK the checked buttons are copied back and
 * mapped to indices into VFactors, and the looked-up factor plus SynchAddition gives the
 * toothed-belt value. isSynchBelt must be set before OK is pressed, because it decides which of
 * the two values goes to Settings.SF.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace PTCalc
{
    /// <summary>
    /// Service-factor dialog (btnSF): the user picks the daily running time, the load class of the
    /// driven machine and the start type; the choices are kept in _serviceFactorData. Accepting
    /// stores "V-belt factor#synchronous factor" in Settings.BothSF, the factor for the belt kind
    /// in Settings.SF, and closes with DialogResult.Abort, which the caller reads as "accepted".
    /// </summary>
    public class frmServiceFactors : Form
    {
        // V-belt service factors [start type][load class][hours]: soft/heavy start;
        // light, medium, heavy, extra heavy duty; up to 10 h, 10 to 16 h, over 16 h a day.
        private static readonly double[,,] VFactors = {
            { { 1.0, 1.1, 1.2 }, { 1.1, 1.2, 1.3 }, { 1.2, 1.3, 1.4 }, { 1.3, 1.4, 1.5 } },
            { { 1.1, 1.2, 1.3 }, { 1.2, 1.3, 1.4 }, { 1.4, 1.5, 1.6 }, { 1.5, 1.6, 1.8 } } };
        // A toothed belt cannot slip under shock loads, so it takes 0.2 more than a V-belt.
        private const double SynchAddition = 0.2;

        /// <summary>
        /// Chooses whether Settings.SF receives the V-belt factor (false) or the synchronous factor
        /// (true); btnOK_Click reads it only once, at the moment of acceptance.
        /// </summary>
        private bool _isSynchBelt;
        private RadioButton rb10, rbOver10, rbOver16, rbLD, rbMD, rbHD, rbEhd, rbSS, rbHs;
        private Button btnOK, btnCancel;

        public bool isSynchBelt
        {
            get { return _isSynchBelt; }
            set { _isSynchBelt = value; }
        }

        public frmServiceFactors()
        {
            SuspendLayout();
            // The three boxes are each 170 wide and placed at x = 12, 190 and 368, so 12+170 = 182
            // and 190+170 = 360 leave an 8-pixel gap between neighbours.
            var gbHours = Group("Running time per day", 12, out rb10, "up to 10 h", out rbOver10, "10 to 16 h", out rbOver16, "over 16 h");
            var gbLoad = Group("Driven machine", 190, out rbLD, "light duty", out rbMD, "medium duty", out rbHD, "heavy duty", out rbEhd, "extra heavy duty");
            RadioButton unused;
            // The start group has only two choices, so t3 is null; Group then returns a null third
            // button, which lands in this throwaway local.
            var gbStart = Group("Start", 368, out rbSS, "soft start", out rbHs, "heavy start", out unused, null);
            btnOK = new Button { Text = "OK", Location = new Point(380, 150) };
            // Only Cancel carries a DialogResult, so Esc or Cancel closes without touching the
            // settings, while OK relies on its Click handler to set the result.
            btnCancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(462, 150) };
            btnOK.Click += btnOK_Click;
            AcceptButton = btnOK;
            CancelButton = btnCancel;
            Controls.AddRange(new Control[] { gbHours, gbLoad, gbStart, btnOK, btnCancel });
            ClientSize = new Size(550, 185);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Service factors";
            Load += frmServiceFactors_Load;
            ResumeLayout(false);
        }

        /// <summary>
        /// Reuses the three-button overload and adds the fourth button 24 pixels below the third
        /// (70 to 94), the same spacing as the first three.
        /// </summary>
        private static GroupBox Group(string title, int left, out RadioButton r1, string t1, out RadioButton r2, string t2, out RadioButton r3, string t3, out RadioButton r4, string t4)
        {
            var gb = Group(title, left, out r1, t1, out r2, t2, out r3, t3);
            r4 = new RadioButton { Text = t4, Location = new Point(10, 94), AutoSize = true };
            gb.Controls.Add(r4);
            return gb;
        }

        private static GroupBox Group(string title, int left, out RadioButton r1, string t1, out RadioButton r2, string t2, out RadioButton r3, string t3)
        {
            // Each GroupBox is the radio buttons' container, so buttons are mutually exclusive
            // only within their own box, one choice per group.
            var gb = new GroupBox { Text = title, Location = new Point(left, 12), Size = new Size(170, 125) };
            r1 = new RadioButton { Text = t1, Location = new Point(10, 22), AutoSize = true };
            r2 = new RadioButton { Text = t2, Location = new Point(10, 46), AutoSize = true };
            gb.Controls.Add(r1);
            gb.Controls.Add(r2);
            r3 = null;
            if (t3 != null)
            {
                r3 = new RadioButton { Text = t3, Location = new Point(10, 70), AutoSize = true };
                gb.Controls.Add(r3);
            }
            return gb;
        }

        private void frmServiceFactors_Load(object sender, EventArgs e)
        {
            // The last choices are shown again; a group nobody has chosen in starts at its first item.
            rb10.Checked = _serviceFactorData.rb10 || !(_serviceFactorData.rbOver10 || _serviceFactorData.rbOver16);
            rbOver10.Checked = _serviceFactorData.rbOver10;
            rbOver16.Checked = _serviceFactorData.rbOver16;
            rbLD.Checked = _serviceFactorData.rbLD || !(_serviceFactorData.rbMD || _serviceFactorData.rbHD || _serviceFactorData.rbEhd);
            rbMD.Checked = _serviceFactorData.rbMD;
            rbHD.Checked = _serviceFactorData.rbHD;
            rbEhd.Checked = _serviceFactorData.rbEhd;
            rbSS.Checked = _serviceFactorData.rbSS || !_serviceFactorData.rbHs;
            rbHs.Checked = _serviceFactorData.rbHs;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            _serviceFactorData.rb10 = rb10.Checked;
            _serviceFactorData.rbOver10 = rbOver10.Checked;
            _serviceFactorData.rbOver16 = rbOver16.Checked;
            _serviceFactorData.rbLD = rbLD.Checked;
            _serviceFactorData.rbMD = rbMD.Checked;
            _serviceFactorData.rbHD = rbHD.Checked;
            _serviceFactorData.rbEhd = rbEhd.Checked;
            _serviceFactorData.rbSS = rbSS.Checked;
            _serviceFactorData.rbHs = rbHs.Checked;

            // The tests run from the highest index down, and anything unchecked falls to 0.
            // Example: 10 to 16 h, heavy duty, heavy start gives hours 1, load 2, start 1, so
            // VFactors[1, 2, 1] = 1.5 and sfS = 1.7.
            int hours = rbOver16.Checked ? 2 : (rbOver10.Checked ? 1 : 0);
            int load = rbEhd.Checked ? 3 : (rbHD.Checked ? 2 : (rbMD.Checked ? 1 : 0));
            int start = rbHs.Checked ? 1 : 0;
            double sfV = VFactors[start, load, hours];
            // Rounding to two places removes binary error from the addition; 1.1 + 0.2 would
            // otherwise print as 1.3000000000000003 instead of 1.3.
            double sfS = Math.Round(sfV + SynchAddition, 2);
            // The invariant culture keeps '.' as the decimal point whatever the user's regional
            // settings are, so "1.5#1.7" looks the same everywhere.
            string v = sfV.ToString(CultureInfo.InvariantCulture);
            string s = sfS.ToString(CultureInfo.InvariantCulture);
            My.MySettingsProperty.Settings.BothSF = v + "#" + s;
            My.MySettingsProperty.Settings.SF = _isSynchBelt ? s : v;
            DialogResult = DialogResult.Abort;
            Close();
        }
    }
}
