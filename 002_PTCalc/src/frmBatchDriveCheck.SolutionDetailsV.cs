using System;
using System.Data;
using System.Drawing;
using Microsoft.VisualBasic;

namespace PTCalc
{
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{
		private void FillDetailsTableVMulti()
		{
			BeltIdReport = System.Convert.ToInt32(vResults[0]["beltid"]);
			td.Rows.Clear();
			DataRow d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=32";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			//Input calculation data
			d = td.NewRow();
			vMessages.RowFilter = "id=33";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettings.Default.Inch)
				d["Name"] = d["Name"].ToString().Replace("[kW]", "[HP]");
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(tblInput.Rows[0]["tbRPM"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=34";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[Nm]", "[lb.ft]");
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(tblInput.Rows[0]["tbTM"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=35";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(tblInput.Rows[0]["tbSFV"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=36";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(tblInput.Rows[0]["tbSDriveRM"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=37";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(tblInput.Rows[0]["tbSDriveNM"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=38";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=39";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettings.Default.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Math.Round(OverallWidth2, 2);
			if (My.MySettings.Default.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=40";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Math.Round(OverallLength2, 2);
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=41";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Math.Round(OverallHeight2, 2);
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=42";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]), 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=43";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = System.Convert.ToString(Math.Round(SpM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=44";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DrivenSpeed"]), 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=45";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=46";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["BeltDsgn"];
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			var belt = System.Convert.ToInt32(vResults[0]["beltid"]);
			if (System.Convert.ToBoolean(System.Convert.ToBoolean(belt == 26) || System.Convert.ToBoolean(belt == 27) || System.Convert.ToBoolean(belt == 28) || System.Convert.ToBoolean(belt == 29)))
			{
				vMessages.RowFilter = "id=47";
				d["Name"] = vMessages[0]["txt"];
			}
			else
			{
				vMessages.RowFilter = "id=48";
				d["Name"] = vMessages[0]["txt"];
			}
			d["valLeft"] = vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"];
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=49";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = System.Convert.ToString(System.Math.Round(System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["SF"]), 2));
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=50";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[kW]", "[HP]");
			d["valLeft"] = System.Convert.ToString(System.Math.Round(System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["Bpr"]), 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertKWToHP(Convert.ToDouble(d["valLeft"])), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			var beltId4 = System.Convert.ToInt32(vResults[0]["beltid"]);
			if (System.Convert.ToBoolean(System.Convert.ToBoolean(beltId4 == 22) || System.Convert.ToBoolean(beltId4 == 23) || System.Convert.ToBoolean(beltId4 == 24) || System.Convert.ToBoolean(beltId4 == 39)))
			{
				vMessages.RowFilter = "id=51";
				d["Name"] = vMessages[0]["txt"];
			}
			else
			{
				vMessages.RowFilter = "id=52";
				d["Name"] = vMessages[0]["txt"];
			}
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[kg]", "[lbs]");
			d["valLeft"] = Convert.ToString(Math.Round(MLM * BeltLength2 / 1000d, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(Convert.ToDouble(d["valLeft"])), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=53";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			var beltId6 = System.Convert.ToInt32(vResults[0]["beltid"]);
			if (System.Convert.ToBoolean(System.Convert.ToBoolean(beltId6 == 26) || System.Convert.ToBoolean(beltId6 == 27) || System.Convert.ToBoolean(beltId6 == 28) || System.Convert.ToBoolean(beltId6 == 29)))
			{
				d["valLeft"] = Math.Round(System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]) * System.Convert.ToDouble(vSelectedBeltsData[0]["width"]), 1);
			}
			else
			{
				d["valLeft"] = vSelectedBeltsData[0]["width"];
			}
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			//Drive pulley data
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=54";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=46";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = GetPulleyDsgnMulti(GetDifferentPulleysId(System.Convert.ToInt32(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])), System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);

			var beltId3 = System.Convert.ToInt32(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"]);
			if (System.Convert.ToBoolean(System.Convert.ToBoolean(beltId3 == 26) || System.Convert.ToBoolean(beltId3 == 27) || System.Convert.ToBoolean(beltId3 == 28) || System.Convert.ToBoolean(beltId3 == 29)))
			{
				d = td.NewRow();
				d["Name"] = "";
				vMessages.RowFilter = "id=55";
				d["valLeft"] = vMessages[0]["txt"];
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 2;
				d["txt"] = vMessages[0]["txt"];
				td.Rows.Add(d);
			}

			d = td.NewRow();
			vMessages.RowFilter = "id=56";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			var taper = GetTaperLockMulti(System.Convert.ToString(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]));
			if (!string.IsNullOrEmpty(taper))
			{
				d = td.NewRow();
				vMessages.RowFilter = "id=57";
				d["Name"] = vMessages[0]["txt"];
				vMessages.RowFilter = "id=59";
				switch (GetDifferentPulleysId(System.Convert.ToInt32(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])))
				{
					case 102:
					case 103:
					case 104:
					case 105:
					case 110:
					case 111:
					case 112:
					case 114:
					case 115:
					case 116:
					case 121:
					case 122:
					case 140:
					case 141:
					case 142: //FENDAZA Taper Lock
						if (My.MySettingsProperty.Settings.Inch)
						{
							if (string.Equals(tbShaftDriveRM.Text, ""))
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + "-...");
							}
							else
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + "-" + _main.GetFraction(System.Convert.ToDouble(tbShaftDriveRM.Text.Replace(",", "."), numFormat)));
							}

						}
						else
						{
							d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + (string.Equals(tbShaftDriveRM.Text, "") ? "-...MM" : "-" + tbShaftDriveRM.Text + "MM"));
						}
						break;
					default:
						if (My.MySettingsProperty.Settings.Inch)
						{
							if (string.Equals(tbShaftDriveRM.Text, ""))
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + "X...");
							}
							else
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + "X" + tbShaftDriveRM.Text);
							}
						}
						else
						{
							d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + (string.Equals(tbShaftDriveRM.Text, "") ? "X...MM" : "X" + tbShaftDriveRM.Text + "MM"));
						}
						break;
				}
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 1;
				td.Rows.Add(d);
				d = td.NewRow();
				vMessages.RowFilter = "id=58";
				d["Name"] = vMessages[0]["txt"];
				if (My.MySettingsProperty.Settings.Inch)
					d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
				vMessages.RowFilter = "id=59";
				d["valLeft"] = Interaction.IIf(string.Equals(tlFit[0], "!") | string.Equals(tlFit[1], "!"), vMessages[0]["txt"], (tlFit[0] + " -- ") + tlFit[1]);
				if (My.MySettingsProperty.Settings.Inch)
				{
					if (string.Equals(tlFit[0], "!") | string.Equals(tlFit[1], "!"))
					{
						d["valLeft"] = vMessages[0]["txt"];
					}
					else
					{
						d["valLeft"] = System.Convert.ToString(Math.Round(_unitConverter.ConvertMMToInch(System.Convert.ToDouble(tlFit[0])), 3)) + " -- " + System.Math.Round(_unitConverter.ConvertMMToInch(System.Convert.ToDouble(tlFit[1])), 3);
					}
				}
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 1;
				td.Rows.Add(d);
			}
			//Driven pulley data
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=60";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=46";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = GetPulleyDsgnMulti(GetDifferentPulleysId(System.Convert.ToInt32(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])), System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]), System.Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			var beltId2 = System.Convert.ToInt32(vResults[0]["beltid"]);
			if (System.Convert.ToBoolean(System.Convert.ToBoolean(beltId2 == 26) || System.Convert.ToBoolean(beltId2 == 27) || System.Convert.ToBoolean(beltId2 == 28) || System.Convert.ToBoolean(beltId2 == 29)))
			{
				d = td.NewRow();
				d["Name"] = "";
				vMessages.RowFilter = "id=55";
				d["valLeft"] = vMessages[0]["txt"];
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 2;
				d["txt"] = vMessages[0]["txt"];
				td.Rows.Add(d);
			}
			d = td.NewRow();
			vMessages.RowFilter = "id=56";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
			d["valLeft"] = Convert.ToString(Math.Round(Convert.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]), 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Convert.ToDouble(d["valLeft"])), 3);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			taper = GetTaperLockMulti(System.Convert.ToString(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]));
			if (!string.IsNullOrEmpty(taper))
			{
				d = td.NewRow();
				vMessages.RowFilter = "id=57";
				d["Name"] = vMessages[0]["txt"];
				vMessages.RowFilter = "id=59";
				switch (GetDifferentPulleysId(System.Convert.ToInt32(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"])))
				{
					case 102:
					case 103:
					case 104:
					case 105:
					case 110:
					case 111:
					case 112:
					case 114:
					case 115:
					case 116:
					case 121:
					case 122:
					case 140:
					case 141:
					case 142: //FENDAZA Taper Lock
						if (My.MySettingsProperty.Settings.Inch)
						{
							if (string.Equals(tbShaftDriveNM.Text, ""))
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + "-...");
							}
							else
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + "-" + _main.GetFraction(System.Convert.ToDouble(tbShaftDriveNM.Text.Replace(",", "."), numFormat)));
							}

						}
						else
						{
							d["valLeft"] = (Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA " + taper + (string.Equals(tbShaftDriveNM.Text, "") ? "-...MM" : "-" + tbShaftDriveNM.Text + "MM")));
						}
						break;
					default:
						if (My.MySettingsProperty.Settings.Inch)
						{
							if (string.Equals(tbShaftDriveNM.Text, ""))
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + "X...");

							}
							else
							{
								d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + "X" + tbShaftDriveNM.Text);

							}
						}
						else
						{
							d["valLeft"] = Interaction.IIf(string.Equals(taper, "$"), vMessages[0]["txt"], "FENDAZA TB" + taper + (string.Equals(tbShaftDriveNM.Text, "") ? "X...MM" : "X" + tbShaftDriveNM.Text + "MM"));
						}
						break;
				}
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 1;
				td.Rows.Add(d);
				d = td.NewRow();
				vMessages.RowFilter = "id=58";
				d["Name"] = vMessages[0]["txt"];
				if (My.MySettingsProperty.Settings.Inch)
					d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
				vMessages.RowFilter = "id=59";
				d["valLeft"] = Interaction.IIf(string.Equals(tlFit[0], "!") | string.Equals(tlFit[1], "!"), vMessages[0]["txt"], (tlFit[0] + " -- ") + tlFit[1]);
				if (My.MySettingsProperty.Settings.Inch)
				{
					if (string.Equals(tlFit[0], "!") | string.Equals(tlFit[1], "!"))
					{
						d["valLeft"] = vMessages[0]["txt"];
					}
					else
					{
						d["valLeft"] = System.Convert.ToString(System.Math.Round(_unitConverter.ConvertMMToInch(System.Convert.ToDouble(tlFit[0])), 3)) + " -- " + System.Math.Round(_unitConverter.ConvertMMToInch(System.Convert.ToDouble(tlFit[1])), 3);
					}
				}
				d["Less"] = false;
				d["More"] = true;
				d["FontSize"] = 8;
				d["FontStyle"] = FontStyle.Regular;
				d["Span"] = 1;
				td.Rows.Add(d);

			}
			//Forces
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=61";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=62";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(HLSnewM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(HLSnewM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=63";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(HLSusedM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(HLSusedM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=64";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(HLDnewM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(HLDnewM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=65";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(HLDusedM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(HLDusedM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=66";
			d["Name"] = vMessages[0]["txt"];
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 9;
			d["FontStyle"] = FontStyle.Bold;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=67";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(TnewM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(TnewM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=68";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
			d["valLeft"] = Convert.ToString(Math.Round(TusedM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(TusedM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=69";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[kg]", "[lbs]");
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=70";
			d["Name"] = "   " + vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(FDnewM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(FDnewM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=71";
			d["Name"] = "   " + vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(FDusedM, 2));
			if (My.MySettingsProperty.Settings.Inch)
				d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(FDusedM), 2);
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			d["img"] = "pen1.jpg";
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 3;
			td.Rows.Add(d);
			//Frequencies
			d = td.NewRow();
			vMessages.RowFilter = "id=72";
			d["Name"] = vMessages[0]["txt"];
			if (My.MySettingsProperty.Settings.Inch)
				d["Name"] = d["Name"].ToString().Replace("[Hz]", "[/s]");
			d["valLeft"] = "";
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 3;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=70";
			d["Name"] = "   " + vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(FnewM, 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			vMessages.RowFilter = "id=71";
			d["Name"] = "   " + vMessages[0]["txt"];
			d["valLeft"] = Convert.ToString(Math.Round(FusedM, 2));
			d["Less"] = false;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 1;
			td.Rows.Add(d);
			d = td.NewRow();
			d["img"] = "frequency1.jpg";
			d["Name"] = "";
			d["valLeft"] = "";
			d["Less"] = true;
			d["More"] = true;
			d["FontSize"] = 8;
			d["FontStyle"] = FontStyle.Regular;
			d["Span"] = 3;
			td.Rows.Add(d);
			VDet2 = td.DefaultView;
		}
	}
}
