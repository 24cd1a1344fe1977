using System;
using System.Collections;
using System.Data;
using System.Globalization;
using System.IO;
using System.Reflection;
using Xunit;
using static PTCalc.Tests.TestSupport;

namespace PTCalc.Tests
{
    /// <summary>
    /// The drive details (VDet) of one batch drive, as the detail step and the PDF read them: the
    /// forces as the formulas give them, at the row positions the PDF code picks, and the pulley
    /// designations from the catalogue pattern or built from the belt name.
    /// </summary>
    public class DetailsTests
    {
        private static readonly frmBatchDriveCheck F = new frmBatchDriveCheck();

        private static object Call(string name, params object[] args) => typeof(frmBatchDriveCheck).GetMethod(name, Any, null, Array.ConvertAll(args, a => a.GetType()), null).Invoke(F, args);
        private static object Get(string field) => typeof(frmBatchDriveCheck).GetField(field, Any).GetValue(F);
        private static void Set(string field, object value) => typeof(frmBatchDriveCheck).GetField(field, Any).SetValue(F, value);

        static DetailsTests()
        {
            // A catalogue with one listed V-pulley (100 mm, 2 to 4 grooves) and the belt names.
            string dir = Path.Combine(Path.GetTempPath(), "ptcalc-details-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            File.WriteAllText(Path.Combine(dir, "PTCalc.sql"),
                "create table Belts (id integer, name text);" +
                "insert into Belts values (10, 'SPZ'), (35, '8M');" +
                "create view v_Belt as select belts.id, belts.name from Belts belts;" +
                "create table PulleysDiameters (belt_id integer, DatumDiam text, nogrooves text, widths text, TaperLockBushFit text, dsgn text);" +
                "insert into PulleysDiameters values (10, '100', '2,3,4', '28,40,52', null, 'PHP #SPZ100TB');");
            var connType = typeof(frmBatchDriveCheck).GetField("conn", Any).FieldType;
            Set("conn", Activator.CreateInstance(connType, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null,
                new object[] { "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Path.Combine(dir, "PTCalc.mdb") }, null));
            Set("numFormat", CultureInfo.InvariantCulture.NumberFormat);
            Set("arrP", new ArrayList { "100" });
            Set("arrL", new ArrayList());

            var messages = new DataTable();
            messages.Columns.Add("id", typeof(int));
            messages.Columns.Add("txt");
            for (int id = 1; id <= 212; id++)
                messages.Rows.Add(id, "m" + id);
            Set("vMessages", messages.DefaultView);

            var belts = new DataTable();
            foreach (string c in new[] { "id", "diamcorrection", "pk1", "pk2", "pk3", "pk4", "powercorrection", "synchpitch", "EdgeOfPulley",
                                         "CentreToCentreOfGrooves", "OutsideDiameterDifferential", "width", "normModulusFactor" })
                belts.Columns.Add(c, typeof(double));
            belts.Columns.Add("synchwidthmultiplier");
            belts.Columns.Add("massLKgm");
            belts.Rows.Add(10, 0, 0, 0, 0, 0, 1, null, 8, 12, 4, 9.7, 10, null, "0.07");
            belts.Rows.Add(35, 0, 0, 0, 0, 0, 1, 8, 0, 0, 2, 0, 5, null, "10;0.05;20;0.1"); // mass per metre by belt width
            Set("vBelts", belts.DefaultView);

            Call("MakeGridTable");
            var solutions = (DataTable)Get("tSingleSolutions");
            solutions.Rows.Add(1, "M1", 7.5, "SPZ1500", 1.5, 1.5, 3, 100, 200, 1450, 725, 500, 7.59, null, "ok", "", "w1", 2.5, 0.97);
            solutions.Rows.Add(2, "M2", 5.5, "8M-1200-20", 1.8, 1.8, 20, 30, 60, 1450, 725, 400, 5.8, null, "ok", "", "w2", 0, 1);
        }

        /// <summary>vBatchCheck holding the one drive, as btnPdf_Click leaves it; details rebuilt for it.</summary>
        private static DataView Details(bool synch, object[] drive)
        {
            var t = new DataTable();
            foreach (string c in new[] { "id", "machinenumber", "dsgn", "nogrooves", "motorpower", "servicefactor", "driverspeed", "driverdiameter",
                                         "drivenspeed", "drivendiameter", "centerdistance", "beltlength", "belttype" })
                t.Columns.Add(c, c == "machinenumber" || c == "dsgn" ? typeof(string) : typeof(double));
            t.Rows.Add(drive);
            Set("vBatchCheck", t.DefaultView);
            Set("isSynchBelt", synch);
            Call("MakeDetailsTable");
            Call("SetValues", 0);
            Call(synch ? "FillDetailsTableSynch" : "FillDetailsTableV");
            return F.VDet;
        }

        private static double Value(DataView v, int row) => double.Parse((string)v[row]["valLeft"], CultureInfo.CurrentCulture);

        [Fact]
        public void VBelt_ForcesPerGrooveAndPulleysInTheirRows()
        {
            // 3 x SPZ 1500, 7.5 kW x 1.2 at 1450 rpm on 100 mm / 725 rpm on 200 mm, 500 mm apart
            DataView v = Details(false, new object[] { 1, "M1", "SPZ1500", 3, 7.5, 1.2, 1450, 100, 725, 200, 500, 1500, 10 });

            double speed = 3.14159 * 1450 / 30000 * 50, tc = 0.07 * speed * speed;
            double tused = 510 * ((2.2 - 0.97) / 0.97 * (9 / (speed * 3))) + tc / 1.11, tnew = 1.5 * tused;
            double span = Math.Sqrt(500 * 500 - 50 * 50);
            Assert.Equal(51, v.Count);
            Assert.Equal("3SPZ100", v[25]["valLeft"]);   // listed pulley: catalogue pattern
            Assert.Equal("3-SPZ787", v[29]["valLeft"]);  // unlisted 200 mm: name and hundredths of an inch
            Assert.Equal(40, Value(v, 9));                // overall width: listed width for 3 grooves
            Assert.Equal(3 * 2 * tnew, Value(v, 33), 2);  // static hub load, new belt, for 3 grooves
            Assert.Equal(3 * (2 * tused - 2 * tc), Value(v, 36), 2);
            Assert.Equal(tnew, Value(v, 39), 2);
            Assert.Equal((tnew / 16 + 10 * span / 1500) / 9.81, Value(v, 42), 2);
            Assert.Equal(1 / (2 * span / 1000) * Math.Sqrt(tnew / 0.07), Value(v, 46), 2);
            Assert.Equal("w1", v[50]["Name"]);
        }

        [Fact]
        public void Synchronous_TensionFactorFromPitchDiametersAndSprocketsByName()
        {
            // 8M belt 20 mm wide, 30 and 60 teeth, 5.5 kW at 1450 rpm, 400 mm apart
            DataView v = Details(true, new object[] { 2, "M2", "8M-1200-20", 20, 5.5, 1.4, 1450, 30, 725, 60, 400, 1200, 35 });

            double dmin = 30 * 8 / 3.14159, dmax = 60 * 8 / 3.14159;
            double speed = 3.14159 * 1450 / 30000 * dmin / 2, tc = 0.1 * speed * speed, tpu = 5.5 * 1000 / speed;
            double c3 = F.CAprox("0.0;1.070;0.1;1.080;0.2;1.090;0.3;1.095;0.4;1.100;0.5;1.115;0.6;1.130;0.7;1.145;0.8;1.160;0.9;1.180;1.0;1.200;1.1;1.220;1.2;1.250;1.3;1.290;1.4;1.340;1.5;1.400", (dmax - dmin) / 400, false);
            double tused = 0.5 * ((tpu * c3 + tc) + (tpu * (c3 - 1) + tc)), tnew = 1.4 * tused;
            double span = Math.Sqrt(400 * 400 - Math.Pow((dmax - dmin) / 2, 2));
            Assert.Equal(54, v.Count);
            Assert.Equal("30-8M-20", v[24]["valLeft"]);
            Assert.Equal("60-8M-20", v[30]["valLeft"]);
            Assert.Equal(Math.Round(dmax, 2), Value(v, 31));
            Assert.Equal(2 * tnew, Value(v, 36), 2);
            Assert.Equal(2 * tused - 2 * tc, Value(v, 39), 2);
            Assert.Equal((tnew + span / 1200 * 5 * 20) / 157, Value(v, 45), 2);
            Assert.Equal(1 / (2 * span / 1000) * Math.Sqrt(tused / 0.1), Value(v, 50), 2);
            Assert.Equal("w2", v[53]["Name"]);
        }
    }
}
