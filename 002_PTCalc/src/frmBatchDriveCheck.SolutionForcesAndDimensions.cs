/*
 * Computes belt forces, overall drive dimensions and pulley designations for the drive row
 * selected in dgvResults2, storing every result in form fields rather than returning it.
 * ForcesSynchMulti derives tensions, span, frequencies, belt length and deflection forces, and
 * leaves maxdiam and mindiam in fields that GetOverallDimensionsVMulti later reads. The width
 * lookup runs through GetOverallWidthMulti, which calls GetPulleyDsgnMulti to load the
 * comma-separated PulleyWidth field from the PulleysDiameters table, then picks the entry matching
 * the belt count. GetTaperLockMulti queries the same table for a bush fit, and MakeDetailsTable
 * builds the empty schema of the td table.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        /// <summary>
        /// Every vResults lookup here uses the index of the first selected dgvResults2 row, so a
        /// row must be selected and vResults must be in the same order as the grid. Results go to
        /// fields such as MLM, TcM, T1M, SpM, BeltLength2 and FDnewM for later callers.
        /// </summary>
        private void ForcesSynchMulti(int id)
        {
            double beta, Beta1, Beta2;
            // For belt id 38, massLKgm is read as text, commas are turned to dots, the value is
            // parsed with numFormat and multiplied by NoBelts. Other belts pass the raw text and
            // NoBelts to CAprox instead.
            if (Operators.ConditionalCompareObjectEqual(vSelectedBeltsData[0]["id"], 38, false))
            {
                MLM = Conversions.ToDouble(
                    Operators.MultiplyObject(
                    System.Convert.ToDouble(
                    RuntimeHelpers.GetObjectValue(
                    NewLateBinding.LateGet(vSelectedBeltsData[0]["massLKgm"], null, "Replace", new object[] { ",", "." }, null, null, null)), numFormat),
                    vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]));
                // TcM is MLM times BeltSpeed squared, e.g. MLM 0.2 at speed 10 gives 20.
                TcM = Conversions.ToDouble(Operators.MultiplyObject(MLM, Operators.ExponentObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltSpeed"], 2)));
            }
            else
            {
                MLM = CAprox(Conversions.ToString(vSelectedBeltsData[0]["massLKgm"]), RuntimeHelpers.GetObjectValue(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]), false);
                TcM = Conversions.ToDouble(Operators.MultiplyObject(MLM, Operators.ExponentObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltSpeed"], 2)));
            }

            // With the Inch setting on, tbRPM is first passed through ConvertHPToKW. The value
            // times 1000 is then divided by BeltSpeed, e.g. 5 at speed 10 gives TpuM 500.
            TpuM = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertHPToKW(Conversions.ToDouble(tblInput.Rows[0]["tbRPM"])), RuntimeHelpers.GetObjectValue(tblInput.Rows[0]["tbRPM"])), 1000), vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltSpeed"]));
            // DriveR and DriveN are each multiplied by SynchPitch and divided by 3.14159, an
            // approximation of π. The larger result goes to maxdiam and the smaller to mindiam,
            // whichever side it came from.
            Beta2 = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159));
            Beta1 = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159));
            maxdiam = Math.Max(Beta2, Beta1);
            mindiam = Math.Min(Beta2, Beta1);
            // beta is the difference of the two values over CD, e.g. 200 and 100 with CD 500 give
            // 0.2.
            beta = Conversions.ToDouble(Operators.DivideObject(maxdiam - mindiam, vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]));
            // The table string alternates keys from 0.0 to 1.5 with factors from 1.070 to 1.400.
            // CAprox takes it together with beta to give C3.
            C3 = CAprox("0.0;1.070;0.1;1.080;0.2;1.090;0.3;1.095;0.4;1.100;0.5;1.115;0.6;1.130;0.7;1.145;0.8;1.160;0.9;1.180;1.0;1.200;1.1;1.220;1.2;1.250;1.3;1.290;1.4;1.340;1.5;1.400", beta, false);
            // T1M minus T2M is always TpuM, whatever C3 is. With C3 1.2, TpuM 500 and TcM 20, T1M
            // is 620 and T2M is 120.
            T1M = TpuM * C3 + TcM;
            T2M = TpuM * (C3 - 1.0d) + TcM;
            // TusedM is the mean of the two (370 in that example) and TnewM is 1.4 times it (518).
            // The HLS values double each of these.
            TusedM = 0.50d * (T1M + T2M);
            TnewM = TusedM * 1.4d;
            HLSusedM = 2.0d * TusedM;
            HLSnewM = 2.0d * TnewM;
            // SpM is sqrt(CD² − ((maxdiam − mindiam)/2)²) rounded to two decimals. CD 500 with
            // diameters 200 and 100 gives sqrt(247500) = 497.49.
            SpM = Math.Round(Math.Sqrt(Conversions.ToDouble(Operators.SubtractObject(Operators.ExponentObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"], 2), Math.Pow((maxdiam - mindiam) / 2.0d, 2.0d)))), 2);
            // Frequencies use 1/(2·SpM/1000)·sqrt(T/MLM). With SpM 497.49 the leading factor is
            // about 1.005.
            FusedM = 1.0d / (2.0d * SpM / 1000.0d) * Math.Sqrt(TusedM / MLM);
            FnewM = 1.0d / (2.0d * SpM / 1000.0d) * Math.Sqrt(TnewM / MLM);
            // The HLD values remove twice the TcM part from the matching HLS values.
            HLDnewM = HLSnewM - 2.0d * TcM;
            HLDusedM = HLSusedM - 2.0d * TcM;
            // a, b and c are the diameter difference, the diameter sum and twice CD. f is
            // asin(a/c) converted to degrees, e.g. a/c of 0.1 gives about 5.74.
            a = maxdiam - mindiam;
            b = maxdiam + mindiam;
            c = Conversions.ToDouble(Operators.MultiplyObject(2, vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]));
            f = Math.Asin(a / c) * 180.0d / 3.14159d;
            // Open-belt length is c + 1.57·b + a²/(2c), rounded to whole units: 1000 + 471 + 5 =
            // 1476 for the example above.
            BeltLength2 = Math.Round(c + 1.57d * b + Math.Pow(a, 2.0d) / (2.0d * c), 0);
            // The computed length is replaced by the result of GetClosestValueFromDatabase over
            // vSelectedBeltsLengths for this belt id, so the forces below use that returned
            // length.
            BeltLength2 = GetClosestValueFromDatabase(Conversions.ToInteger(vSelectedBeltsData[0]["id"]), vSelectedBeltsLengths, BeltLength2, "BeltLength");
            // Each FD value adds SpM/BeltLength2 × normModulusFactor × NoBelts to its tension and
            // divides the sum by 157.
            FDnewM = Conversions.ToDouble(Operators.DivideObject(Operators.AddObject(TnewM, Operators.MultiplyObject(Operators.MultiplyObject(SpM / BeltLength2, vSelectedBeltsData[0]["normModulusFactor"]), vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"])), 157));
            FDusedM = Conversions.ToDouble(Operators.DivideObject(Operators.AddObject(TusedM, Operators.MultiplyObject(Operators.MultiplyObject(SpM / BeltLength2, vSelectedBeltsData[0]["normModulusFactor"]), vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"])), 157));
        }

        /// <summary>
        /// Sets OverallWidth2, OverallHeight2 and OverallLength2, but returns at once and leaves
        /// the previous values when NAct is zero or less. Height and length read maxdiam and
        /// mindiam, so these must be set before this runs, for example by ForcesSynchMulti.
        /// </summary>
        private void GetOverallDimensionsVMulti()
        {
            if (NAct <= 0.0d)
                return;
            var selectedBelt = vSelectedBeltsData[0]["id"];
            // For belt ids 1, 13 and 26 to 29 the width is 2·EdgeOfPulley + (NoBelts −
            // 1)·CentreToCentreOfGrooves, e.g. edge 10, spacing 15 and 3 belts give 50. All other
            // ids look the width up through GetOverallWidthMulti.
            if (Conversions.ToBoolean((Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 1, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 13, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 26, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 27, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 28, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 29, false))) ? true : false))
            {
                OverallWidth2 = Conversions.ToDouble(Operators.AddObject(Operators.MultiplyObject(2, vSelectedBeltsData[0]["EdgeOfPulley"]), Operators.MultiplyObject(Operators.SubtractObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"], 1), vSelectedBeltsData[0]["CentreToCentreOfGrooves"])));
            }
            else
            {
                OverallWidth2 = GetOverallWidthMulti(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]), Conversions.ToInteger(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"]));
            }

            // Height is the larger diameter plus OutsideDiameterDifferential. Length is half of
            // each diameter plus CD plus the same differential, e.g. 100 + 50 + 500 + 5 = 655.
            OverallHeight2 = Conversions.ToDouble(Operators.AddObject(maxdiam, vSelectedBeltsData[0]["OutsideDiameterDifferential"]));
            OverallLength2 = Conversions.ToDouble(Operators.AddObject(Operators.AddObject(mindiam / 2.0d + maxdiam / 2.0d, vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]), vSelectedBeltsData[0]["OutsideDiameterDifferential"]));
        }

        /// <summary>
        /// Works from DriveR and DriveN directly rather than from maxdiam and mindiam, so it does
        /// not rely on an earlier force calculation. Belt ids 34 and 38 get a width of 0, and the
        /// others use GetOverallWidthMulti.
        /// </summary>
        private void GetOverallDimensionsSynchMulti()
        {
            var selectedBelt = vSelectedBeltsData[0]["id"];
            if (Conversions.ToBoolean((Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 34, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(selectedBelt, 38, false))) ? true : false))
            {
                OverallWidth2 = 0.0d;
            }
            else
            {
                OverallWidth2 = GetOverallWidthMulti(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]), Conversions.ToInteger(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"]));
            }

            // Length is half of each product over 3.14159, plus CD. CD is read as text, commas are
            // turned to dots and the value is parsed with numFormat.
            OverallLength2 = Conversions.ToDouble(Operators.AddObject(Operators.AddObject(Operators.DivideObject(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), 2), Operators.DivideObject(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), 2)), Convert.ToDouble(Conversions.ToString(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]).Replace(",", "."), numFormat)));
            // Height is the larger of the two products over 3.14159, plus
            // OutsideDiameterDifferential. On a tie the DriveN branch runs, which gives the same
            // value.
            if (Operators.ConditionalCompareObjectGreater(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), false))
            {
                OverallHeight2 = Conversions.ToDouble(Operators.AddObject(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), vSelectedBeltsData[0]["OutsideDiameterDifferential"]));
            }
            else
            {
                OverallHeight2 = Conversions.ToDouble(Operators.AddObject(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"], vSelectedBeltsData[0]["SynchPitch"]), 3.14159), vSelectedBeltsData[0]["OutsideDiameterDifferential"]));
            }
        }

        /// <summary>
        /// Returns the entry of the pulley's comma-separated widths at the position where n appears
        /// in that pulley's ng list, or 0 when that entry cannot be read.
        /// </summary>
        private double GetOverallWidthMulti(double n, int beltid)
        {
            conn.Open();
            int i;
            double width;
            // GetPulleyDsgnMulti is called only for its effect on the PulleyWidth field; its
            // returned designation is discarded. It also closes conn before returning.
            GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[0]["id"])), Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), n);
            string PulleyWidths = "";
            if (string.CompareOrdinal(PulleyWidth, "") != 0)
            {
                PulleyWidths = PulleyWidth;
            }

            // The view's RowFilter is swapped to select this pulley id and the DriveR diameter,
            // written with a dot so the filter expression parses. The old filter is then restored
            // so other readers of vSelectedPulleysDiameters keep their view.
            string oldFilter = vSelectedPulleysDiameters.RowFilter;
            vSelectedPulleysDiameters.RowFilter = Conversions.ToString(Operators.ConcatenateObject("belt_id = " + Conversions.ToString(GetDifferentPulleysId(beltid)), Operators.ConcatenateObject(" and dd = ", Conversions.ToString(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]).Replace(",", "."))));
            // The position of n in this list is used as the position in the widths string, so the
            // two must be in the same order.
            var widthlist = (ArrayList)vSelectedPulleysDiameters[0]["ng"];
            vSelectedPulleysDiameters.RowFilter = oldFilter;
            i = widthlist.IndexOf(n);
            // If n is not in the list, IndexOf gives -1; if PulleyWidths is empty, the split
            // yields one empty piece. In either case the indexing or the parse throws, and the
            // width falls back to 0.
            try
            {
                conn.Close();
                width = Convert.ToDouble(PulleyWidths.Split(',')[i].Replace(",", "."), numFormat);
            }
            catch (Exception e)
            {
                // The catch records and clears the VB project error, closes conn and sets the
                // width to 0.
                ProjectData.SetProjectError(e);
                conn.Close();
                width = 0.0d;
                ProjectData.ClearProjectError();
            }

            return width;
        }

        /// <summary>
        /// Reads the first PulleysDiameters row for the DatumDiam text and belt_id, and stores its
        /// widths text in the PulleyWidth field, which is empty when the column is null or no row
        /// exists. Returns the dsgn template with its placeholders filled according to id; ids in
        /// no case return the template unchanged.
        /// </summary>
        private object GetPulleyDsgnMulti(int id, double diam, double nb)
        {
            string width = "";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            string[] TBL = null;
            // OleDb binds ? placeholders by position, so the parameters must be added in the order
            // DatumDiam, then belt_id; their names are ignored. diam is sent as text in the
            // current culture's format.
            str = "select dsgn, widths, nogrooves, TaperLockBushFit from PulleysDiameters where DatumDiam=? and belt_id=?";
            comm = new System.Data.OleDb.OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@DatumDiam", Conversions.ToString(diam));
            comm.Parameters.AddWithValue("@belt_id", id);
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                width = Conversions.ToString(dr["dsgn"]);
                if (!Information.IsDBNull(dr["widths"]))
                {
                    PulleyWidth = Conversions.ToString(dr["widths"]);
                }
                else
                {
                    PulleyWidth = "";
                }

                string size = "";
                switch (id)
                {
                    case 1:
                    case 3:
                    case 4:
                    case 5:
                    case 6:
                    case 7:
                    case 8:
                    case 9:
                    case 10:
                    case 11:
                    case 12:
                    case 17:
                    case 18:
                    case 19:
                    case 20:
                    case 23:
                    case 24:
                    case 25:
                    case 26:
                    case 27:
                    case 28:
                    case 29:
                    case 39:
                    case 40:
                    case 41:
                    case 42:
                        {
                            // '#' becomes the groove count nb.
                            width = width.Replace("#", Conversions.ToString(nb));
                            break;
                        }

                    case 2:
                        {
                            // As above, then every 'A' becomes 'B'.
                            width = width.Replace("#", Conversions.ToString(nb)).Replace("A", "B");
                            break;
                        }

                    case 14:
                        {
                            // As above, then every 'AX' becomes 'B'.
                            width = width.Replace("#", Conversions.ToString(nb)).Replace("AX", "B");
                            break;
                        }

                    case 13:
                    case 15:
                    case 16:
                    case 21:
                    case 22:
                        {
                            // As above, then every 'X' is removed.
                            width = width.Replace("#", Conversions.ToString(nb)).Replace("X", "");
                            break;
                        }

                    case 30:
                    case 31:
                    case 32:
                    case 33:
                    case 34:
                        {
                            // nb is compared as text in both dot and comma forms because
                            // Conversions.ToString follows the current culture's decimal
                            // separator.
                            string topt = Conversions.ToString(nb);
                            // Listed values map to fixed three-character size codes; 6.35, 7.94
                            // and both forms of 9.52 and 9.525 all give 037.
                            if (string.Compare(topt, "6.35") == 0 | string.Compare(topt, "6,35") == 0)
                            {
                                size = "037";
                            }
                            else if (string.Compare(topt, "7.94") == 0 | string.Compare(topt, "7,94") == 0)
                            {
                                size = "037";
                            }
                            else if (string.Compare(topt, "9.52") == 0 | string.Compare(topt, "9,52") == 0 | string.Compare(topt, "9.525") == 0 | string.Compare(topt, "9,525") == 0)
                            {
                                size = "037";
                            }
                            else if (string.Compare(topt, "12.7") == 0 | string.Compare(topt, "12,7") == 0)
                            {
                                size = "050";
                            }
                            else if (string.Compare(topt, "19.05") == 0 | string.Compare(topt, "19,05") == 0)
                            {
                                size = "075";
                            }
                            else if (string.Compare(topt, "25.4") == 0 | string.Compare(topt, "25,4") == 0)
                            {
                                size = "100";
                            }
                            else if (string.Compare(topt, "38.1") == 0 | string.Compare(topt, "38,1") == 0)
                            {
                                size = "150";
                            }
                            else if (string.Compare(topt, "50.8") == 0 | string.Compare(topt, "50,8") == 0)
                            {
                                size = "200";
                            }
                            else if (string.Compare(topt, "76.2") == 0 | string.Compare(topt, "76,2") == 0)
                            {
                                size = "300";
                            }
                            else if (string.Compare(topt, "101.6") == 0 | string.Compare(topt, "101,6") == 0)
                            {
                                size = "400";
                            }
                            else if (string.Compare(topt, "127") == 0)
                            {
                                size = "500";
                            }
                            else
                            {
                                // Other values use round(nb / 25.4 × 100), with a leading 0 when
                                // below 100. For example, 15 gives 59.06, rounded to 59, giving
                                // "059"; 30 gives "118".
                                size = Conversions.ToString(Interaction.IIf(Math.Round(nb / 25.4d * 100.0d, 0) < 100.0d, "0" + Conversions.ToString(Math.Round(nb / 25.4d * 100.0d, 0)), Conversions.ToString(Math.Round(nb / 25.4d * 100.0d, 0))));
                            }

                            // Here '#' takes the diameter, not nb, and '@' takes the size code.
                            width = width.Replace("#", Conversions.ToString(diam)).Replace("@", size);
                            break;
                        }

                    case 35:
                    case 36:
                    case 37:
                    case 38:
                        {
                            // '#' takes the diameter and '@' takes nb as text.
                            width = width.Replace("#", Conversions.ToString(diam)).Replace("@", Conversions.ToString(nb));
                            break;
                        }

                    case 102:
                    case 103:
                    case 104:
                    case 105:
                    case 110:
                    case 111:
                    case 112:
                    case 114:
                    case 115:
                    case 116:
                    case 121:
                    case 122:
                    case 140:
                    case 141:
                    case 142:
                        {
                            // TaperLockBushFit and nogrooves are comma-separated lists read in
                            // parallel. The fit at the position where nb appears among the groove
                            // counts replaces '^'.
                            if (!Information.IsDBNull(dr["TaperLockBushFit"]))
                            {
                                TBL = Conversions.ToString(dr["TaperLockBushFit"]).Split(',');
                            }
                            else
                            {
                                TBL = null;
                            }

                            var ng = new ArrayList();
                            string[] b = Conversions.ToString(dr["nogrooves"]).Split(',');
                            for (int i1 = 0; i1 <= b.Length - 1; i1++)
                                ng.Add(Conversions.ToDouble(b[i1]));
                            if (ng.Contains(nb))
                            {
                                // A null fit list, or one shorter than the groove list, throws
                                // here, and '^' becomes '...' instead. An nb that is not in the
                                // list gives the same result.
                                try
                                {
                                    width = width.Replace("#", Conversions.ToString(nb)).Replace("^", TBL[ng.IndexOf(nb)]);
                                }
                                catch (Exception e)
                                {
                                    ProjectData.SetProjectError(e);
                                    width = width.Replace("#", Conversions.ToString(nb)).Replace("^", "...");
                                    ProjectData.ClearProjectError();
                                }
                            }
                            else
                            {
                                width = width.Replace("#", Conversions.ToString(nb)).Replace("^", "...");
                            }

                            break;
                        }
                }
            }
            else
            {
                PulleyWidth = "";
                width = "";
            }

            // The reader and conn are both closed on every path that reaches here, so callers that
            // need conn afterwards must reopen it.
            dr.Close();
            conn.Close();
            return width;
        }

        /// <summary>
        /// Looks up the PulleysDiameters row for the pulley id of the first vResults row's beltid
        /// and the given diameter. Returns the bush fit at the position where the selected row's
        /// NoBelts appears in nogrooves, after passing it to GetTaperlockFit. Returns an empty
        /// string when no row matches, when dsgn contains RSB after its first character, or when
        /// NoBelts is not listed.
        /// </summary>
        private string GetTaperLockMulti(string diam)
        {
            bool boolexit = false;
            int integi;
            string[] TDBTL;
            string[] nogrs;
            string nogr = "";
            string BTL = "";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            // The query compares numerically. A DatumDiam ending in '#' has its last two
            // characters dropped before val, so a value stored with that suffix still matches.
            str = "select dsgn, nogrooves, TaperlockBushFit from PulleysDiameters where belt_id=? and val(iif(right(DatumDiam,1)='#', left(DatumDiam,len(DatumDiam) - 2), DatumDiam))=?";
            comm = new System.Data.OleDb.OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@belt_id", GetDifferentPulleysId(Conversions.ToInteger(vResults[0]["beltid"])));
            // The diam text is normalised to a dot and parsed with numFormat, so a comma-decimal
            // input still matches.
            comm.Parameters.AddWithValue("@diam", Convert.ToDouble(diam.Replace(",", "."), numFormat));
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                if (Conversions.ToString(dr["dsgn"]).IndexOf("RSB") > 0)
                {
                    dr.Close();
                    conn.Close();
                    return "";
                }

                nogr = Conversions.ToString(dr["nogrooves"]);
                BTL = Conversions.ToString(dr["TaperlockBushFit"]);
            }
            else
            {
                conn.Close();
                return "";
            }

            dr.Close();
            conn.Close();
            nogrs = nogr.Split(',');
            TDBTL = BTL.Split(',');
            str = "";
            integi = 0;
            boolexit = false;
            // The vResults filter is cleared before the view is indexed with the grid's selected
            // row, so the index addresses the unfiltered view.
            vResults.RowFilter = "";
            for (int i = 0; i <= nogrs.Length - 1; i++)
            {
                // Matching is an ordinal text comparison, so NoBelts must be written exactly as in
                // nogrooves, e.g. "2" matches "2" but not " 2". integi ends as the position of the
                // match.
                if (string.CompareOrdinal(Conversions.ToString(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]), nogrs[i]) == 0)
                {
                    boolexit = true;
                    break;
                }

                integi = checked(integi + 1);
            }

            if (boolexit)
            {
                // The bush fit list must have an entry at the matched position, otherwise this
                // indexing throws. str here is the shared field that earlier held the query text.
                str = TDBTL[integi];
            }
            else
            {
                return "";
            }

            GetTaperlockFit(str);
            return str;
        }

        /// <summary>
        /// Replaces td with a new empty DataTable holding ten columns. No rows are added here, so
        /// callers fill it after this call.
        /// </summary>
        private void MakeDetailsTable()
        {
            td = new DataTable();
            td.Columns.Add("id", typeof(int));
            td.Columns.Add("img", typeof(string));
            td.Columns.Add("Name", typeof(string));
            td.Columns.Add("valLeft", typeof(string));
            td.Columns.Add("Less", typeof(bool));
            td.Columns.Add("More", typeof(bool));
            td.Columns.Add("FontSize", typeof(int));
            td.Columns.Add("FontStyle", typeof(System.Drawing.FontStyle));
            td.Columns.Add("Span", typeof(int));
            td.Columns.Add("txt", typeof(string));
        }
    }
}
