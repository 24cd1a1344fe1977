/*
 * Loads this form's localized captions, language, belt, pulley, length and groove lists, and
 * message and warning tables from an OleDb database, and can also write control captions back into
 * it. Every method shares the form-level conn, str, comm, dr, da and ds fields, overwriting them
 * and usually opening and closing conn around its own query, so the methods must run one at a time
 * and a reader must be closed before the next command. Several methods read other combos: pulleys,
 * lengths and grooves use cmbBeltType.SelectedValue, grooves also use cmbDriver, and messages,
 * warnings and GetBeltType use cmbLng. When the Inch setting is on, queries convert millimetres by
 * dividing by 25.4, and conversion objects are bound in place of raw tables.
 */
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;
using System.Windows.Forms;
using System.Runtime.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
            /// <summary>
            /// Walks the control tree under container depth first and inserts one labels row per
            /// Label or Button, recursing into every child control so nested panels are covered
            /// too. It needs conn to be open already, because it calls ExecuteNonQuery without
            /// opening it; the name argument is only passed down to the recursive calls.
            /// </summary>
            private Control FillLabels(Control container, string name)
            {
                foreach (Control ctrl in container.Controls)
                {
                    if (ctrl is Label | ctrl is Button)
                    {
                        // Each row gets the fixed page id 'plantmapping', language id 1, a null
                        // tooltip, and 0 for fontsize and fontbold. FillForm treats that 0
                        // fontsize as "keep the designer font". Only controlid and txt are bound
                        // through the two ? placeholders.
                        str = "insert into labels (pgid, controlid, lng_id, txt, tooltip, fontsize, fontbold) values (";
                        str += "'plantmapping', ";
                        str += "?, ";
                        str += "1, ";
                        str += "?, ";
                        str += "null, 0, 0)";
                        comm = new OleDbCommand(str, conn);
                        // OleDb binds ? placeholders by position, not by name, so these two
                        // AddWithValue calls must stay in the same order as the placeholders in
                        // the SQL.
                        comm.Parameters.AddWithValue("@controlid", ctrl.Name);
                        comm.Parameters.AddWithValue("@txt", ctrl.Text);
                        comm.ExecuteNonQuery();
                    }
                    var lbl = FillLabels(ctrl, name);
                    if (lbl != null)
                    {
                        if (lbl is Label | lbl is Button)
                        {
                            str = "insert into labels (pgid, controlid, lng_id, txt, tooltip, fontsize, fontbold) values (";
                            str += "'plantmapping', ";
                            str += "?, ";
                            str += "1, ";
                            str += "?, ";
                            str += "null, 0, 0)";
                            comm = new OleDbCommand(str, conn);
                            comm.Parameters.AddWithValue("@controlid", lbl.Name);
                            comm.Parameters.AddWithValue("@txt", lbl.Text);
                            comm.ExecuteNonQuery();
                        }

                        return lbl;
                    }
                }

                return null;
            }

            /// <summary>
            /// Applies the stored captions and fonts for language lng to the controls named in the
            /// Labels rows for page 'plantmapping', then adjusts one button's size for certain
            /// languages. The caller must pass a language id, because lng is concatenated straight
            /// into the SQL.
            /// </summary>
            private void FillForm(int lng)
            {
                conn.Open();
                str = "select * from Labels where pgid='plantmapping' and lng_id=" + Conversions.ToString(lng);
                comm = new OleDbCommand(str, conn);
                dr = comm.ExecuteReader();

                Control c = null;
                while (dr.Read())
                {
                    try
                    {
                        // Find with true also searches nested containers. When no control has that
                        // name it returns an empty array, so [0] throws and the catch skips the
                        // row, which makes rows for controls missing from this form harmless.
                        c = this.Controls.Find(Conversions.ToString(dr["controlid"]), true)[0];
                    }
                    catch (Exception Ex)
                    {
                        continue;
                    }

                    // A stored "<br>" becomes a CRLF line break, so one text cell can hold a
                    // multi-line caption.
                    c.Text = Conversions.ToString(_main.GetVal(dr["txt"])).Replace("<br>", "\r\n");
                    // In inch mode, unit markers in parentheses are swapped for imperial ones,
                    // including the Cyrillic markers. For example, "Power (kW)" becomes "Power
                    // (HP)" and "Length (mm)" becomes "Length (in.)". Only text inside these exact
                    // parenthesised forms is changed.
                    if (My.MySettingsProperty.Settings.Inch)
                        c.Text = c.Text.Replace("(mm)", "(in.)").Replace("(kW)", "(HP)").Replace("(Nm)", "(lb.ft)").Replace("(мм)", "(дюйм)").Replace("(кВ)", "(Л.С.)").Replace("(Nm)", "(Нм)").Replace("(N)", "(lb)").Replace("(kg)", "(lbs)");

                    // A fontsize of 0 leaves the control's existing font alone. Any other value
                    // replaces the font with Verdana at that size, bold when fontbold is nonzero
                    // and regular when it is 0.
                    if (Operators.ConditionalCompareObjectNotEqual(dr["fontsize"], 0, false))
                    {
                        if (Operators.ConditionalCompareObjectEqual(dr["fontbold"], 0, false))
                        {
                            Font fnt = new Font("Verdana", Conversions.ToSingle(dr["fontsize"]), FontStyle.Regular);
                            c.Font = fnt;
                        }
                        else
                        {
                            Font fnt = new Font("Verdana", Conversions.ToSingle(dr["fontsize"]), FontStyle.Bold);
                            c.Font = fnt;
                        }
                    }
                }

                // The reader is closed before the connection because both are shared fields that
                // the next Fill method reuses.
                dr.Close();
                conn.Close();

                switch (lng)
                {
                    // For language id 3 the Clear All button is set to 90 by 40 pixels. Every
                    // other id leaves the button at its designer size.
                    case 3:
                        {
                            Point sz = new Point(90, 40);
                            System.Drawing.Size x = new Size(sz);
                            btnClearAll.Size = x;
                            break;
                        }

                    default:
                        {
                            break;
                        }
                }
            }

            /// <summary>
            /// Binds cmbLng to every Language row, ordered by id, with id as the value and name as
            /// the displayed text. Later methods such as FillMessages, MakeWarningsTables and
            /// GetBeltType read cmbLng.SelectedValue, so this binding must happen first.
            /// </summary>
            private void FillLng()
            {
                conn.Open();
                str = "select id, [name] from [Language] order by id";
                da = new OleDbDataAdapter(str, conn);
                ds = new DataSet();
                da.Fill(ds);
                var vLng = ds.Tables[0].DefaultView;
                conn.Close();
                cmbLng.DataSource = vLng;
                cmbLng.ValueMember = "id";
                cmbLng.DisplayMember = "name";
            }

            /// <summary>
            /// Fills cmbBeltType with only the belts flagged VisibleInPlantMapping = 1, in
            /// diagramorder, with id as the value. FillCmbPulleys and FillCmbLengths both depend on
            /// its SelectedValue being set.
            /// </summary>
            private void FillBeltType()
            {
                str = "select id, diagramname from Belts where VisibleInPlantMapping = 1 order by diagramorder";
                conn.Open();
                da = new OleDbDataAdapter(str, conn);
                ds = new DataSet();
                da.Fill(ds);
                cmbBeltType.DataSource = ds.Tables[0];
                cmbBeltType.ValueMember = "id";
                cmbBeltType.DisplayMember = "diagramname";
                conn.Close();
            }

            /// <summary>
            /// Fills the driver and driven pulley combos for the selected belt, and collects their
            /// diameter values in arrP. The belt id goes through GetDifferentPulleysId before it is
            /// used as belt_id, and only rows with status 1 or 2 are returned.
            /// </summary>
            private void FillCmbPulleys()
            {
                // In the metric query a status 2 row gets " #" appended to its diameter, for
                // example "100 #". Rows are sorted by the numeric value of DatumDiam rather than
                // by its text.
                str = "select id, iif(status=2, DatumDiam + ' #', DatumDiam) as diam, status from PulleysDiameters where belt_id=" + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(cmbBeltType.SelectedValue))) + " and status in (1,2) order by val(DatumDiam)";

                // The inch path applies only to non-synchronous belts. With a synchronous belt,
                // inch mode still uses the metric query in the else branch.
                if (My.MySettingsProperty.Settings.Inch && isSynchBelt == false)
                {
                    // This query returns the millimetre value as diamMM and the inch value as
                    // diam, rounded to 3 places. For example, 100 mm gives 100 / 25.4 = 3.937,
                    // shown as "3.937 #" when status is 2. The column order id, diamMM, diam
                    // matches the indexes that LoadDataPulleys reads.
                    str = "select id, datumDiam as diamMM, iif(status=2, trim(str(round(DatumDiam / 25.4, 3))) + ' #', round(DatumDiam / 25.4, 3)) as diam, status from PulleysDiameters where belt_id=" + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(cmbBeltType.SelectedValue))) + " and status in (1,2) order by val(DatumDiam)";
                    da = new OleDbDataAdapter(str, conn);
                    ds = new DataSet();
                    da.Fill(ds);

                    var pulleysMMconvDriver = LoadDataPulleys(ds.Tables[0]);
                    cmbDriver.DataSource = pulleysMMconvDriver;

                    // A second DataSet and a second list are filled so that the driver and driven
                    // combos bind to separate objects. Because of that, choosing a pulley in one
                    // combo does not move the selection in the other.
                    ds1 = new DataSet();
                    da.Fill(ds1);

                    var pulleysMMconvDriven = LoadDataPulleys(ds1.Tables[0]);
                    cmbDriven.DataSource = pulleysMMconvDriven;
                    conn.Close();

                    // vPulleys keeps a reference to this table, so it stays valid even after a
                    // later Fill method assigns a new DataSet to ds.
                    vPulleys = ds.Tables[0].DefaultView;
                    arrP = new ArrayList();
                    // arrP receives the diam column, including any " #" suffix, for rows whose
                    // status is not 0. Clearing the filter afterwards makes vPulleys show every
                    // loaded row again.
                    vPulleys.RowFilter = "status <> 0";
                    for (int i = 0; i <= vPulleys.Count - 1; i++)
                        arrP.Add(vPulleys[i]["diam"]);
                    vPulleys.RowFilter = "";
                }
                else
                {
                    conn.Open();
                    da = new OleDbDataAdapter(str, conn);
                    ds = new DataSet();
                    da.Fill(ds);
                    // As in the inch branch, the driven combo gets its own DataSet so that the two
                    // combos keep independent selections.
                    ds1 = new DataSet();
                    da.Fill(ds1);
                    // The data source is set to null first, so the combo is fully rebound when
                    // this runs again for another belt type.
                    cmbDriver.DataSource = null;
                    cmbDriver.DataSource = ds.Tables[0];
                    cmbDriver.DisplayMember = "diam";
                    cmbDriver.ValueMember = "id";
                    cmbDriven.DataSource = null;
                    cmbDriven.DataSource = ds1.Tables[0];
                    cmbDriven.DisplayMember = "diam";
                    cmbDriven.ValueMember = "id";
                    conn.Close();

                    vPulleys = ds.Tables[0].DefaultView;
                    arrP = new ArrayList();
                    vPulleys.RowFilter = "status <> 0";
                    for (int i = 0; i <= vPulleys.Count - 1; i++)
                        arrP.Add(vPulleys[i]["diam"]);
                    vPulleys.RowFilter = "";
                }
            }

            /// <summary>
            /// Loads the belt lengths for the selected belt type into cmbLength, and in metric mode
            /// also into cmbLengthIn. The millimetre values are collected in arrL, and then the
            /// default length is selected. The finally block closes conn even when a query or a
            /// conversion throws.
            /// </summary>
            private void FillCmbLengths()
            {
                conn.Open();
                try
                {
                // blidx stays 0 when the belt has no row, so SetDefaultBeltLength then selects the
                // first length.
                int blidx = 0;
                str = "select DefaultBeltLengthIndex from Belts where id = " + cmbBeltType.SelectedValue;
                comm = new OleDbCommand(str, conn);
                dr = comm.ExecuteReader();
                if (dr.HasRows == true)
                {
                    dr.Read();
                    blidx = Conversions.ToInteger(dr["DefaultBeltLengthIndex"]);
                }

                dr.Close();

                // lengthin falls back to 1 when BeltLengthIn is null, so every row has a value to
                // show in cmbLengthIn.
                str = "select id, BeltLength as length, iif(isnull(BeltLengthIn), 1, BeltLengthIn) as lengthin from BeltsLengths where belt_id=" + cmbBeltType.SelectedValue + " order by BeltLength";

                if (My.MySettingsProperty.Settings.Inch)
                {
                    // The inch length is the millimetre length divided by 25.4, rounded to 3
                    // places and returned as trimmed text. For example, 550 gives "21.654".
                    str = "select id, BeltLength, trim(str(round(val(BeltLength / 25.4), 3))) as BeltLengthInch from BeltsLengths where belt_id=" + cmbBeltType.SelectedValue + " order by BeltLength";
                    da = new OleDbDataAdapter(str, conn);
                    ds = new DataSet();
                    da.Fill(ds);

                    var blMMconvLength = LoadDataBelts(ds.Tables[0]);
                    cmbLength.DataSource = blMMconvLength;
                    conn.Close();

                    vLengths = ds.Tables[0].DefaultView;
                    arrL = new ArrayList();
                    // arrL always stores the millimetre BeltLength as a double, even though the
                    // combo shows inches.
                    for (int i = 0; i <= vLengths.Count - 1; i++)
                        arrL.Add((double)Conversion.Val(vLengths[i]["BeltLength"]));
                    SetDefaultBeltLength(blidx);
                    // The separate inch-length combo, its picture box and its label are hidden in
                    // inch mode, because cmbLength already shows inches there.
                    cmbLengthIn.Visible = false;
                    pbLengthIn.Visible = false;
                    lblBLIn.Visible = false;
                }
                else
                {
                    da = new OleDbDataAdapter(str, conn);
                    ds = new DataSet();
                    da.Fill(ds);
                    cmbLength.DataSource = ds.Tables[0];
                    cmbLength.DisplayMember = "length";
                    cmbLength.ValueMember = "id";
                    // cmbLength and cmbLengthIn are bound to the same DataTable, so they share one
                    // currency position: selecting a length in one selects the same row in the
                    // other.
                    cmbLengthIn.DataSource = ds.Tables[0];
                    cmbLengthIn.DisplayMember = "lengthin";
                    cmbLengthIn.ValueMember = "id";
                    conn.Close();

                    arrL = new ArrayList();
                    for (int i = 0; i <= ds.Tables[0].Rows.Count - 1; i++)
                        arrL.Add(Conversion.Val(ds.Tables[0].Rows[i]["length"]));
                    SetDefaultBeltLength(blidx);
                }
                }
                finally
                {
                    conn.Close();
                }
            }

            /// <summary>
            /// Picks the starting length. For belt type ids 17, 19, 23, 26, 27, 28, 29, 39 and 40
            /// it types a fixed length into cmbLength; for any other id it selects the row at
            /// blidx.
            /// </summary>
            private void SetDefaultBeltLength(int blidx)
            {
                var beltTypeSelVal = cmbBeltType.SelectedValue;
                // SelectedValue is an object, so the VB comparison helper is used to compare it
                // numerically with each id.
                if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 17, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        // Each inch string equals the millimetre text in the else branch divided
                        // by 25.4 and rounded to 3 places. For example, 550 / 25.4 = 21.6535,
                        // which gives "21.654".
                        cmbLength.Text = "21.654";
                    }
                    else
                    {
                        cmbLength.Text = "550";
                    }

                    // The Leave handler is called directly, with a null EventArgs, so that the
                    // typed text goes through the same handling as when focus leaves cmbLength.
                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 19, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "43.701";
                    }
                    else
                    {
                        cmbLength.Text = "1110";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 23, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "37.008";
                    }
                    else
                    {
                        cmbLength.Text = "940";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 26, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "8.661";
                    }
                    else
                    {
                        cmbLength.Text = "220";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 27, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "21.654";
                    }
                    else
                    {
                        cmbLength.Text = "550";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 28, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "32.677";
                    }
                    else
                    {
                        cmbLength.Text = "830";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 29, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "78.740";
                    }
                    else
                    {
                        cmbLength.Text = "2000";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 39, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "25.984";
                    }
                    else
                    {
                        cmbLength.Text = "660";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else if (Operators.ConditionalCompareObjectEqual(beltTypeSelVal, 40, false))
                {
                    if (My.MySettingsProperty.Settings.Inch)
                    {
                        cmbLength.Text = "29.134";
                    }
                    else
                    {
                        cmbLength.Text = "740";
                    }

                    cmbLength_Leave(cmbLength, null);
                }
                else
                {
                    // An index outside the bound list makes SelectedIndex throw
                    // ArgumentOutOfRangeException, so DefaultBeltLengthIndex has to fall within
                    // the lengths loaded for that belt.
                    cmbLength.SelectedIndex = blidx;
                }
            }

            /// <summary>
            /// Turns the rows of the inch pulley query into _pulleysMMconversion items, reading
            /// column 0 as the id, column 1 as the millimetre diameter and column 2 as the inch
            /// diameter.
            /// </summary>
            private IEnumerable<_pulleysMMconversion> LoadDataPulleys(DataTable dt)
            {
                var listRslt = new List<_pulleysMMconversion>();
                var obj = new _pulleysMMconversion();
                for (int i = 0; i <= dt.Rows.Count - 1; i++)
                {
                    obj = new _pulleysMMconversion();
                    obj.Id = Conversions.ToInteger(dt.Rows[i][0]);
                    // A "#" found after the first character marks a status 2 row. The " #" is
                    // stripped before parsing and added back afterwards, so "3.937 #" stays "3.937
                    // #".
                    if (dt.Rows[i][1].ToString().IndexOf("#") > 0)
                    {
                        obj.DatumDiam = Convert.ToDouble(dt.Rows[i][1].ToString().Replace(" #", "").Replace(",", "."), numFormat).ToString() + " #";
                    }
                    else
                    {
                        obj.DatumDiam = Conversions.ToString(Convert.ToDouble(dt.Rows[i][1].ToString().Replace(" #", "").Replace(",", "."), numFormat));
                    }

                    if (dt.Rows[i][2].ToString().IndexOf("#") > 0)
                    {
                        obj.DatumDiamInch = Convert.ToDouble(dt.Rows[i][2].ToString().Replace(" #", "").Replace(",", "."), numFormat).ToString() + " #";
                    }
                    else
                    {
                        obj.DatumDiamInch = Conversions.ToString(Convert.ToDouble(dt.Rows[i][2].ToString().Replace(" #", "").Replace(",", "."), numFormat));
                    }

                    listRslt.Add(obj);
                }

                return listRslt;
            }

            /// <summary>
            /// Copies the inch length query into _beltsMMconversion items without parsing. Column 0
            /// is the id, column 1 the millimetre length and column 2 the inch text.
            /// </summary>
            private IEnumerable<_beltsMMconversion> LoadDataBelts(DataTable dt)
            {
                var listRslt = new List<_beltsMMconversion>();
                var obj = new _beltsMMconversion(); ;
                for (int i = 0; i <= dt.Rows.Count - 1; i++)
                {
                    obj = new _beltsMMconversion();
                    obj.Id = Conversions.ToInteger(dt.Rows[i][0]);
                    obj.BeltLength = Conversions.ToString(dt.Rows[i][1]);
                    obj.BeltLengthInch = Conversions.ToString(dt.Rows[i][2]);
                    listRslt.Add(obj);
                }

                return listRslt;
            }

            /// <summary>
            /// Works out the groove values for the chosen driver diameter, stores them in
            /// arrGrooves, shows them in cmbNG and selects the first one. It needs cmbDriver and
            /// cmbBeltType to be filled first.
            /// </summary>
            private void FillCmbGrooves()
            {
                arrGrooves = new ArrayList();
                arrGrooves.Clear();
                cmbNG.Items.Clear();
                string[] g;
                string ng = "";
                string driver = cmbDriver.Text;
                // In inch mode, for a non-synchronous belt and while opened is false, the lookup
                // needs a millimetre diameter. It takes that value from the selected conversion
                // item, or converts the typed inch text when nothing is selected.
                if (My.MySettingsProperty.Settings.Inch && isSynchBelt == false && opened == false)
                {
                    driver = "";
                    if (!Information.IsNothing(cmbDriver.SelectedItem))
                    {
                        var driverMMconv = (_pulleysMMconversion)cmbDriver.SelectedItem;
                        driver = driverMMconv.DatumDiam;
                    }
                    else
                    {
                        // The typed value has its " #" removed, is converted from inches to
                        // millimetres and is rounded to 3 places. For example, "3.937" gives about
                        // 100.
                        driver = Conversions.ToString(Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmbDriver.Text.Replace(" #", ""))), 3));
                    }

                    // The query picks the smallest pulley diameter that is greater than or equal
                    // to the driver value. The iif removes a trailing " #" by dropping the last
                    // two characters before val() compares the numbers.
                    str = "select top 1 id, DatumDiam, nogrooves from PulleysDiameters where val(DatumDiam)>=val(iif(right(?,1)='#', left(?,len(?) - 2), ?)) and belt_id=" + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(cmbBeltType.SelectedValue))) + " order by val(DatumDiam)";
                }
                else
                {
                    str = "select top 1 id, DatumDiam, nogrooves from PulleysDiameters where val(DatumDiam)>=val(iif(right(?,1)='#', left(?,len(?) - 2), ?)) and belt_id=" + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(cmbBeltType.SelectedValue))) + " order by val(DatumDiam)";
                }

                if (conn.State == ConnectionState.Closed)
                {
                    conn.Open();
                }

                // The four ? placeholders bind by position: the right() test, the left() text, the
                // len() argument and the plain value, in that order.
                comm = new OleDbCommand(str, conn);
                comm.Parameters.AddWithValue("@p1", driver ?? "");
                comm.Parameters.AddWithValue("@p2", cmbDriver.Text);
                comm.Parameters.AddWithValue("@p3", driver ?? "");
                comm.Parameters.AddWithValue("@p4", driver ?? "");
                dr = comm.ExecuteReader();
                // A match gives the pulley's nogrooves text, which can hold several
                // comma-separated values.
                if (dr.HasRows == true)
                {
                    dr.Read();
                    ng = Conversions.ToString(dr["nogrooves"]);
                    dr.Close();
                }
                else
                {
                    // When no diameter is large enough, the query falls back to the largest
                    // diameter at or below the driver value. When that also finds nothing, ng
                    // stays "1".
                    ng = "1";
                    dr.Close();
                    str = "select top 1 id, DatumDiam, nogrooves from PulleysDiameters where val(DatumDiam)<=val(iif(right(?,1)='#', left(?,len(?) - 2), ?)) and belt_id=" + Conversions.ToString(GetDifferentPulleysId(Conversions.ToInteger(cmbBeltType.SelectedValue))) + " order by val(DatumDiam) desc";
                    comm = new OleDbCommand(str, conn);
                    comm.Parameters.AddWithValue("@p1", driver ?? "");
                    comm.Parameters.AddWithValue("@p2", driver ?? "");
                    comm.Parameters.AddWithValue("@p3", driver ?? "");
                    comm.Parameters.AddWithValue("@p4", driver ?? "");
                    dr = comm.ExecuteReader();
                    if (dr.HasRows == true)
                    {
                        dr.Read();
                        ng = Conversions.ToString(dr["nogrooves"]);
                        dr.Close();
                    }
                    else
                    {
                        ng = "1";
                        dr.Close();
                    }
                }

                // Splitting "1,2,3" gives three entries, which are stored as 1, 2 and 3. Split
                // always returns at least one element, so cmbNG.SelectedIndex = 0 has an item to
                // select whenever the parse succeeds.
                g = Strings.Split(ng, ",");
                for (int i = 0; i <= g.Length - 1; i++)
                    arrGrooves.Add(Math.Round(Convert.ToDouble(g[i].Replace(",", "."), numFormat), 3));
                conn.Close();
                // With a synchronous belt in inch mode, cmbNG shows the values divided by 25.4,
                // for example 5 becomes 0.197. arrGrooves still keeps the unconverted values.
                if (My.MySettingsProperty.Settings.Inch == true && isSynchBelt == true)
                {
                    var gr = new ArrayList();
                    for (int i = 0; i <= g.Length - 1; i++)
                        gr.Add(Math.Round(Convert.ToDouble(g[i].Replace(",", "."), numFormat) / 25.4, 3)); // to Inch
                    for (int i = 0; i <= gr.Count - 1; i++)
                        cmbNG.Items.Add(gr[i]);
                    cmbNG.SelectedIndex = 0;
                }
                else
                {
                    for (int i = 0; i <= arrGrooves.Count - 1; i++)
                        cmbNG.Items.Add(arrGrooves[i]);
                    cmbNG.SelectedIndex = 0;
                }
            }

            /// <summary>
            /// Loads every Messages row for the language selected in cmbLng into vMessages,
            /// replacing the previous view.
            /// </summary>
            private void FillMessages()
            {
                conn.Open();
                str = "select * from Messages where lng_id=" + cmbLng.SelectedValue;
                da = new OleDbDataAdapter(str, conn);
                ds = new DataSet();
                da.Fill(ds);
                vMessages = ds.Tables[0].DefaultView;
                conn.Close();
            }

            /// <summary>
            /// Loads the Warnings rows for the selected language into vWarnings. It then starts
            /// GridWarnings and DetailWarnings as new, empty tables with one string column txt,
            /// dropping any rows collected before.
            /// </summary>
            private void MakeWarningsTables()
            {
                str = "select * from Warnings where lng_id=" + cmbLng.SelectedValue;
                conn.Open();
                da = new OleDbDataAdapter(str, conn);
                ds = new DataSet();
                da.Fill(ds);
                vWarnings = ds.Tables[0].DefaultView;
                conn.Close();
                GridWarnings = new DataTable();
                GridWarnings.Columns.Add("txt", typeof(string));
                DetailWarnings = new DataTable();
                DetailWarnings.Columns.Add("txt", typeof(string));
            }

            private void GetBelt()
            {
                if (conn.State == ConnectionState.Closed)
                {
                    conn.Open();
                }

                // The belt id comes from the first row of vBatchCheck, so that view must hold at
                // least one row. The subtype language comes from the saved lng setting, not from
                // cmbLng.
                str = "select belts.name, beltsubtype.name + '; ' + belts.name as belttype, beltsubtype.name + '; ' + belts.diagramname as belttype2, belts.diamcorrection from v_Belt where belts.id=" + Conversions.ToString(Conversions.ToInteger(vBatchCheck[0]["belttype"])) + " and beltsubtype.lng_id=" + Conversions.ToString(My.MySettingsProperty.Settings.lng);
                comm = new OleDbCommand(str, conn);
                dr = comm.ExecuteReader();
                // When several rows match, the last one read sets the label. When none match,
                // lblBeltD keeps its previous text.
                while (dr.Read())
                {
                    // Belt types 23 to 25 and 39 to 42 are labelled with the subtype plus the
                    // diagram name; all other types use the subtype plus the belt name.
                    switch (Conversions.ToInteger(vBatchCheck[0]["belttype"]))
                    {
                        case 23:
                        case 24:
                        case 25:
                        case 39:
                        case 40:
                        case 41:
                        case 42:
                            {
                                lblBeltD.Text = Conversions.ToString(dr["belttype2"]);
                                break;
                            }

                        default:
                            {
                                lblBeltD.Text = Conversions.ToString(dr["belttype"]);
                                break;
                            }
                    }
                }

                dr.Close();
                conn.Close();
            }

            /// <summary>
            /// Sets lblBeltD2 to the subtype and belt name for id, using the language selected in
            /// cmbLng. The label is unchanged when no row matches.
            /// </summary>
            private void GetBeltType(int id)
            {
                if (conn.State == ConnectionState.Closed)
                {
                    conn.Open();
                }

                str = "select belts.name, beltsubtype.name + '; ' + belts.name as belttype from v_Belt where belts.id=" + Conversions.ToString(id) + " and beltsubtype.lng_id=" + cmbLng.SelectedValue;
                comm = new OleDbCommand(str, conn);
                dr = comm.ExecuteReader();
                while (dr.Read())
                    lblBeltD2.Text = Conversions.ToString(dr["belttype"]);
                dr.Close();
                conn.Close();
            }

            /// <summary>
            /// Opens the help form modally through its default instance, so the click handler waits
            /// until the help form is closed.
            /// </summary>
            private void btnHelp_Click(object sender, EventArgs e)
            {
                My.MyProject.Forms.frmHelp.ShowDialog();
            }
    }
}
