using System;
using System.Collections;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.My;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        /// <summary>
        /// Rebuilds td as the detail table of the V-belt drive in row 0 of vBatchCheck and exposes
        /// it through VDet. Rows go in display order; the PDF code reads fixed positions of this
        /// order (pulley designations at 25 and 29, loads and tensions from 33 on).
        /// </summary>
        private void FillDetailsTableV()
        {
            td.Rows.Clear();
            DataRowView vBC = vBatchCheck[0];
            try
            {
                // A failure here is swallowed; the rows are then built from the values the fields
                // hold at that moment.
                SetValues(0);
                ForcesV(0);
                GetOverallDimensionsV(Conversions.ToInteger(vBC["nogrooves"]), 0);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            NAct = Conversions.ToDouble(vBC["nogrooves"]);
            bool inch = MySettingsProperty.Settings.Inch;
            int belttype = Conversions.ToInteger(vBC["belttype"]);
            DataRow sol = SingleSolution(0);
            double motorpower = Conversions.ToDouble(vBC["motorpower"]);
            double driverspeed = Conversions.ToDouble(vBC["driverspeed"]);
            double nogrooves = Conversions.ToDouble(vBC["nogrooves"]);
            Func<double, object> force = v => inch ? Math.Round(_unitConverter.ConvertNToLB(v), 2) : Math.Round(v, 2);
            Func<double, object> mass = v => inch ? Math.Round(_unitConverter.ConvertKgToLbs(v), 2) : Math.Round(v, 2);

            AddDetailsRow("", "", true);
            AddDetailsRow(DetailsLabel(32), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(33, "[kW]", "[HP]"), Math.Round(motorpower, 2), false);
            // Torque: lb.ft = HP * 5252 / rpm, Nm = kW * 30000 / (pi * rpm).
            AddDetailsRow(DetailsLabel(34, "[Nm]", "[lb.ft]"), Math.Round(inch ? motorpower * 5252 / driverspeed : motorpower * 30000 / (3.14159 * driverspeed), 2), false);
            AddDetailsRow(DetailsLabel(35), Information.IsDBNull(vBC["servicefactor"]) ? (object)"" : Math.Round(Conversions.ToDouble(vBC["servicefactor"]), 2), false);
            AddDetailsRow(DetailsLabel(36), Math.Round(driverspeed, 2), false);
            AddDetailsRow(DetailsLabel(37), Math.Round(Conversions.ToDouble(vBC["drivenspeed"]), 2), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(38), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(39, "[mm]", "[in.]"), inch ? (object)Math.Round(_unitConverter.ConvertMMToInch(OverallWidth), 3) : OverallWidth, false);
            AddDetailsRow(DetailsLabel(40, "[mm]", "[in.]"), Math.Round(inch ? _unitConverter.ConvertMMToInch(OverallLength) : OverallLength, inch ? 3 : 2), false);
            AddDetailsRow(DetailsLabel(41, "[mm]", "[in.]"), Math.Round(inch ? _unitConverter.ConvertMMToInch(OverallHeight) : OverallHeight, inch ? 3 : 2), false);
            AddDetailsRow(DetailsLabel(42, "[mm]", "[in.]"), Math.Round(Conversions.ToDouble(vBC["centerdistance"]), 2), false);
            AddDetailsRow(DetailsLabel(43, "[mm]", "[in.]"), Math.Round(inch ? _unitConverter.ConvertMMToInch(Sp) : Sp, inch ? 3 : 2), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(45), "", true, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(153), vBC["dsgn"], true);
            AddDetailsRow(DetailsLabel(157, "[mm]", "[in.]"), vBC["beltlength"], true);
            // Types 26 to 29 count belts (message 47), the others grooves (48).
            AddDetailsRow(DetailsLabel(belttype >= 26 && belttype <= 29 ? 47 : 48), vBC["nogrooves"], true);
            AddDetailsRow(DetailsLabel(49), Math.Round(Conversions.ToDouble(sol["SF"]), 2), true);
            // Rated power = grooves * power per groove of this drive's solution.
            double rated = Math.Round(nogrooves * Conversions.ToDouble(sol["Bpr"]), 2);
            AddDetailsRow(DetailsLabel(205, "[kW]", "[HP]"), inch ? Math.Round(_unitConverter.ConvertKWToHP(rated), 2) : rated, false);
            // Belt mass = mass per metre * length in mm / 1000.
            double weight = Math.Round(ML * (inch ? _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBC["beltlength"])) : Conversions.ToDouble(vBC["beltlength"])) / 1000, 2);
            AddDetailsRow(DetailsLabel(belttype == 22 || belttype == 23 || belttype == 24 || belttype == 39 ? 207 : 206, "[kg]", "[lbs]"), mass(weight), false);
            double beltwidth = belttype >= 26 && belttype <= 29 ? Math.Round(nogrooves * width1, 1) : width1;
            AddDetailsRow(DetailsLabel(53, "[mm]", "[in.]"), inch ? (object)Math.Round(_unitConverter.ConvertMMToInch(beltwidth), 2) : beltwidth, false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(54), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(46), DetailsPulley(true, nogrooves), false);
            AddDetailsRow(DetailsLabel(56, "[mm]", "[in.]"), Math.Round(Conversions.ToDouble(vBC["driverdiameter"]), 2), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(60), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(46), DetailsPulley(false, nogrooves), false);
            AddDetailsRow(DetailsLabel(56, "[mm]", "[in.]"), Math.Round(Conversions.ToDouble(vBC["drivendiameter"]), 2), false);
            AddDetailsForces(force, mass);
            AddDetailsRow(sol["DetWarningTxt"], "", false, 8, FontStyle.Regular, 3);
            VDet = td.DefaultView;
        }

        /// <summary>
        /// Rebuilds td as the detail table of the synchronous drive in row 0 of vBatchCheck and
        /// exposes it through VDet. SetValues must have run for that row (the callers do). The PDF
        /// code reads pulley designations at 24 and 30 and the loads and tensions from 36 on.
        /// </summary>
        private void FillDetailsTableSynch()
        {
            td.Rows.Clear();
            DataRowView vBC = vBatchCheck[0];
            try
            {
                ForcesSynch(0);
                GetOverallDimensionsSynch(Conversions.ToDouble(vBC["nogrooves"]), 0);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            DataRow sol = SingleSolution(0);
            NAct = Conversions.ToDouble(sol["NB"]);
            bool inch = MySettingsProperty.Settings.Inch;
            int belttype = Conversions.ToInteger(vBC["belttype"]);
            double motorpower = Conversions.ToDouble(vBC["motorpower"]);
            double driverspeed = Conversions.ToDouble(vBC["driverspeed"]);
            // Values are rounded to 2 places before the inch conversion.
            Func<double, object> length = v => inch ? Math.Round(_unitConverter.ConvertMMToInch(Math.Round(v, 2)), 3) : Math.Round(v, 2);
            Func<double, object> force = v => inch ? Math.Round(_unitConverter.ConvertNToLB(Math.Round(v, 2)), 2) : Math.Round(v, 2);
            Func<double, object> mass = v => inch ? Math.Round(_unitConverter.ConvertKgToLbs(Math.Round(v, 2)), 2) : Math.Round(v, 2);

            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(32), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(33, "[kW]", "[HP]"), Math.Round(motorpower, 2), false);
            AddDetailsRow(DetailsLabel(34, "[Nm]", "[lb.ft]"), Math.Round(inch ? motorpower * 5252 / driverspeed : motorpower * 30000 / (3.14159 * driverspeed), 2), false);
            AddDetailsRow(DetailsLabel(35), Information.IsDBNull(vBC["servicefactor"]) ? (object)"" : Math.Round(Conversions.ToDouble(vBC["servicefactor"]), 2), false);
            AddDetailsRow(DetailsLabel(36), Math.Round(driverspeed, 2), false);
            AddDetailsRow(DetailsLabel(37), Math.Round(Conversions.ToDouble(vBC["drivenspeed"]), 2), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(38), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(39, "[mm]", "[in.]"), inch ? (object)Math.Round(_unitConverter.ConvertMMToInch(OverallWidth), 3) : OverallWidth, false);
            AddDetailsRow(DetailsLabel(40, "[mm]", "[in.]"), length(OverallLength), false);
            AddDetailsRow(DetailsLabel(41, "[mm]", "[in.]"), length(OverallHeight), false);
            AddDetailsRow(DetailsLabel(42, "[mm]", "[in.]"), Math.Round(Conversions.ToDouble(vBC["centerdistance"]), 2), false);
            AddDetailsRow(DetailsLabel(43, "[mm]", "[in.]"), length(Sp), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(45), "", true, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(153), vBC["dsgn"], true);
            AddDetailsRow(DetailsLabel(157, "[mm]", "[in.]"), vBC["beltlength"], true);
            AddDetailsRow(DetailsLabel(53, "[mm]", "[in.]"), vBC["nogrooves"], true);
            AddDetailsRow(DetailsLabel(49), Math.Round(Convert.ToDouble(sol["SF"].ToString().Replace(",", "."), numFormat), 2), true);
            // Rated power = actual service factor * motor power.
            AddDetailsRow(DetailsLabel(205, "[kW]", "[HP]"), Math.Round(Convert.ToDouble(sol["SFAct"].ToString().Replace(",", "."), numFormat) * motorpower, 2), false);
            // Types 34 and 38 take message 207 for the belt mass, as the V-belt table picks it by
            // belt type.
            double weight = Math.Round(ML * (inch ? _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBC["beltlength"])) : Conversions.ToDouble(vBC["beltlength"])) / 1000, 2);
            AddDetailsRow(DetailsLabel(belttype == 34 || belttype == 38 ? 207 : 206, "[kg]", "[lbs]"), inch ? Math.Round(_unitConverter.ConvertKgToLbs(weight), 3) : weight, false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(54), "", false, 9, FontStyle.Bold, 3);
            AddDetailsSprocket(true, vBC["driverdiameter"], length);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(60), "", false, 9, FontStyle.Bold, 3);
            AddDetailsSprocket(false, vBC["drivendiameter"], length);
            AddDetailsForces(force, mass);
            AddDetailsRow(sol["DetWarningTxt"], "", false, 8, FontStyle.Regular, 3);
            VDet = td.DefaultView;
        }

        /// <summary>
        /// Sprocket rows of the synchronous table: designation, pitch diameter (teeth * pitch / pi),
        /// number of teeth and pitch.
        /// </summary>
        private void AddDetailsSprocket(bool driver, object teeth, Func<double, object> length)
        {
            AddDetailsRow(DetailsLabel(46), DetailsPulley(driver, Conversions.ToDouble(vBatchCheck[0]["nogrooves"])), false);
            AddDetailsRow(DetailsLabel(56, "[mm]", "[in.]"), length(Conversions.ToDouble(teeth) * synchpitch / 3.14159), false);
            AddDetailsRow(DetailsLabel(75), Math.Round(Conversions.ToDouble(teeth.ToString().Replace(" #", "")), 0), false);
            AddDetailsRow(DetailsLabel(76, "[mm]", "[in.]"), MySettingsProperty.Settings.Inch ? (object)Math.Round(_unitConverter.ConvertMMToInch(synchpitch), 3) : synchpitch, false);
        }

        /// <summary>
        /// The force part shared by both detail tables: hub loads, strand tensions, deflection
        /// forces and frequencies, new and used, with the two picture rows.
        /// </summary>
        private void AddDetailsForces(Func<double, object> force, Func<double, object> mass)
        {
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(61), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(62, "[N]", "[lb]"), force(HLSnew), false);
            AddDetailsRow(DetailsLabel(63, "[N]", "[lb]"), force(HLSused), false);
            AddDetailsRow(DetailsLabel(64, "[N]", "[lb]"), force(HLDnew), false);
            AddDetailsRow(DetailsLabel(65, "[N]", "[lb]"), force(HLDused), false);
            AddDetailsRow("", "", false);
            AddDetailsRow(DetailsLabel(66), "", false, 9, FontStyle.Bold, 3);
            AddDetailsRow(DetailsLabel(67, "[N]", "[lb]"), force(Tnew), false);
            AddDetailsRow(DetailsLabel(68, "[N]", "[lb]"), force(Tused), false);
            AddDetailsRow(DetailsLabel(69, "[kg]", "[lbs]"), "", false, 8, FontStyle.Regular, 3);
            AddDetailsRow("   " + DetailsLabel(70), mass(FDnew), false);
            AddDetailsRow("   " + DetailsLabel(71), mass(FDused), false);
            AddDetailsRow("", "", true, 8, FontStyle.Regular, 3)["img"] = "pen1.jpg";
            // Hz and /s are the same unit: only the label changes.
            AddDetailsRow(DetailsLabel(72, "[Hz]", "[/s]"), "", false, 8, FontStyle.Regular, 3);
            AddDetailsRow("   " + DetailsLabel(70), Math.Round(Fnew, 2), false);
            AddDetailsRow("   " + DetailsLabel(71), Math.Round(Fused, 2), false);
            AddDetailsRow("", "", true, 8, FontStyle.Regular, 3)["img"] = "frequency1.jpg";
            AddDetailsRow("", "", false);
        }

        private DataRow AddDetailsRow(object name, object valLeft, bool less, int fontSize = 8, FontStyle fontStyle = FontStyle.Regular, int span = 1)
        {
            DataRow d = td.NewRow();
            d["id"] = 1;
            d["Name"] = name;
            d["valLeft"] = valLeft;
            d["Less"] = less;
            d["More"] = true;
            d["FontSize"] = fontSize;
            d["FontStyle"] = fontStyle;
            d["Span"] = span;
            td.Rows.Add(d);
            return d;
        }

        /// <summary>Text of message id; in inch mode the unit in brackets is swapped.</summary>
        private string DetailsLabel(int id, string unit = null, string inchUnit = null)
        {
            vMessages.RowFilter = "id=" + Conversions.ToString(id);
            string s = Conversions.ToString(vMessages[0]["txt"]);
            if (unit != null && MySettingsProperty.Settings.Inch)
                s = s.Replace(unit, inchUnit);
            return s;
        }

        private string DetailsPulley(bool driver, double nogrooves)
        {
            return GetPulleyDsgn(GetDifferentPulleysId(Conversions.ToInteger(vBatchCheck[0]["belttype"])), driver, nogrooves).ToString().Replace("PHP ", "").Replace("TB", "").Replace("RSB", "");
        }

        /// <summary>The row of tSingleSolutions that the batch check made for batch row id.</summary>
        private DataRow SingleSolution(int id)
        {
            DataView v = tSingleSolutions.DefaultView;
            v.RowFilter = Conversions.ToString(Operators.ConcatenateObject("batchId = ", vBatchCheck[id]["id"]));
            DataRow row = v[0].Row;
            v.RowFilter = "";
            return row;
        }

        /// <summary>A batch length in mm: converted from inches in inch mode.</summary>
        private double BatchMM(object value)
        {
            object v = MySettingsProperty.Settings.Inch ? _unitConverter.ConvertInchToMM(Conversions.ToDouble(value)) : value;
            return Convert.ToDouble(v.ToString().Replace(",", "."), numFormat);
        }

        /// <summary>
        /// Belt speed in m/s of batch row id: pi * max rpm / 30000 * smaller diameter (mm) / 2,
        /// e.g. 1450 rpm on 100 mm gives 7.59. Synchronous diameters are teeth * pitch / pi.
        /// </summary>
        private void CalculateBeltSpeed(int id)
        {
            DataRowView bc = vBatchCheck[id];
            double speed = Math.Max(Convert.ToDouble(bc["driverspeed"].ToString().Replace(",", "."), numFormat), Convert.ToDouble(bc["drivenspeed"].ToString().Replace(",", "."), numFormat));
            if (isSynchBelt)
            {
                SynchDriver = Conversions.ToDouble(bc["driverdiameter"]) * synchpitch / 3.14159;
                SynchDriven = Conversions.ToDouble(bc["drivendiameter"]) * synchpitch / 3.14159;
                Belt_speed = 3.14159 * (speed / 30000) * (Math.Min(SynchDriver + corr, SynchDriven + corr) / 2);
            }
            else
            {
                double c = MySettingsProperty.Settings.Inch ? _unitConverter.ConvertInchToMM(corr) : corr;
                Belt_speed = 3.14159 * (speed / 30000) * (Math.Min(BatchMM(bc["driverdiameter"]) + c, BatchMM(bc["drivendiameter"]) + c) / 2);
            }
        }

        /// <summary>
        /// Strand tensions, hub loads, deflection forces and frequencies of the V-belt drive in
        /// batch row id (SetValues must have run for it). The arc of contact factor C3 comes from
        /// that drive's row in tSingleSolutions.
        /// </summary>
        private void ForcesV(int id)
        {
            CalculateBeltSpeed(id);
            DataRowView bc = vBatchCheck[id];
            bool inch = MySettingsProperty.Settings.Inch;
            double kW = inch ? _unitConverter.ConvertHPToKW(Conversions.ToDouble(bc["motorpower"])) : Conversions.ToDouble(bc["motorpower"]);
            // With no service factor the motor power is used as it stands.
            if (!Information.IsDBNull(bc["servicefactor"]))
                kW *= Conversions.ToDouble(bc["servicefactor"]);
            ML = Convert.ToDouble(MassPerMeter.Replace(",", "."), numFormat);
            // Centrifugal tension m * v^2.
            Tc = ML * Math.Pow(Belt_speed, 2);
            double c3 = Conversions.ToDouble(SingleSolution(id)["C3"]);
            double nogrooves = Conversions.ToDouble(bc["nogrooves"]);
            int belttype = Conversions.ToInteger(bc["belttype"]);
            // Types 26 to 29 carry the power on one banded belt, the others per groove.
            bool banded = belttype >= 26 && belttype <= 29;
            if (banded)
                Tused = 510 * ((2.33 - c3) / c3 * (kW / Belt_speed)) + Tc / 1.11;
            else
                Tused = 510 * ((2.2 - c3) / c3 * (kW / (Belt_speed * nogrooves))) + Tc / 1.11;
            Tnew = Tused * 1.5;
            HLSused = 2 * Tused;
            HLSnew = 2 * Tnew;
            // The dynamic hub load drops by the centrifugal part of both strands.
            HLDused = HLSused - 2 * Tc;
            HLDnew = HLSnew - 2 * Tc;
            if (!banded)
            {
                HLSused = nogrooves * HLSused;
                HLSnew = nogrooves * HLSnew;
                HLDused = nogrooves * HLDused;
                HLDnew = nogrooves * HLDnew;
            }
            // Span = sqrt(C^2 - ((Dmax - Dmin) / 2)^2).
            double dmax = inch ? _unitConverter.ConvertInchToMM(Dmax) : Dmax;
            double dmin = inch ? _unitConverter.ConvertInchToMM(Dmin) : Dmin;
            Sp = Math.Sqrt(Math.Pow(BatchMM(bc["centerdistance"]), 2) - Math.Pow((dmax - dmin) / 2, 2));
            // Deflection force in kgf (newtons / 9.81).
            double length = BatchMM(bc["beltlength"]);
            FDused = (Tused / 16 + Kn * Sp / length) / 9.81;
            FDnew = (Tnew / 16 + Kn * Sp / length) / 9.81;
            // Frequency = sqrt(T / m) / (2 * span in m).
            Fused = 1 / (2 * Sp / 1000) * Math.Sqrt(Tused / ML);
            Fnew = 1 / (2 * Sp / 1000) * Math.Sqrt(Tnew / ML);
        }

        /// <summary>
        /// The same quantities for the synchronous drive in batch row id (SetValues must have run
        /// for it: Dmax/Dmin are pitch diameters in mm). C3 becomes the tension factor of the
        /// pitch-diameter difference per centre distance.
        /// </summary>
        private void ForcesSynch(int id)
        {
            CalculateBeltSpeed(id);
            DataRowView bc = vBatchCheck[id];
            bool inch = MySettingsProperty.Settings.Inch;
            object width = inch ? _unitConverter.ConvertInchToMM(Conversions.ToDouble(bc["nogrooves"])) : bc["nogrooves"];
            if (Conversions.ToInteger(bc["belttype"]) == 38)
                ML = Convert.ToDouble(MassPerMeter.Replace(",", "."), numFormat) * Conversions.ToDouble(bc["nogrooves"]);
            else
                ML = CAprox(MassPerMeter, width, false);
            Tc = ML * Math.Pow(Belt_speed, 2);
            // Effective pull in N from kW and m/s.
            Tpu = (inch ? _unitConverter.ConvertHPToKW(Conversions.ToDouble(bc["motorpower"])) : Conversions.ToDouble(bc["motorpower"])) * 1000 / Belt_speed;
            double cd = BatchMM(bc["centerdistance"]);
            double deltaY = (Dmax - Dmin) / cd;
            C3 = CAprox("0.0;1.070;0.1;1.080;0.2;1.090;0.3;1.095;0.4;1.100;0.5;1.115;0.6;1.130;0.7;1.145;0.8;1.160;0.9;1.180;1.0;1.200;1.1;1.220;1.2;1.250;1.3;1.290;1.4;1.340;1.5;1.400", deltaY, false);
            // T1 - T2 = Tpu; e.g. Tpu 500, C3 1.1, Tc 20 give T1 570, T2 70, Tused 320.
            T1 = Tpu * C3 + Tc;
            T2 = Tpu * (C3 - 1) + Tc;
            Tused = 0.5 * (T1 + T2);
            Tnew = Tused * 1.4;
            HLSused = 2 * Tused;
            HLSnew = 2 * Tnew;
            Sp = Math.Sqrt(Math.Pow(cd, 2) - Math.Pow((Dmax - Dmin) / 2, 2));
            Fused = 1 / (2 * Sp / 1000) * Math.Sqrt(Tused / ML);
            Fnew = 1 / (2 * Sp / 1000) * Math.Sqrt(Tnew / ML);
            HLDnew = HLSnew - 2 * Tc;
            HLDused = HLSused - 2 * Tc;
            double length = BatchMM(bc["beltlength"]);
            FDnew = (Tnew + Sp / length * Kn * Conversions.ToDouble(width)) / 157;
            FDused = (Tused + Sp / length * Kn * Conversions.ToDouble(width)) / 157;
        }

        /// <summary>
        /// Forces of the redesigned V-belt drive selected in dgvResults2 (belt beltId, the only row
        /// of vSelectedBeltsData), for the input in tblInput.
        /// </summary>
        private void ForcesVMulti(int beltId)
        {
            DataRowView res = vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])];
            object power = tblInput.Rows[0]["tbRPM"];
            // Design power = motor power * V-belt service factor.
            double mmQ = (MySettingsProperty.Settings.Inch ? _unitConverter.ConvertHPToKW(Conversions.ToDouble(power)) : Conversions.ToDouble(power)) * Conversions.ToDouble(tblInput.Rows[0]["tbSFV"]);
            MLM = Convert.ToDouble(Conversions.ToString(vSelectedBeltsData[0]["massLKgm"]).Replace(",", "."), numFormat);
            double speed = Conversions.ToDouble(res["BeltSpeed"]);
            double nb = Conversions.ToDouble(res["NoBelts"]);
            TcM = MLM * Math.Pow(speed, 2);
            maxdiam = Math.Max(Conversions.ToDouble(res["DriveR"]), Conversions.ToDouble(res["DriveN"]));
            mindiam = Math.Min(Conversions.ToDouble(res["DriveR"]), Conversions.ToDouble(res["DriveN"]));
            cdistance = Conversions.ToDouble(res["CD"]);
            GetArcOfContactCorrectionFactor(beltId);
            bool banded = beltId >= 26 && beltId <= 29;
            if (banded)
                TusedM = 510 * ((2.33 - C3) / C3) * (mmQ / speed) + TcM / 1.11;
            else
                TusedM = 510 * ((2.2 - C3) / C3) * (mmQ / (speed * nb)) + TcM / 1.11;
            TnewM = TusedM * 1.5;
            HLSusedM = 2 * TusedM;
            HLSnewM = 2 * TnewM;
            HLDusedM = HLSusedM - 2 * TcM;
            HLDnewM = HLSnewM - 2 * TcM;
            if (!banded)
            {
                HLSusedM = nb * HLSusedM;
                HLSnewM = nb * HLSnewM;
                HLDusedM = nb * HLDusedM;
                HLDnewM = nb * HLDnewM;
            }
            SpM = Math.Sqrt(Math.Pow(Math.Round(Convert.ToDouble(Conversions.ToString(res["CD"]).Replace(",", "."), numFormat), 2), 2) - Math.Pow((maxdiam - mindiam) / 2, 2));
            a = maxdiam - mindiam;
            b = maxdiam + mindiam;
            c = 2 * cdistance;
            f = Math.Asin(a / c) * 180 / 3.14159;
            // L = 2C + 1.57 (D + d) + (D - d)^2 / 4C, snapped to a listed length.
            BeltLength2 = Math.Round(c + 1.57 * b + Math.Pow(a, 2) / (2 * c), 0);
            BeltLength2 = GetClosestValueFromDatabase(beltId, vSelectedBeltsLengths, BeltLength2, "BeltLength");
            double kn = Conversions.ToDouble(vSelectedBeltsData[0]["normModulusFactor"]);
            FDusedM = (TusedM / 16 + kn * SpM / BeltLength2) / 9.81;
            FDnewM = (TnewM / 16 + kn * SpM / BeltLength2) / 9.81;
            FusedM = 1 / (2 * SpM / 1000) * Math.Sqrt(TusedM / MLM);
            FnewM = 1 / (2 * SpM / 1000) * Math.Sqrt(TnewM / MLM);
        }

        /// <summary>
        /// Order designation of a solution's belt: type id, belt name, length and NAct (grooves or
        /// width). Types 30 to 34 fill the width code into BeltDsgn, the catalogue designation of
        /// the chosen length; the other non-banded V-belts use BeltDsgn as it stands.
        /// </summary>
        private object GetBeltDsgn(int id, string name, double length, bool nb)
        {
            switch (id)
            {
                case 26: case 27: case 28: case 29:
                    return "PHG " + Conversions.ToString(NAct) + name + Conversions.ToString(length);
                case 30: case 31: case 32: case 33: case 34:
                    return BeltDsgn.Replace("#", WidthCode(Conversions.ToString(NAct), NAct));
                case 35: case 36: case 37: case 38:
                    return "PHG " + Conversions.ToString(length) + "-" + name + "-" + Conversions.ToString(Math.Round(NAct, 0));
                default:
                    return BeltDsgn;
            }
        }

        /// <summary>
        /// Width code of a synchronous belt: the listed widths by name (either decimal
        /// separator), others in hundredths of an inch padded to three digits (15 mm gives "059").
        /// </summary>
        private static string WidthCode(string text, double width)
        {
            switch (text)
            {
                case "6.35": case "6,35": return "025";
                case "7.94": case "7,94": return "031";
                case "9.52": case "9,52": case "9.525": case "9,525": return "037";
                case "12.7": case "12,7": return "050";
                case "19.05": case "19,05": return "075";
                case "25.4": case "25,4": return "100";
                case "38.1": case "38,1": return "150";
                case "50.8": case "50,8": return "200";
                case "76.2": case "76,2": return "300";
                case "101.6": case "101,6": return "400";
                case "127": return "500";
            }
            double code = Math.Round(width / 25.4 * 100, 0);
            return code < 100 ? "0" + Conversions.ToString(code) : Conversions.ToString(code);
        }

        /// <summary>
        /// Order designation of the belt of the drive in row 0 of vBatchCheck: the stocked
        /// designation when the length is a listed one, otherwise built from the name of belt id in
        /// v_Belt by the family rules of the row's belt type. nb puts the groove count in front.
        /// </summary>
        private object GetBeltDsgnDetails(int id, bool nb)
        {
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            DataRowView bc = vBatchCheck[0];
            object cLength;
            string dsgn = "";
            int belttype = Conversions.ToInteger(bc["belttype"]);
            if (isSynchBelt)
            {
                cLength = Conversions.ToDouble(bc["beltlength"]);
            }
            else
            {
                try
                {
                    cLength = Convert.ToDouble(bc["beltlength"]);
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    try
                    {
                        cLength = Conversions.ToInteger(bc["beltlength"]);
                    }
                    catch (Exception ex2)
                    {
                        ProjectData.SetProjectError(ex2);
                        cLength = Conversions.ToDouble(bc["beltlength"]);
                        ProjectData.ClearProjectError();
                    }
                    ProjectData.ClearProjectError();
                }
            }
            // Inch lengths become whole millimetres before the stock lookup and the rules.
            if (MySettingsProperty.Settings.Inch)
                cLength = Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cLength)), 0);
            string groovesText = Conversions.ToString(bc["nogrooves"]);
            double grooves = Conversions.ToDouble(bc["nogrooves"]);

            if (arrL.Contains(cLength))
            {
                str = "select dsgn from BeltsLengths where BeltLength=? and belt_id=?";
                comm = new OleDbCommand(str, conn);
                comm.Parameters.AddWithValue("@BeltLength", cLength);
                comm.Parameters.AddWithValue("@belt_id", belttype);
                dr = comm.ExecuteReader();
                // Without a stocked row the family rules below apply.
                if (dr.HasRows)
                {
                    dr.Read();
                    dsgn = Conversions.ToString(dr["dsgn"]);
                    dr.Close();
                    // "#" in the stored designation takes the grooves or the width code.
                    if (belttype >= 26 && belttype <= 29)
                        dsgn = dsgn.Replace("#", groovesText);
                    else if (belttype >= 30 && belttype <= 34)
                        dsgn = dsgn.Replace("#", WidthCode(groovesText, grooves));
                    else if (belttype >= 35 && belttype <= 38)
                        dsgn = dsgn.Replace("#", Conversions.ToString(Math.Round(grooves, 0)));
                    conn.Close();
                    return dsgn;
                }
                dr.Close();
            }

            str = "select belts.name from v_Belt where belts.id=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@id", id);
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                string name = Conversions.ToString(dr["name"]);
                string prefix = nb ? groovesText + " " : "";
                double len = Conversions.ToDouble(cLength);
                double coeff = 0;
                switch (belttype)
                {
                    case 26: case 27: case 28: case 29:
                        dsgn = "PHG " + groovesText + name + Conversions.ToString(Math.Round(len, 0));
                        break;
                    case 6: case 7: case 8: case 9: case 17: case 18: case 19: case 20:
                        dsgn = prefix + "PHG " + name + Conversions.ToString(Math.Round(len, 0));
                        break;
                    case 23: case 24: case 25: case 39:
                        dsgn = prefix + "PHG " + name + Conversions.ToString(Math.Round(len, 0)) + "XP";
                        break;
                    case 1: case 2: case 3: case 4: case 5:
                        // Inches less a per-type height, e.g. type 1 and 1000 mm give 38.69.
                        coeff = new[] { 0.677316778, 1.327200876, 1.640896814, 2.206042037, 3.040787402 }[belttype - 1];
                        dsgn = prefix + "PHG " + name + Conversions.ToString(Math.Round(len / 25.4 - coeff, 2));
                        break;
                    case 13: case 14: case 15: case 16:
                        coeff = new[] { 0.678995231, 1.349366655, 1.633161089, 2.194444444 }[belttype - 13];
                        dsgn = prefix + "PHG " + Strings.Right(name, 2) + Conversions.ToString(Math.Round(len / 25.4 - coeff, 2));
                        break;
                    case 10: case 11: case 12: case 21: case 22:
                        // Tenths of an inch, cut off: 1000 mm gives 393.
                        dsgn = prefix + "PHG " + name + Conversions.ToString(Math.Floor(len / 25.4 * 10));
                        break;
                    case 40: case 41: case 42:
                        dsgn = prefix + "PHG " + name + Conversions.ToString(Math.Floor(len / 25.4 * 10)) + "XP";
                        break;
                    case 30: case 31: case 32: case 33: case 34:
                        double code = Math.Round(grooves / 25.4 * 100, 0);
                        str = code >= 100 ? Conversions.ToString(code) : "0" + Conversions.ToString(code);
                        dsgn = "PHG " + Conversions.ToString(Math.Round(len * 10 / 25.4, 0)) + "-" + name + "-" + str;
                        break;
                    case 35: case 36: case 37: case 38:
                        dsgn = "PHG " + Conversions.ToString(len) + "-" + name + "-" + Conversions.ToString(Math.Round(grooves, 0));
                        break;
                    default:
                        dsgn = prefix + "PHG " + name + Conversions.ToString(cLength);
                        break;
                }
            }
            dr.Close();
            conn.Close();
            return dsgn;
        }

        /// <summary>
        /// Designation of the driver (or driven) pulley of the drive in row 0 of vBatchCheck with
        /// nb grooves (or belt width), id being its pulley family (GetDifferentPulleysId). A listed
        /// diameter fills the "#", "@" and "^" of the catalogue pattern; otherwise a "PHP" string is
        /// built from the belt name. Sets PulleyWidth and NumberOfGrooves on the way.
        /// </summary>
        private object GetPulleyDsgn(int id, bool driver, double nb)
        {
            string strDiameters = "";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            string[] TaperLockBushFit = null;
            DataRowView bc = vBatchCheck[0];
            int belttype = Conversions.ToInteger(bc["belttype"]);
            object entered = driver ? bc["driverdiameter"] : bc["drivendiameter"];
            string diameter;
            // In inch mode the V-pulley diameters are looked up in whole millimetres; synchronous
            // ones are tooth counts and stay as entered.
            if (MySettingsProperty.Settings.Inch && !(belttype >= 30 && belttype <= 38))
                diameter = Conversions.ToString(Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(entered)), 0));
            else
                diameter = Conversions.ToString(entered);
            string nbText = Conversions.ToString(nb);

            if (arrP.Contains(diameter))
            {
                str = "select dsgn, nogrooves, widths, TaperLockBushFit from PulleysDiameters where DatumDiam=? and belt_id=?";
                comm = new OleDbCommand(str, conn);
                comm.Parameters.AddWithValue("@DatumDiam", diameter);
                comm.Parameters.AddWithValue("@belt_id", id);
                dr = comm.ExecuteReader();
                if (dr.HasRows)
                {
                    dr.Read();
                    strDiameters = Conversions.ToString(dr["dsgn"]);
                    PulleyWidth = Information.IsDBNull(dr["widths"]) ? "" : Conversions.ToString(dr["widths"]);
                    NumberOfGrooves = Information.IsDBNull(dr["nogrooves"]) ? "" : Conversions.ToString(dr["nogrooves"]);
                    ArrayList grooves = GroovesList(NumberOfGrooves);
                    switch (id)
                    {
                        case 1: case 3: case 4: case 5: case 6: case 7: case 8: case 9: case 10: case 11: case 12:
                        case 17: case 18: case 19: case 20: case 23: case 24: case 25: case 26: case 27: case 28: case 29: case 39:
                            strDiameters = strDiameters.Replace("#", nbText);
                            break;
                        case 2:
                            strDiameters = strDiameters.Replace("#", nbText).Replace("A", "B");
                            break;
                        case 14:
                            strDiameters = strDiameters.Replace("#", nbText).Replace("AX", "B");
                            break;
                        case 13: case 15: case 16: case 21: case 22: case 40: case 41: case 42:
                            strDiameters = strDiameters.Replace("#", nbText).Replace("X", "");
                            break;
                        case 30: case 31: case 32: case 33: case 34:
                            {
                                // Widths of 9.52 mm and below share the code "037" here.
                                double width = MySettingsProperty.Settings.Inch ? _unitConverter.ConvertInchToMM(nb) : nb;
                                string text = Conversions.ToString(width);
                                string code = text == "6.35" || text == "6,35" || text == "7.94" || text == "7,94" ? "037" : WidthCode(text, width);
                                strDiameters = strDiameters.Replace("#", Conversions.ToString(entered)).Replace("@", code);
                                break;
                            }
                        case 35: case 36: case 37: case 38:
                            strDiameters = strDiameters.Replace("#", Conversions.ToString(entered)).Replace("@", nb < 10 ? "0" + nbText : nbText);
                            break;
                        case 102: case 103: case 104: case 105: case 110: case 111: case 112: case 114: case 115: case 116:
                        case 121: case 122: case 140: case 141: case 142:
                            TaperLockBushFit = Information.IsDBNull(dr["TaperLockBushFit"]) ? null : Strings.Split(Conversions.ToString(dr["TaperLockBushFit"]), ",");
                            string fit = "...";
                            // The fit stands at the position of nb in the groove list.
                            if (grooves.Contains(nb))
                            {
                                try
                                {
                                    fit = TaperLockBushFit[grooves.IndexOf(nb)];
                                }
                                catch (Exception ex)
                                {
                                    ProjectData.SetProjectError(ex);
                                    fit = "...";
                                    ProjectData.ClearProjectError();
                                }
                            }
                            strDiameters = strDiameters.Replace("#", nbText).Replace("^", fit);
                            break;
                    }
                    dr.Close();
                    conn.Close();
                    return strDiameters;
                }
                dr.Close();
            }

            PulleyWidth = "";
            NumberOfGrooves = "";
            str = "select top 1 TaperLockBushFit, nogrooves, widths from PulleysDiameters where DatumDiam = ? and belt_id=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@DatumDiam", diameter);
            comm.Parameters.AddWithValue("@belt_id", id);
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                TaperLockBushFit = Information.IsDBNull(dr["TaperLockBushFit"]) ? null : Strings.Split(Conversions.ToString(dr["TaperLockBushFit"]), ",");
                NumberOfGrooves = Information.IsDBNull(dr["nogrooves"]) ? "" : Conversions.ToString(dr["nogrooves"]);
                PulleyWidth = Information.IsDBNull(dr["widths"]) ? "" : Conversions.ToString(dr["widths"]);
            }
            dr.Close();
            ArrayList groovesL = GroovesList(NumberOfGrooves);

            str = "select belts.name from v_Belt where belts.id=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@id", GetMetricPulleysId(belttype));
            dr = comm.ExecuteReader();
            if (dr.HasRows)
            {
                dr.Read();
                string name = Conversions.ToString(dr["name"]);
                // The diameter in tenths (10) or hundredths (100) of an inch, e.g. 200 mm gives 79
                // and 787.
                Func<int, string> inches = scale => Conversions.ToString(Math.Round(Conversions.ToDouble(diameter) / 25.4 * scale, 0));
                switch (id)
                {
                    case 1: case 3: case 4: case 5:
                        strDiameters = "PHP " + nbText + "-" + name + inches(10) + "TB";
                        break;
                    case 2:
                        strDiameters = "PHP " + nbText + "-" + name.Replace("A", "B") + inches(10) + "TB";
                        break;
                    case 13: case 15: case 16:
                        strDiameters = "PHP " + nbText + "-" + Strings.Right(name, 2).Replace("X", "") + inches(10) + "TB";
                        break;
                    case 14:
                        strDiameters = "PHP " + nbText + "-" + Strings.Right(name, 2).Replace("AX", "B") + inches(10) + "TB";
                        break;
                    case 10: case 11: case 12: case 21: case 22: case 40: case 41: case 42:
                        strDiameters = "PHP " + nbText + "-" + name.Replace("X", "") + inches(100) + "TB";
                        break;
                    case 17: case 18: case 19: case 20:
                        strDiameters = "PHP " + nbText + name.Replace("X", "S") + diameter + "TB";
                        break;
                    case 30: case 31: case 32: case 33: case 34:
                        strDiameters = "PHP " + diameter + name + Conversions.ToString(Math.Round(nb / 25.4 * 100, 1)) + "TB";
                        break;
                    case 35: case 36: case 37: case 38:
                        strDiameters = "PHP " + diameter + "-" + name + "-" + (nb < 10 ? "0" + nbText : nbText) + "TB";
                        break;
                    case 102: case 103: case 104: case 105: case 114: case 115: case 116:
                        // "AX" is replaced before "A".
                        strDiameters = "PHP " + nbText + "-" + name.Replace("X10/", "").Replace("X13/", "").Replace("X17/", "").Replace("X22/", "").Replace("AX", "B").Replace("A", "B") + inches(10) + "-" + TaperFit(TaperLockBushFit, groovesL, nb);
                        break;
                    case 110: case 111: case 112: case 121: case 122: case 140: case 141: case 142:
                        strDiameters = "PHP " + nbText + "-" + name.Replace("X", "") + inches(100) + "-" + TaperFit(TaperLockBushFit, groovesL, nb);
                        break;
                    default:
                        // 6 to 9, 23 to 29, 39 and the rest.
                        strDiameters = "PHP " + nbText + name + diameter + "TB";
                        break;
                }
            }
            dr.Close();
            conn.Close();
            return strDiameters;
        }

        private ArrayList GroovesList(string grooves)
        {
            var list = new ArrayList();
            if (grooves != "")
            {
                foreach (string g in grooves.Split(','))
                    list.Add(Convert.ToDouble(g.Replace(",", "."), numFormat));
            }
            return list;
        }

        /// <summary>
        /// Bush fit for nb grooves from the fits listed per groove count (ascending). A count
        /// between two listed ones takes the fit of the lower one; past the last the last count
        /// is written.
        /// </summary>
        private static string TaperFit(string[] fits, ArrayList grooves, double nb)
        {
            if (fits == null)
                return "...";
            if (grooves.Contains(nb))
                return fits[grooves.IndexOf(nb)];
            for (int i = 0; i < grooves.Count; i++)
            {
                if (i < grooves.Count - 1)
                {
                    if ((double)grooves[i] < nb && (double)grooves[i + 1] > nb)
                        return fits[i];
                }
                else
                {
                    return Conversions.ToString(grooves[grooves.Count - 1]);
                }
            }
            return "";
        }
    }
}
