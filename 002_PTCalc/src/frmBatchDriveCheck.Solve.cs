/*
 * Rates one entry of the batch table vBatchCheck and appends the result as a row to
 * tSingleSolutions. SolveV handles V-belt and ribbed types and SolveSynch handles synchronous
 * types, each choosing formulas by the entry's belttype. Both read shared fields such as Smax,
 * Dmin, Dmax, corr, pk1 to pk4 and powercorr, which must already hold that entry's values. Each
 * computes a per-belt power rating, multiplies it by length and contact-angle factors and by belt
 * count or width, then divides by motor power to get the actual service factor. Both also set
 * InvalidBpr and leave their results in shared fields as well as in the row.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{

		/// <summary>
		/// Works out the per-belt rating Bpr, the total BprTotal and the service factor SFAct for
		/// vBatchCheck[id], then adds one row to tSingleSolutions.
		/// </summary>
		private void SolveV(int id)
		{
			double dVp, C6;

			// SB is the speed in thousands, so Smax 1450 gives 1.45. SB is reassigned to Smax+100
			// further down.
			double SB = Smax / 1000.0;
			// Converts the shared fields in place rather than into locals, so every later use in
			// this call, including alpha, sees millimetres.
			if (PTCalc.My.MySettingsProperty.Settings.Inch == true)
			{
				corr = _unitConverter.ConvertInchToMM(corr);
				Dmin = _unitConverter.ConvertInchToMM(Dmin);
				Dmax = _unitConverter.ConvertInchToMM(Dmax);
			}

			//Dmax,Dmin
			C6 = (Dmax + corr) / (Dmin + corr);
			//dVp
			dVp = Dmin + corr;

			//BlackWhite Calc
			double Bw, C7, Bp_bw_ref_loc;
			// C6 is the effective diameter ratio, so C7 is zero for equal pulleys and negative
			// when Dmax is larger. With C6 = 2, the term (1/C6 - 1) is -0.5. A C7 of zero makes Bw
			// = log10(2/2) = 0, and a negative C7 makes Bw positive when pk4 is positive.
			C7 = pk2 / (dVp * pk4) * (1 / C6 - 1);
			Bw = 0;
			Bp_bw_ref_loc = 0;

			// Types 26 to 29 use the same rating formulas as the final else branch. They differ
			// only in the C1 and C3 steps below.
			if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 26 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 27 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 28 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 29) {
							Bw = dVp * SB * pk4 * System.Math.Log10(2 / (1 + System.Math.Pow(10, C7)));

				// Rates the belt at Smax and then at Smax+100. If the higher speed gives less
				// power, the rating is past its peak and InvalidBpr is set. Only the flag is kept;
				// the Smax result stays in Bpr.
				Bpr = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB));
				SB = (Smax + 100) / 1000.0;
				Bp_bw_ref_loc = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB));
				if (Bp_bw_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 42) {
				// Type 42 puts the diameter into inches and recomputes C7. Each result is scaled
				// by 0.746, the horsepower-to-kilowatt factor. dVp keeps the inch value for the
				// rest of the method, including Belt_speed.
				dVp = dVp / 25.4;
				C7 = pk2 / (dVp * pk4) * (1 / C6 - 1);
				Bw = dVp * SB * pk4 * System.Math.Log10(2 / (1 + System.Math.Pow(10, C7))) * 0.746;

				Bpr = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB)) * 0.746;
				SB = (Smax + 100) / 1000.0;
				Bp_bw_ref_loc = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB)) * 0.746;
				if (Bp_bw_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else {
				Bw = dVp * SB * pk4 * System.Math.Log10(2 / (1 + System.Math.Pow(10, C7)));

				Bpr = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB));
				SB = (Smax + 100) / 1000.0;
				Bp_bw_ref_loc = dVp * SB * (pk1 - pk2 / dVp - pk3 * System.Math.Pow(dVp * SB, 2) - pk4 * System.Math.Log10(dVp * SB));
				if (Bp_bw_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			}

			// Adds the ratio bonus Bw before powercorr scales both.
			Bpr += Bw;

			Bpr *= powercorr;
			// BELT LENGTH CORRECTION
			//C1:		Belt Length Correction Factor
			if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 26) {
				// C1 = 1 + ((L/Lref)^0.09 - 1) * 2.4, with Lref 1015, 1610, 2130 or 4090 by type.
				// A belt exactly at Lref gets C1 = 1, and a longer belt gets more than 1. The belt
				// length is converted to mm first when the Inch setting is on.
				C1 = 1 + (System.Math.Pow(Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))) / 1015, 0.09) - 1) * 2.4;
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 27) {
				C1 = 1 + (System.Math.Pow(Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))) / 1610, 0.09) - 1) * 2.4;
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 28) {
				C1 = 1 + (System.Math.Pow(Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))) / 2130, 0.09) - 1) * 2.4;
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 29) {
				C1 = 1 + (System.Math.Pow(Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))) / 4090, 0.09) - 1) * 2.4;
			} else {
				// Other types read the factor from the BeltLengthCorrection curve, using the
				// column that is belttype + 1.
				C1 = CurveAproxSingle("BeltLengthCorrection", (float)Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))), Conversions.ToInteger(vBatchCheck[id]["belttype"]) + 1, "LILI");
			}

			//C3:		angle of contact correction factor wedge ribbed
			double alpha;
			alpha = 180 - 60 * ((Dmax - Dmin) / Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["centerdistance"])), vBatchCheck[id]["centerdistance"]))));
			// Wrap angle in degrees on the small pulley, from the arcsine of half the diameter
			// difference over the centre distance. Equal diameters give 180. This value replaces
			// the approximation computed just before it.
			alpha = 180 / 3.14159 * (3.14159 - 2 * System.Math.Asin((Dmax - Dmin) / (2 * Conversions.ToDouble((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["centerdistance"])), vBatchCheck[id]["centerdistance"]))))));
			if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 26 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 27 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 28 | Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 29) {
				// At 180 degrees, types 26 to 29 get 1.33 * (1 - 1/4) = 0.9975 and the other types
				// get 1.25 * (1 - 1/5) = 1.0. Smaller angles lower the factor.
				C3 = 1.33 * (1 - System.Math.Pow(4, -alpha / 180));
			} else {
				C3 = 1.25 * (1 - System.Math.Pow(5, -alpha / 180));
			}

			// BprTotal below multiplies this corrected per-belt rating by nogrooves. SFAct divides
			// that total by motor power, which is converted from hp to kW under the Inch setting.
			Bpr = Bpr * C1 * C3;


			//Bpr & total power
			BprTotal = Conversions.ToDouble(vBatchCheck[id]["nogrooves"]) * Bpr;
			//Service Factor
			SFAct = BprTotal / Conversions.ToDouble(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertHPToKW(Conversions.ToDouble(vBatchCheck[id]["motorpower"])), vBatchCheck[id]["motorpower"]));

			//Check for required service factors
			if (Information.IsDBNull(vBatchCheck[id]["servicefactor"]))
			{
				// With no required service factor the band collapses to zero, but the row is still
				// marked ok further down.
				SFmin = 0;
				SFmax = 0;
			}
			else
			{
				// The accepted band runs from 92% to 130% of the required factor. A factor of 1.5
				// gives 1.38 to 1.95.
				SFmin = Conversions.ToDouble(vBatchCheck[id]["servicefactor"]) * 0.92;
				SFmax = Conversions.ToDouble(vBatchCheck[id]["servicefactor"]) * 1.3;
			}

			//Adding Data in Solutions table

			r = tSingleSolutions.NewRow();
			// The row copies the entry's input columns unchanged, in their original units, next to
			// the computed values.
			r["BatchId"] = vBatchCheck[id]["id"];
			r["machinenumber"] = vBatchCheck[id]["machinenumber"];
			r["motorpower"] = vBatchCheck[id]["motorpower"];
			r["Belt"] = vBatchCheck[id]["dsgn"];
			// SF is rounded for display, and SFAct keeps the full value.
			r["SF"] = System.Math.Round(SFAct, 2);
			r["SFAct"] = SFAct;
			r["NB"] = vBatchCheck[id]["nogrooves"];
			r["driverdiameter"] = vBatchCheck[id]["driverdiameter"];
			r["drivendiameter"] = vBatchCheck[id]["drivendiameter"];
			r["driverspeed"] = vBatchCheck[id]["driverspeed"];
			r["drivenspeed"] = vBatchCheck[id]["drivenspeed"];
			r["cc"] = vBatchCheck[id]["centerdistance"];
			// Belt speed in m/s on the small pulley's datum diameter, as SolveSynch works it out.
			Belt_speed = 3.14159 * (Smax / 30000) * (dVp / 2);
			r["beltspeed"] = System.Math.Round(Belt_speed, 2);
			r["Bpr"] = Bpr;
			r["C3"] = C3;

			if (!Information.IsDBNull(vBatchCheck[id]["servicefactor"]))
			{
				// Below SFmin is marked under and above SFmax is marked over. The two cases cannot
				// both hold.
				if (SFAct < SFmin | SFAct > SFmax)
				{
					if (SFAct < SFmin) { r["underover"] = "under"; }
					if (SFAct > SFmax) { r["underover"] = "over"; }
				}
				else
				{
					r["underover"] = "ok";
				}
			}
			else
			{
				r["underover"] = "ok";
			}

			// Each call appends a new row, so solving the same id twice gives two rows.
			tSingleSolutions.Rows.Add(r);

		}


		/// <summary>
		/// Same flow as SolveV for synchronous belts. The rating formula depends on belttype, the
		/// contact correction is based on teeth in mesh, and the multiplier comes from belt width
		/// rather than belt count.
		/// </summary>
		private void SolveSynch(int id)
		{
			// BprTotal is reset here because it is assigned only after the width step near the
			// end.
			BprTotal = 0;
			double dVp, Bp_ref_loc;
			double SB = Smax / 1000.0;
			//Bpr tabular method
			if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 35) {
				// Type 35 works with Dmin in inches and a Tmin-dependent term, and scales by 0.746
				// into kilowatts.
				Bpr = Smax * (-11.7 * System.Math.Log(Smax) - 0.01 * System.Math.Pow(Tmin, 2) + 4.9 * Tmin + 35 - 0.041 * System.Math.Pow(Dmin / 25.4 * 3.14159 * Smax / 720, 2) * (Dmin / 25.4) / 64.4) / 63000 * 0.746;
				// Unlike the other branches, this raises the shared Smax field itself rather than
				// a local SB. Smax therefore still holds the raised value after the method
				// returns.
				Smax = Smax + 100;
				Bp_ref_loc = Smax * (-11.7 * System.Math.Log(Smax) - 0.01 * System.Math.Pow(Tmin, 2) + 4.9 * Tmin + 35 - 0.041 * System.Math.Pow(Dmin / 25.4 * 3.14159 * Smax / 720, 2) * (Dmin / 25.4) / 64.4) / 63000 * 0.746;
				if (Bp_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 36) {
				// Types 36 and 37 are fitted polynomials in SB and Dmin·SB. Like every branch,
				// they rate once at Smax and once at Smax+100 to set InvalidBpr.
				SB = Smax / 1000.0;
				Bpr = (0.0444 - 6.2467 * SB + 0.9787 * System.Math.Pow(SB, 2) - 0.1461 * System.Math.Pow(SB, 3) + 0.3527 * Dmin * SB - 0.03788 * Dmin * SB * System.Math.Log(Dmin * SB)) * 0.746;
				SB = (Smax + 100) / 1000.0;
				Bp_ref_loc = (0.0444 - 6.2467 * SB + 0.9787 * System.Math.Pow(SB, 2) - 0.1461 * System.Math.Pow(SB, 3) + 0.3527 * Dmin * SB - 0.03788 * Dmin * SB * System.Math.Log(Dmin * SB)) * 0.746;
				if (Bp_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 37) {
				SB = Smax / 1000.0;
				Bpr = (5.237 - 37.323 * SB + 9.8859 * System.Math.Pow(SB, 2) - 1.5 * System.Math.Pow(SB, 3) + 0.9656 * Dmin * SB - 0.1102 * Dmin * SB * System.Math.Log(Dmin * SB) - 2.1021 * System.Math.Pow(Dmin, 0.2)) * 0.746;
				SB = (Smax + 100) / 1000.0;
				Bp_ref_loc = (5.237 - 37.323 * SB + 9.8859 * System.Math.Pow(SB, 2) - 1.5 * System.Math.Pow(SB, 3) + 0.9656 * Dmin * SB - 0.1102 * Dmin * SB * System.Math.Log(Dmin * SB) - 2.1021 * System.Math.Pow(Dmin, 0.2)) * 0.746;
				if (Bp_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 38) {
				SB = Smax / 1000.0;
				// Type 38 switches between two fitted curves at Tmin 48. The higher-Tmin curve
				// carries an extra 1.005 factor.
				if (Tmin <= 48) {
					Bpr = (6.65200458 - 0.04901906 * Dmin + 0.00009229 * System.Math.Pow(Dmin, 2) - 17.02278502 * SB - 168.00502 * System.Math.Pow(SB, 2) + 114.64045 * System.Math.Pow(SB, 3) - 24.70000187 * System.Math.Pow(SB, 4) + 1.17378669 * Dmin * SB - 0.00162434 * System.Math.Pow(Dmin * SB, 2) + 0.00000035481 * System.Math.Pow(Dmin * SB, 3) + 0.09202333 * Dmin * SB * System.Math.Log(Dmin * SB)) * 1 * 0.746;
				} else {
					Bpr =(-4.03442134 + 0.01889058 * Dmin - 0.00001871 * System.Math.Pow(Dmin, 2) + 178.18062 *  SB - 311.39436 * System.Math.Pow(SB, 2) + 218.83165 * System.Math.Pow(SB, 3) - 53.17012091 * System.Math.Pow(SB, 4) + 0.55355017 * Dmin * SB - 0.00116452 * System.Math.Pow(Dmin * SB, 2) - 0.0000000191103 * System.Math.Pow(Dmin * SB, 3) + 0.10805259 * Dmin * SB * System.Math.Log(Dmin * SB)) * 1.005 * 0.746;
				}
				SB = (Smax + 100) / 1000.0;
				if (Tmin <= 48) {
					Bp_ref_loc = (6.65200458 - 0.04901906 * Dmin + 0.00009229 * System.Math.Pow(Dmin, 2) - 17.02278502 * SB - 168.00502 * System.Math.Pow(SB, 2) + 114.64045 * System.Math.Pow(SB, 3) - 24.70000187 * System.Math.Pow(SB, 4) + 1.17378669 * Dmin * SB - 0.00162434 * System.Math.Pow(Dmin * SB, 2) + 0.00000035481 * System.Math.Pow(Dmin * SB, 3) + 0.09202333 * Dmin * SB * System.Math.Log(Dmin * SB)) * 1 * 0.746;
				} else {
					Bp_ref_loc= (-4.03442134 + 0.01889058 * Dmin - 0.00001871 * System.Math.Pow(Dmin, 2) + 178.18062 * SB - 311.39436 * System.Math.Pow(SB, 2) + 218.83165 * System.Math.Pow(SB, 3) - 53.17012091 * System.Math.Pow(SB, 4) + 0.55355017 * Dmin * SB - 0.00116452 * System.Math.Pow(Dmin * SB, 2) - 0.0000000191103 * System.Math.Pow(Dmin * SB, 3) + 0.10805259 * Dmin * SB * System.Math.Log(Dmin * SB)) * 1.005 * 0.746;
				}
				if (Bp_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			} else {
				// Other types use the pk1 to pk3 cubic in dVp·SB, with dVp taken as Dmin + corr.
				SB = Smax / 1000.0;
				//dV
				dVp= Dmin + corr;
				 //Bpr
				 Bpr=pk1 * (pk2 * dVp * SB - pk3 * System.Math.Pow(dVp * SB, 3));
				SB = (Smax + 100) / 1000.0;
				Bp_ref_loc = pk1 * (pk2 * dVp * SB - pk3 * System.Math.Pow(dVp * SB, 3));
				if (Bp_ref_loc < Bpr) {
					InvalidBpr = true;
				} else {
					InvalidBpr = false;
				}
			}

			// BELT LENGTH CORRECTION
			//C1:		Belt Length Correction Factor

			C1 = CurveAproxSingle("BeltLengthCorrection", Conversions.ToSingle((Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["beltlength"])), vBatchCheck[id]["beltlength"]))), Conversions.ToInteger(vBatchCheck[id]["belttype"]) + 1, "LILI");

			//Arc of contact correction

			//Tim:			Arc of contact in rad
			Tim = (0.5 - ((Dmax - Dmin) / (6 * Conversions.ToDouble(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["centerdistance"])), vBatchCheck[id]["centerdistance"]))))) * System.Math.Min(Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]), Conversions.ToDouble(vBatchCheck[id]["drivendiameter"]));
			//C2:			Arc of contact  correction factor
			TimFactor = CAprox("2;0.2;3;0.4;4;0.6;5;0.8;6;1;1000;1", Tim, false);

			// TimFactor comes from Tim, the smaller of the two diameter columns scaled by (0.5 -
			// (Dmax - Dmin)/(6 × centre distance)). Equal pulleys of 20 give Tim = 10. The literal
			// CAprox list pairs the values 2 to 6 with factors 0.2 to 1 and holds 1 up to 1000.
			Bpr = Bpr * C1 * TimFactor;


			//Bpr & total power
			Bpr *= powercorr;
			// For synchronous belts, nogrooves is treated as a width and is converted like a
			// length under the Inch setting. For type 35, a width of 15 gives a multiplier of 1
			// and a width of 30 gives 2^1.14 ≈ 2.20. Type 38 uses 115 and 1.11.
			if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 35) {
				BprTotal = Bpr * System.Math.Pow(Conversions.ToDouble(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["nogrooves"])), vBatchCheck[id]["nogrooves"])) / 15, 1.14);
			} else if (Conversions.ToInteger(vBatchCheck[id]["belttype"]) == 38) {
				BprTotal = Bpr * System.Math.Pow(Conversions.ToDouble(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["nogrooves"])), vBatchCheck[id]["nogrooves"])) / 115, 1.11);
			} else {
				// Other widths are looked up in the synchwidthmultiplier curve.
				BprTotal = Bpr * CAprox(synchwidthmultiplier, Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertInchToMM(Conversions.ToDouble(vBatchCheck[id]["nogrooves"])), vBatchCheck[id]["nogrooves"]), false);
			}
			//Service Factor
			SFAct = BprTotal / Conversions.ToDouble(Interaction.IIf(PTCalc.My.MySettingsProperty.Settings.Inch, _unitConverter.ConvertHPToKW(Conversions.ToDouble(vBatchCheck[id]["motorpower"])), vBatchCheck[id]["motorpower"]));

			//Check for required service factors
			if (Information.IsDBNull(vBatchCheck[id]["servicefactor"]))
			{
				// As in SolveV, a missing required factor gives a zero band, and the row is marked
				// ok.
				SFmin = 0;
				SFmax = 0;
			}
			else
			{
				SFmin = Conversions.ToDouble(vBatchCheck[id]["servicefactor"]) * 0.92;
				SFmax = Conversions.ToDouble(vBatchCheck[id]["servicefactor"]) * 1.3;
			}

			// Multiplying by synchpitch and dividing by π treats the diameter columns as tooth
			// counts. For example, 20 teeth × 8 / π ≈ 50.9.
			SynchDriver = Conversions.ToDouble(vBatchCheck[id]["driverdiameter"]) * synchpitch / 3.14159;
			SynchDriven = Conversions.ToDouble(vBatchCheck[id]["drivendiameter"]) * synchpitch / 3.14159;

			// Pairs the higher of the two speeds with the smaller pitch diameter plus corr. v =
			// π·n·d/60000 m/s is written here as π·(n/30000)·(d/2).
			Belt_speed = 3.14159 * (System.Math.Max(Conversions.ToDouble(vBatchCheck[id]["driverspeed"]), Conversions.ToDouble(vBatchCheck[id]["drivenspeed"])) / 30000) * (System.Math.Min(SynchDriver + corr, SynchDriven + corr) / 2);


			//Adding Data in Solutions table

			r = tSingleSolutions.NewRow();
			r["BatchId"] = vBatchCheck[id]["id"];
			r["machinenumber"] = vBatchCheck[id]["machinenumber"];
			r["motorpower"] = vBatchCheck[id]["motorpower"];
			r["Belt"] = vBatchCheck[id]["dsgn"];
			r["SF"] = System.Math.Round(SFAct, 2);
			r["SFAct"] = SFAct;
			r["NB"] = vBatchCheck[id]["nogrooves"];
			r["driverdiameter"] = vBatchCheck[id]["driverdiameter"];
			r["drivendiameter"] = vBatchCheck[id]["drivendiameter"];
			r["driverspeed"] = vBatchCheck[id]["driverspeed"];
			r["drivenspeed"] = vBatchCheck[id]["drivenspeed"];
			r["cc"] = vBatchCheck[id]["centerdistance"];
			r["beltspeed"] = System.Math.Round(Belt_speed, 2);
			r["Bpr"] = Bpr;

			// Same under/over/ok rule as SolveV. This row has no C3 column.
			if (!Information.IsDBNull(vBatchCheck[id]["servicefactor"]))
			{
				if (SFAct < SFmin | SFAct > SFmax)
				{
					if (SFAct < SFmin) { r["underover"] = "under"; }
					if (SFAct > SFmax) { r["underover"] = "over"; }
				}
				else
				{
					r["underover"] = "ok";
				}
			}
			else
			{
				r["underover"] = "ok";
			}

			// Appends one row per call to the shared tSingleSolutions table.
			tSingleSolutions.Rows.Add(r);

		}
	}
}
