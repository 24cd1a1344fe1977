using System;
using System.Data;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

#pragma warning disable RedundantCast, CS0108

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void FillDetailsTableSynchMulti()
        {
            BeltIdReport = Conversions.ToInteger(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["beltid"]);

            td.Rows.Clear();

            DataRow d;
            string pitchcodeD;
            string pitchcodeN;

            d = td.NewRow();
            d["Name"] = "";
            d["valLeft"] = "";
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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

            d = td.NewRow();
            vMessages.RowFilter = "id=33";
            d["Name"] = vMessages[0]["txt"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[kW]", "[HP]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(tblInput.Rows[0]["tbRPM"]), 2));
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
            {
                d["Name"] = d["Name"].ToString().Replace("[Nm]", "[lb.ft]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(tblInput.Rows[0]["tbTM"]), 2));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=35";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(tblInput.Rows[0]["tbSFS"]), 2));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=36";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(tblInput.Rows[0]["tbSDriveRM"]), 2));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=37";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(tblInput.Rows[0]["tbSDriveNM"]), 2));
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
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Math.Round(OverallWidth2, 2);
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Math.Round(OverallLength2, 2);
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Math.Round(OverallHeight2, 2);
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["CD"]), 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(SpM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=44";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DrivenSpeed"]), 2));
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
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            vMessages.RowFilter = "id=53";
            d["Name"] = vMessages[0]["txt"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = true;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=49";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["SF"]), 2));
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
            {
                d["Name"] = d["Name"].ToString().Replace("[kW]", "[HP]");
            }
            d["valLeft"] = Math.Round(Conversions.ToDouble(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["SF"], tblInput.Rows[0]["tbRPM"])), 2);
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            if (Operators.ConditionalCompareObjectEqual(vSelectedBeltsData[0]["Id"], 34, false) || Operators.ConditionalCompareObjectEqual(vSelectedBeltsData[0]["Id"], 38, false))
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
            {
                d["Name"] = d["Name"].ToString().Replace("[kg]", "[lbs]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(MLM * BeltLength2 / 1000.0, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            d["valLeft"] = GetPulleyDsgnMulti(BeltIdReport, Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            if (Conversions.ToString(d["valLeft"]).IndexOf("TB") > 0)
            {
                d = td.NewRow();
                d["Name"] = "";
                vMessages.RowFilter = "id=73";
                d["valLeft"] = vMessages[0]["txt"];
                d["Less"] = false;
                d["More"] = true;
                d["FontSize"] = 8;
                d["FontStyle"] = FontStyle.Regular;
                d["Span"] = 2;
                d["txt"] = vMessages[0]["txt"];
                td.Rows.Add(d);
            }
            else
            {
                d = td.NewRow();
                d["Name"] = "";
                vMessages.RowFilter = "id=74";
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"], synchpitch), 3.14159)), 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=75";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"]), 0));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=76";
            d["Name"] = vMessages[0]["txt"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Math.Round(synchpitch, 2);
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            pitchcodeD = GetTaperLockMulti(Conversions.ToString(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveR"])));
            if (!string.IsNullOrEmpty(pitchcodeD))
            {
                d = td.NewRow();
                vMessages.RowFilter = "id=57";
                d["Name"] = vMessages[0]["txt"];
                vMessages.RowFilter = "id=59";
                if (My.MySettingsProperty.Settings.Inch)
                {
                    if (tbShaftDriveRM.Text == "")
                    {
                        d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeD == "$", vMessages[0]["txt"], "FENDAZA TB" + pitchcodeD + "X..."));
                    }
                    else
                    {
                        d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeD == "$", vMessages[0]["txt"], "FENDAZA TB" + pitchcodeD + "X" + tbShaftDriveRM.Text));
                    }
                }
                else
                {
                    d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeD == "$", vMessages[0]["txt"], Operators.ConcatenateObject("FENDAZA TB" + pitchcodeD, Interaction.IIf(tbShaftDriveRM.Text == "", "X...MM", "X" + tbShaftDriveRM.Text + "MM"))));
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
                vMessages.RowFilter = "id=59";
                d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(tlFit[0] == "!" | tlFit[1] == "!", vMessages[0]["txt"], tlFit[0] + " -- " + tlFit[1]));
                d["Less"] = false;
                d["More"] = true;
                d["FontSize"] = 8;
                d["FontStyle"] = FontStyle.Regular;
                d["Span"] = 1;
                td.Rows.Add(d);
            }

            d = td.NewRow();
            d["Name"] = "";
            d["valLeft"] = "";
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            d["valLeft"] = GetPulleyDsgnMulti(BeltIdReport, Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]), Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["NoBelts"]));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            if (Conversions.ToString(d["valLeft"]).IndexOf("TB") > 0)
            {
                d = td.NewRow();
                d["Name"] = "";
                vMessages.RowFilter = "id=73";
                d["valLeft"] = vMessages[0]["txt"];
                d["Less"] = false;
                d["More"] = true;
                d["FontSize"] = 8;
                d["FontStyle"] = FontStyle.Regular;
                d["Span"] = 2;
                d["txt"] = vMessages[0]["txt"];
                td.Rows.Add(d);
            }
            else
            {
                d = td.NewRow();
                d["Name"] = "";
                vMessages.RowFilter = "id=74";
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
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(Operators.DivideObject(Operators.MultiplyObject(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"], synchpitch), 3.14159)), 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            d = td.NewRow();
            vMessages.RowFilter = "id=75";
            d["Name"] = vMessages[0]["txt"];
            d["valLeft"] = Conversions.ToString(Math.Round(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"]), 0));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=76";
            d["Name"] = vMessages[0]["txt"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[mm]", "[in.]");
            }
            d["valLeft"] = Math.Round(synchpitch, 2);
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            pitchcodeN = GetTaperLockMulti(Conversions.ToString(Conversions.ToDouble(vResults[dgvResults2.Rows.IndexOf(dgvResults2.SelectedRows[0])]["DriveN"])));
            if (!string.IsNullOrEmpty(pitchcodeN))
            {
                d = td.NewRow();
                vMessages.RowFilter = "id=57";
                d["Name"] = vMessages[0]["txt"];
                vMessages.RowFilter = "id=59";
                if (My.MySettingsProperty.Settings.Inch)
                {
                    if (tbShaftDriveNM.Text == "")
                    {
                        d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeN == "$", vMessages[0]["txt"], "FENDAZA TB" + pitchcodeN + "X..."));
                    }
                    else
                    {
                        d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeN == "$", vMessages[0]["txt"], "FENDAZA TB" + pitchcodeN + "X" + tbShaftDriveNM.Text));
                    }
                }
                else
                {
                    d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(pitchcodeN == "$", vMessages[0]["txt"], Operators.ConcatenateObject("FENDAZA TB" + pitchcodeN, Interaction.IIf(tbShaftDriveNM.Text == "", "X...MM", "X" + tbShaftDriveNM.Text + "MM"))));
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
                vMessages.RowFilter = "id=59";
                d["valLeft"] = RuntimeHelpers.GetObjectValue(Interaction.IIf(tlFit[0] == "!" | tlFit[1] == "!", vMessages[0]["txt"], tlFit[0] + " -- " + tlFit[1]));
                d["Less"] = false;
                d["More"] = true;
                d["FontSize"] = 8;
                d["FontStyle"] = FontStyle.Regular;
                d["Span"] = 1;
                td.Rows.Add(d);
            }

            d = td.NewRow();
            d["Name"] = "";
            d["valLeft"] = "";
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(HLSnewM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(HLSusedM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(HLDnewM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(HLDusedM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(TnewM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[N]", "[lb]");
            }
            d["valLeft"] = Conversions.ToString(Math.Round(TusedM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertNToLB(Conversions.ToDouble(d["valLeft"])), 3);
            }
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
            {
                d["Name"] = d["Name"].ToString().Replace("[kg]", "[lbs]");
            }
            d["valLeft"] = "";
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 3;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=70";
            d["Name"] = Operators.ConcatenateObject("   ", vMessages[0]["txt"]);
            d["valLeft"] = Conversions.ToString(Math.Round(FDnewM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(Conversions.ToDouble(d["valLeft"])), 3);
            }
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=71";
            d["Name"] = Operators.ConcatenateObject("   ", vMessages[0]["txt"]);
            d["valLeft"] = Conversions.ToString(Math.Round(FDusedM, 2));
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["valLeft"] = Math.Round(_unitConverter.ConvertKgToLbs(Conversions.ToDouble(d["valLeft"])), 3);
            }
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

            d = td.NewRow();
            vMessages.RowFilter = "id=72";
            d["Name"] = vMessages[0]["txt"];
            if (My.MySettingsProperty.Settings.Inch)
            {
                d["Name"] = d["Name"].ToString().Replace("[Hz]", "[/s]");
            }
            d["valLeft"] = "";
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 3;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=70";
            d["Name"] = Operators.ConcatenateObject("   ", vMessages[0]["txt"]);
            d["valLeft"] = Conversions.ToString(Math.Round(FnewM, 2));
            d["Less"] = false;
            d["More"] = true;
            d["FontSize"] = 8;
            d["FontStyle"] = FontStyle.Regular;
            d["Span"] = 1;
            td.Rows.Add(d);

            d = td.NewRow();
            vMessages.RowFilter = "id=71";
            d["Name"] = Operators.ConcatenateObject("   ", vMessages[0]["txt"]);
            d["valLeft"] = Conversions.ToString(Math.Round(FusedM, 2));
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
