using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        /// <summary>
        /// Linear interpolation over the points 0..i of x (ascending) and Y. Below the first point
        /// the first segment is extended, above the last point the last segment.
        /// </summary>
        public float Linear(int i, float[] x, float[] Y, float inputx)
        {
            int j;
            double k;
            double lastcc = 0;
            try
            {
                if (inputx < x[0])
                {
                    k = (Y[1] - Y[0]) / (x[1] - x[0]);
                    lastcc = Y[0] - k * (x[0] - inputx);
                    return (float)lastcc;
                }

                for (j = 0; j <= i - 1; j++)
                {
                    if (x[j] <= inputx && inputx < x[j + 1])
                    {
                        if (inputx == x[j])
                        {
                            lastcc = Y[j];
                        }
                        else
                        {
                            k = (Y[j + 1] - Y[j]) / (x[j + 1] - x[j]);
                            lastcc = Y[j] + k * (inputx - x[j]);
                        }
                        return (float)lastcc;
                    }
                }

                if (inputx == x[i])
                {
                    lastcc = Y[i];
                }
                else if (inputx > x[i])
                {
                    k = (Y[i] - Y[i - 1]) / (x[i] - x[i - 1]);
                    lastcc = Y[i] + k * (inputx - x[i]);
                }
            }
            catch (Exception)
            {
                // errors are passed over: the value reached so far is returned
            }
            return (float)lastcc;
        }

        /// <summary>
        /// Lagrange polynomial through the points 1..i of x and Y, evaluated at inputx.
        /// </summary>
        public float Lagrange(int i, float[] x, float[] Y, float inputx)
        {
            float[] l = new float[1001];
            int M, k;
            float Val, tmp, Res = 0;
            try
            {
                M = i;
                for (k = 1; k <= M; k++)
                {
                    tmp = 1;
                    for (i = 1; i <= M; i++)
                    {
                        if (i != k)
                            tmp = tmp * (x[k] - x[i]);
                    }
                    l[k] = Y[k] / tmp;
                }

                Val = inputx;
                for (k = 1; k <= M; k++)
                {
                    tmp = 1;
                    for (i = 1; i <= M; i++)
                    {
                        if (i != k)
                            tmp = tmp * (Val - x[i]);
                    }
                    Res = Res + (tmp * l[k]);
                }
            }
            catch (Exception)
            {
                // errors are passed over: the sum reached so far is returned
            }
            return Res;
        }

        /// <summary>
        /// Interpolates in a table written as "x;y;x;y…" (for example "2;0.2;3;0.4"). The pairs go
        /// to a(1..n) and b(1..n); point 0 stays (0, 0). With normalize set the table is read the
        /// other way round (y to x), which turns a multiplier back into the width that gives it.
        /// </summary>
        public double CAprox(string tbl, object check, bool normalize)
        {
            string s = tbl + ";";
            int ic = 1, u = 1, lj = 1;
            float r;
            float[] a = new float[101];
            float[] b = new float[101];

            for (int j = 1; j <= s.Length; j++)
            {
                if (s[j - 1] == ';')
                {
                    r = (float)Conversion.Val(Strings.Mid(s, lj, j - lj));
                    if (ic == u)
                    {
                        a[ic] = r;
                        ic = ic + 1;
                    }
                    else
                    {
                        b[u] = r;
                        u = ic;
                    }
                    lj = j + 1;
                }
            }

            if (normalize)
                return Linear(u, b, a, Conversions.ToSingle(check));
            return Linear(u, a, b, Conversions.ToSingle(check));
        }

        /// <summary>
        /// Required service factor for a belt: synchronous types 30 to 38 take tbSFS, all others
        /// tbSFV (as OnlyAppropriateBeltsChecked marks them).
        /// </summary>
        private double GetServiceFactor(int beltid)
        {
            switch (beltid)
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
                    return sfs;
                default:
                    return sfv;
            }
        }

        /// <summary>
        /// RowFilter part that keeps only driver pulleys up to the maximum driver diameter
        /// (tbMaxDriveR, held in mm in maxdriver). For synchronous belts "dd" holds teeth, so the
        /// limit is turned into teeth with the pitch. Empty input gives no limit.
        /// </summary>
        private string GetFilterpulleydiameter(int beltid, int multiplier)
        {
            if (Operators.CompareString(tbMaxDriveR.Text, "", false) == 0)
                return "";
            return " and dd <= " + Conversions.ToString(GetNumberOfTeeth(beltid, maxdriver, multiplier));
        }

        private bool IsAppropriateBeltMulti(string diagram, double PowerInput, double SfInput, double SpeedInput)
        {
            string[] V;
            double BeltSpeedInput = SpeedInput;
            // The load tested against the outline includes the service factor.
            double PowerLoadInput = PowerInput * SfInput;
            double[] p = new double[12];
            double[] s = new double[12];

            // The diagram holds 24 values alternating power and speed.
            V = Strings.Split(diagram, ";", -1, CompareMethod.Binary);
            int j = 0;
            for (int m = 0; m <= 11; m++)
            {
                p[m] = Convert.ToDouble(V[m + 1 + j - 1].Replace(",", "."), numFormat);
                s[m] = Convert.ToDouble(V[m + 1 + j + 1 - 1].Replace(",", "."), numFormat);
                j += 1;
            }

            int numOfPoints = 0;
            for (int m = 0; m <= 11; m++)
            {
                if (m < 11)
                {
                    if (p[m + 1] == p[m] & s[m + 1] == s[m])
                        continue;
                    numOfPoints = numOfPoints + 1;
                }
            }

            // Each edge crossing the input speed below the load flips inout: an odd count means
            // the load point lies inside the rating outline.
            bool inout = false;
            int k = 0;
            for (int i = 0; i <= numOfPoints - 1; i++)
            {
                k = k + 1;
                if (k == j - 1)
                    k = 0;
                if ((s[i] < BeltSpeedInput & s[k] >= BeltSpeedInput) | (s[k] < BeltSpeedInput & s[i] >= BeltSpeedInput))
                {
                    if (p[i] + (BeltSpeedInput - s[i]) / (s[k] - s[i]) * (p[k] - p[i]) < PowerLoadInput)
                        inout = !inout;
                }
            }
            return inout;
        }

        /// <summary>
        /// For belt ids 30 to 38 "dd" holds teeth: diameter = teeth × pitch / π. Others unchanged.
        /// </summary>
        private double GetDiameter(int beltid, double diam, double multiplier)
        {
            switch (beltid)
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
                    return diam * multiplier / 3.14159;
                default:
                    return diam;
            }
        }

        /// <summary>
        /// Teeth = circumference / pitch for belt ids 30 to 38; other ids return the diameter.
        /// </summary>
        private double GetNumberOfTeeth(int beltid, double diam, double multiplier)
        {
            switch (beltid)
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
                    return (diam * 3.14159) / multiplier;
                default:
                    return diam;
            }
        }

        /// <summary>
        /// Nearest catalogue value of fld to value for the belt (a tie goes to the lower one); the
        /// designation of that row goes to BeltDsgn. Outside the catalogue range the nearest end is
        /// returned and outofrange is set. The caller's RowFilter is restored.
        /// </summary>
        private double GetClosestValueFromDatabase(int beltid, DataView v, double value, string fld)
        {
            outofrange = false;
            string flt = v.RowFilter;
            double min;
            double max;
            string smin;
            string smax;

            if (v.Count == 0)
            {
                v.RowFilter = flt;
                outofrange = true;
                BeltDsgn = "";
                return 0;
            }

            max = Conversions.ToDouble(v[0][fld]);

            v.RowFilter = "belt_id = " + Conversions.ToString(beltid) + " and " + fld + " <= " + Conversions.ToString(value).Replace(",", ".");
            v.Sort = fld + " asc";
            if (v.Count == 0)
            {
                v.RowFilter = flt;
                BeltDsgn = Conversions.ToString(v[0]["dsgn"]);
                outofrange = true;
                return max;
            }

            max = Conversions.ToDouble(v[v.Count - 1][fld]);
            smax = Conversions.ToString(v[v.Count - 1]["dsgn"]);

            v.RowFilter = "belt_id = " + Conversions.ToString(beltid) + " and " + fld + " >= " + Conversions.ToString(value).Replace(",", ".");
            v.Sort = fld + " asc";
            if (v.Count == 0)
            {
                v.RowFilter = flt;
                max = Conversions.ToDouble(v[v.Count - 1][fld]);
                BeltDsgn = Conversions.ToString(v[v.Count - 1]["dsgn"]);
                outofrange = true;
                return max;
            }

            min = Conversions.ToDouble(v[0][fld]);
            smin = Conversions.ToString(v[0]["dsgn"]);

            if (value - max > min - value)
            {
                BeltDsgn = smin;
                v.RowFilter = flt;
                outofrange = false;
                return min;
            }
            else
            {
                BeltDsgn = smax;
                v.RowFilter = flt;
                outofrange = false;
                return max;
            }
        }

        /// <summary>
        /// The shaft entered in tb must lie within the taper-lock bush fit that the pulley of this
        /// diameter carries for NAct grooves ("$" accepts any shaft).
        /// </summary>
        private bool CheckShaftDiameter(TextBox tb, int beltid, double diam, double NAct)
        {
            bool CheckShaft;
            string flt = vSelectedPulleysDiameters.RowFilter;

            vSelectedPulleysDiameters.RowFilter = "belt_id = " + Conversions.ToString(beltid) + " and dd = " + Conversions.ToString(diam).Replace(",", ".");
            if (vSelectedPulleysDiameters.Count == 0)
            {
                vSelectedPulleysDiameters.RowFilter = flt;
                return false;
            }

            int i = -1;
            ArrayList arr = (ArrayList)vSelectedPulleysDiameters[0]["ng"];
            // The position of NAct in "ng" selects the bush at the same position in "tl".
            if (arr.Contains(NAct))
                i = arr.IndexOf(NAct);
            if (i == -1)
            {
                vSelectedPulleysDiameters.RowFilter = flt;
                return false;
            }

            ArrayList array = (ArrayList)vSelectedPulleysDiameters[0]["tl"];
            vSelectedPulleysDiameters.RowFilter = flt;
            string _taperLockFit = Conversions.ToString(array[i]);

            if (Operators.CompareString(_taperLockFit, "$", false) == 0)
                return true;

            vTaperLockFit.RowFilter = "id = '" + _taperLockFit + "'";
            if (vTaperLockFit.Count == 0)
            {
                vTaperLockFit.RowFilter = "";
                vSelectedPulleysDiameters.RowFilter = flt;
                return false;
            }

            double min = Conversions.ToDouble(vTaperLockFit[0]["FitMin"]);
            double max = Conversions.ToDouble(vTaperLockFit[0]["FitMax"]);

            vTaperLockFit.RowFilter = "";
            vSelectedPulleysDiameters.RowFilter = flt;

            // Fit limits are stored in mm; the shaft is entered in inches in inch mode.
            if (My.MySettingsProperty.Settings.Inch == true)
            {
                min = _unitConverter.ConvertMMToInch(min);
                max = _unitConverter.ConvertMMToInch(max);
            }

            double shaft = Convert.ToDouble(tb.Text.Replace(",", "."), numFormat);
            if (shaft >= min & shaft <= max)
            {
                CheckShaft = true;
            }
            else
            {
                CheckShaft = false;
            }
            return CheckShaft;
        }

        /// <summary>
        /// Driven speed from the driver speed and the corrected diameters, with the belt's slip
        /// when the SlipCoefficient setting is on; it must stay within ±drivenspeedtol % of the
        /// wanted driven speed. A zero tolerance skips the check.
        /// </summary>
        private bool RecalcDriveNSpeed(double dr, double dn, int beltid)
        {
            if (drivenspeedtol == 0)
                return true;
            newspeed = driverspeed2 * (dr / dn);

            double km = 1.0;
            switch (beltid)
            {
                case 23:
                case 24:
                case 25:
                case 39:
                case 40:
                case 41:
                case 42:
                    km = 0.995;
                    break;
                case 30:
                case 31:
                case 32:
                case 33:
                case 34:
                case 35:
                case 36:
                case 37:
                case 38:
                    km = 1.0;
                    break;
                default:
                    km = 0.985;
                    break;
            }

            if (My.MySettingsProperty.Settings.SlipCoefficient == true)
                newspeed = newspeed * km;

            if (newspeed < (drivenspeed2 * (1 - (drivenspeedtol / 100))))
                return false;
            if (newspeed > (drivenspeed2 * (1 + (drivenspeedtol / 100))))
                return false;
            return true;
        }

        /// <summary>
        /// Centre distance for a belt length: B = (L − 1.57(D+d)) / 4, C = B + √(B² − (D−d)²/8).
        /// False when the belt is too short or C is not above 0.7 (D+d).
        /// </summary>
        private bool RecalcCenterDistance(double dr, double dn, double length)
        {
            double deltadiam = Math.Max(dr, dn) - Math.Min(dr, dn);
            double sumdiam = Math.Max(dr, dn) + Math.Min(dr, dn);
            double B = (length - (1.57 * sumdiam)) / 4;

            if ((Math.Pow(B, 2) - Math.Pow(deltadiam, 2) / 8) < 0)
                return false;

            cdistance = B + Math.Sqrt(Math.Pow(B, 2) - Math.Pow(deltadiam, 2) / 8);

            if (cdistance <= (0.7 * (dr + dn)))
                return false;
            return true;
        }

        /// <summary>
        /// The recalculated centre distance must stay within −cdtolminus % / +cdtolplus % of the
        /// entered one (cdist, in mm). A zero tolerance leaves that side unchecked.
        /// </summary>
        private bool CheckNewCenterDistance(double newcdist)
        {
            if (cdtolminus != 0 && newcdist < cdist * (1 - (cdtolminus / 100)))
                return false;

            if (cdtolplus == 0)
                return true;
            if (newcdist > cdist * (1 + (cdtolplus / 100)))
                return false;
            return true;
        }

        /// <summary>
        /// Basic power rating per belt into Bpr (scaled by powercorr). Speed enters in thousands
        /// of rpm.
        /// </summary>
        private void CalculateBPR(int beltid)
        {
            _B_r = Math.Max(driverspeed2, drivenspeed2) / 1000;
            _B_i = Math.Max(driverdiam + diamcorr, drivendiam + diamcorr) / Math.Min(driverdiam + diamcorr, drivendiam + diamcorr);
            _B_dp = Math.Min(driverdiam + diamcorr, drivendiam + diamcorr);

            double X = (pk2 / (_B_dp * pk4)) * ((1 / _B_i) - 1);
            double y = 0;

            switch (beltid)
            {
                case 26:
                case 27:
                case 28:
                case 29:
                    y = _B_dp * _B_r * pk4 * Math.Log10(2 / (1 + Math.Pow(10, X)));
                    Bpr = _B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * Math.Pow(_B_dp * _B_r, 2) - pk4 * Math.Log10(_B_dp * _B_r));
                    break;
                case 42:
                    // This belt's constants take the diameter in inches; 0.746 turns hp into kW.
                    _B_dp = _B_dp / 25.4;
                    X = (pk2 / (_B_dp * pk4)) * ((1 / _B_i) - 1);
                    y = (_B_dp * _B_r * pk4 * Math.Log10(2 / (1 + Math.Pow(10, X)))) * 0.746;
                    Bpr = (_B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * Math.Pow(_B_dp * _B_r, 2) - pk4 * Math.Log10(_B_dp * _B_r))) * 0.746;
                    break;
                case 35:
                    Bpr = ((maxspeed * (-11.7 * Math.Log(maxspeed) - 0.01 * Math.Pow(Tmin, 2) + 4.9 * Tmin + 35 - (0.041 * Math.Pow(((mindiam / 25.4) * 3.14159 * maxspeed) / 720, 2) * (mindiam / 25.4)) / 64.4)) / 63000) * 0.746;
                    break;
                case 36:
                    _B_r = maxspeed / 1000;
                    Bpr = (0.0444 - 6.2467 * _B_r + 0.9787 * Math.Pow(_B_r, 2) - 0.1461 * Math.Pow(_B_r, 3) + 0.3527 * mindiam * _B_r
                           - 0.03788 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 0.746;
                    break;
                case 37:
                    _B_r = maxspeed / 1000;
                    Bpr = (5.237 - 37.323 * _B_r + 9.8859 * Math.Pow(_B_r, 2) - 1.5 * Math.Pow(_B_r, 3) + 0.9656 * mindiam * _B_r - 0.1102 * mindiam * _B_r * Math.Log(mindiam * _B_r)
                           - 2.1021 * Math.Pow(mindiam, 0.2)) * 0.746;
                    break;
                case 38:
                    _B_r = maxspeed / 1000;
                    if (Tmin <= 48)
                    {
                        Bpr = (6.65200458 - 0.04901906 * mindiam + 0.00009229 * Math.Pow(mindiam, 2) - 17.02278502 * _B_r - 168.00502 * Math.Pow(_B_r, 2) +
                               114.64045 * Math.Pow(_B_r, 3) - 24.70000187 * Math.Pow(_B_r, 4) + 1.17378669 * mindiam * _B_r - 0.00162434 * Math.Pow(mindiam * _B_r, 2) +
                               0.00000035481 * Math.Pow(mindiam * _B_r, 3) + 0.09202333 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 1 * 0.746;
                    }
                    else
                    {
                        Bpr = (-4.03442134 + 0.01889058 * mindiam - 0.00001871 * Math.Pow(mindiam, 2) + 178.18062 * _B_r - 311.39436 * Math.Pow(_B_r, 2) +
                               218.83165 * Math.Pow(_B_r, 3) - 53.17012091 * Math.Pow(_B_r, 4) + 0.55355017 * mindiam * _B_r - 0.00116452 * Math.Pow(mindiam * _B_r, 2) - 0.0000000191103 * Math.Pow(mindiam * _B_r, 3) +
                               0.10805259 * mindiam * _B_r * Math.Log(mindiam * _B_r)) * 1.005 * 0.746;
                    }
                    break;
                case 30:
                case 31:
                case 32:
                case 33:
                case 34:
                    _B_r = maxspeed / 1000;
                    _B_dp = mindiam + diamcorr;
                    Bpr = pk1 * (pk2 * _B_dp * _B_r - pk3 * Math.Pow(_B_dp * _B_r, 3));
                    break;
                default:
                    y = _B_dp * _B_r * pk4 * Math.Log10(2 / (1 + Math.Pow(10, X)));
                    Bpr = _B_dp * _B_r * (pk1 - (pk2 / _B_dp) - pk3 * Math.Pow(_B_dp * _B_r, 2) - pk4 * Math.Log10(_B_dp * _B_r));
                    break;
            }

            Bpr = Bpr + y;
            Bpr = Bpr * powercorr;
        }

        /// <summary>
        /// Belt length correction factor C1 for BeltLength2: a formula for types 26 to 29, the
        /// BeltLengthCorrection curve for the others. A non-positive factor rejects the length.
        /// </summary>
        private bool GetBeltLengthCorrectionFactor(int beltid)
        {
            switch (beltid)
            {
                case 26:
                    C1 = 1 + ((Math.Pow(BeltLength2 / 1015, 0.09)) - 1) * 2.4;
                    break;
                case 27:
                    C1 = 1 + ((Math.Pow(BeltLength2 / 1610, 0.09)) - 1) * 2.4;
                    break;
                case 28:
                    C1 = 1 + ((Math.Pow(BeltLength2 / 2130, 0.09)) - 1) * 2.4;
                    break;
                case 29:
                    C1 = 1 + ((Math.Pow(BeltLength2 / 4090, 0.09)) - 1) * 2.4;
                    break;
                default:
                    C1 = CurveAprox("BeltLengthCorrection", (float)BeltLength2, beltid, "LILI");
                    break;
            }

            if (C1 <= 0)
                return false;
            return true;
        }

        /// <summary>
        /// Arc of contact correction factor C3 from the arc on the small pulley (degrees); for
        /// synchronous belts from the teeth in mesh.
        /// </summary>
        private bool GetArcOfContactCorrectionFactor(int beltid)
        {
            double b = 57.295827908797776 * (3.14159 - 2 * Math.Asin((maxdiam - mindiam) / (2 * cdistance)));

            // NaN comes from Asin when (maxdiam - mindiam) exceeds twice the centre distance.
            if (double.IsNaN(b))
                return false;
            if (b > 0)
            {
                switch (beltid)
                {
                    case 26:
                    case 27:
                    case 28:
                    case 29:
                        C3 = 1.33 * (1 - Math.Pow(4, -b / 180));
                        break;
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
                            // Teeth in mesh on the smaller pulley.
                            double X = (0.5 - (maxdiam - mindiam) / (6 * cdistance)) * Math.Min(driverteeth, driventeeth);
                            C3 = CAprox("2;0.2;3;0.4;4;0.6;5;0.8;6;1;1000;1", X, false);
                            break;
                        }
                    default:
                        C3 = 1.25 * (1 - Math.Pow(5, -b / 180));
                        break;
                }
                if (C3 <= 0)
                    return false;
            }
            else
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Rating of a synchronous belt of width w (types 35 and 38 by their width law, the others
        /// by the SynchWidthMultiplier table).
        /// </summary>
        private double SynchWidthRating(int beltid, object width)
        {
            switch (beltid)
            {
                case 35:
                    return Bpr * Math.Pow(Conversions.ToDouble(width) / 15, 1.14); // 9M
                case 38:
                    return Bpr * Math.Pow(Conversions.ToDouble(width) / 115, 1.11); // 11M
                default:
                    return Bpr * CAprox(synchwidthmultiplier, width, false);
            }
        }

        /// <summary>
        /// Number of belts (V-belts) or belt width (synchronous) NAct from the list arrng that the
        /// pulley offers, with its service factor SFAct. Of the two nearest choices the smaller is
        /// taken below their mid service factor; the result must lie within −8 % / +30 % of the
        /// required factor.
        /// </summary>
        private bool CalculateNAct(int beltid, ArrayList arrng)
        {
            BprTotal = 0;
            NAct1 = 0;
            NAct2 = 0;
            switch (beltid)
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
                        int i = 0;
                        R1 = designpower / Bpr;
                        switch (beltid)
                        {
                            case 35:
                                NCalc = 15 * Math.Pow(R1, 1 / 1.14); // 9M
                                break;
                            case 38:
                                NCalc = 115 * Math.Pow(R1, 1 / 1.11); // 11M
                                break;
                            default:
                                NCalc = CAprox(synchwidthmultiplier, R1, true);
                                break;
                        }
                        NCalc = Math.Ceiling(NCalc);
                        w = NCalc;

                        // Walk the widths until the rating covers the design power.
                        while (!(BprTotal >= designpower))
                        {
                            if (i == arrng.Count)
                                break;
                            BprTotal = SynchWidthRating(beltid, arrng[i]);
                            w = Conversions.ToDouble(arrng[i]);
                            i = i + 1;
                        }
                        // Step back one width: NAct1 is the width before the first that reached it.
                        if (i > 1)
                        {
                            w = Conversions.ToDouble(arrng[i - 2]);
                            BprTotal = SynchWidthRating(beltid, w);
                        }

                        if (!arrng.Contains(w))
                        {
                            if (w < Conversions.ToDouble(arrng[0]))
                            {
                                BprTotal = Bpr * CAprox(synchwidthmultiplier, arrng[0], false);
                                w = Conversions.ToDouble(arrng[0]);
                            }
                            if (w > Conversions.ToDouble(arrng[0]))
                            {
                                BprTotal = Bpr * CAprox(synchwidthmultiplier, arrng[arrng.Count - 1], false);
                                w = Conversions.ToDouble(arrng[arrng.Count - 1]);
                            }
                        }

                        SFAct1 = BprTotal / p;
                        synchWidth = w;
                        NAct1 = w;
                        // NAct2 is the next listed width; it stays 0 after the last one.
                        for (i = 0; i <= arrng.Count - 1; i++)
                        {
                            if (i < arrng.Count - 1)
                            {
                                if (Conversions.ToDouble(arrng[i]) == NAct1)
                                {
                                    NAct2 = Conversions.ToDouble(arrng[i + 1]);
                                    break;
                                }
                            }
                        }
                        BprTotal = SynchWidthRating(beltid, NAct2);
                        SFAct2 = BprTotal / p;
                        synchWidth = w;
                        if (servicefactor2 < (SFAct1 + SFAct2) / 2)
                        {
                            SFAct = SFAct1;
                            NAct = NAct1;
                        }
                        else
                        {
                            if (NAct2 == 0)
                                return false;
                            SFAct = SFAct2;
                            NAct = NAct2;
                        }
                        return CheckSFpercent();
                    }

                case 5:
                case 9:
                case 12:
                case 20:
                case 25:
                case 42: // T5, XL, L, H, H200, 5V
                    {
                        int m;
                        int i;
                        NCalc = designpower / Bpr;
                        NAct = Math.Floor(NCalc);
                        double last = Conversions.ToDouble(arrng[arrng.Count - 1]);

                        if (NAct <= last)
                        {
                            if (!arrng.Contains(NAct))
                            {
                                if (NAct > last)
                                    NAct = last;
                                for (m = 0; m <= arrng.Count - 1; m++)
                                {
                                    if (Conversions.ToInteger(arrng[m]) > NAct)
                                    {
                                        NAct = Conversions.ToDouble(arrng[m]);
                                        break;
                                    }
                                }
                                if (NAct == 0)
                                    return false;
                            }
                        }

                        // Counts above the listed groups are allowed only up to Nmax.
                        if (NAct > last)
                        {
                            if (NAct > Nmax)
                                return false;
                        }

                        BprTotal = NAct * Bpr;
                        SFAct1 = BprTotal / p;
                        NAct1 = NAct;
                        for (i = 0; i <= arrng.Count - 1; i++)
                        {
                            if (i < arrng.Count - 1)
                            {
                                if (Conversions.ToDouble(arrng[i]) == NAct)
                                {
                                    NAct = Conversions.ToDouble(arrng[i + 1]);
                                    break;
                                }
                            }
                        }

                        // Above the list the second choice is one more belt.
                        if (NAct > last)
                        {
                            if (NAct > Nmax)
                                return false;
                            NAct = NAct + 1;
                        }

                        BprTotal = NAct * Bpr;
                        SFAct2 = BprTotal / p;
                        NAct2 = NAct;
                        if (servicefactor2 < (SFAct1 + SFAct2) / 2)
                        {
                            SFAct = SFAct1;
                            NAct = NAct1;
                        }
                        else
                        {
                            SFAct = SFAct2;
                            NAct = NAct2;
                        }
                        return CheckSFpercent();
                    }

                default:
                    {
                        int j;
                        NCalc = designpower / Bpr;
                        NAct = Math.Floor(NCalc);
                        if (!arrng.Contains(NAct))
                        {
                            // No Nmax here: a count above the list is clamped to the last entry.
                            if (NAct > Conversions.ToDouble(arrng[arrng.Count - 1]))
                                NAct = Conversions.ToDouble(arrng[arrng.Count - 1]);
                            for (j = 0; j <= arrng.Count - 1; j++)
                            {
                                if (Conversions.ToInteger(arrng[j]) > NAct)
                                {
                                    NAct = Conversions.ToDouble(arrng[j]);
                                    break;
                                }
                            }
                            if (NAct == 0)
                                return false;
                        }

                        BprTotal = NAct * Bpr;
                        SFAct1 = BprTotal / p;
                        NAct1 = NAct;
                        for (j = 0; j <= arrng.Count - 1; j++)
                        {
                            if (j < arrng.Count - 1)
                            {
                                if (Conversions.ToDouble(arrng[j]) == NAct)
                                {
                                    NAct = Conversions.ToDouble(arrng[j + 1]);
                                    break;
                                }
                            }
                        }

                        BprTotal = NAct * Bpr;
                        SFAct2 = BprTotal / p;
                        NAct2 = NAct;

                        if (servicefactor2 < (SFAct1 + SFAct2) / 2)
                        {
                            SFAct = SFAct1;
                            NAct = NAct1;
                        }
                        else
                        {
                            SFAct = SFAct2;
                            NAct = NAct2;
                        }
                        return CheckSFpercent();
                    }
            }
        }

        /// <summary>
        /// Accepted band for CalculateNAct: −8 % to +30 % of the required service factor; below it
        /// the second choice is tried once.
        /// </summary>
        private bool CheckSFpercent()
        {
            try
            {
                double.Parse(Conversions.ToString(NAct));
            }
            catch (Exception)
            {
                return false;
            }

            SFpercent = (SFAct - servicefactor2) / servicefactor2 * 100;
            if (SFpercent < -8)
            {
                SFAct = SFAct2;
                NAct = NAct2;
                SFpercent = (SFAct - servicefactor2) / servicefactor2 * 100;
                if (SFpercent > 30 | SFpercent < -8)
                    return false;
            }
            if (SFpercent > 30)
                return false;
            return true;
        }

        /// <summary>
        /// True when the designation is among the products in stock (StockItems, arrStock).
        /// </summary>
        private bool CheckStock(string dsgn)
        {
            return arrStock.Contains(dsgn);
        }

        /// <summary>
        /// Price of the belt of this length from BeltsLengths.price; for synchronous belts the
        /// price column is a list in the order of WidthsClassical / WidthsMetric. 0 when unknown.
        /// </summary>
        private double GetBeltPrice(int beltid, double value, double nogr)
        {
            string currentFilter = vSelectedBeltsLengths.RowFilter;
            try
            {
                vSelectedBeltsLengths.RowFilter = "belt_id = " + Conversions.ToString(beltid) + " and BeltLength = " + Conversions.ToString(value).Replace(",", ".");
                int num;
                string[] tempStr;
                switch (beltid)
                {
                    case 30:
                    case 31:
                    case 32:
                    case 33:
                    case 34:
                        num = WidthsClassical.IndexOf(nogr);
                        tempStr = Strings.Split(Conversions.ToString(vSelectedBeltsLengths[0]["price"]), ",", -1, CompareMethod.Binary);
                        value = Convert.ToDouble(tempStr[num].Replace(",", "."), numFormat);
                        break;
                    case 35:
                    case 36:
                    case 37:
                    case 38:
                        num = WidthsMetric.IndexOf(nogr);
                        tempStr = Strings.Split(Conversions.ToString(vSelectedBeltsLengths[0]["price"]), ",", -1, CompareMethod.Binary);
                        value = Convert.ToDouble(tempStr[num].Replace(",", "."), numFormat);
                        break;
                    default:
                        value = Convert.ToDouble(Conversions.ToString(vSelectedBeltsLengths[0]["price"]).Replace(",", "."), numFormat);
                        break;
                }

                vSelectedBeltsLengths.RowFilter = currentFilter;
                return value;
            }
            catch (Exception)
            {
                value = 0;
                vSelectedBeltsLengths.RowFilter = currentFilter;
                return value;
            }
        }

        /// <summary>
        /// Price of the pulley of this diameter for nogr grooves: the position of nogr in "ng"
        /// selects the price in the price list. 0 when unknown.
        /// </summary>
        private double GetPulleyPrice(int beltid, double value, double nogr)
        {
            // beltid is the pulley id
            string currentFilter = vSelectedPulleysDiameters.RowFilter;
            try
            {
                vSelectedPulleysDiameters.RowFilter = "belt_id = " + Conversions.ToString(GetDifferentPulleysId(beltid)) + " and dd = " + Conversions.ToString(value).Replace(",", ".");
                ArrayList l = (ArrayList)vSelectedPulleysDiameters[0]["ng"];
                int num = l.IndexOf(nogr);
                if (num < 0)
                {
                    value = 0;
                    vSelectedPulleysDiameters.RowFilter = currentFilter;
                    return value;
                }

                string[] priceList = Strings.Split(Conversions.ToString(vSelectedPulleysDiameters[0]["price"]), ",", -1, CompareMethod.Binary);
                value = Convert.ToDouble(priceList[num].Replace(",", "."), numFormat);

                vSelectedPulleysDiameters.RowFilter = currentFilter;
                return value;
            }
            catch (Exception)
            {
                value = 0;
                vSelectedPulleysDiameters.RowFilter = currentFilter;
                return value;
            }
        }
    }
}
