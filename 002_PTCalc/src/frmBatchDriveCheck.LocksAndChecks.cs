/*
 * Handles the lock toggles and input checks of the drive form. Each toggle is a PictureBox whose
 * Tag holds 1 (free) or 0 (locked) and whose image shows that state. Four pulley and speed toggles
 * keep one quantity locked, while center distance against length and motor power against torque
 * form locked pairs. DoubleErrorProvider and IntegerErrorProvider validate text fields. The
 * calculation methods call DoubleErrorProvider first, then write derived values into tbRP, tbT and
 * tbCD, and clear the errp mark of the field they fill.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// Locks the driven pulley. The Tag flips, and only a change to 0 goes further, so a click
        /// that sets it to 1 returns with the image and the other controls unchanged. The locked
        /// box is disabled, so it cannot be clicked free again. It becomes free only when one of
        /// the other three pulley or speed toggles is locked.
        /// </summary>
        private void cbDrivenPulley_Click(object sender, EventArgs e)
        {
            // The comparison uses VB object semantics, so any Tag other than 1, including an unset
            // one, flips to 1.
            if (Operators.ConditionalCompareObjectEqual(this.cbDrivenPulley.Tag, 1, false))
                this.cbDrivenPulley.Tag = 0;
            else
                this.cbDrivenPulley.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbDrivenPulley.Tag, 0, false))
                return;
            // The other three quantities are all set active, tagged 1 and enabled along with their
            // inputs. After this call only the driven pulley is locked, whatever was locked
            // before.
            this.cbDrivenPulley.Image = My.Resources.Resources.item_inactive;
            this.cbDrivenPulley.Enabled = false;
            this.cmbDriven.Enabled = false;
            this.cbDriverSpeed.Image = My.Resources.Resources.item_active;
            this.cbDrivenSpeed.Image = My.Resources.Resources.item_active;
            this.cbDriverPulley.Image = My.Resources.Resources.item_active;
            this.cbDriverSpeed.Tag = 1;
            this.cbDrivenSpeed.Tag = 1;
            this.cbDriverPulley.Tag = 1;
            this.cbDriverSpeed.Enabled = true;
            this.cbDrivenSpeed.Enabled = true;
            this.cbDriverPulley.Enabled = true;
            this.tbSDriver.Enabled = true;
            this.tbSDriven.Enabled = true;
            this.cmbDriver.Enabled = true;
        }

        /// <summary>
        /// Mirrors cbDrivenPulley_Click for the driver pulley. cmbDriver is disabled, while
        /// cmbDriven, tbSDriver and tbSDriven are enabled.
        /// </summary>
        private void cbDriverPulley_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbDriverPulley.Tag, 1, false))
                this.cbDriverPulley.Tag = 0;
            else
                this.cbDriverPulley.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbDriverPulley.Tag, 0, false))
                return;
            this.cbDriverPulley.Image = My.Resources.Resources.item_inactive;
            this.cbDriverPulley.Enabled = false;
            this.cmbDriver.Enabled = false;
            this.cbDriverSpeed.Image = My.Resources.Resources.item_active;
            this.cbDrivenSpeed.Image = My.Resources.Resources.item_active;
            this.cbDrivenPulley.Image = My.Resources.Resources.item_active;
            this.cbDriverSpeed.Tag = 1;
            this.cbDrivenSpeed.Tag = 1;
            this.cbDrivenPulley.Tag = 1;
            this.cbDriverSpeed.Enabled = true;
            this.cbDrivenSpeed.Enabled = true;
            this.cbDrivenPulley.Enabled = true;
            this.tbSDriver.Enabled = true;
            this.tbSDriven.Enabled = true;
            this.cmbDriven.Enabled = true;
        }

        /// <summary>
        /// Same pattern for the driver speed. tbSDriver is disabled, and both pulley combos and
        /// tbSDriven are enabled.
        /// </summary>
        private void cbDriverSpeed_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbDriverSpeed.Tag, 1, false))
                this.cbDriverSpeed.Tag = 0;
            else
                this.cbDriverSpeed.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbDriverSpeed.Tag, 0, false))
                return;
            this.cbDriverSpeed.Image = My.Resources.Resources.item_inactive;
            this.cbDriverSpeed.Enabled = false;
            this.tbSDriver.Enabled = false;
            this.cbDrivenSpeed.Image = My.Resources.Resources.item_active;
            this.cbDriverPulley.Image = My.Resources.Resources.item_active;
            this.cbDrivenPulley.Image = My.Resources.Resources.item_active;
            this.cbDrivenSpeed.Tag = 1;
            this.cbDriverPulley.Tag = 1;
            this.cbDrivenPulley.Tag = 1;
            this.cbDrivenSpeed.Enabled = true;
            this.cbDriverPulley.Enabled = true;
            this.cbDrivenPulley.Enabled = true;
            this.tbSDriven.Enabled = true;
            this.cmbDriver.Enabled = true;
            this.cmbDriven.Enabled = true;
        }

        /// <summary>
        /// Same pattern for the driven speed. tbSDriven is disabled, and tbSDriver and both pulley
        /// combos are enabled.
        /// </summary>
        private void cbDrivenSpeed_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbDrivenSpeed.Tag, 1, false))
                this.cbDrivenSpeed.Tag = 0;
            else
                this.cbDrivenSpeed.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbDrivenSpeed.Tag, 0, false))
                return;
            this.cbDrivenSpeed.Image = My.Resources.Resources.item_inactive;
            this.cbDrivenSpeed.Enabled = false;
            this.tbSDriven.Enabled = false;
            this.cbDriverSpeed.Image = My.Resources.Resources.item_active;
            this.cbDriverPulley.Image = My.Resources.Resources.item_active;
            this.cbDrivenPulley.Image = My.Resources.Resources.item_active;
            this.cbDriverSpeed.Tag = 1;
            this.cbDriverPulley.Tag = 1;
            this.cbDrivenPulley.Tag = 1;
            this.cbDriverSpeed.Enabled = true;
            this.cbDriverPulley.Enabled = true;
            this.cbDrivenPulley.Enabled = true;
            this.tbSDriver.Enabled = true;
            this.cmbDriver.Enabled = true;
            this.cmbDriven.Enabled = true;
        }

        /// <summary>
        /// Locks the center distance and frees the length. cbLength_Click is the reverse. Entry
        /// then starts in cmbLength, and lblBLIn is turned into the link to the inch list.
        /// </summary>
        private void cbCD_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbCD.Tag, 1, false))
                this.cbCD.Tag = 0;
            else
                this.cbCD.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbCD.Tag, 0, false))
                return;
            this.cbCD.Image = My.Resources.Resources.item_inactive;
            this.cbCD.Enabled = false;
            this.tbCD.Enabled = false;
            this.cbLength.Image = My.Resources.Resources.item_active;
            this.cbLength.Tag = 1;
            this.cbLength.Enabled = true;
            this.cmbLength.Enabled = true;
            this.cmbLengthIn.Enabled = false;
            // Grey marks a plain label and blue marks a link. The click handlers test only the
            // cursor, so the hand cursor is what makes a label act as a switch.
            this.lblBL.ForeColor = Color.FromArgb(51, 51, 51);
            this.lblBLIn.ForeColor = Color.FromArgb(0, 102, 204);
            this.lblBL.Cursor = Cursors.Default;
            this.lblBLIn.Cursor = Cursors.Hand;
            // vMessages keeps this filter after the call, so anything that reads vMessages[0]
            // afterwards gets row 109 until another filter is set.
            this.vMessages.RowFilter = "id=109";
        }

        /// <summary>
        /// With the length locked, both length combos are disabled. Both labels get the default
        /// cursor, so neither lblBL_Click nor lblBLIn_Click reacts.
        /// </summary>
        private void cbLength_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbLength.Tag, 1, false))
                this.cbLength.Tag = 0;
            else
                this.cbLength.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbLength.Tag, 0, false))
                return;
            this.cbLength.Image = My.Resources.Resources.item_inactive;
            this.cbLength.Enabled = false;
            this.cmbLength.Enabled = false;
            this.cmbLengthIn.Enabled = false;
            this.cbCD.Image = My.Resources.Resources.item_active;
            this.cbCD.Tag = 1;
            this.cbCD.Enabled = true;
            this.tbCD.Enabled = true;
            this.lblBL.ForeColor = Color.FromArgb(51, 51, 51);
            this.lblBLIn.ForeColor = Color.FromArgb(51, 51, 51);
            this.lblBL.Cursor = Cursors.Default;
            this.lblBLIn.Cursor = Cursors.Default;
        }

        // With the length locked (cbCD_Click), lblBLIn is a link: the length is then chosen by its
        // inch designation in cmbLengthIn, and lblBL is the link back to cmbLength.
        private void lblBLIn_Click(object sender, EventArgs e)
        {
            // The hand cursor works as the enabled flag. It is set by cbCD_Click or by
            // lblBL_Click.
            if (this.lblBLIn.Cursor != Cursors.Hand)
                return;
            // Exactly one of the two length combos stays enabled, and the link role passes to
            // lblBL.
            this.cmbLengthIn.Enabled = true;
            this.cmbLength.Enabled = false;
            this.lblBL.ForeColor = Color.FromArgb(0, 102, 204);
            this.lblBLIn.ForeColor = Color.FromArgb(51, 51, 51);
            this.lblBL.Cursor = Cursors.Hand;
            this.lblBLIn.Cursor = Cursors.Default;
        }

        private void lblBL_Click(object sender, EventArgs e)
        {
            // Same cursor guard as lblBLIn_Click. Here the guard holds only after lblBLIn_Click
            // has run.
            if (this.lblBL.Cursor != Cursors.Hand)
                return;
            this.cmbLength.Enabled = true;
            this.cmbLengthIn.Enabled = false;
            this.lblBL.ForeColor = Color.FromArgb(51, 51, 51);
            this.lblBLIn.ForeColor = Color.FromArgb(0, 102, 204);
            this.lblBL.Cursor = Cursors.Default;
            this.lblBLIn.Cursor = Cursors.Hand;
        }

        // Less shows the short list of the details, More the full one, for the drive (step 3) and
        // for the solution (step 6); the PDFs follow the view chosen.
        private void btnLess_Click(object sender, EventArgs e)
        {
            // The flag is stored in the shared field before the view is rebuilt.
            this.less = true;
            this.Details();
        }

        private void btnMore_Click(object sender, EventArgs e)
        {
            this.less = false;
            this.Details();
        }

        /// <summary>
        /// Both pairs write the same less field, so choosing a view in one step also changes the
        /// flag that the other step finds.
        /// </summary>
        private void btnLess2_Click(object sender, EventArgs e)
        {
            this.less = true;
            this.DetailsMulti();
        }

        private void btnMore2_Click(object sender, EventArgs e)
        {
            this.less = false;
            this.DetailsMulti();
        }

        /// <summary>
        /// Power and torque form a pair. Locking power disables tbRP and frees tbT, and
        /// cbMotorTorque_Click does the reverse.
        /// </summary>
        private void cbMotorPower_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbMotorPower.Tag, 1, false))
                this.cbMotorPower.Tag = 0;
            else
                this.cbMotorPower.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbMotorPower.Tag, 0, false))
                return;
            this.cbMotorPower.Image = My.Resources.Resources.item_inactive;
            this.cbMotorPower.Enabled = false;
            this.tbRP.Enabled = false;
            this.cbMotorTorque.Image = My.Resources.Resources.item_active;
            this.cbMotorTorque.Tag = 1;
            this.cbMotorTorque.Enabled = true;
            this.tbT.Enabled = true;
        }

        private void cbMotorTorque_Click(object sender, EventArgs e)
        {
            if (Operators.ConditionalCompareObjectEqual(this.cbMotorTorque.Tag, 1, false))
                this.cbMotorTorque.Tag = 0;
            else
                this.cbMotorTorque.Tag = 1;
            if (!Operators.ConditionalCompareObjectEqual(this.cbMotorTorque.Tag, 0, false))
                return;
            this.cbMotorTorque.Image = My.Resources.Resources.item_inactive;
            this.cbMotorTorque.Enabled = false;
            this.tbT.Enabled = false;
            this.cbMotorPower.Image = My.Resources.Resources.item_active;
            this.cbMotorPower.Tag = 1;
            this.cbMotorPower.Enabled = true;
            this.tbRP.Enabled = true;
        }

        /// <summary>
        /// The handler works on the sender, so it can be wired to several PictureBoxes. Each one
        /// toggles independently between active with Tag 1 and inactive with Tag 0. A sender that
        /// is not a PictureBox makes the cast throw.
        /// </summary>
        private void cbStock_Click(object sender, EventArgs e)
        {
            PictureBox pictureBox = (PictureBox)sender;
            if (Operators.ConditionalCompareObjectEqual(pictureBox.Tag, 1, false))
            {
                pictureBox.Image = My.Resources.Resources.item_inactive;
                pictureBox.Tag = 0;
            }
            else
            {
                pictureBox.Image = My.Resources.Resources.item_active;
                pictureBox.Tag = 1;
            }
        }

        /// <summary>
        /// The clicked box changes state only when cbPB is active and otherwise keeps its state.
        /// Case by case: 1 with cbPB 0 stays 1, 1 with cbPB 1 becomes 0, 0 with cbPB 1 becomes 1,
        /// and 0 with cbPB 0 stays 0. The last active box of the two therefore cannot be switched
        /// off.
        /// </summary>
        private void cbTB_Click(object sender, EventArgs e)
        {
            PictureBox pictureBox = (PictureBox)sender;
            if (Operators.ConditionalCompareObjectEqual(pictureBox.Tag, 1, false))
            {
                if (Operators.ConditionalCompareObjectEqual(this.cbPB.Tag, 0, false))
                {
                    pictureBox.Image = My.Resources.Resources.item_active;
                    pictureBox.Tag = 1;
                }
                else
                {
                    pictureBox.Image = My.Resources.Resources.item_inactive;
                    pictureBox.Tag = 0;
                }
            }
            else if (Operators.ConditionalCompareObjectEqual(this.cbPB.Tag, 1, false))
            {
                pictureBox.Image = My.Resources.Resources.item_active;
                pictureBox.Tag = 1;
            }
            else
            {
                pictureBox.Image = My.Resources.Resources.item_inactive;
                pictureBox.Tag = 0;
            }
        }

        /// <summary>
        /// Mirror of cbTB_Click: the click toggles this box only while cbTB has Tag 1.
        /// </summary>
        private void cbPB_Click(object sender, EventArgs e)
        {
            PictureBox pictureBox = (PictureBox)sender;
            if (Operators.ConditionalCompareObjectEqual(pictureBox.Tag, 1, false))
            {
                if (Operators.ConditionalCompareObjectEqual(this.cbTB.Tag, 0, false))
                {
                    pictureBox.Image = My.Resources.Resources.item_active;
                    pictureBox.Tag = 1;
                }
                else
                {
                    pictureBox.Image = My.Resources.Resources.item_inactive;
                    pictureBox.Tag = 0;
                }
            }
            else if (Operators.ConditionalCompareObjectEqual(this.cbTB.Tag, 1, false))
            {
                pictureBox.Image = My.Resources.Resources.item_active;
                pictureBox.Tag = 1;
            }
            else
            {
                pictureBox.Image = My.Resources.Resources.item_inactive;
                pictureBox.Tag = 0;
            }
        }

        /// <summary>
        /// Returns true for empty text and whenever opened is set, and neither case parses
        /// anything. Otherwise " #" is removed and "," becomes "." before parsing with numFormat,
        /// so "12,5 #" reads as 12.5. Text that does not parse returns false with no error message
        /// set. A value of zero or below sets the message from row 7 on errp and returns false.
        /// </summary>
        private bool DoubleErrorProvider(Control c)
        {
            if (Operators.CompareString(c.Text, "", false) == 0)
                return true;
            if (this.opened)
                return true;
            try
            {
                // This first conversion only serves to throw on text that does not parse, which
                // sends that text to the catch. The comparison below converts the same text again.
                double.Parse(Conversions.ToString(Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), this.numFormat)));
                if (Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), this.numFormat) <= 0.0)
                {
                    this.errp.Tag = 0;
                    this.vMessages.RowFilter = "id=7";
                    this.errp.SetError(c, Conversions.ToString(this.vMessages[0]["txt"]));
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                // The exception is swallowed, and the VB Err state is set and cleared at once. The
                // caller only sees false.
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
                return false;
            }
        }

        /// <summary>
        /// Empty text counts as valid. There is no opened check and no sign check, so "-3" passes.
        /// "," is not replaced, so "1,5" fails to parse and returns false. No error message is set
        /// here.
        /// </summary>
        private bool IntegerErrorProvider(Control c)
        {
            if (Operators.CompareString(c.Text, "", false) == 0)
                return true;
            try
            {
                int.Parse(c.Text.Replace(" #", ""));
                return true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
                return false;
            }
        }

        /// <summary>
        /// The guard uses the non-short-circuit |, so DoubleErrorProvider always runs on tbT and
        /// tbSDriver. The explicit empty checks are needed because DoubleErrorProvider accepts
        /// empty text.
        /// </summary>
        private void SetNewRatingPower()
        {
            if (!this.DoubleErrorProvider(this.tbT) | Operators.CompareString(this.tbT.Text, "", false) == 0 || (!this.DoubleErrorProvider(this.tbSDriver) | Operators.CompareString(this.tbSDriver.Text, "", false) == 0))
                return;
            // In inch mode the value is torque times speed divided by 5252, the constant that
            // gives horsepower from lbf·ft and rpm; 100 at 1750 gives 33.32. Otherwise the value
            // is torque × 3.14159 × speed / 30000, the kilowatt form for N·m and rpm; 100 at 1500
            // gives 15.71.
            if (My.MySettingsProperty.Settings.Inch)
                this.tbRP.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.tbT.Text.Replace(",", "."), this.numFormat) * Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat) / 5252.0, 2));
            else
                this.tbRP.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.tbT.Text.Replace(",", "."), this.numFormat) * 3.14159 * Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat) / 30000.0, 2));
            // errp.Tag is set to 1 and any old error on tbRP is cleared, because tbRP now holds a
            // computed value.
            this.errp.Tag = 1;
            this.errp.SetError(this.tbRP, "");
        }

        /// <summary>
        /// Inverse of SetNewRatingPower with the same two formulas. For example, 15.71 kW at 1500
        /// rpm gives 15.71 × 30000 / 4712.385 = 100.01. While opened is set, the positive-value
        /// check is skipped, so a speed of 0 divides by zero and the resulting double is written as
        /// text.
        /// </summary>
        private void SetNewTorque()
        {
            if (!this.DoubleErrorProvider(this.tbRP) | Operators.CompareString(this.tbRP.Text, "", false) == 0 || (!this.DoubleErrorProvider(this.tbSDriver) | Operators.CompareString(this.tbSDriver.Text, "", false) == 0))
                return;
            if (My.MySettingsProperty.Settings.Inch)
                this.tbT.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.tbRP.Text.Replace(",", "."), this.numFormat) * 5252.0 / Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat), 2));
            else
                this.tbT.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.tbRP.Text.Replace(",", "."), this.numFormat) * 30000.0 / (3.14159 * Convert.ToDouble(this.tbSDriver.Text.Replace(",", "."), this.numFormat)), 2));
        }

        /// <summary>
        /// Rewrites tbCD with the sum of the two diameters when tbCD is empty, reads "NaN", or is
        /// at most half that sum. If the belt is synchronous, the combo values are first turned
        /// into diameters as value × pitch / 3.14159. The pitch is converted to inches in inch
        /// mode.
        /// </summary>
        private void SetRecomendedCenterDistance()
        {
            if (!this.DoubleErrorProvider(this.cmbDriver) | Operators.CompareString(this.cmbDriver.Text, "", false) == 0 || (!this.DoubleErrorProvider(this.cmbDriven) | Operators.CompareString(this.cmbDriven.Text.Replace(" #", ""), "", false) == 0))
                return;
            if (this.isSynchBelt)
            {
                // For example, a pitch of 5 with 20 and 40 gives 31.83 and 63.66, so the value
                // written is 95.49. The results stay in SynchDriver and SynchDriven for later use.
                this.SynchDriver = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                this.SynchDriven = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                if (Operators.CompareString(this.tbCD.Text, "", false) == 0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(this.SynchDriver + this.SynchDriven, 2));
                if (Operators.CompareString(this.tbCD.Text, "", false) != 0 && Conversions.ToDouble(this.tbCD.Text) <= this.SynchDriver / 2.0 + this.SynchDriven / 2.0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(this.SynchDriver + this.SynchDriven, 2));
                if (Operators.CompareString(this.tbCD.Text, "NaN", false) == 0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(this.SynchDriver + this.SynchDriven, 2));
            }
            else
            {
                // Here the combo values are used directly, rounded to 3 places in inch mode and to
                // 2 places otherwise. With 100 and 200, an empty tbCD or a value of 150 is
                // replaced by 300.
                if (Operators.CompareString(this.tbCD.Text, "", false) == 0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Conversions.ToInteger(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 2))));
                if (Operators.CompareString(this.tbCD.Text, "", false) != 0 && Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat) <= Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) / 2.0 + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat) / 2.0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Conversions.ToInteger(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 2))));
                if (Operators.CompareString(this.tbCD.Text, "NaN", false) == 0)
                    this.tbCD.Text = Conversions.ToString(Math.Round(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Conversions.ToInteger(Interaction.IIf(My.MySettingsProperty.Settings.Inch, 3, 2))));
            }
            // errp.Tag is set to 0 and the tbCD error is cleared, even when tbCD was left as it
            // was.
            this.errp.Tag = 0;
            this.errp.SetError(this.tbCD, "");
        }

        /// <summary>
        /// Skips the check when either pulley is invalid or empty, or when the length is free and
        /// the center distance is locked. Otherwise SetRecomendedCenterDistance is called when tbCD
        /// is at most 0.7 times or at least 2 times the diameter sum. That method rewrites tbCD
        /// only at or below half the sum, so with a sum of 300 a value of 180 or 700 stays as
        /// typed.
        /// </summary>
        private void CheckCenterDistance()
        {
            if (!this.DoubleErrorProvider(this.cmbDriver) | Operators.CompareString(this.cmbDriver.Text, "", false) == 0 || (!this.DoubleErrorProvider(this.cmbDriven) | Operators.CompareString(this.cmbDriven.Text, "", false) == 0) || Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(this.cbLength.Tag, 1, false), Operators.CompareObjectEqual(this.cbCD.Tag, 0, false))))
                return;
            // The synchronous path recomputes SynchDriver and SynchDriven first, so the limits use
            // pitch diameters and not the raw combo values.
            if (this.isSynchBelt)
            {
                this.SynchDriver = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                this.SynchDriven = Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat), Interaction.IIf(My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertMMToInch(this.synchpitch), this.synchpitch)), 3.14159));
                if (Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat) <= 0.7 * (this.SynchDriver + this.SynchDriven))
                    this.SetRecomendedCenterDistance();
                if (Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat) >= 2.0 * (this.SynchDriver + this.SynchDriven))
                    this.SetRecomendedCenterDistance();
            }
            else
            {
                // A "NaN" distance is replaced first, then the belt length and the inch length are
                // rebuilt from it in that order. The range checks below then read the new tbCD.
                if (Operators.CompareString(this.tbCD.Text, "NaN", false) == 0)
                {
                    this.SetRecomendedCenterDistance();
                    this.SetBeltLengthByCenterDistance();
                    this.SetInchBeltLength();
                }
                if (Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat) <= 0.7 * (Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)))
                    this.SetRecomendedCenterDistance();
                if (Convert.ToDouble(this.tbCD.Text.Replace(",", "."), this.numFormat) >= 2.0 * (Convert.ToDouble(this.cmbDriver.Text.Replace(" #", "").Replace(",", "."), this.numFormat) + Convert.ToDouble(this.cmbDriven.Text.Replace(" #", "").Replace(",", "."), this.numFormat)))
                    this.SetRecomendedCenterDistance();
            }
        }

        /// <summary>
        /// Needs both speeds valid and non-empty. Each pulley whose Tag is 0 is then recomputed
        /// from the ratio, the driven pulley first. If both Tags are 0, both methods run.
        /// </summary>
        private void SetDrivenPulleyBySpeeds()
        {
            if (!this.DoubleErrorProvider(this.tbSDriver) | Operators.CompareString(this.tbSDriver.Text, "", false) == 0 || (!this.DoubleErrorProvider(this.tbSDriven) | Operators.CompareString(this.tbSDriven.Text, "", false) == 0))
                return;
            if (Operators.ConditionalCompareObjectEqual(this.cbDrivenPulley.Tag, 0, false))
                this.SetDrivenPulleyByRatio();
            if (!Operators.ConditionalCompareObjectEqual(this.cbDriverPulley.Tag, 0, false))
                return;
            this.SetDriverPulleyByRatio();
        }
    }
}
