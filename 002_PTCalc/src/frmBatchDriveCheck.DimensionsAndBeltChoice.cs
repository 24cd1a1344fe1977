/*
 * Works out the overall size of one drive in a batch and manages which belt types the batch check
 * will consider. The dimension methods read the drive's row in vBatchCheck and write OverallWidth,
 * OverallHeight and OverallLength into form fields. The width comes from parallel groove-count and
 * width lists or from a groove-spacing formula. GetTaperLock and GetTaperlockFit look up a bush
 * fit code and leave its limits in tlFit. The belt pickers are the PictureBoxes named in cbArr: a
 * Blue BackColor with the active image means selected, and arrBelts holds the tags of the selected
 * boxes, with the handlers updating both together. The query methods share the conn, comm, dr and
 * str fields and close the connection before returning normally, so they run one at a time.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using System.Data;
using System.Data.OleDb;
using System.Collections;
using System.Drawing;
using System.Globalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// Returns the taperlock bush fit code for a pulley of datum diameter diam and the actual
        /// groove count NAct, or "" when no bush applies. A non-empty result also loads its fit
        /// limits into tlFit through GetTaperlockFit. The pulley table is chosen from the belt type
        /// of the first batch row, vBatchCheck[0].
        /// </summary>
        private string GetTaperLock(string diam)
        {
            string TaperLockSize = "";
            string TaperlockBushFit = "";
            // A trailing " #" marker is stripped so the value matches the plain entries in arrP. A
            // diameter not in arrP returns "" before the connection is touched.
            diam = diam.Replace(" #", "");
            if (!arrP.Contains(diam))
                return "";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            // The SQL compares numbers: val() turns the stored DatumDiam into a number, and when
            // it ends in '#' its last two characters are cut first. The parameter has decimal
            // commas turned into points before Conversion.Val, which reads only a point as the
            // decimal separator.
            str = "select dsgn, nogrooves, TaperlockBushFit from PulleysDiameters where belt_id=" + GetDifferentPulleysId(Conversions.ToInteger(vBatchCheck[0]["belttype"])) + "and val(iif(right(DatumDiam,1)='#', left(DatumDiam,len(DatumDiam) - 2), DatumDiam))=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@diam", Conversion.Val(diam.Replace(",", ".").Replace(" #", "")));
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                // Only the first matching row is read. A designation containing "RSB" after its
                // first character ends the lookup with no bush, closing the reader and connection
                // first.
                if (Conversions.ToString(dr["dsgn"]).IndexOf("RSB") > 0)
                {
                    dr.Close();
                    conn.Close();
                    return "";
                }
                // nogrooves and TaperlockBushFit are parallel comma-separated lists: entry i of
                // the fit list belongs to groove count i.
                TaperLockSize = Conversions.ToString(dr["nogrooves"]);
                TaperlockBushFit = Conversions.ToString(dr["TaperlockBushFit"]);
            }
            else
            {
                dr.Close();
                conn.Close();
                return "";
            }
            // The reader and connection are closed on every path out of the query, before
            // GetTaperlockFit reopens the connection for its own query.
            dr.Close();
            conn.Close();
            int count = 0;
            bool flag = false;
            string[] arrTaperLockSize = TaperLockSize.Split(',');
            string[] arrTaperlockBushFit = TaperlockBushFit.Split(',');

            str = "";
            {
                // Linear search for NAct's text among the groove counts; count follows i and ends
                // as the index of the first match. The comparison is an exact string compare, so
                // "2" does not match " 2" or "2.0".
                var m = checked(arrTaperLockSize.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    if ((Microsoft.VisualBasic.CompilerServices.Operators.CompareString(Conversions.ToString(NAct), arrTaperLockSize[i], false) == 0))
                    {
                        flag = true;
                        break;
                    }

                    count = checked(count + 1);
                    i = checked(i + 1);
                }
            }

            // Example: nogrooves "1,2,3", TaperlockBushFit "A,B,C" and NAct 2 match at index 1, so
            // the result is "B". The fit list needs at least as many entries as the matched index,
            // or the indexer throws.
            if (flag)
            {
                str = arrTaperlockBushFit[count];
            }
            else
            {
                return "";
            }
            // str held the query text earlier and now holds the fit code that is returned.
            GetTaperlockFit(str);
            return str;
        }

        /// <summary>
        /// Looks up the minimum and maximum fit for the code tl and leaves them in tlFit as
        /// [FitMin, FitMax]. When no row exists, tlFit becomes ["!", "!"]. Opens the connection
        /// only when it is closed and closes it at the end.
        /// </summary>
        private void GetTaperlockFit(string tl)
        {
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            string FitMin;
            string FitMax;
            string query = "select FitMin, FitMax from TaperLocksFit where id=?";
            comm = new OleDbCommand(query, conn);
            comm.Parameters.AddWithValue("@id", tl);
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                FitMin = Convert.ToString(dr["FitMin"]);
                FitMax = Convert.ToString(dr["FitMax"]);
                // Joining with '#' and splitting again yields the two values; a '#' inside either
                // value would give extra elements.
                query = FitMin + "#" + FitMax;
                tlFit = query.Split('#');
            }
            else
            {
                query = "!#!";
            }
            dr.Close();
            conn.Close();
            // tlFit is set here on both paths from query, which holds either the two limits or the
            // "!#!" placeholder.
            tlFit = query.Split('#');
        }

        /// <summary>
        /// Sets OverallWidth, OverallHeight and OverallLength for drive row id with n grooves. When
        /// n is zero or negative, all three keep their previous values. Dmin and Dmax are converted
        /// from inches to millimetres when the Inch setting is on.
        /// </summary>
        private void GetOverallDimensionsV(int n, int id)
        {
            if (n <= 0)
                return;
            object belttype = vBatchCheck[id]["belttype"];

            // For belt types 1, 13 and 26 to 29 the width comes from the groove formula with no
            // database lookup: two edge margins plus n − 1 groove pitches. Example: EdgeOfPulley
            // 10, CentreToCentreOfGrooves 15 and n 3 give 20 + 2 × 15 = 50.
            if (Conversions.ToBoolean(Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 1, false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 13, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 26, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 27, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 28, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 29, TextCompare: false)))))
            {
                OverallWidth = 2 * EdgeOfPulley + (n - (1)) * CentreToCentreOfGrooves;
            }
            else
            {
                // Every other belt type goes to GetOverallWidth, which opens the connection
                // unconditionally, so the connection must be closed here.
                OverallWidth = GetOverallWidth(n, id);
            }
            // Height is the larger pulley's diameter plus OutsideDiameterDifferential. Example:
            // Dmax 200 and a differential of 6 give 206.
            OverallHeight = Conversions.ToDouble(Microsoft.VisualBasic.CompilerServices.Operators.AddObject((((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch) ? _unitConverter.ConvertInchToMM(Dmax) : Dmax), OutsideDiameterDifferential));
            // Length is half of each pulley plus the centre distance plus the allowance. For
            // example, Dmin 100, Dmax 200, a centre distance of 500 and an allowance of 6 give 50
            // + 100 + 500 + 6 = 656. The centre distance is the drive's own (batch row id).
            OverallLength = Conversions.ToDouble(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.DivideObject((((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch) ? _unitConverter.ConvertInchToMM(Dmin) : Dmin), 2), Microsoft.VisualBasic.CompilerServices.Operators.DivideObject((((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch) ? _unitConverter.ConvertInchToMM(Dmax) : Dmax), 2)), Convert.ToDouble(Interaction.IIf((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["centerdistance"].ToString().Replace(",", "."))), vBatchCheck[id]["centerdistance"].ToString().Replace(",", ".")), numFormat)), OutsideDiameterDifferential));
        }


        /// <summary>
        /// Returns the pulley or sprocket width for n. The connection is opened unconditionally, so
        /// it must be closed on entry; the finally closes it again, also when it fails.
        /// </summary>
        private double GetOverallWidth(double n, int id)
        {
            conn.Open();
            try
            {
            object belttype;
            // With the Inch setting on and a synchronous belt, n is converted from inches to
            // millimetres before any comparison below. Belt types 30 to 34 keep three decimals;
            // the others are rounded to whole units.
            if ((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch && isSynchBelt)
            {
                belttype = vBatchCheck[id]["belttype"];
                if (Conversions.ToBoolean(Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 30, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 31, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 32, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 33, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 34, TextCompare: false)))))
                {
                    n = Math.Round(_unitConverter.ConvertInchToMM(n), 3);
                }
                else
                {
                    n = Math.Round(_unitConverter.ConvertInchToMM(n), 0);
                }
            }
            string pulleyDsgn = Conversions.ToString(GetPulleyDsgn(GetDifferentPulleysId(Conversions.ToInteger(vBatchCheck[id]["belttype"])), true, n));
            // arr holds one width per groove count, parallel to NumberOfGrooves. It stays null
            // when PulleyWidth is empty, which sends the in-table case to the formula at the end.
            string[] arr = null;
            int count = 0;
            if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(PulleyWidth, "", false) != 0)
            {
                arr = Strings.Split(PulleyWidth, ",");
            }

            var numberOfGroovesAsList = new ArrayList();
            // Groove counts come from NumberOfGrooves when it is set, parsed as doubles. Otherwise
            // the items of cmbNG are taken as they are, and their type decides whether the
            // Contains test below can match the double n.
            if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(NumberOfGrooves, "", false) != 0)
            {
                {
                    string[] grooveValues = NumberOfGrooves.Split(',');
                    var m = checked(grooveValues.Length - 1);
                    int i = 0;
                    while (i <= m)
                    {
                        numberOfGroovesAsList.Add(Convert.ToDouble(grooveValues[i].Replace(",", "."), numFormat));
                        i = checked(i + 1);
                    }
                }
            }
            else
            {
                for (int i = 0; i <= (cmbNG.Items.Count - 1); i++)
                    numberOfGroovesAsList.Add(cmbNG.Items[i]);
            }

            // ArrayList.Contains and IndexOf use Equals, so a boxed double n matches only a double
            // entry of the same value, not a string or integer one. When n is not found, count
            // stays 0 and the first width is used.
            if ((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                if (numberOfGroovesAsList.Contains(n))
                    count = numberOfGroovesAsList.IndexOf(n);
            }
            else
            {
                if (numberOfGroovesAsList.Contains(n))
                    count = numberOfGroovesAsList.IndexOf(n);
            }
            // The list must not be empty, or the index Count − 1 is −1 and throws. When n exceeds
            // the last entry, a non-synchronous belt falls back to the formula. A synchronous belt
            // takes a width from SynchSprocketFaceWidth, or 0 when that is empty.
            if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectGreater(n, numberOfGroovesAsList[numberOfGroovesAsList.Count - 1], false))
            {
                if (isSynchBelt)
                {
                    if ((Microsoft.VisualBasic.CompilerServices.Operators.CompareString(SynchSprocketFaceWidth, "", false) != 0))
                    {
                        var faceWidths = new ArrayList();
                        // Face widths are ';'-separated, unlike the comma lists above. Each text
                        // entry is compared to n with late-bound equality, which converts the
                        // string to a number. Without a match, index stays 0. Example: "20;30;50"
                        // returns 30 for n 30 and 20 for n 40.
                        string[] faceWidthParts = SynchSprocketFaceWidth.Split(';');
                        {
                            var m = checked(faceWidthParts.Length - 1);
                            int i = 0;
                            while (i <= m)
                            {
                                faceWidths.Add(faceWidthParts[i]);
                                i = checked(i + 1);
                            }
                        }

                        int index = 0;
                        {
                            var m = checked(faceWidths.Count - 1);
                            int i = 0;
                            while (i <= m)
                            {
                                if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(faceWidths[i], n, false))
                                {
                                    index = i;
                                    break;
                                }

                                i = checked(i + 1);
                            }
                        }
                        return System.Convert.ToDouble(Conversions.ToString(faceWidths[index]).Replace(",", "."), numFormat);
                    }
                    else
                    {
                        return 0;
                    }
                }
                else
                {
                    return System.Convert.ToDouble(Conversions.ToString(2 * EdgeOfPulley + (n - 1) * CentreToCentreOfGrooves).Replace(",", "."), numFormat);
                }
            }

            // Within the table, the width is the arr entry at count. Example: NumberOfGrooves
            // "1,2,3,4", PulleyWidth "20,35,50,65" and n 3 give count 2 and a width of 50.
            if (!Information.IsNothing(arr))
            {
                return System.Convert.ToDouble(arr[count].Replace(",", "."), numFormat);
            }
            // Without a width list the groove formula is used, turned into text and parsed back
            // through numFormat.
            return System.Convert.ToDouble(Conversions.ToString(2 * EdgeOfPulley + (n - 1) * CentreToCentreOfGrooves).Replace(",", "."), numFormat);
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Fills the same three fields as GetOverallDimensionsV for row id, and leaves them
        /// untouched when n is zero or negative. Belt types 34 and 38 get width 0 with no lookup.
        /// Other types call GetOverallWidth, which needs the connection closed.
        /// </summary>
        private void GetOverallDimensionsSynch(double n, int id)
        {
            if (n <= 0)
                return;
            object belttype = vBatchCheck[id]["belttype"];

            if (Conversions.ToBoolean(Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 34, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(belttype, 38, TextCompare: false)))))
            {
                OverallWidth = 0;
            }
            else
            {
                OverallWidth = GetOverallWidth(n, id);
            }
            // Length is half of each sprocket plus the centre distance, which is converted to
            // millimetres in inch mode; no allowance is added here. Example: driver 80, driven 120
            // and centre distance 400 give 40 + 60 + 400 = 500.
            OverallLength = SynchDriver / 2 + SynchDriven / 2 + Convert.ToDouble(Interaction.IIf((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["centerdistance"])), vBatchCheck[id]["centerdistance"]).ToString().Replace(",", "."), numFormat);
            // Height uses the larger of the two sprockets; with equal sizes the driven value is
            // taken, which is the same number. Example: 80 and 120 with a differential of 6 give
            // 126.
            if ((SynchDriver > SynchDriven))
            {
                OverallHeight = SynchDriver + OutsideDiameterDifferential;
            }
            else
            {
                OverallHeight = SynchDriven + OutsideDiameterDifferential;
            }
        }

        /// <summary>
        /// Shows the machine number of the first selected result row. When rows exist but none is
        /// selected, the label keeps its previous text; it is cleared only when the grid is empty.
        /// </summary>
        protected void dgvResults_SelectionChanged(object sender, EventArgs e)
        {
            if (dgvResults.Rows.Count > 0)
            {
                if (dgvResults.SelectedRows.Count > 0)
                {
                    lblMN.Text = Conversions.ToString(dgvResults.SelectedRows[0].Cells["machinenumsingle"].Value);
                }
            }
            else
            {
                lblMN.Text = "";
            }
        }

        /// <summary>
        /// Empties the input boxes only; the belt selection, arrBelts and any results are left as
        /// they are.
        /// </summary>
        private void btnClearAllM_Click(object sender, EventArgs e)
        {
            tbRPM.Text = "";
            tbTM.Text = "";
            tbSFV.Text = "";
            tbSFS.Text = "";
            tbSDriveRM.Text = "";
            tbSDriveNM.Text = "";

            tbSDriveNTol.Text = "";

            tbMaxDriveR.Text = "";
            tbMaxDriveN.Text = "";

            tbShaftDriveRM.Text = "";
            tbShaftDriveNM.Text = "";

            tbCDM.Text = "";
            tbCDTolPlus.Text = "";
            tbCDTolMinus.Text = "";
        }

        /// <summary>
        /// Opens the service factor dialog modally with isSynchBelt false. Only on an Abort result
        /// are the factors taken over from BothSF: the part before '#' goes to tbSFV and the part
        /// after it to tbSFS. They are read before the settings are cleared and saved, then the
        /// belt selection is rebuilt under the wait cursor. BothSF must contain a '#', or the [1]
        /// index throws.
        /// </summary>
        private void btnSF_Click(object sender, EventArgs e)
        {
            var serviceFactorsForm = new frmServiceFactors();
            serviceFactorsForm.isSynchBelt = false;
            serviceFactorsForm.ShowDialog();
            if (serviceFactorsForm.DialogResult == DialogResult.Abort)
            {
                tbSFV.Text = PTCalc.My.MySettingsProperty.Settings.BothSF.Split('#')[0];
                tbSFS.Text = PTCalc.My.MySettingsProperty.Settings.BothSF.Split('#')[1];
                PTCalc.My.MySettingsProperty.Settings.SF = "";
                PTCalc.My.MySettingsProperty.Settings.BothSF = "";
                PTCalc.My.MySettingsProperty.Settings.Save();
                Cursor = CursorFactory.Create("Working.ani");
                OnlyAppropriateBeltsChecked();
                Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// Rebuilds the selection from the inputs and does nothing unless tbRPM, tbSFV and tbSFS
        /// are all filled in. It then clears every box and empties arrBelts. Each belt type is
        /// re-selected only when IsAppropriateBelt2 accepts the value computed for it.
        /// </summary>
        private void OnlyAppropriateBeltsChecked()
        {
            if ((Microsoft.VisualBasic.CompilerServices.Operators.CompareString(tbRPM.Text, "", false) == 0 | Microsoft.VisualBasic.CompilerServices.Operators.CompareString(tbSFV.Text, "", false) == 0 | Microsoft.VisualBasic.CompilerServices.Operators.CompareString(tbSFS.Text, "", false) == 0))
            {
                return;
            }

            {
                // Each name in cbArr must match a PictureBox inside TableLayoutPanelBelts; if Find
                // returns nothing, the [0] index throws. The same precondition holds for every
                // loop over cbArr here.
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    pb.Image = PTCalc.My.Resources.Resources.item_inactive;
                    pb.BackColor = Color.White;
                    i = checked(i + 1);
                }
            }
            arrBelts.Clear();
            double power = 0;
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    // Tags 30 to 38 multiply tbRPM by the factor in tbSFS; all others use tbSFV.
                    // Example: tbRPM "7,5" and tbSFV "1.2" give 7.5 × 1.2 = 9 once commas become
                    // points.
                    switch (Conversions.ToInteger(pb.Tag))
                    {
                        case 30:
                        case 31:
                        case 32:
                        case 33:
                        case 34:
                        case 35:
                        case 36:
                        case 37:
                        case 38:
                            {
                                power = Convert.ToDouble(tbRPM.Text.Replace(",", "."), numFormat) * Convert.ToDouble(tbSFS.Text.Replace(",", "."), numFormat);
                                break;
                            }

                        default:
                            {
                                power = Convert.ToDouble(tbRPM.Text.Replace(",", "."), numFormat) * Convert.ToDouble(tbSFV.Text.Replace(",", "."), numFormat);
                                break;
                            }
                    }
                    // In inch mode each product is converted from horsepower to kilowatts before
                    // the check.
                    if ((Boolean)PTCalc.My.MySettingsProperty.Settings.Inch)
                    {
                        power = _unitConverter.ConvertHPToKW(power);
                    }

                    // An accepted belt is recorded in both places that hold selection state: the
                    // Blue BackColor with the active image, and its tag in arrBelts.
                    if (IsAppropriateBelt2(Conversions.ToInteger(pb.Tag), power))
                    {
                        pb.Image = PTCalc.My.Resources.Resources.item_active;
                        pb.BackColor = Color.Blue;
                        arrBelts.Add(Conversions.ToInteger(pb.Tag));
                    }
                    i = checked(i + 1);
                }
            }
        }

        /// <summary>
        /// Selects every belt box; the Contains check keeps arrBelts free of duplicates when some
        /// boxes were already selected.
        /// </summary>
        private void SelectAll_Click(object sender, EventArgs e)
        {
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = new PictureBox();
                    pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    pb.Image = PTCalc.My.Resources.Resources.item_active;
                    pb.BackColor = Color.Blue;
                    if (!arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                        arrBelts.Add(Conversions.ToInteger(pb.Tag));
                    i = checked(i + 1);
                }
            }
        }

        /// <summary>
        /// Reports whether any box is selected by reading BackColor, stopping at the first Blue
        /// one; arrBelts is not consulted.
        /// </summary>
        private bool IsAnythingSelected()
        {
            bool result = false;
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = new PictureBox();
                    pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    pb.Image = PTCalc.My.Resources.Resources.item_active;
                    if (pb.BackColor == Color.Blue)
                    {
                        result = true;
                        break;
                    }
                    i = checked(i + 1);
                }
            }
            return result;
        }

        /// <summary>
        /// Toggles one box. White means not selected, so the tag can be added without a Contains
        /// check while the colour and arrBelts stay in step. Remove takes out the first matching
        /// tag.
        /// </summary>
        protected void ChkChanged(object sender, EventArgs e)
        {
            var cb = (PictureBox)sender;
            if (cb.BackColor == Color.White)
            {
                cb.Image = PTCalc.My.Resources.Resources.item_active;
                cb.BackColor = Color.Blue;
                arrBelts.Add(Conversions.ToInteger(cb.Tag));
            }
            else
            {
                cb.Image = PTCalc.My.Resources.Resources.item_inactive;
                cb.BackColor = Color.White;
                arrBelts.Remove(Conversions.ToInteger(cb.Tag));
            }
        }

        /// <summary>
        /// Replaces the selection with the clicked belt's whole category. All boxes are deselected
        /// first; the subquery then finds the clicked tag's category, and every belt_id in it is
        /// selected. If the clicked belt has no BeltsCategory row, nothing ends up selected. Opens
        /// the connection unconditionally, so it must be closed on entry.
        /// </summary>
        protected void ChkDblClick(object sender, EventArgs e)
        {
            DeselectAll_Click(null, null);
            var cb = (PictureBox)sender;
            conn.Open();
            str = "select belt_id from BeltsCategory where category=(select category from BeltsCategory where belt_id=?)";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@belt_id", Conversions.ToInteger(cb.Tag));
            dr = comm.ExecuteReader();
            while (dr.Read())
            {
                {
                    var m = checked(cbArr.Length - 1);
                    int i = 0;
                    while (i <= m)
                    {
                        var pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                        // Each returned belt_id is matched by scanning all boxes. The tag is
                        // compared with the id's text by late-bound equality, so a numeric tag and
                        // its string form compare equal.
                        if (Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(pb.Tag, Conversions.ToString(dr["belt_id"]), false))
                        {
                            pb.Image = PTCalc.My.Resources.Resources.item_active;
                            pb.BackColor = Color.Blue;
                            if (!arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                                arrBelts.Add(Conversions.ToInteger(pb.Tag));
                        }
                        i = checked(i + 1);
                    }
                }
            }
            dr.Close();
            conn.Close();
        }

        /// <summary>
        /// Clears every box and empties arrBelts. ChkDblClick calls it with null arguments, which
        /// is harmless because neither argument is read.
        /// </summary>
        private void DeselectAll_Click(object sender, EventArgs e)
        {
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    pb.Image = PTCalc.My.Resources.Resources.item_inactive;
                    pb.BackColor = Color.White;
                    i = checked(i + 1);
                }
            }
            arrBelts.Clear();
        }

        /// <summary>
        /// Deselects tags 30 to 38 and selects every other belt, the exact opposite of
        /// SelectAllSynch_Click.
        /// </summary>
        private void SelectAllV_Click(object sender, EventArgs e)
        {
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = new PictureBox();
                    pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    object tag = pb.Tag;
                    if (Conversions.ToBoolean(Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 30, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 31, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 32, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 33, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 34, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 35, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 36, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 37, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 38, TextCompare: false)))))
                    {
                        pb.Image = PTCalc.My.Resources.Resources.item_inactive;
                        pb.BackColor = Color.White;
                        if (arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                            arrBelts.Remove(Conversions.ToInteger(pb.Tag));
                    }
                    else
                    {
                        pb.Image = PTCalc.My.Resources.Resources.item_active;
                        pb.BackColor = Color.Blue;
                        if (!arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                            arrBelts.Add(Conversions.ToInteger(pb.Tag));
                    }
                    i = checked(i + 1);
                }
            }
        }

        /// <summary>
        /// Selects exactly tags 30 to 38 and deselects all others. The Contains checks keep
        /// arrBelts free of duplicates and skip removing tags that are absent.
        /// </summary>
        private void SelectAllSynch_Click(object sender, EventArgs e)
        {
            {
                var m = checked(cbArr.Length - 1);
                int i = 0;
                while (i <= m)
                {
                    var pb = new PictureBox();
                    pb = (PictureBox)TableLayoutPanelBelts.Controls.Find(cbArr[i], true)[0];
                    object tag = pb.Tag;
                    if ((Conversions.ToBoolean(Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 30, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 31, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 32, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 33, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 34, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 35, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 36, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 37, TextCompare: false))) || Conversions.ToBoolean((Microsoft.VisualBasic.CompilerServices.Operators.CompareObjectEqual(tag, 38, TextCompare: false))))))
                    {
                        pb.Image = PTCalc.My.Resources.Resources.item_active;
                        pb.BackColor = Color.Blue;
                        if (!arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                            arrBelts.Add(Conversions.ToInteger(pb.Tag));
                    }
                    else
                    {
                        pb.Image = PTCalc.My.Resources.Resources.item_inactive;
                        pb.BackColor = Color.White;
                        if (arrBelts.Contains(Conversions.ToInteger(pb.Tag)))
                            arrBelts.Remove(Conversions.ToInteger(pb.Tag));
                    }

                    i = checked(i + 1);
                }
            }
        }
    }
}
