/*
 * Searches belt and pulley combinations for one drive, using the inputs in the first row of
 * tblInput, and adds each combination that passes every check to tResults. For each selected belt
 * it narrows the pulley diameter and belt length views. For each candidate driver diameter it then
 * derives the driven pulley, belt length, center distance, rating, belt count, stock and shaft
 * fit, and prices. Intermediate values such as cdistance, Bpr and NAct pass between steps through
 * form-level fields. Every rejection adds to one named counter and to filterSumm. When no row
 * passes, those counters become percentage rows in tFilters, whose texts are appended to
 * lblDetailWarnings, largest share first.
 */
namespace PTCalc
{
    using Microsoft.VisualBasic.ApplicationServices;
    using Microsoft.VisualBasic.CompilerServices;
    using Microsoft.VisualBasic;
    using System;
    using System.Collections;
    using System.Data;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;
    using System.Linq;
    using System.Security.Principal;
    using Newtonsoft.Json;
    using ICSharpCode.SharpZipLib.Zip;
    using CarlosAg.ExcelXmlWriter;
    using Microsoft.VisualBasic.FileIO;
    
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        private void StartSolve()
        {
            // Both tables are cleared first, so results and filter statistics from an earlier run
            // never mix with this one.
            tResults.Clear();
            tFilters.Clear();

            // All inputs come from row 0 of tblInput, so that table must hold at least one row or
            // this indexer throws.
            driverspeed2 = Conversions.ToDouble(tblInput.Rows[0]["tbSDriveRM"]);
            drivenspeed2 = Conversions.ToDouble(tblInput.Rows[0]["tbSDriveNM"]);
            drivenspeedtol = Conversions.ToDouble(tblInput.Rows[0]["tbSDriveNTol"]);
            p = Conversions.ToDouble(tblInput.Rows[0]["tbRPM"]);
            cdist = Conversions.ToDouble(tblInput.Rows[0]["tbCDM"]);
            // A zero center distance is replaced by 0.1 because c = 2 * cdist later divides both
            // the asin argument and the length term; a zero would give Infinity or NaN there.
            if (cdist == 0d)
                cdist = 0.1;

            // In inch mode only the power and the center distance are converted here, to kW and
            // mm. The two center distance tolerances read next stay as entered.
            if (My.MySettingsProperty.Settings.Inch == true)
            {
                p = _unitConverter.ConvertHPToKW(p);
                cdist = _unitConverter.ConvertInchToMM(cdist);
            }

            cdtolplus = Conversions.ToDouble(tblInput.Rows[0]["tbCDTolPlus"]);
            cdtolminus = Conversions.ToDouble(tblInput.Rows[0]["tbCDTolMinus"]);
            sfv = Conversions.ToDouble(tblInput.Rows[0]["tbSFV"]);
            sfs = Conversions.ToDouble(tblInput.Rows[0]["tbSFS"]);
            maxdriver = Conversions.ToDouble(tblInput.Rows[0]["tbMaxDriveR"]);
            maxdriven = Conversions.ToDouble(tblInput.Rows[0]["tbMaxDriveN"]);

            // The maximum pulley diameters are converted to mm so that the later comparison with
            // drivendiam uses the same unit as the catalog diameters.
            if (My.MySettingsProperty.Settings.Inch == true)
            {
                maxdriver = _unitConverter.ConvertInchToMM(maxdriver);
                maxdriven = _unitConverter.ConvertInchToMM(maxdriven);
            }

            SFpercent = 0.0;
            driverdiam = 0.0;
            drivendiam = 0.0;
            // The ratio is driver speed over driven speed, e.g. 1450 / 725 = 2. A zero driven
            // speed makes it Infinity, or NaN when both are zero, because this is double division.
            speedratio = driverspeed2 / drivenspeed2;
            pulleysratio = 0.0;
            beltrimspeed = 0.0;
            cdistance = 0.0;
            // Every counter starts at zero on each run. Each later increment of a counter is
            // paired with an equal or larger increment of filterSumm, so filterSumm is never below
            // any counter when percentages are computed.
            filterAppropriateBelt = 0;
            filterBeltSpeed = 0;
            filterDrivenSpeed = 0;
            filterCenterDistance = 0;
            filterMaxDriverDiam = 0;
            filterMaxDrivenDiam = 0;
            filterShaftDiam = 0;
            filterStockItem = 0;
            filterTBRSB = 0;
            filterOther = 0;
            filterSumm = 0;

            // A tag value of 1 marks stock-only mode. The same tag test later gates the three
            // CheckStock calls for each candidate.
            if (Operators.ConditionalCompareObjectEqual(cbStock.Tag, (object)1, false))
            {
                filterstock = " and stock = True";
            }
            else
            {
                filterstock = "";
            }

            // Result ids run from 1 across all belts and candidates, not restarting per belt.
            int resultId = 1;

            // With no selected belts the limit is -1, the loop body never runs, and every counter
            // stays zero, so no filter rows or label text are produced.
            int limit = checked(vSelectedBeltsData.Count - 1);

            for (int m = 0; m <= limit; m = checked(m + 1))
            {
                // maxspeed is reset for each belt because the inner loop overwrites it with the
                // recalculated driven speed.
                maxspeed = Math.Max(driverspeed2, drivenspeed2);
                servicefactor2 = GetServiceFactor(Conversions.ToInteger(vSelectedBeltsData[m]["id"]));
                // Design power is motor power times the belt's service factor, e.g. 7.5 kW * 1.2 =
                // 9.0 kW.
                designpower = p * servicefactor2;
                // A missing diameter correction defaults to 0, so it adds nothing, and a missing
                // power correction defaults to 1, so it leaves a multiplied value unchanged.
                diamcorr = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["diamcorrection"]), 0, vSelectedBeltsData[m]["diamcorrection"]));
                powercorr = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["powercorrection"]), 1, vSelectedBeltsData[m]["powercorrection"]));
                pk1 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["pk1"]), 0, vSelectedBeltsData[m]["pk1"]));
                pk2 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["pk2"]), 0, vSelectedBeltsData[m]["pk2"]));
                pk3 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["pk3"]), 0, vSelectedBeltsData[m]["pk3"]));
                pk4 = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["pk4"]), 0, vSelectedBeltsData[m]["pk4"]));
                synchwidthmultiplier = Conversions.ToString(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["SynchWidthMultiplier"]), "", vSelectedBeltsData[m]["SynchWidthMultiplier"]));
                // Only these six belt ids take their width from the belt row. Nmax later divides
                // by BeltWidth only for the same six ids.
                if (Conversions.ToBoolean(
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 5, false)) ||
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 9, false)) ||
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 12, false)) ||
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 20, false)) ||
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 25, false)) ||
                            Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 42, false))
                            ))
                {
                    BeltWidth = Conversions.ToDouble(vSelectedBeltsData[m]["width"]);
                }
                else
                {
                    BeltWidth = 15.0;
                }

                // A missing pitch becomes 0. The pitch is rounded to an integer only for the
                // diameter filter built next, while GetDiameter receives the unrounded value.
                synchpitch = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vSelectedBeltsData[m]["SynchPitch"]), 0, vSelectedBeltsData[m]["SynchPitch"]));

                int allDiametersCount = 0;
                // Pulley rows are keyed by the id returned from GetDifferentPulleysId, which need
                // not equal the belt id used for lengths below.
                filterbeltid = "belt_id = " + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])));
                // The filter text has any commas replaced by periods, because DataView filter
                // expressions accept only a period as the decimal separator.
                filterpulleydiam = GetFilterpulleydiameter(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), checked((int)Math.Round(synchpitch))).Replace(",", ".");
                // The view is filtered twice, first by belt alone and then with the diameter
                // limits added, so the two counts give how many diameters the limits removed.
                vSelectedPulleysDiameters.RowFilter = filterbeltid;
                allDiametersCount = vSelectedPulleysDiameters.Count;
                vSelectedPulleysDiameters.RowFilter = filterbeltid + filterpulleydiam;
                // Belt lengths are filtered by the belt's own id, unlike the pulley views.
                vSelectedBeltsLengths.RowFilter = "belt_id = " + Conversions.ToString(Operators.ConcatenateObject("", vSelectedBeltsData[m]["id"]));

                int filteredDiametersCount = vSelectedPulleysDiameters.Count;
                // For a belt that fails the suitability test, the view is reset to the belt-only
                // filter, so all of its diameters count as rejected under filterAppropriateBelt,
                // e.g. 30 diameters add 30 to both counters.
                if (!IsAppropriateBeltMulti(Conversions.ToString(vSelectedBeltsData[m]["diagram"]), p, servicefactor2, maxspeed))
                {
                    vSelectedPulleysDiameters.RowFilter = filterbeltid;
                    filterAppropriateBelt = checked(filterAppropriateBelt + vSelectedPulleysDiameters.Count);
                    filterSumm = checked(filterSumm + vSelectedPulleysDiameters.Count);
                    continue;
                }
                else
                {
                    // For a suitable belt, the diameters removed by the diameter limits are
                    // recorded under filterMaxDriverDiam. The driver-side size limit is therefore
                    // counted here rather than inside the candidate loop.
                    filterMaxDriverDiam = checked(filterMaxDriverDiam + (allDiametersCount - filteredDiametersCount));
                    filterSumm = checked(filterSumm + (allDiametersCount - filteredDiametersCount));
                }

                // The limit is taken after the combined filter, so only diameters within the
                // limits become candidates.
                int limit2 = checked(vSelectedPulleysDiameters.Count - 1);

                for (int n = 0; n <= limit2; n = checked(n + 1))
                {
                    // Each candidate is counted before any check, so rejected and accepted
                    // candidates alike enter the percentage denominator.
                    filterSumm = checked(filterSumm + 1);
                    // The TB and RSB tests apply only when exactly one of the two tags is 1.
                    // IndexOf returns -1 when the text is absent and 0 when the designation starts
                    // with it, and both cases lead to a skip. AndObject evaluates both sides.
                    if (Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(cbTB.Tag, 1, false), Operators.CompareObjectNotEqual(cbPB.Tag, 1, false))) && Conversions.ToString(vSelectedPulleysDiameters[n]["dsgn"]).IndexOf("TB") <= 0)
                    {
                        filterTBRSB = checked(filterTBRSB + 1);
                        continue;
                    }
                    else if (Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(cbPB.Tag, 1, false), Operators.CompareObjectNotEqual(cbTB.Tag, 1, false))) && Conversions.ToString(vSelectedPulleysDiameters[n]["dsgn"]).IndexOf("RSB") <= 0)
                    {
                        filterTBRSB = checked(filterTBRSB + 1);
                        continue;
                    }

                    // The raw dd value is kept as driverteeth, while driverdiam is its converted
                    // diameter from GetDiameter with the belt's pitch.
                    driverteeth = Conversions.ToDouble(vSelectedPulleysDiameters[n]["dd"]);
                    driverdiam = GetDiameter(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), Conversions.ToDouble(vSelectedPulleysDiameters[n]["dd"]), synchpitch);
                    // The driven size keeps the speed ratio on corrected diameters, e.g. ratio 2,
                    // driver 100, correction 5 gives 2 * (100 + 5) - 5 = 205.
                    drivendiam = speedratio * (driverdiam + diamcorr) - diamcorr;
                    // The computed size is passed through GetNumberOfTeeth and then matched
                    // against the dd column of the same pulley view, so drivendiam now holds a
                    // dd-style catalog value rather than a diameter.
                    drivendiam = GetClosestValueFromDatabase(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), vSelectedPulleysDiameters, Conversions.ToDouble(GetNumberOfTeeth(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), drivendiam, synchpitch)), "dd");
                    // outofrange is a shared flag read right after the closest-value lookup. When
                    // it is set, the candidate counts under filterOther.
                    if (outofrange)
                    {
                        filterOther = checked(filterOther + 1);
                        continue;
                    }

                    // The matched dd value is saved as driventeeth before drivendiam is turned
                    // back into a diameter. Tmin takes the smaller of the two dd values.
                    driventeeth = drivendiam;
                    Tmin = Math.Min(driverteeth, driventeeth);

                    drivendiam = GetDiameter(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), drivendiam, synchpitch);

                    // The speed check receives diameters with the correction added, matching the
                    // effective diameters used for the ratio above.
                    if (!RecalcDriveNSpeed(driverdiam + diamcorr, drivendiam + diamcorr, Conversions.ToInteger(vSelectedBeltsData[m]["id"])))
                    {
                        filterDrivenSpeed = checked(filterDrivenSpeed + 1);
                        continue;
                    }

                    // The driven-diameter limit applies only when its text box is not empty, and
                    // it compares in the mm value set above.
                    if (Operators.CompareString(tbMaxDriveN.Text, "", false) != 0 && drivendiam > maxdriven)
                    {
                        filterMaxDrivenDiam = checked(filterMaxDrivenDiam + 1);
                        continue;
                    }

                    // The higher of the driver speed and the rounded recalculated driven speed
                    // drives the rim speed, together with the smaller corrected diameter.
                    maxspeed = Math.Max(driverspeed2, Math.Round(newspeed, 2));
                    // Rim speed = pi * (rpm / 30000) * (diameter / 2), e.g. 1450 rpm on a 100
                    // diameter gives about 7.59. Values above 33 reject the candidate.
                    beltrimspeed = 3.14159 * (maxspeed / 30000.0) * (Math.Min(driverdiam + diamcorr, drivendiam + diamcorr) / 2.0);
                    if (beltrimspeed > 33.0)
                    {
                        filterBeltSpeed = checked(filterBeltSpeed + 1);
                        continue;
                    }

                    // a is the diameter difference, b the sum, and c twice the requested center
                    // distance; f is the asin of a / c in degrees, e.g. a = 100, c = 1000 gives
                    // about 5.74.
                    maxdiam = Math.Max(driverdiam, drivendiam);
                    mindiam = Math.Min(driverdiam, drivendiam);
                    a = maxdiam - mindiam;
                    b = maxdiam + mindiam;
                    c = 2.0 * cdist;
                    f = Math.Asin(a / c) * 180.0 / 3.14159;
                    // Length = c + 1.57 * b + a squared / (2c), rounded, e.g. D = 200, d = 100,
                    // cdist = 500 gives 1000 + 471 + 5 = 1476, before snapping to a catalog
                    // length.
                    BeltLength2 = Math.Round(c + (1.57 * b) + (Math.Pow(a, 2.0) / (2.0 * c)), 0);
                    // The length is snapped to a value from this belt's length view, keyed by the
                    // belt id rather than the pulley id.
                    BeltLength2 = GetClosestValueFromDatabase(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), vSelectedBeltsLengths, BeltLength2, "BeltLength");
                    // The center distance is recomputed from the snapped length. The cdistance
                    // field is then what CheckNewCenterDistance tests and what the result row
                    // stores.
                    if (!RecalcCenterDistance(driverdiam, drivendiam, BeltLength2))
                    {
                        filterOther = checked(filterOther + 1);
                        continue;
                    }

                    if (!CheckNewCenterDistance(cdistance))
                    {
                        filterCenterDistance = checked(filterCenterDistance + 1);
                        continue;
                    }

                    CalculateBPR(Conversions.ToInteger(vSelectedBeltsData[m]["id"]));

                    if (!GetBeltLengthCorrectionFactor(Conversions.ToInteger(vSelectedBeltsData[m]["id"])))
                    {
                        filterOther = checked(filterOther + 1);
                        continue;
                    }
                    if (!GetArcOfContactCorrectionFactor(Conversions.ToInteger(vSelectedBeltsData[m]["id"])))
                    {
                        filterOther = checked(filterOther + 1);
                        continue;
                    }

                    Bpr = Bpr * C1 * C3;
                    if (Conversions.ToBoolean(
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 5, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 9, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 12, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 20, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 25, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 42, false))
                                ))
                    {
                        // For the six width-based ids the belt count limit is the smaller diameter
                        // over belt width, e.g. floor(0.9 * 180 / 16) = floor(10.125) = 10. All
                        // other belts use 30.
                        Nmax = Math.Floor(0.9 * Math.Min(driverdiam, drivendiam) / BeltWidth);
                    }
                    else
                    {
                        Nmax = 30.0;
                    }

                    // The ng column holds an ArrayList object, and the cast throws if the cell
                    // holds anything else. NAct is read from the field after this call succeeds.
                    if (!CalculateNAct(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), (ArrayList)vSelectedPulleysDiameters[n]["ng"]))
                    {
                        filterOther = checked(filterOther + 1);
                        continue;
                    }

                    // The count used for pricing is copied here, so the prices use the belt count
                    // accepted at this step.
                    NActPrice = NAct;
                    strBeltDsgn = Conversions.ToString(GetBeltDsgn(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), Conversions.ToString(vSelectedBeltsData[m]["name"]), BeltLength2, false));

                    // Stock is checked for the belt, then the driver pulley, then the driven
                    // pulley. The first miss skips the candidate and counts once.
                    if (Operators.ConditionalCompareObjectEqual(cbStock.Tag, (object)1, false))
                    {
                        if (!CheckStock(strBeltDsgn))
                        {
                            filterStockItem = checked(filterStockItem + 1);
                            continue;
                        }

                        if (!CheckStock(Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), driverdiam, NAct))))
                        {
                            filterStockItem = checked(filterStockItem + 1);
                            continue;
                        }

                        if (!CheckStock(Conversions.ToString(GetPulleyDsgnMulti(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), drivendiam, NAct))))
                        {
                            filterStockItem = checked(filterStockItem + 1);
                            continue;
                        }
                    }

                    // Пересчет диаметров
                    if (Conversions.ToBoolean(
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 30, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 31, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 32, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 33, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 34, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 35, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 36, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 37, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 38, false))
                                ))
                    {
                        // For chain drives only
                        // Substitute chainwheel diameter over teeth
                        shaftdriverdiam = driverteeth;
                        // These values feed the shaft check and both pulley prices below.
                        shaftdrivendiam = driventeeth;
                    }
                    else
                    {
                        // For other belts, the converted diameters are used for the shaft check
                        // and both pulley prices instead of dd values.
                        shaftdriverdiam = driverdiam;
                        shaftdrivendiam = drivendiam;
                    }

                    // Check min diam for tb
                    if (vSelectedPulleysDiameters[n]["dsgn"].ToString().Contains("TB") == true)
                    {
                        // The else-if means the driven shaft is checked only when the driver shaft
                        // passes or is not entered, so one candidate adds at most 1 to
                        // filterShaftDiam.
                        if (Operators.CompareString(tbShaftDriveRM.Text, "", false) != 0 && CheckShaftDiameter(tbShaftDriveRM, GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), shaftdriverdiam, NAct) == false)
                        {
                            filterShaftDiam = checked(filterShaftDiam + 1);
                            continue;
                        }
                        else if (Operators.CompareString(tbShaftDriveNM.Text, "", false) != 0 && CheckShaftDiameter(tbShaftDriveNM, GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), shaftdrivendiam, NAct) == false)
                        {
                            filterShaftDiam = checked(filterShaftDiam + 1);
                            continue;
                        }
                    }

                    // Calculate prices for all items
                    pricebelt = GetBeltPrice(Conversions.ToInteger(vSelectedBeltsData[m]["id"]), BeltLength2, NActPrice);
                    // Both pulleys are priced with the pulley id and the same belt count, using
                    // the shaft values chosen above.
                    pricedriver = GetPulleyPrice(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), shaftdriverdiam, NActPrice);
                    pricedriven = GetPulleyPrice(GetDifferentPulleysId(Conversions.ToInteger(vSelectedBeltsData[m]["id"])), shaftdrivendiam, NActPrice);

                    // Only candidates that passed every check reach this point and become result
                    // rows.
                    DataRow r = tResults.NewRow();
                    r["id"] = resultId;
                    resultId = checked(resultId + 1);
                    r["beltid"] = vSelectedBeltsData[m]["id"];
                    r["BeltDsgn"] = strBeltDsgn;
                    r["NoBelts"] = NAct;
                    if (Conversions.ToBoolean(
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 30, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 31, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 32, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 33, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 34, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 35, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 36, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 37, false)) ||
                                Conversions.ToBoolean(Operators.CompareObjectEqual(vSelectedBeltsData[m]["id"], 38, false))
                                ))
                    {
                        // Chain ids store dd values in the result, while other belts store
                        // diameters.
                        r["DriveR"] = driverteeth;
                        r["DriveN"] = driventeeth;
                    }
                    else
                    {
                        r["DriveR"] = driverdiam;
                        r["DriveN"] = drivendiam;
                    }
                    // cdistance, SFAct, newspeed and Bpr are form fields carrying the last values
                    // computed for this candidate.
                    r["CD"] = cdistance;
                    r["BeltSpeed"] = beltrimspeed;
                    r["SF"] = SFAct;
                    // If any of the three prices is zero, the whole price is 0 rather than a
                    // partial sum.
                    if (pricebelt == 0 | pricedriver == 0 | pricedriven == 0)
                    {
                        r["Price"] = 0;
                    }
                    else
                    {
                        // Example: 12.3456 + 20.1 + 30.0004 sums to 62.446 after rounding to three
                        // decimals.
                        r["Price"] = Math.Round(pricebelt + pricedriver + pricedriven, 3); // Округление цены
                    }

                    r["BeltLength"] = BeltLength2;
                    // The stored rating is the rating per belt times the number of belts.
                    r["Bpr"] = NAct * Bpr;
                    r["DrivenSpeed"] = newspeed;
                    tResults.Rows.Add(r);
                }
            }

            // When any result exists, the method returns and the warning label is left as it was.
            // Filter statistics are built only when nothing passed.
            if (tResults.Rows.Count > 0)
            {
                return;
            }
            else
            {
                // Each counter with a non-zero value maps to one message row, ids 8 to 17. The
                // message view must contain that id or vMessages[0] throws, and its filter is
                // cleared again afterwards.
                if (filterAppropriateBelt > 0)
                {
                    vMessages.RowFilter = "id=" + 8;
                    string appropriateBeltText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = appropriateBeltText;
                    // The percent is this counter's share of all counted candidates, e.g. 30 of 40
                    // gives 75.
                    r2["percent"] = Math.Round(filterAppropriateBelt / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterBeltSpeed > 0)
                {
                    vMessages.RowFilter = "id=" + 9;
                    string beltSpeedText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = beltSpeedText;
                    r2["percent"] = Math.Round(filterBeltSpeed / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterCenterDistance > 0)
                {
                    vMessages.RowFilter = "id=" + 10;
                    string centerDistanceText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = centerDistanceText;
                    r2["percent"] = Math.Round(filterCenterDistance / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterDrivenSpeed > 0)
                {
                    vMessages.RowFilter = "id=" + 11;
                    string drivenSpeedText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = drivenSpeedText;
                    r2["percent"] = Math.Round(filterDrivenSpeed / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterMaxDriverDiam > 0)
                {
                    vMessages.RowFilter = "id=" + 12;
                    string maxDriverDiamText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = maxDriverDiamText;
                    r2["percent"] = Math.Round(filterMaxDriverDiam / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterMaxDrivenDiam > 0)
                {
                    vMessages.RowFilter = "id=" + 13;
                    string maxDrivenDiamText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = maxDrivenDiamText;
                    r2["percent"] = Math.Round(filterMaxDrivenDiam / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterShaftDiam > 0)
                {
                    vMessages.RowFilter = "id=" + 14;
                    string shaftDiamText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = shaftDiamText;
                    r2["percent"] = Math.Round(filterShaftDiam / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterOther > 0)
                {
                    vMessages.RowFilter = "id=" + 15;
                    string otherText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = otherText;
                    r2["percent"] = Math.Round(filterOther / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterTBRSB > 0)
                {
                    vMessages.RowFilter = "id=" + 16;
                    string tbRsbText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = tbRsbText;
                    r2["percent"] = Math.Round(filterTBRSB / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                if (filterStockItem > 0)
                {
                    vMessages.RowFilter = "id=" + 17;
                    string stockItemText = Conversions.ToString(vMessages[0]["txt"]);
                    vMessages.RowFilter = "";
                    DataRow r2 = tFilters.NewRow();
                    r2["txt"] = stockItemText;
                    r2["percent"] = Math.Round(filterStockItem / (double)filterSumm * 100.0, 2);
                    tFilters.Rows.Add(r2);
                }

                string tt = "";

                // Sorting by percent descending puts the reason that rejected the most candidates
                // first in the joined text.
                vFilters = tFilters.DefaultView;
                vFilters.Sort = "percent desc";

                int limit3 = checked(vFilters.Count - 1);

                for (int o = 0; o <= limit3; o = checked(o + 1))
                {
                    // Each text is followed by "; ", so the joined string ends with a separator.
                    tt = Conversions.ToString(Operators.ConcatenateObject(tt, Operators.ConcatenateObject(vFilters[o]["txt"], "; ")));
                }

                if (Operators.CompareString(tt, "", false) != 0)
                {
                    // The trailing two-character separator is removed, and only when at least one
                    // text was joined.
                    tt = Strings.Left(tt, checked(Strings.Len(tt) - 2));
                }

                // The text is appended, not assigned, so the label keeps whatever it already held.
                lblDetailWarnings.Text += tt;
            }
        }
    }
}
