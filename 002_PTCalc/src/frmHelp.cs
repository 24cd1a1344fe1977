using System;
using System.Drawing;
using System.Windows.Forms;

namespace PTCalc
{
    /// <summary>
    /// Help window of the batch drive check (btnHelp): how the steps of the form are used.
    /// </summary>
    public class frmHelp : Form
    {
        private TextBox tbHelp;
        private Button btnClose;

        public frmHelp()
        {
            tbHelp = new TextBox();
            btnClose = new Button();
            SuspendLayout();
            tbHelp.Multiline = true;
            tbHelp.ReadOnly = true;
            tbHelp.ScrollBars = ScrollBars.Vertical;
            tbHelp.Location = new Point(12, 12);
            tbHelp.Size = new Size(560, 340);
            tbHelp.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            tbHelp.Text = string.Join("\r\n", new string[] {
                "Batch drive check",
                "",
                "1. Choose the belt type and enter one drive: machine number, motor power or torque, speeds, pulleys, centre distance, belt length and number of grooves. The lock icons choose which values are computed from the others. Add it to the list, or select a row and update it. The list can be saved (.bdc, .bdci in inch mode), exported to Excel and imported from an Excel workbook of the same layout.",
                "2. Check the list: every drive is solved and shown with its warnings.",
                "3. Details of a selected drive, with its drawing and a PDF report.",
                "4. Redesign: the input taken from the selected drive, service factors and the belt types to try.",
                "5. The list of solutions found, as a PDF.",
                "6. Details of a selected solution, as a PDF." });
            btnClose.Text = "OK";
            btnClose.DialogResult = DialogResult.OK;
            btnClose.Location = new Point(497, 362);
            btnClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            AcceptButton = btnClose;
            CancelButton = btnClose;
            ClientSize = new Size(584, 397);
            Controls.Add(tbHelp);
            Controls.Add(btnClose);
            Text = "Help";
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
            ResumeLayout(false);
        }
    }
}
