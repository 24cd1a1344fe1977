/*
 * Checks the four pulley and speed fields of one batch row and, when exactly one of them is blank,
 * works it out from the other three. The diameter column names switch between the _in and _mm
 * variants according to the Inch setting. Values are parsed with numFormat after commas are turned
 * into dots, and diameters also have any " #" suffix removed. Blank fields clear the shared flags
 * drsChck, dnsChck, drdChck and dndChck, and a computed DriveR speed sets DriverSpeedCalculated,
 * so code that reads those fields depends on this method having run. Rows with no blanks, or with
 * two or more, get message texts from vMessages appended to errorMessages.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// The row is edited in place through drv, and the computed value is written back into the
        /// column that was found blank.
        /// </summary>
        private void CheckPulleysAndSpeedsSection(ref DataRowView drv)
        {
            // Number of the four fields found blank: 1 triggers a calculation, while 0 and 2 or
            // more only produce messages.
            int PulleysAndSpeedsCount;
            bool dndCheck;
            bool dnsCheck;
            bool drdCheck;
            bool drsCheck;

            // These local flags start true and go false for each blank field, and they select
            // which of the four calculations runs.
            drdCheck = true;
            drsCheck = true;
            dndCheck = true;
            dnsCheck = true;

            PulleysAndSpeedsCount = 0;

            // A field counts as blank when it is DBNull or holds only whitespace, and both cases
            // are handled the same way.
            if (Microsoft.VisualBasic.Information.IsDBNull(drv["DriveRSpeed_rpm"]))
            {
                drsCheck = false;
                // This method only ever clears the class-level flag and never sets it back to
                // true.
                drsChck = false;
                PulleysAndSpeedsCount++;
            }
            else if (drv["DriveRSpeed_rpm"].ToString().Trim() == "")
            {
                drsCheck = false;
                drsChck = false;
                PulleysAndSpeedsCount++;
            }

            if (Microsoft.VisualBasic.Information.IsDBNull(drv["DriveNSpeed_rpm"]))
            {
                dnsCheck = false;
                dnsChck = false;
                PulleysAndSpeedsCount++;
            }
            else if (drv["DriveNSpeed_rpm"].ToString().Trim() == "")
            {
                dnsCheck = false;
                dnsChck = false;
                PulleysAndSpeedsCount++;
            }

            // IIf evaluates both column names and returns an object, hence the ToString to get the
            // name to index with.
            if (Microsoft.VisualBasic.Information.IsDBNull(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()]))
            {
                drdCheck = false;
                drdChck = false;
                PulleysAndSpeedsCount++;
            }
            else if (drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Trim() == "")
            {
                drdCheck = false;
                drdChck = false;
                PulleysAndSpeedsCount++;
            }

            if (Microsoft.VisualBasic.Information.IsDBNull(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()]))
            {
                dndCheck = false;
                dndChck = false;
                PulleysAndSpeedsCount++;
            }
            else if (drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Trim() == "")
            {
                dndCheck = false;
                dndChck = false;
                PulleysAndSpeedsCount++;
            }

            // With exactly one blank, each branch below needs the other three flags to be true, so
            // exactly one branch runs.
            if (PulleysAndSpeedsCount == 1)
            {
                if (!drdCheck & (drsCheck & dnsCheck))
                {
                    // RR ends as the larger speed over the smaller, with the DriveN speed
                    // multiplied by SlipCoefficient, so it is at least 1 for positive speeds.
                    RR = Math.Max(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat)) / Math.Min(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat));
                    RR = Math.Max(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat) * SlipCoefficient) / Math.Min(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat) * SlipCoefficient);

                    // The inversion uses the unscaled speeds and turns RR into the
                    // DriveR-to-DriveN ratio when DriveR is the slower shaft.
                    if (Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat) < Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat))
                    {
                        RR = 1 / RR;
                    }

                    // corr is added before dividing and subtracted after, so the ratio applies to
                    // diameter plus corr. Example: speeds 1500 and 750, SlipCoefficient 1 and corr
                    // 0 give RR = 2, and a DriveN diameter of 200 gives 200 / 2 = 100.
                    double Profile = (Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat) + corr) / RR - corr;
                    // The value is rounded to whole units when isSynchBelt is true, otherwise to
                    // two decimals.
                    drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()] = Microsoft.VisualBasic.Interaction.IIf(isSynchBelt, Math.Round(Profile, 0), Math.Round(Profile, 2));
                }
                if (!dndCheck & (drsCheck & dnsCheck))
                {
                    RR = Math.Max(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat)) / Math.Min(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat));
                    RR = Math.Max(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat) * SlipCoefficient) / Math.Min(Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat) * SlipCoefficient);

                    if (Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat) < Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat))
                    {
                        RR = 1 / RR;
                    }

                    // This mirrors the DriveR case: with RR = 2 and a DriveR diameter of 100 (corr
                    // 0), the DriveN diameter becomes 200.
                    double Diameter = RR * (Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat) + corr) - corr;

                    drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()] = Microsoft.VisualBasic.Interaction.IIf(isSynchBelt, Math.Round(Diameter, 0), Math.Round(Diameter, 2));
                }

                if (!drsCheck & (drdCheck & dndCheck))
                {
                    // For the speed cases, the ratio comes from the diameters plus corr, larger
                    // over smaller.
                    RR = (Math.Max(Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat),
                                   Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat)) + corr) /
                          (Math.Min(Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat),
                                    Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat)) + corr);

                    // RR is inverted when the DriveR pulley is the larger one, since the larger
                    // pulley turns slower.
                    if (Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat) >
                            Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat))
                        RR = 1 / RR;

                    // Example: DriveR diameter 100, DriveN diameter 200 and corr 0 give RR = 2, so
                    // a DriveN speed of 750 gives 1500 before slip is applied.
                    double RS = Convert.ToDouble(drv["DriveNSpeed_rpm"].ToString().Replace(",", "."), numFormat) * RR;

                    // Here the slip factor is applied to the result instead of being folded into
                    // RR as in the diameter branches.
                    RS *= SlipCoefficient;

                    drv["DriveRSpeed_rpm"] = Math.Round(RS, 2);
                    // This flag is set only in this branch, when the DriveR speed was derived
                    // rather than read.
                    DriverSpeedCalculated = true;
                }

                if (!dnsCheck & (drdCheck & dndCheck))
                {
                    RR = (Math.Max(Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat),
                                   Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat)) + corr) /
                          (Math.Min(Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat),
                                    Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat)) + corr);

                    if (Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveRDiameter_in", "DriveRDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat) >
                            Convert.ToDouble(drv[Microsoft.VisualBasic.Interaction.IIf(PTCalc.My.MySettings.Default.Inch, "DriveNDiameter_in", "DriveNDiameter_mm").ToString()].ToString().Replace(" #", "").Replace(",", "."), numFormat))
                        RR = 1 / RR;

                    // This divides where the DriveR case multiplies: diameters 100 and 200 with
                    // corr 0 give RR = 2, so a DriveR speed of 1500 gives 750.
                    double NS = Convert.ToDouble(drv["DriveRSpeed_rpm"].ToString().Replace(",", "."), numFormat) / RR;
                    
                    // SlipCoefficient multiplies here as well, so both computed speeds are scaled
                    // the same way.
                    NS *= SlipCoefficient;

                    drv["DriveNSpeed_rpm"] = Math.Round(NS, 2);
                }

            }

            // All four fields are present, so nothing is computed and message 192 is appended.
            if (PulleysAndSpeedsCount == 0)
            {
                // vMessages is refiltered to a single id and its first row's txt is used, so
                // vMessages[0] needs a row with that id to exist.
                vMessages.RowFilter = "id=" + 192;
                errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
            }

            // With too many blanks, nothing is computed: a heading message is added, then one line
            // per blank field, then a closing message.
            if (PulleysAndSpeedsCount >= 2)
            {
                vMessages.RowFilter = "id=" + 193;
                errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
                if (!drdCheck)
                {
                    vMessages.RowFilter = "id=" + 194;
                    errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
                }

                if (!dndCheck)
                {
                    vMessages.RowFilter = "id=" + 195;
                    errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
                }

                if (!drsCheck)
                {
                    vMessages.RowFilter = "id=" + 196;
                    errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
                }
                if (!dnsCheck)
                {
                    vMessages.RowFilter = "id=" + 197;
                    errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
                }

                // This drops the trailing CRLF after the last field message so that message 198
                // continues on the same line. Message 193 and its CRLF always come before it, so
                // the length is never below 2.
                errorMessages = Microsoft.VisualBasic.Strings.Left(errorMessages, Microsoft.VisualBasic.Strings.Len(errorMessages) - 2);

                vMessages.RowFilter = "id=" + 198;
                errorMessages = errorMessages + vMessages[0]["txt"] + "\r\n";
            }

        }


    }
}
