using System;
using System.Collections;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.My;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void SetInchBeltLength()
        {
            var beltType = cmbBeltType.SelectedValue;

            if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 10, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 11, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 12, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 21, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 22, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 30, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 31, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 32, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 33, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 34, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 40, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 41, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 42, false)))
            {
                cmbLengthIn.Text =
                    Conversions.ToString(Math.Round(Conversions.ToDouble(cmbLength.Text) / 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 1, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 0.677316778, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 2, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 1.327200876, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 3, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 1.640896814, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 4, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 2.206042037, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 5, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 3.040787402, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 13, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 0.678995231, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 14, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 1.349366655, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 15, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 1.633161089, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 16, false))
            {
                cmbLengthIn.Text = Conversions.ToString(Math.Round(
                    (Conversions.ToDouble(cmbLength.Text) / 25.4) - 2.194444444, 2));
            }

            try
            {
                if (Conversions.ToDouble(cmbLengthIn.Text) < 0)
                    cmbLengthIn.Text = "0";
            }

            catch (Exception ex)
            {
            }
        }

        private void SetMmBeltLength()
        {
            var beltType = cmbBeltType.SelectedValue;

            if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 10, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 11, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 12, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 21, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 22, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 30, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 31, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 32, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 33, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 34, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 40, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 41, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 42, false)))
            {
                cmbLength.Text = Conversions.ToString(Math.Round(Conversions.ToDouble(cmbLengthIn.Text) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 1, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 0.677316778) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 2, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 1.327200876) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 3, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 1.640896814) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 4, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 2.206042037) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 5, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 3.040787402) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 13, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 0.678995231) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 14, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 1.349366655) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 15, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 1.633161089) * 25.4, 2));
            }
            else if (Operators.ConditionalCompareObjectEqual(beltType, 16, false))
            {
                cmbLength.Text = Conversions.ToString(
                    Math.Round((Conversions.ToDouble(cmbLengthIn.Text) + 2.194444444) * 25.4, 2));
            }
        }

        private void SetCenterDistanceByBeltLength()
        {
            if (!DoubleErrorProvider(cmbDriver) | Operators.CompareString(cmbDriver.Text, "", false) == 0)
                return;
            if (!DoubleErrorProvider(cmbDriven) | Operators.CompareString(cmbDriven.Text, "", false) == 0)
                return;
            if (!DoubleErrorProvider(cmbLength) | Operators.CompareString(cmbLength.Text, "", false) == 0)
                return;

            double difdiam;
            double sumdiam;
            if (isSynchBelt)
            {
                SynchDriver = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(
                    Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                    Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                        synchpitch)), 3.14159));
                SynchDriven = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(
                    Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat),
                    Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                        synchpitch)), 3.14159));
                difdiam = Math.Max(SynchDriver, SynchDriven) - Math.Min(SynchDriver, SynchDriven);
                sumdiam = Math.Max(SynchDriver, SynchDriven) + Math.Min(SynchDriver, SynchDriven);
            }

            else
            {
                difdiam = Math.Max(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) -
                          Math.Min(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat));
                sumdiam = Math.Max(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) +
                          Math.Min(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat));
            }

            double dCD;
            var a = (Convert.ToDouble(cmbLength.Text.Replace(",", "."), numFormat) - 1.57 * sumdiam) / 4;
            dCD = a + Math.Sqrt(Math.Pow(a, 2) - Math.Pow(difdiam, 2) / 8);
            tbCD.Text = Conversions.ToString(Math.Round(dCD, 2));

            try
            {
                Convert.ToDouble(tbCD.Text.Replace(",", "."), numFormat);
            }
            catch (Exception ex)
            {
                tbCD.Text = Conversions.ToString(
                    Math.Round(
                        a +
                        Math.Sqrt(Math.Abs(Math.Pow(a, 2) -
                                           Math.Pow(difdiam, 2) / 8)),
                        Conversions.ToInteger(Interaction.IIf(MySettingsProperty.Settings.Inch, 3, 2))));
            }
        }

        private void CheckBeltSpeed()
        {
            if (!DoubleErrorProvider(tbSDriver) | Operators.CompareString(tbSDriver.Text, "", false) == 0)
                return;
            if (!DoubleErrorProvider(tbSDriven) | Operators.CompareString(tbSDriven.Text, "", false) == 0)
                return;
            if (!DoubleErrorProvider(cmbDriver) | Operators.CompareString(cmbDriver.Text, "", false) == 0)
                return;
            if (!DoubleErrorProvider(cmbDriven) | Operators.CompareString(cmbDriven.Text, "", false) == 0)
                return;

            if (isSynchBelt)
            {
                SynchDriver = Conversions.ToDouble(cmbDriver.Text.Replace(" #", "")) * synchpitch / 3.14159;
                SynchDriven = Conversions.ToDouble(cmbDriven.Text.Replace(" #", "")) * synchpitch / 3.14159;
                Belt_speed = 3.14159 * (Math.Max(Convert.ToDouble(tbSDriver.Text.Replace(",", "."), numFormat),
                                  Convert.ToDouble(tbSDriven.Text.Replace(",", "."), numFormat)) / 30000.0) *
                             (Math.Min(SynchDriver + corr, SynchDriven + corr) / 2);
            }
            else
            {
                if (MySettingsProperty.Settings.Inch)
                {
                    Belt_speed = 3.14159 * (Math.Max(Convert.ToDouble(tbSDriver.Text.Replace(",", "."), numFormat),
                                      Convert.ToDouble(tbSDriven.Text.Replace(",", "."), numFormat)) / 30000.0) *
                                 (Math.Min(
                                      _unitConverter.ConvertInchToMM(
                                          Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."),
                                              numFormat) +
                                          corr),
                                      _unitConverter.ConvertInchToMM(Convert.ToDouble(
                                                                         cmbDriven.Text.Replace(" #", "")
                                                                             .Replace(",", "."), numFormat) +
                                                                     corr)) / 2);
                }

                else
                {
                    Belt_speed = 3.14159 * (Math.Max(Convert.ToDouble(tbSDriver.Text.Replace(",", "."), numFormat),
                                      Convert.ToDouble(tbSDriven.Text.Replace(",", "."), numFormat)) / 30000.0) *
                                 (Math.Min(
                                      Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat) +
                                      corr,
                                      Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat) +
                                      corr) / 2);
                }
            }

            vMessages.RowFilter = "id=4";
        }

        private void RoundDrivenPulleyV()
        {
            if (Operators.ConditionalCompareObjectEqual(cmbDriven.Tag, 0, false))
            {
                if (cmbDriven.Text.IndexOf(",") > 0 | cmbDriven.Text.IndexOf(".") > 0)
                {
                    var prevVal = Convert.ToDouble(cmbDriven.Text.Replace(",", "."), numFormat);
                    cmbDriven.Text =
                        Conversions.ToString(
                            Math.Round(Convert.ToDouble(cmbDriven.Text.Replace(",", "."), numFormat), Conversions.ToInteger(Interaction.IIf(MySettingsProperty.Settings.Inch, 3, 1))));
                    // The centre distance follows the rounding once it has been typed.
                    if (tbCD.Text != "")
                        tbCD.Text = Conversions.ToString(Math.Round(
                            Convert.ToDouble(tbCD.Text.Replace(",", "."), numFormat) *
                            Convert.ToDouble(cmbDriven.Text.Replace(",", "."), numFormat) / prevVal, Conversions.ToInteger(Interaction.IIf(MySettingsProperty.Settings.Inch, 3, 2))));
                }

                try
                {
                    RR = (Math.Max(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) +
                          diamcorr) /
                         (Math.Min(Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                              Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) +
                          diamcorr);

                    if (Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat) >
                        Convert.ToDouble(
                            cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat))
                        RR = 1 / RR;
                    if (Operators.ConditionalCompareObjectEqual(cbDriverPulley.Tag, 0, false))
                    {
                        SetDriverPulleyByRatio();
                    }
                    else
                    {
                        SetDrivenSpeedByRatio();
                    }
                }

                catch (Exception ex)
                {
                }
            }
        }

        private void RoundDriverPulleyV()
        {
            if (Operators.ConditionalCompareObjectEqual(cmbDriver.Tag, 0, false))
            {
                if (cmbDriver.Text.IndexOf(",") > 0 | cmbDriver.Text.IndexOf(".") > 0)
                {
                    var prevVal = Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat);

                    cmbDriver.Text =
                        Conversions.ToString(Math.Round(
                            Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                            Conversions.ToInteger(Interaction.IIf(MySettingsProperty.Settings.Inch, 3, 1))));
                    // The centre distance follows the rounding once it has been typed.
                    if (tbCD.Text != "")
                        tbCD.Text =
                            Conversions.ToString(Math.Round(Convert.ToDouble(tbCD.Text.Replace(",", "."), numFormat) *
                                                            Convert.ToDouble(cmbDriver.Text.Replace(",", "."), numFormat) /
                                                            prevVal,
                                Conversions.ToInteger(Interaction.IIf(MySettingsProperty.Settings.Inch, 3, 2))));
                }
            }
        }

        private void CorrectBeltLengthSynch()
        {
            if (Information.IsNothing(arrL))
                return;
            if (Operators.CompareString(cmbLength.Text, "NaN", false) == 0)
            {
                cmbLength.SelectedIndex = -1;
                cmbLength.SelectedIndex = 0;
            }

            if (Operators.CompareString(cmbLength.Text, "", false) == 0)
                return;

            var beltType = cmbBeltType.SelectedValue;

            if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 30, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 31, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 32, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 33, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 34, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 35, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 36, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 37, false))
                || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 38, false)))
            {
                if (arrL.Contains(Conversions.ToDouble(cmbLength.Text)))
                    return;
            }
            else
            {
                if (arrL.Contains(Conversions.ToDouble(cmbLength.Text)))
                    return;
            }

            var dLength = Conversions.ToDouble(cmbLength.Text);
            var connected = Conversions.ToDouble(Operators.DivideObject(Conversions.ToDouble(cmbLength.Text),
                Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                    synchpitch)));
            if (connected % 1 != 0)
            {
                var connections_lo = Math.Floor(connected);
                var connections_hi = Math.Ceiling(connected);
                if (Operators.ConditionalCompareObjectLess(
                    Operators.SubtractObject(Operators.MultiplyObject(connections_hi,
                        Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                            synchpitch)), Conversions.ToDouble(cmbLength.Text)),
                    Operators.SubtractObject(Conversions.ToDouble(cmbLength.Text),
                        Operators.MultiplyObject(connections_lo,
                            Interaction.IIf(MySettingsProperty.Settings.Inch,
                                _unitConverter.ConvertMMToInch(synchpitch), synchpitch))), false))
                    //  ----x|--
                    cmbLength.Text = Conversions.ToString(Math.Round(Conversions.ToDouble(Operators.MultiplyObject(connections_hi,
                            Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                                synchpitch))),
                        2));
                else //  --|x----
                    cmbLength.Text = Conversions.ToString(Math.Round(Conversions.ToDouble(Operators.MultiplyObject(connections_lo,
                            Interaction.IIf(MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(synchpitch),
                                synchpitch))),
                        2));
                SetInchBeltLength();
            }
        }
    }
}
