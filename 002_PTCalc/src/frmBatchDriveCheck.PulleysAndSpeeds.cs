/*
 * Derives the missing values of a belt drive on this form from the ones the user typed: pulley
 * diameters from the two shaft speeds, shaft speeds from the two pulleys, and the belt length from
 * both pulleys and the center distance. The shared field RR carries the speed ratio, always as
 * driver speed over driven speed. The pulley-by-ratio methods and SetDrivenSpeedByPulleys set RR,
 * and the speed setters only read it, so it must be current before they run. A slip factor, chosen
 * from the selected belt type and the SlipCoefficient setting, scales every ratio-based result.
 * Text inputs accept a comma or a dot as the decimal separator and are parsed with numFormat.
 */
namespace PTCalc
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Windows.Forms;

    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// Computes the driver pulley from both speeds and the driven pulley. It writes cmbDriver
        /// only when all three inputs pass DoubleErrorProvider and are non-empty. Because &amp;
        /// does not short-circuit, DoubleErrorProvider runs on each input even when the text is
        /// empty.
        /// </summary>
        private void SetDriverPulleyByRatio()
        {
            if (this.DoubleErrorProvider(this.tbSDriver) & (Operators.CompareString(this.tbSDriver.Text, "", false) != 0))
            {
                if (this.DoubleErrorProvider(this.tbSDriven) & (Operators.CompareString(this.tbSDriven.Text, "", false) != 0))
                {
                    if (this.DoubleErrorProvider(this.cmbDriven) & (Operators.CompareString(this.cmbDriven.Text, "", false) != 0))
                    {
                        // Belt types in the first group get 0.995, and the second group gets no
                        // slip. Any other value, including no selection, falls through to 0.985.
                        double slip = 1.0;
                        object selectedValue = this.cmbBeltType.SelectedValue;
                        if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x17, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x18, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x19, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x27, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 40, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x29, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x2a, false))))
                        {
                            slip = 0.995;
                        }
                        else if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 30, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x1f, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x20, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x21, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x22, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x23, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x24, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x25, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x26, false))))
                        {
                            slip = 1.0;
                        }
                        else
                        {
                            slip = 0.985;
                        }
                        // With SlipCoefficient off, the belt-type factor is discarded and the
                        // result is pure geometry.
                        if (!My.MySettingsProperty.Settings.SlipCoefficient)
                        {
                            slip = 1.0;
                        }
                        // Max over min, inverted below when the driver is slower, always leaves RR
                        // as driver speed over driven speed. Speeds 1450 and 725 give RR = 2,
                        // while 725 and 1450 give 0.5.
                        this.RR = Math.Max(Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat), Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat)) / Math.Min(Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat), Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat));
                        if (Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat) < Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat))
                        {
                            this.RR = 1.0 / this.RR;
                        }
                        // corr is added to the known diameter and taken off the result. A slip
                        // below 1 makes the driver slightly larger. Driven 200, corr 0, RR 2 and
                        // slip 0.985 give 200 / 1.97 = 101.52.
                        double diameter = ((Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + this.corr) / (this.RR * slip)) - this.corr;
                        if (My.MySettingsProperty.Settings.Inch & !this.isSynchBelt)
                        {
                            this.cmbDriver.SelectedItem = null;
                        }
                        // IIf evaluates both arguments, so both roundings are always computed.
                        // Synchronous belts get a whole number, and other belts get 2 decimals in
                        // mm or 3 in inch.
                        object roundedDiameter = Math.Round(diameter, 0);
                        double preciseDiameter = Math.Round(diameter, (int)Math.Round(Conversions.ToDouble(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 2))));
                        this.cmbDriver.Text = Conversions.ToString(Interaction.IIf(this.isSynchBelt, roundedDiameter, preciseDiameter));
                    }
                }
            }
        }

        /// <summary>
        /// Mirror of SetDriverPulleyByRatio: it fills cmbDriven from both speeds and the driver
        /// pulley, guarded the same way, but without the inch-mode selection reset.
        /// </summary>
        private void SetDrivenPulleyByRatio()
        {
            if (this.DoubleErrorProvider(this.tbSDriver) & (Operators.CompareString(this.tbSDriver.Text, "", false) != 0))
            {
                if (this.DoubleErrorProvider(this.tbSDriven) & (Operators.CompareString(this.tbSDriven.Text, "", false) != 0))
                {
                    if (this.DoubleErrorProvider(this.cmbDriver) & (Operators.CompareString(this.cmbDriver.Text, "", false) != 0))
                    {
                        double slip = 1.0;
                        object selectedValue = this.cmbBeltType.SelectedValue;
                        if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x17, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x18, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x19, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x27, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 40, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x29, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x2a, false))))
                        {
                            slip = 0.995;
                        }
                        else if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 30, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x1f, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x20, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x21, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x22, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x23, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x24, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x25, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x26, false))))
                        {
                            slip = 1.0;
                        }
                        else
                        {
                            slip = 0.985;
                        }
                        if (!My.MySettingsProperty.Settings.SlipCoefficient)
                        {
                            slip = 1.0;
                        }
                        this.RR = Math.Max(Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat), Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat)) / Math.Min(Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat), Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat));
                        if (Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat) < Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat))
                        {
                            this.RR = 1.0 / this.RR;
                        }
                        // Here slip makes the driven pulley slightly smaller. Driver 100, corr 0,
                        // RR 2 and slip 0.985 give 2 × 100 × 0.985 = 197.
                        double diameter = ((this.RR * (Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + this.corr)) * slip) - this.corr;
                        object roundedDiameter = Math.Round(diameter, 0);
                        double preciseDiameter = Math.Round(diameter, (int)Math.Round(Conversions.ToDouble(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 2))));
                        this.cmbDriven.Text = Conversions.ToString(Interaction.IIf(this.isSynchBelt, roundedDiameter, preciseDiameter));
                    }
                }
            }
        }

        /// <summary>
        /// Recomputes RR from the two pulleys alone and then refreshes whichever speeds are due. It
        /// needs no speed input of its own.
        /// </summary>
        private void SetDrivenSpeedByPulleys()
        {
            if (this.DoubleErrorProvider(this.cmbDriver) & (Operators.CompareString(this.cmbDriver.Text, "", false) != 0))
            {
                if (this.DoubleErrorProvider(this.cmbDriven) & (Operators.CompareString(this.cmbDriven.Text, "", false) != 0))
                {
                    // corr is added to both diameters before dividing. After the inversion below,
                    // RR = (driven + corr) / (driver + corr), which matches the sense used by the
                    // speed methods. Pulleys 100 and 200 with corr 0 give RR = 2.
                    this.RR = (Math.Max(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)) + this.corr) / (Math.Min(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)) + this.corr);
                    if (Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) > Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat))
                    {
                        this.RR = 1.0 / this.RR;
                    }
                    // A Tag of 0 on a speed checkbox marks that speed for recomputation. When both
                    // Tags are 0, the driven speed is set first and the driver speed is then
                    // derived from that new driven value.
                    if (Operators.ConditionalCompareObjectEqual(this.cbDrivenSpeed.Tag, 0, false))
                    {
                        this.SetDrivenSpeedByRatio();
                    }
                    if (Operators.ConditionalCompareObjectEqual(this.cbDriverSpeed.Tag, 0, false))
                    {
                        this.SetDriverSpeedByRatio();
                    }
                    // An empty driven speed is filled from the driver speed whatever its checkbox
                    // Tag says. SetDrivenSpeedByRatio itself does nothing while the driver speed
                    // is empty.
                    if (Operators.CompareString(this.tbSDriven.Text, "", false) == 0)
                    {
                        this.SetDrivenSpeedByRatio();
                    }
                }
            }
        }

        /// <summary>
        /// Driver speed = driven speed × RR / slip, so dividing by slip raises the driver speed to
        /// make up the loss. Driven 725, RR 2 and slip 0.985 give 1450 / 0.985 = 1472.08. RR is
        /// used as it stands and is not recomputed here.
        /// </summary>
        private void SetDriverSpeedByRatio()
        {
            if (this.DoubleErrorProvider(this.tbSDriven) & (Operators.CompareString(this.tbSDriven.Text, "", false) != 0))
            {
                object selectedValue = this.cmbBeltType.SelectedValue;
                double slip = 1.0;
                if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x17, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x18, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x19, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x27, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 40, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x29, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x2a, false))))
                {
                    slip = 0.995;
                }
                else if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 30, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x1f, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x20, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x21, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x22, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x23, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x24, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x25, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x26, false))))
                {
                    slip = 1.0;
                }
                else
                {
                    slip = 0.985;
                }
                if (!My.MySettingsProperty.Settings.SlipCoefficient)
                {
                    slip = 1.0;
                }
                double speed = Convert.ToDouble(this.tbSDriven.Text.Replace(",", "."), this.numFormat) * this.RR;
                speed /= slip;
                this.tbSDriver.Text = Conversions.ToString(Math.Round(speed, 2));
            }
        }

        /// <summary>
        /// Inverse of SetDriverSpeedByRatio. Here slip is multiplied in only when SlipCoefficient
        /// is on, which has the same effect as resetting the factor to 1.0.
        /// </summary>
        private void SetDrivenSpeedByRatio()
        {
            if (this.DoubleErrorProvider(this.tbSDriver) & (Operators.CompareString(this.tbSDriver.Text, "", false) != 0))
            {
                object selectedValue = this.cmbBeltType.SelectedValue;
                double slip = 1.0;
                if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x17, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x18, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x19, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x27, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 40, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x29, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x2a, false))))
                {
                    slip = 0.995;
                }
                else if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 30, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x1f, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x20, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x21, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x22, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x23, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x24, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x25, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x26, false))))
                {
                    slip = 1.0;
                }
                else
                {
                    slip = 0.985;
                }
                // Driver 1440, RR 2 and slip 0.985 give 720 × 0.985 = 709.2.
                double speed = Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat) / this.RR;
                if (My.MySettingsProperty.Settings.SlipCoefficient)
                {
                    speed *= slip;
                }
                // DrivenSpeedReal keeps the unrounded speed, while the textbox gets only 2
                // decimals.
                this.DrivenSpeedReal = speed;
                this.tbSDriven.Text = Conversions.ToString(Math.Round(speed, 2));
            }
        }

        /// <summary>
        /// Writes an open-belt length into cmbLength from both pulleys and the center distance. It
        /// then selects the matching list entry if one exists and shows a message when the length
        /// is non-standard.
        /// </summary>
        private void SetBeltLengthByCenterDistance()
        {
            double diameterDifference;
            double diameterSum;
            if (this.DoubleErrorProvider(this.cmbDriver) & (Operators.CompareString(this.cmbDriver.Text, "", false) != 0))
            {
                if (this.DoubleErrorProvider(this.cmbDriven) & (Operators.CompareString(this.cmbDriven.Text, "", false) != 0))
                {
                    if (this.DoubleErrorProvider(this.tbCD) & (Operators.CompareString(this.tbCD.Text, "", false) != 0))
                    {
                        if (this.isSynchBelt)
                        {
                            // For synchronous belts, each pulley value is multiplied by synchpitch
                            // (converted to inch in inch mode) and divided by 3.14159 to get a
                            // diameter. A value of 20 at pitch 8 gives 160 / 3.14159 ≈ 50.93.
                            this.SynchDriver = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                            this.SynchDriven = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                            diameterDifference = Math.Max(this.SynchDriver, this.SynchDriven) - Math.Min(this.SynchDriver, this.SynchDriven);
                            diameterSum = Math.Max(this.SynchDriver, this.SynchDriven) + Math.Min(this.SynchDriver, this.SynchDriven);
                        }
                        else
                        {
                            diameterDifference = Math.Max(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)) - Math.Min(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat));
                            diameterSum = Math.Max(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)) + Math.Min(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat));
                        }
                        // Holding 2C here makes the last term (D − d)² / 4C. With D 200, d 100 and
                        // C 500, the length is 1000 + 1.57 × 300 + 10000 / 2000 = 1476.
                        double doubleCenterDistance = 2.0 * Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat);
                        double length = ((doubleCenterDistance + (1.57 * diameterSum)) + (Math.Pow(diameterDifference, 2.0) / (2.0 * doubleCenterDistance)));
                        // The typed center distance is saved before cmbLength changes. When
                        // cbLength.Tag is "0", it is written back, so tbCD keeps the user's value
                        // after the length text is replaced.
                        string centerDistance = this.tbCD.Text;
                        // The length is rounded to 3 decimals in inch mode and to 1 decimal in mm.
                        this.cmbLength.Text = Conversions.ToString(Math.Round(length, (int)Math.Round(Conversions.ToDouble(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 1)))));
                        if (Operators.ConditionalCompareObjectEqual(this.cbLength.Tag, "0", false))
                        {
                            this.tbCD.Text = centerDistance;
                        }
                        // CorrectBeltLengthSynch runs before the lookup below, so the lookup sees
                        // whatever cmbLength holds afterwards.
                        if (this.isSynchBelt)
                        {
                            this.CorrectBeltLengthSynch();
                        }
                        // A length with no exact match in the list goes to SetInchBeltLength. A
                        // matching length is selected in cmbLength and mirrored by index in
                        // cmbLengthIn.
                        if (this.cmbLength.FindStringExact(this.cmbLength.Text) < 0)
                        {
                            this.SetInchBeltLength();
                        }
                        else
                        {
                            // The index is found first: under Mono, -1 moves the list both boxes share
                            // to its first row.
                            int idx = this.cmbLength.FindStringExact(this.cmbLength.Text);
                            if (!My.MySettingsProperty.Settings.Inch)
                            {
                                this.cmbLengthIn.SelectedIndex = -1;
                            }
                            this.cmbLength.SelectedIndex = idx;
                            if (this.cmbLengthIn.Items.Count > 0)
                            {
                                this.cmbLengthIn.SelectedIndex = this.cmbLength.SelectedIndex;
                            }
                            // This second restore is skipped for synchronous belts.
                            if (Operators.ConditionalCompareObjectEqual(this.cbLength.Tag, "0", false) & !this.isSynchBelt)
                            {
                                this.tbCD.Text = centerDistance;
                            }
                        }
                        // id 3 is the default message filter. It is replaced by 110 only for a
                        // non-standard length, whose txt goes to lblNonStandLength.
                        this.vMessages.RowFilter = "id=3";
                        try
                        {
                            object selectedValue = this.cmbBeltType.SelectedValue;
                            // These values are a subset of the no-slip belt types, and they use
                            // the synchronous length check.
                            if (Conversions.ToBoolean(Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 30, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x1f, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x20, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x21, false)) | Conversions.ToBoolean(Operators.CompareObjectEqual(selectedValue, 0x22, false))))
                            {
                                if (this.IsNonStandardBeltLengthSynch(Conversions.ToDouble(this.cmbLength.Text)))
                                {
                                    this.vMessages.RowFilter = "id=110";
                                    this.lblNonStandLength.Text = Conversions.ToString(this.vMessages[0]["txt"]);
                                }
                            }
                            else if (this.IsNonStandardBeltLength(Conversions.ToDouble(this.cmbLength.Text)))
                            {
                                this.vMessages.RowFilter = "id=110";
                                this.lblNonStandLength.Text = Conversions.ToString(this.vMessages[0]["txt"]);
                            }
                        }
                        catch (Exception exception)
                        {
                            // Any exception, such as a length text that does not parse or an empty
                            // message view, is recorded in the VB error state and cleared at once.
                            // The label then stays as it was.
                            ProjectData.SetProjectError(exception);
                            ProjectData.ClearProjectError();
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns true only when arrL is loaded and lacks the value. When arrL is null, every
        /// length counts as standard. In inch mode the value is converted to mm and rounded to a
        /// whole number before the lookup.
        /// </summary>
        private bool IsNonStandardBeltLength(double val)
        {
            // arrL holds the catalogue lengths in mm, also in inch mode.
            if (My.MySettingsProperty.Settings.Inch)
                val = Math.Round(_unitConverter.ConvertInchToMM(val), 0);
            return (!Information.IsNothing(this.arrL) ? !this.arrL.Contains(val) : false);
        }

        /// <summary>
        /// Performs the same check as IsNonStandardBeltLength, but looks the value up exactly as
        /// given, with no unit conversion or rounding.
        /// </summary>
        private bool IsNonStandardBeltLengthSynch(double val)
        {
            return (!Information.IsNothing(this.arrL) ? !this.arrL.Contains(val) : false);
        }
    }
}
