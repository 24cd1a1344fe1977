/*
 * Validates and reacts to the drive-check form's input boxes when focus leaves them. Most handlers
 * first check the box's text as a number and set errp.Tag to 0 on failure, with message 7 from
 * vMessages, or to 1 on success. Valid, non-empty input then triggers recalculation of dependent
 * values in a fixed order. The Tag of each cb checkbox decides which quantities are rederived, and
 * the order is torque or power, speeds, pulleys, belt length, then center distance. Several
 * handlers finish by calling SetErrorProvider and redrawing the preview through _main.DrwInput.
 * vMessages.RowFilter is shared, so each message lookup sets its own filter and then reads row 0.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{
		/// <summary>
		/// On a valid, non-empty entry this recalculates torque from the new value and refreshes
		/// the combined error display. Any other box is left untouched.
		/// </summary>
		private void tbRP_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				// The filter stays at id=7 after this, so every later lookup must set its own
				// filter before reading row 0.
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				// The text is read through late binding on the sender. An empty box that passed
				// the check stops here, so nothing downstream is recalculated.
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				SetNewTorque();
				SetErrorProvider();
			}
		}

		private void tbT_Leave(System.Object sender, System.EventArgs e)
		{
			// An empty torque box returns before any check. Its error mark and errp.Tag therefore
			// keep whatever state they had.
			if (tbT.Text == "")
			{
				return;
			}
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				// Writes the value back rounded to two decimals, so 12.3456 becomes 12.35 before
				// rating power is derived from it.
				NewLateBinding.LateSet(sender, null, "Text", new object[]{Math.Round(Conversions.ToDouble(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null)), 2)}, null, null);
				SetNewRatingPower();
				SetErrorProvider();
			}
		}

		/// <summary>
		/// After a valid speed entry, this refreshes torque or power and rederives every value
		/// whose checkbox Tag is 0. It then runs the center-distance and belt-speed checks and
		/// redraws.
		/// </summary>
		private void tbSDriver_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				// With no rating power entered, power is derived from torque, but only when the
				// torque box holds a valid, non-empty number. Otherwise torque is derived from the
				// power box.
				if (tbRP.Text == "")
				{
					if (DoubleErrorProvider(tbT) && tbT.Text != "")
					{
						SetNewRatingPower();
					}
				}
				else
				{
					SetNewTorque();
				}
				// A checkbox whose Tag equals 0 marks a quantity that this handler recomputes from
				// the others.
				if (Operators.ConditionalCompareObjectEqual(cbDrivenSpeed.Tag, 0, false))
				{
					SetDrivenSpeedByPulleys();
				}
				// The non-short-circuit | evaluates both Tags. Either one at 0 recomputes the
				// driven pulley and clears any error left on cmbDriver.
				if (Operators.ConditionalCompareObjectEqual(cbDrivenPulley.Tag, 0, false) | Operators.ConditionalCompareObjectEqual(cbDriverPulley.Tag, 0, false))
				{
					SetDrivenPulleyBySpeeds();
					errp.Tag = 1;
					errp.SetError(cmbDriver, "");
				}
				// This compares with the string "0", while its siblings compare with the number 0.
				// VB object comparison converts the string to a number, so a numeric Tag of 0
				// still matches.
				if (Operators.ConditionalCompareObjectEqual(cbLength.Tag, "0", false))
				{
					// Length is derived from center distance before center distance is derived
					// from length. If both Tags are 0, the second step uses the length just
					// computed.
					SetBeltLengthByCenterDistance();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					SetCenterDistanceByBeltLength();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					CheckCenterDistance();
				}
				CheckBeltSpeed();
				SetErrorProvider();
				try
				{
					// The pulley combos may show a trailing " #", which is stripped, so "24 #"
					// becomes 24. Synchronous belts pass synchpitch as the last value, other belts
					// pass 1. Any conversion error, such as empty center-distance text, is
					// swallowed so that leaving the box never raises.
					_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
				}
				catch (Exception exc)
				{
				}
			}
		}

		/// <summary>
		/// Mirrors tbSDriver_Leave but works from the driven side. Pulleys are updated first, and
		/// the driver speed and torque after them. Here the center distance is checked before belt
		/// length and center distance are rederived.
		/// </summary>
		private void tbSDriven_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				if (Operators.ConditionalCompareObjectEqual(cbDrivenPulley.Tag, 0, false))
				{
					SetDrivenPulleyBySpeeds();
					errp.Tag = 1;
					errp.SetError(cmbDriven, "");
				}
				if (Operators.ConditionalCompareObjectEqual(cbDriverPulley.Tag, 0, false))
				{
					// Runs the same speed-based pulley update as the branch above. Non-synchronous
					// belts then get the driven pulley rounded by RoundDrivenPulleyV.
					SetDrivenPulleyBySpeeds();
					errp.Tag = 1;
					errp.SetError(cmbDriven, "");
					if (!isSynchBelt)
					{
						RoundDrivenPulleyV();
					}
				}
				if (Operators.ConditionalCompareObjectEqual(cbDriverSpeed.Tag, 0, false))
				{
					SetDrivenSpeedByPulleys();
					// Torque is recalculated right after the speed derived from the pulleys.
					SetNewTorque();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					CheckCenterDistance();
				}
				if (Operators.ConditionalCompareObjectEqual(cbLength.Tag, 0, false))
				{
					SetBeltLengthByCenterDistance();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					SetCenterDistanceByBeltLength();
				}
				CheckBeltSpeed();
				SetErrorProvider();
				try
				{
					_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
				}
				catch (Exception exc)
				{
				}
			}
		}

		/// <summary>
		/// A valid pulley entry is ignored while opened is true. Otherwise, for non-synchronous
		/// belts, the driver pulley is rounded first, and ratio-based pulleys, speeds, length and
		/// center distance are rederived. The groove list is then rebuilt.
		/// </summary>
		private void cmbDriver_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				if (opened == true)
				{
					return;
				}
				if (isSynchBelt)
				{
				}
				else
				{
					RoundDriverPulleyV();
				}
				if (Operators.ConditionalCompareObjectEqual(cbDrivenPulley.Tag, 0, false))
				{
					SetDrivenPulleyByRatio();
				}
				if (Operators.ConditionalCompareObjectEqual(cbDriverPulley.Tag, 0, false))
				{
					SetDriverPulleyByRatio();
				}
				// Either speed Tag at 0 leads to the same SetDrivenSpeedByPulleys call.
				if (Operators.ConditionalCompareObjectEqual(cbDrivenSpeed.Tag, 0, false) | Operators.ConditionalCompareObjectEqual(cbDriverSpeed.Tag, 0, false))
				{
					SetDrivenSpeedByPulleys();
				}
				if (Operators.ConditionalCompareObjectEqual(cbLength.Tag, 0, false))
				{
					SetBeltLengthByCenterDistance();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					SetCenterDistanceByBeltLength();
				}
				CheckBeltSpeed();
				// The groove text is saved before FillCmbGrooves rebuilds the list. Only
				// synchronous belts get it back, and other belts keep whatever the refill leaves.
				string selG = cmbNG.Text;
				FillCmbGrooves();
				if (isSynchBelt)
				{
					cmbNG.Text = selG;
				}
				SetErrorProvider();
				try
				{
					_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
				}
				catch (Exception exc)
				{
				}
			}
		}

		/// <summary>
		/// Follows cmbDriver_Leave, but without pulley rounding and without refilling the groove
		/// list.
		/// </summary>
		private void cmbDriven_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				if (opened == true)
				{
					return;
				}
				if (Operators.ConditionalCompareObjectEqual(cbDrivenPulley.Tag, 0, false))
				{
					SetDrivenPulleyByRatio();
				}
				if (Operators.ConditionalCompareObjectEqual(cbDriverPulley.Tag, 0, false))
				{
					SetDriverPulleyByRatio();
				}
				if (Operators.ConditionalCompareObjectEqual(cbDrivenSpeed.Tag, 0, false) | Operators.ConditionalCompareObjectEqual(cbDriverSpeed.Tag, 0, false))
				{
					SetDrivenSpeedByPulleys();
				}
				if (Operators.ConditionalCompareObjectEqual(cbLength.Tag, 0, false))
				{
					SetBeltLengthByCenterDistance();
				}
				if (Operators.ConditionalCompareObjectEqual(cbCD.Tag, 0, false))
				{
					SetCenterDistanceByBeltLength();
				}
				CheckBeltSpeed();
				SetErrorProvider();
				try
				{
					_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
				}
				catch (Exception exc)
				{
				}
			}
		}

		/// <summary>
		/// A new center distance always recalculates belt length. A result that is not an exact
		/// entry in the length list goes through SetInchBeltLength rather than the paired-index
		/// selection.
		/// </summary>
		private void tbCD_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				SetBeltLengthByCenterDistance();
				if (cmbLength.FindStringExact(cmbLength.Text) < 0)
				{
					SetInchBeltLength();
				}
				SetErrorProvider();
				try
				{
					_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
				}
				catch (Exception exc)
				{
				}
			}
		}

		/// <summary>
		/// The whole handler, including the redraw and the oldLength update, is skipped while
		/// opened or saved is true.
		/// </summary>
		private void cmbLength_Leave(System.Object sender, System.EventArgs e)
		{
			if (opened == true)
			{
				return;
			}
			if (saved == true)
			{
				return;
			}
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				// The comparison against oldLength is case-sensitive. Leaving the box with its
				// text unchanged skips recomputation, so simply tabbing through does not move the
				// center distance.
				if (Operators.CompareString(cmbLength.Text, oldLength, false) == 0)
				{
					return;
				}
				if (isSynchBelt)
				{
					// For synchronous belts the typed length is corrected before center distance
					// is derived from it.
					CorrectBeltLengthSynch();
				}
				SetCenterDistanceByBeltLength();
				// A "NaN" result counts as invalid. The error is shown on the length box, because
				// that entry produced it.
				if (!DoubleErrorProvider(tbCD) || tbCD.Text == "NaN")
				{
					vMessages.RowFilter = "id=7";
					errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
					errp.Tag = 0;
				}
				else
				{
					errp.Tag = 1;
					errp.SetError(tbCD, "");
				}
				vMessages.RowFilter = "id=3";
				try
				{
					object bt = cmbBeltType.SelectedValue;
					// Belt type values 30 to 34 use IsNonStandardBeltLengthSynch, and other types
					// use IsNonStandardBeltLength. A non-standard length shows message 110 in the
					// label, and a standard one clears it. Non-numeric length text throws inside
					// the try, and the label keeps its previous text.
					if (Operators.ConditionalCompareObjectEqual(bt, 30, false) || Operators.ConditionalCompareObjectEqual(bt, 31, false) || Operators.ConditionalCompareObjectEqual(bt, 32, false) || Operators.ConditionalCompareObjectEqual(bt, 33, false) || Operators.ConditionalCompareObjectEqual(bt, 34, false))
					{
						if (IsNonStandardBeltLengthSynch(Conversions.ToDouble(cmbLength.Text)))
						{
							vMessages.RowFilter = "id=110";
							lblNonStandLength.Text = Conversions.ToString(vMessages[0]["txt"]);
						}
						else
						{
							lblNonStandLength.Text = "";
						}
					}
					else
					{
						if (IsNonStandardBeltLength(Conversions.ToDouble(cmbLength.Text)))
						{
							vMessages.RowFilter = "id=110";
							lblNonStandLength.Text = Conversions.ToString(vMessages[0]["txt"]);
						}
						else
						{
							lblNonStandLength.Text = "";
						}
					}
				}
				catch (Exception exc)
				{
				}
				SetErrorProvider();
				// SelLengthChanged is reset both inside and after this block, so it is false
				// whenever this branch ends.
				if (!SelLengthChanged)
				{
					if (cmbLength.FindStringExact(cmbLength.Text) < 0)
					{
						SetInchBeltLength();
					}
					else
					{
						// Setting SelectedIndex raises change events. The validity flag is saved
						// here and restored afterwards so that those handlers cannot alter this
						// check's outcome.
						int tg = Conversions.ToInteger(errp.Tag);
						// The index is kept aside: under Mono, -1 moves the list both boxes share
						// to its first row.
						int idx = cmbLength.FindStringExact(cmbLength.Text);
						cmbLength.SelectedIndex = idx;
						// Setting -1 first makes sure the inch box raises its change event even
						// when its index equals the new one, keeping the two lists in step by
						// index. In inch mode the inch box has no list.
						cmbLengthIn.SelectedIndex = -1;
						if (cmbLengthIn.Items.Count > 0)
							cmbLengthIn.SelectedIndex = idx;
						errp.Tag = tg;
					}
					SelLengthChanged = false;
				}
				SelLengthChanged = false;
			}
			// oldLength is updated even when the check failed, so the next leave compares against
			// whatever text is in the box now.
			oldLength = cmbLength.Text;
			try
			{
				_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
			}
			catch (Exception exc)
			{
			}
		}

		/// <summary>
		/// Handles the inch length box in the opposite direction to cmbLength_Leave. Text that is
		/// not in the list goes through SetMmBeltLength, and a list entry selects the same index in
		/// cmbLength. Here the non-standard check runs before center distance is rederived.
		/// </summary>
		private void cmbLengthIn_Leave(System.Object sender, System.EventArgs e)
		{
			if (opened == true)
			{
				return;
			}
			if (saved == true)
			{
				return;
			}
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				if (Operators.CompareString(cmbLengthIn.Text, oldLengthIn, false) == 0)
				{
					return;
				}
				if (cmbLengthIn.FindStringExact(cmbLengthIn.Text) < 0)
				{
					SetMmBeltLength();
				}
				else
				{
					int idx = cmbLengthIn.FindStringExact(cmbLengthIn.Text);
					cmbLengthIn.SelectedIndex = idx;
					// Setting -1 before the real index forces cmbLength to raise its change event
					// even when the index is unchanged.
					cmbLength.SelectedIndex = -1;
					cmbLength.SelectedIndex = idx;
				}
				vMessages.RowFilter = "id=3";
				try
				{
					object bt1 = cmbBeltType.SelectedValue;
					if (Operators.ConditionalCompareObjectEqual(bt1, 30, false) || Operators.ConditionalCompareObjectEqual(bt1, 31, false) || Operators.ConditionalCompareObjectEqual(bt1, 32, false) || Operators.ConditionalCompareObjectEqual(bt1, 33, false) || Operators.ConditionalCompareObjectEqual(bt1, 34, false))
					{
						if (IsNonStandardBeltLengthSynch(Conversions.ToDouble(cmbLength.Text)))
						{
							vMessages.RowFilter = "id=110";
							lblNonStandLength.Text = Conversions.ToString(vMessages[0]["txt"]);
						}
						else
						{
							lblNonStandLength.Text = "";
						}
					}
					else
					{
						if (IsNonStandardBeltLength(Conversions.ToDouble(cmbLength.Text)))
						{
							vMessages.RowFilter = "id=110";
							lblNonStandLength.Text = Conversions.ToString(vMessages[0]["txt"]);
						}
						else
						{
							lblNonStandLength.Text = "";
						}
					}
				}
				catch (Exception exc)
				{
				}
				SetCenterDistanceByBeltLength();
				if (!DoubleErrorProvider(tbCD) || tbCD.Text == "NaN")
				{
					vMessages.RowFilter = "id=7";
					errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
					errp.Tag = 0;
				}
				else
				{
					errp.Tag = 1;
					errp.SetError(tbCD, "");
				}
				SetErrorProvider();
				SelLengthChanged = false;
			}

			oldLengthIn = cmbLengthIn.Text;
			try
			{
				_main.DrwInput(pbDrwInput, Conversions.ToSingle(tbCD.Text), Conversions.ToSingle(cmbDriver.Text.Replace(" #", "")), Conversions.ToSingle(cmbDriven.Text.Replace(" #", "")), Conversions.ToSingle(Interaction.IIf(isSynchBelt, synchpitch, 1)));
			}
			catch (Exception exc)
			{
			}
		}

		/// <summary>
		/// The texts of messages 97 and 98 are accepted as they stand and clear any error without a
		/// numeric check. The handler recalculates nothing and does not redraw.
		/// </summary>
		private void cmbNG_Leave(System.Object sender, System.EventArgs e)
		{
			vMessages.RowFilter = "id=97";
			var d = Conversions.ToString(vMessages[0]["txt"]);
			vMessages.RowFilter = "id=98";
			var v = Conversions.ToString(vMessages[0]["txt"]);
			if (Operators.CompareString(cmbNG.Text, d, false) == 0 | Operators.CompareString(cmbNG.Text, v, false) == 0)
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				return;
			}
			// Synchronous belts accept a decimal groove value, and other belts need an integer.
			// IIf is an ordinary function, so both DoubleErrorProvider and IntegerErrorProvider
			// run before one result is chosen.
			if (!Conversions.ToBoolean(Interaction.IIf(isSynchBelt, DoubleErrorProvider(((System.Windows.Forms.Control)sender)), IntegerErrorProvider(((System.Windows.Forms.Control)sender)))))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
			}
		}

		/// <summary>
		/// Only validates the entry and refreshes the combined error display. No other value
		/// depends on it here.
		/// </summary>
		private void tbSF_Leave(System.Object sender, System.EventArgs e)
		{
			if (!DoubleErrorProvider(((System.Windows.Forms.Control)sender)))
			{
				vMessages.RowFilter = "id=7";
				errp.SetError(((System.Windows.Forms.Control)sender), Conversions.ToString(vMessages[0]["txt"]));
				errp.Tag = 0;
			}
			else
			{
				errp.Tag = 1;
				errp.SetError(((System.Windows.Forms.Control)sender), "");
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[]{}, null, null, null), "", false))
				{
					return;
				}
				SetErrorProvider();
			}
		}
	}
}
