/*
 * Copies one batch-check row and the catalogue entry for its belt type into form-level fields,
 * wraps the V-belt and synchronous solvers in an open and close of the shared connection, and
 * builds the empty result table. SetValues reads row id of vBatchCheck and the first row of vBelts
 * after filtering it by that row's belt type. GetSolutionsV and GetSolutionsSynch differ only in
 * which solver they call. MakeGridTable replaces tSingleSolutions with a fresh table.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using PTCalc.My;
using System;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Windows.Forms;
namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void SetValues(int id)
        {
            // The non-short-circuit | tests both columns, and if either diameter is null all four
            // limits become 0. Otherwise the smaller value goes to Dmin and Tmin and the larger to
            // Dmax and Tmax, whichever pulley it belongs to.
            if (Information.IsDBNull(vBatchCheck[id]["driverdiameter"]) | Information.IsDBNull(vBatchCheck[id]["drivendiameter"]))
            {
                Dmin = 0d;
                Dmax = 0d;
                Tmin = 0d;
                Tmax = 0d;
            }
            else
            {
                // For example, driver 200 and driven 100 give Dmin = Tmin = 100 and Dmax = Tmax =
                // 200.
                Dmin = (Math.Min(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]), Conversions.ToDouble(vBatchCheck[id]["drivendiameter"])));
                Dmax = (Math.Max(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]), Conversions.ToDouble(vBatchCheck[id]["drivendiameter"])));
                Tmin = (Math.Min(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]), Conversions.ToDouble(vBatchCheck[id]["drivendiameter"])));
                Tmax = (Math.Max(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]), Conversions.ToDouble(vBatchCheck[id]["drivendiameter"])));
            }
            // Speeds are checked on their own, so null speeds zero Smin and Smax even when the
            // diameters are present.
            if (Information.IsDBNull(vBatchCheck[id]["driverspeed"]) | Information.IsDBNull(vBatchCheck[id]["drivenspeed"]))
            {
                Smin = 0d;
                Smax = 0d;
            }
            else
            {
                Smin = (Math.Min(Conversions.ToDouble(vBatchCheck[id]["driverspeed"]), Conversions.ToDouble(vBatchCheck[id]["drivenspeed"])));
                Smax = (Math.Max(Conversions.ToDouble(vBatchCheck[id]["driverspeed"]), Conversions.ToDouble(vBatchCheck[id]["drivenspeed"])));
            }
            // The filter narrows vBelts to the entry whose id matches the row's belttype, and
            // every read below takes the first row of that filtered view.
            vBelts.RowFilter = Conversions.ToString("id = " + vBatchCheck[id]["belttype"]);
            // A null diameter correction counts as 0. The Inch setting converts it from
            // millimetres so it matches inch-based values.
            corr = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["diamcorrection"]), 0, vBelts[0]["diamcorrection"]));
            if (MySettingsProperty.Settings.Inch)
            {
                corr = _unitConverter.ConvertMMToInch(corr);
            }

            pk1 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["pk1"]), 0, vBelts[0]["pk1"]));
            pk2 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["pk2"]), 0, vBelts[0]["pk2"]));
            pk3 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["pk3"]), 0, vBelts[0]["pk3"]));
            pk4 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["pk4"]), 0, vBelts[0]["pk4"]));
            // Power correction falls back to 1 rather than 0, unlike the other numeric belt
            // fields.
            powercorr = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["powercorrection"]), 1, vBelts[0]["powercorrection"])));
            // The width multiplier is kept as text, and a null value becomes an empty string.
            synchwidthmultiplier = (Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBelts[0]["synchwidthmultiplier"]), "", vBelts[0]["synchwidthmultiplier"])));
            synchpitch = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["synchpitch"]), 0, vBelts[0]["synchpitch"])));
            // Mass per metre is also kept as text, so a null value becomes "0".
            MassPerMeter = (Conversions.ToString(Interaction.IIf(Information.IsDBNull(vBelts[0]["massLKgm"]), 0, vBelts[0]["massLKgm"])));
            EdgeOfPulley = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["EdgeOfPulley"]), 0, vBelts[0]["EdgeOfPulley"])));
            CentreToCentreOfGrooves = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["CentreToCentreOfGrooves"]), 0, vBelts[0]["CentreToCentreOfGrooves"])));
            OutsideDiameterDifferential = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["OutsideDiameterDifferential"]), 0, vBelts[0]["OutsideDiameterDifferential"])));
            width1 = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["width"]), 0, vBelts[0]["width"])));
            Kn = (Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["normModulusFactor"]), 0, vBelts[0]["normModulusFactor"])));
            // This branch needs synchpitch, which is why it follows the belt reads. isSynchBelt is
            // read here but not set.
            if (isSynchBelt && !(Information.IsDBNull(vBatchCheck[id]["driverdiameter"]) | Information.IsDBNull(vBatchCheck[id]["drivendiameter"])))
            {
                // For synchronous belts, Dmin and Dmax are recomputed as value × synchpitch /
                // 3.14159, while Tmin and Tmax keep the raw values. For example, 20 and 40 with
                // pitch 8 give about 50.93 and 101.86.
                Dmin = (Math.Min(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]) * synchpitch / 3.14159, Conversions.ToDouble(vBatchCheck[id]["drivendiameter"]) * synchpitch / 3.14159));
                Dmax = (Math.Max(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]) * synchpitch / 3.14159, Conversions.ToDouble(vBatchCheck[id]["drivendiameter"]) * synchpitch / 3.14159));
            }
        }

        private void GetSolutionsV(int id)
        {
            // The connection is open only for the duration of the solver call.
            conn.Open();
            SolveV(id);
            conn.Close();
        }

        private void GetSolutionsSynch(int id)
        {
            conn.Open();
            SolveSynch(id);
            conn.Close();
        }

        private void MakeGridTable()
        {
            // Each call builds a new table, so earlier results are discarded. Columns are added
            // without a type and so hold strings.
            tSingleSolutions = new DataTable();
            tSingleSolutions.Rows.Clear();
            tSingleSolutions.Columns.Add("BatchId");
            tSingleSolutions.Columns.Add("machinenumber");
            tSingleSolutions.Columns.Add("motorpower");
            tSingleSolutions.Columns.Add("Belt");
            tSingleSolutions.Columns.Add("SF");
            tSingleSolutions.Columns.Add("SFAct");
            tSingleSolutions.Columns.Add("NB");
            tSingleSolutions.Columns.Add("driverdiameter");
            tSingleSolutions.Columns.Add("drivendiameter");
            tSingleSolutions.Columns.Add("driverspeed");
            tSingleSolutions.Columns.Add("drivenspeed");
            tSingleSolutions.Columns.Add("cc");
            tSingleSolutions.Columns.Add("beltspeed");
            tSingleSolutions.Columns.Add("Warning");
            tSingleSolutions.Columns.Add("underover");
            tSingleSolutions.Columns.Add("WarningTxt");
            tSingleSolutions.Columns.Add("DetWarningTxt");
            tSingleSolutions.Columns.Add("Bpr");
            tSingleSolutions.Columns.Add("C3");
        }
    }
}
