using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class _main
    {
        /// <summary>
        /// Drive layout for the batch redesign's PDF pages: draws the drive with Drw on a picture of
        /// its own, which leaves it in images\drivelayout.png. The values come as DataRowView items:
        /// centre distance, driveR and driveN diameters, belt id, and the two diameters checked
        /// against the catalogue. Drw's warning panels and labels are not shown anywhere here.
        /// </summary>
        public static void DrwRedesign(object centerdist, object driver, object driven, object beltid, object driverbaza, object drivenbaza)
        {
            using (PictureBox p = new PictureBox { Width = 600, Height = 300 })
            using (TableLayoutPanel tlp = new TableLayoutPanel())
            using (Label lbl = new Label())
            {
                Drw(p, p, tlp, lbl, tlp, lbl, Conversions.ToSingle(centerdist), Conversions.ToSingle(driver), Conversions.ToSingle(driven),
                    Conversions.ToInteger(beltid), Conversions.ToDouble(driverbaza), Conversions.ToDouble(drivenbaza));
            }
        }
    }
}
