/*
 * Copies a batch row into the drive input fields, keeps two linked input boxes in step, checks
 * mandatory fields and tests belts against a stored diagram. It also builds the input, result and
 * filter tables, runs the batch solve and prepares the results grid, and maps pulley ids under the
 * pulley option flags. Numeric text is read by replacing "," with "." and converting with
 * numFormat, so either decimal sign is accepted. The methods share the form's fields: conn for
 * database access, vMessages for message texts, errp for field errors and a pass/fail Tag, and
 * tResults/vResults for results.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : global::System.Windows.Forms.Form
    {
        /// <summary>
        /// Fills the input boxes from row 0 of vBatchCheck, sets fixed default tolerances, routes
        /// the service factor to one of two boxes and then derives tbTM. Only the first row is
        /// read, so vBatchCheck must hold at least one row.
        /// </summary>
        private void TransferInput()
        {
            object beltType;

            tbRPM.Text = Conversions.ToString(vBatchCheck[0]["motorpower"]);
            tbSDriveRM.Text = Conversions.ToString(vBatchCheck[0]["driverspeed"]);
            tbSDriveNM.Text = Conversions.ToString(vBatchCheck[0]["drivenspeed"]);
            // These tolerance defaults overwrite whatever the boxes held before the transfer.
            tbSDriveNTol.Text = "10";
            // A null column leaves the box's previous text in place instead of clearing it.
            if (!Information.IsDBNull(vBatchCheck[0]["drivershaftdiameter"]))
                tbShaftDriveRM.Text = Conversions.ToString(vBatchCheck[0]["drivershaftdiameter"]);
            if (!Information.IsDBNull(vBatchCheck[0]["drivenshaftdiameter"]))
                tbShaftDriveNM.Text = Conversions.ToString(vBatchCheck[0]["drivenshaftdiameter"]);
            tbCDM.Text = Conversions.ToString(vBatchCheck[0]["centerdistance"]);
            tbCDTolPlus.Text = "5";
            tbCDTolMinus.Text = "5";
            // With a null service factor neither tbSFS nor tbSFV is touched.
            if (!Information.IsDBNull(vBatchCheck[0]["servicefactor"]))
            {
                beltType = vBatchCheck[0]["belttype"];
                // Belt types 30 to 38 put the factor in tbSFS, and any other value puts it in
                // tbSFV. The other box is always emptied, so after a transfer only one holds a
                // value. btnSolveMulti_Click tests the same 30–38 range on beltid.
                if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 30, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 31, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 32, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 33, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 34, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 35, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 36, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 37, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 38, false)))
                {
                    tbSFS.Text = Conversions.ToString(vBatchCheck[0]["servicefactor"]);
                    tbSFV.Text = "";
                }
                else
                {
                    tbSFV.Text = Conversions.ToString(vBatchCheck[0]["servicefactor"]);
                    tbSFS.Text = "";
                }
            }
            if (!Information.IsDBNull(vBatchCheck[0]["drivershaftdiameter"]))
                tbShaftDriveRM.Text = Conversions.ToString(vBatchCheck[0]["drivershaftdiameter"]);
            if (!Information.IsDBNull(vBatchCheck[0]["drivenshaftdiameter"]))
                tbShaftDriveNM.Text = Conversions.ToString(vBatchCheck[0]["drivenshaftdiameter"]);

            // In inch mode tbTM takes tbT's text unchanged. Otherwise it is tbRPM × 30000 /
            // (3.14159 × tbSDriveRM), rounded to 2 places. For example, 15 and 1450 give 450000 /
            // 4555.31 = 98.79.
            if (My.MySettingsProperty.Settings.Inch)
                tbTM.Text = tbT.Text;
            else
                tbTM.Text = Conversions.ToString(Math.Round(Convert.ToDouble(tbRPM.Text.Replace(",", "."), this.numFormat) * 30000d / (3.14159 * Convert.ToDouble(tbSDriveRM.Text.Replace(",", "."), this.numFormat)), 2));
        }

        /// <summary>
        /// Recomputes tbTM from the value just left in tbRPM, the inverse of tbTM_Leave. It then
        /// reruns the belt check when both service-factor boxes are filled.
        /// </summary>
        private void tbRPM_Leave(object sender, System.EventArgs e)
        {
            // The formula divides by the driver speed, so nothing is computed while tbSDriveRM is
            // empty.
            if (Operators.CompareString(tbSDriveRM.Text, "", false) == 0)
                return;
            try
            {
                // Serves only as a numeric check: non-numeric text throws here, and the catch
                // below leaves tbTM unchanged.
                double.Parse(Conversions.ToString(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null)));
                // Same formula as TransferInput, but the factor is 16500 in inch mode and 30000
                // otherwise.
                this.tbTM.Text = Conversions.ToString(Math.Round(Convert.ToDouble(NewLateBinding.LateGet(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null), null, "Replace", new object[2] { ",", "." }, null, null, null), this.numFormat) * (My.MySettingsProperty.Settings.Inch ? 16500d : 30000d) / (3.14159 * Convert.ToDouble(this.tbSDriveRM.Text.Replace(",", "."), this.numFormat)), 2));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            // Both boxes must be non-empty. TransferInput always empties one of them, so right
            // after a transfer this check is skipped until the other box is filled. Both sides are
            // evaluated because & does not short-circuit.
            if (!(Operators.CompareString(this.tbSFV.Text, "", false) == 0) & !(Operators.CompareString(this.tbSFS.Text, "", false) == 0))
            {
                // The busy cursor stays until OnlyAppropriateBeltsChecked returns. If that call
                // throws, the cursor is not restored.
                this.Cursor = CursorFactory.Create("Working.ani");
                this.OnlyAppropriateBeltsChecked();
                this.Cursor = global::System.Windows.Forms.Cursors.Default;
            }
        }

        /// <summary>
        /// Inverse of tbRPM_Leave: tbRPM = tbTM × 3.14159 × tbSDriveRM / factor, rounded to 2
        /// places. Round trips can drift, since 98.79 with 1450 gives 15.0006, which shows as 15.
        /// </summary>
        private void tbTM_Leave(object sender, System.EventArgs e)
        {
            if (Operators.CompareString(tbSDriveRM.Text, "", false) == 0)
                return;
            try
            {
                // A parse failure skips the update through the catch below.
                double.Parse(Conversions.ToString(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null)));
                this.tbRPM.Text = Conversions.ToString(Math.Round(Convert.ToDouble(NewLateBinding.LateGet(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null), null, "Replace", new object[2] { ",", "." }, null, null, null), this.numFormat) * 3.14159 * Convert.ToDouble(this.tbSDriveRM.Text.Replace(",", "."), this.numFormat) / (My.MySettingsProperty.Settings.Inch ? 16500d : 30000d), 2));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Validates every control named in MandatoryFlds and leaves errp.Tag at 1 if all pass, or
        /// 0 if any fails. Each failing box gets its error icon set by MandatoryFields.
        /// </summary>
        private void CheckMandatoryFields()
        {
            // Once Tag is 0, this method returns at once without rechecking, until Tag is set to
            // something other than 0.
            if (Operators.ConditionalCompareObjectEqual(this.errp.Tag, 0, false))
                return;
            this.errp.Tag = 1;
            global::System.Windows.Forms.Control control = null;
            bool flag = true;
            for (int i = 0; i <= this.MandatoryFlds.Length - 1; ++i)
            {
                // Searches nested controls and takes the first match. A name with no match makes
                // the [0] index throw, and a match that is not a TextBox fails the cast.
                control = this.TableLayoutPanelInput.Controls.Find(this.MandatoryFlds[i], true)[0];
                this.MandatoryFields((global::System.Windows.Forms.TextBox)control);
                // Pass or fail is read back from errp rather than from Tag. MandatoryFields resets
                // Tag to 1 on every call, so a later valid field would hide an earlier failure.
                if (Operators.CompareString(this.errp.GetError(control), "", false) != 0)
                    flag = false;
            }
            if (flag)
                return;
            // Restores the failed state that a later passing field's call may have overwritten.
            this.errp.Tag = 0;
        }

        /// <summary>
        /// Returns true and clears the box's error only for text that converts to a number greater
        /// than 0. Empty, non-numeric, zero or negative text sets the message with id 7 and Tag 0.
        /// For example, "0,5" becomes 0.5 and passes, while "0" and "-3" fail.
        /// </summary>
        private bool MandatoryFields(global::System.Windows.Forms.TextBox tb)
        {
            bool flag;
            // The filter is cleared straight after reading, so other code sees vMessages
            // unfiltered. Row 0 must exist for id 7.
            this.vMessages.RowFilter = "id=7";
            string errorText = Conversions.ToString(this.vMessages[0]["txt"]);
            this.vMessages.RowFilter = "";
            this.errp.Tag = 1;
            if (Operators.CompareString(tb.Text, "", false) == 0)
            {
                this.errp.SetError(tb, errorText);
                this.errp.Tag = 0;
                return false;
            }
            try
            {
                if (Convert.ToDouble(tb.Text.Replace(",", "."), this.numFormat) <= 0.0)
                {
                    this.errp.SetError(tb, errorText);
                    this.errp.Tag = 0;
                    flag = false;
                }
                else
                {
                    this.errp.SetError(tb, "");
                    flag = true;
                }
            }
            catch (Exception ex1)
            {
                ProjectData.SetProjectError(ex1);
                this.errp.Tag = 0;
                this.errp.SetError(tb, errorText);
                flag = false;
                ProjectData.ClearProjectError();
            }
            return flag;
        }

        /// <summary>
        /// Decides whether the point (pd, Smax) lies inside the belt's diagram polygon, read from
        /// the diagram column as power;speed pairs. A null diagram shows a message and counts the
        /// belt as appropriate.
        /// </summary>
        private bool IsAppropriateBelt2(int id, double pd)
        {
            string s = "";
            // conn must be closed on entry, since opening an OleDbConnection that is already open
            // throws.
            this.conn.Open();
            this.str = "select belts.diagram from v_Belt where belts.id=?";
            this.comm = new System.Data.OleDb.OleDbCommand(this.str, this.conn);
            this.comm.Parameters.AddWithValue("?", id);
            this.dr = this.comm.ExecuteReader();
            // With no matching row, s stays empty, and the parsing below runs out of values and
            // throws.
            if (this.dr.HasRows)
            {
                this.dr.Read();
                if (Information.IsDBNull(this.dr["diagram"]))
                {
                    global::System.Windows.Forms.MessageBox.Show("There is no diagram in the database for this type of belt!", this.Text, global::System.Windows.Forms.MessageBoxButtons.OK, global::System.Windows.Forms.MessageBoxIcon.Asterisk);
                    this.conn.Close();
                    return true;
                }
                s = Conversions.ToString(this.dr["diagram"]);
            }
            this.dr.Close();
            this.conn.Close();
            // The diagram is read as exactly 12 points. Values after the 24th are ignored, and
            // fewer than 24 make the indexing throw.
            double[] powers = new double[12];
            double[] speeds = new double[12];
            string[] diagramValues = Strings.Split(s, ";", -1, CompareMethod.Binary);
            int pointsRead = 0;
            int point = 0;
            do
            {
                // pointsRead always equals point inside this loop, so the power index is 2×point
                // and the speed index is 2×point+1. Point 3, for example, reads values 6 and 7.
                powers[point] = Convert.ToDouble(diagramValues[point + 1 + pointsRead - 1].Replace(",", "."), this.numFormat);
                speeds[point] = Convert.ToDouble(diagramValues[point + 1 + pointsRead + 1 - 1].Replace(",", "."), this.numFormat);
                ++pointsRead;
                ++point;
            }
            while (point <= 11);
            // Counts the consecutive pairs among points 0–11 that differ, at most 11. If points 9,
            // 10 and 11 all repeat point 8, three pairs match and edgeCount is 8, so repeated
            // padding points at the end shorten the edge walk.
            int edgeCount = 0;
            int corner = 0;
            do
            {
                if (corner < 11)
                {
                    if (!(powers[corner + 1] == powers[corner] & speeds[corner + 1] == speeds[corner]))
                        ++edgeCount;
                }
                ++corner;
            }
            while (corner <= 11);
            // Even-odd ray test: each polygon edge that crosses speed Smax below power pd flips
            // inside, so an odd number of crossings means inside.
            bool inside = false;
            int next = 0;
            for (int i = 0; i <= edgeCount - 1; ++i)
            {
                ++next;
                // After the loop above pointsRead is 12. When next reaches 11 it wraps to 0, so
                // with 11 edges the last edge runs from point 10 back to point 0.
                if (next == pointsRead - 1)
                    next = 0;
                // The first part (& binds tighter than |, which binds tighter than &&) checks that
                // the edge straddles Smax. Only then does && evaluate the interpolation, so its
                // divisor is never zero. For example, an edge from (power 2, speed 10) to (6, 30)
                // with Smax 20 crosses at power 4, and with pd 5 that flips inside.
                if (speeds[i] < this.Smax & speeds[next] >= this.Smax | speeds[next] < this.Smax & speeds[i] >= this.Smax && powers[i] + (this.Smax - speeds[i]) / (speeds[next] - speeds[i]) * (powers[next] - powers[i]) < pd)
                    inside = !inside;
            }
            return inside;
        }

        /// <summary>
        /// tblInput and tblInputOld get identical columns, one per name in Input, in Input's order.
        /// Columns added by name alone are of type string.
        /// </summary>
        private void MakeInputTable()
        {
            this.tblInput = new System.Data.DataTable();
            for (int i = 0; i <= this.Input.Length - 1; ++i)
                this.tblInput.Columns.Add(this.Input[i]);
            this.tblInputOld = new System.Data.DataTable();
            for (int i = 0; i <= this.Input.Length - 1; ++i)
                this.tblInputOld.Columns.Add(this.Input[i]);
        }

        /// <summary>
        /// Column order matters: btnSolveMulti_Click hides grid columns by position. In table order
        /// 0 is id, 1 beltid, 9 Price, 11 BeltLength, 12 Bpr, and 14 the sortno column added there.
        /// PriceIndex is a string column, so the numbers GetPriceIndex stores in it become text.
        /// </summary>
        private void MakeResultsTable()
        {
            this.tResults = new System.Data.DataTable();
            this.tResults.Columns.Add("id", typeof(int));
            this.tResults.Columns.Add("beltid", typeof(int));
            this.tResults.Columns.Add("BeltDsgn", typeof(string));
            this.tResults.Columns.Add("NoBelts", typeof(double));
            this.tResults.Columns.Add("DriveR", typeof(double));
            this.tResults.Columns.Add("DriveN", typeof(double));
            this.tResults.Columns.Add("CD", typeof(double));
            this.tResults.Columns.Add("BeltSpeed", typeof(double));
            this.tResults.Columns.Add("SF", typeof(double));
            this.tResults.Columns.Add("Price", typeof(double));
            this.tResults.Columns.Add("PriceIndex", typeof(string));
            this.tResults.Columns.Add("BeltLength", typeof(double));
            this.tResults.Columns.Add("Bpr", typeof(double));
            this.tResults.Columns.Add("DrivenSpeed", typeof(double));
        }

        private void MakeFiltersTable()
        {
            this.tFilters = new System.Data.DataTable();
            this.tFilters.Columns.Add("txt", typeof(string));
            this.tFilters.Columns.Add("percent", typeof(double));
        }

        /// <summary>
        /// Rebuilds both width lists from the fixed ascending tables below, keeping their order.
        /// The values go into ArrayLists as boxed doubles, so readers must unbox them as double.
        /// </summary>
        private void GetWidths()
        {
            this.WidthsClassical = new global::System.Collections.ArrayList();
            this.WidthsMetric = new global::System.Collections.ArrayList();
            double[] classicalWidths = new double[10]
            {
        6.35,
        9.525,
        12.7,
        19.05,
        25.4,
        38.1,
        50.8,
        76.2,
        101.6,
        127.0
            };
            double[] metricWidths = new double[14]
            {
        9.0,
        15.0,
        20.0,
        25.0,
        30.0,
        40.0,
        50.0,
        55.0,
        85.0,
        115.0,
        170.0,
        230.0,
        290.0,
        340.0
            };
            for (int i = 0; i <= classicalWidths.Length - 1; ++i)
                this.WidthsClassical.Add(classicalWidths[i]);
            for (int i = 0; i <= metricWidths.Length - 1; ++i)
                this.WidthsMetric.Add(metricWidths[i]);
        }

        /// <summary>
        /// Runs the batch solve, then ranks the results by price and fills the results grid. In
        /// inch mode the grid shows converted copies of the values while vResults keeps the
        /// unconverted ones.
        /// </summary>
        private void btnSolveMulti_Click(object sender, System.EventArgs e)
        {
            // The connection stays open for the whole solve and is closed at the end of this
            // handler.
            if (this.conn.State == System.Data.ConnectionState.Closed)
                this.conn.Open();
            this.Cursor = CursorFactory.Create("Working.ani");
            this.lblDetailWarnings.Text = "";
            this.lblInputChanged.Text = "";
            // Snapshots the current belt list into a new ArrayList. Later adds or removes on
            // arrBelts do not change arrBeltsOld, though the element objects are shared.
            this.arrBeltsOld = new global::System.Collections.ArrayList();
            for (int i = 0; i <= this.arrBelts.Count - 1; ++i)
                this.arrBeltsOld.Add(this.arrBelts[i]);
            this.StartSolve();
            // Fills PriceIndex in tResults: a percentage of the cheapest positive price, or the
            // 1000000 marker for zero prices.
            this.tResults = this.GetPriceIndex(this.tResults);
            if (this.tResults.Rows.Count > 0)
            {
                this.vMessages.RowFilter = "id=1";
                this.str = Conversions.ToString(this.vMessages[0]["txt"]);
                this.lblDetailWarnings.Text = this.str + " " + Conversions.ToString(this.tResults.Rows.Count);
            }
            else
            {
                this.vMessages.RowFilter = "id=1";
                this.str = Conversions.ToString(this.vMessages[0]["txt"]);
                this.vMessages.RowFilter = "id=133";
                string str = Conversions.ToString(this.vMessages[0]["txt"]);
                // The label was cleared above, so any text appended after the id 133 message is
                // what was written to it during StartSolve.
                this.lblDetailWarnings.Text = this.str + " " + Conversions.ToString(this.tResults.Rows.Count) + "; " + str + " " + this.lblDetailWarnings.Text;
            }
            if (!Information.IsNothing(this.vResults))
                this.vResults.RowFilter = "";
            // Sorting the default view and copying it with ToTable gives a new table in ascending
            // price order. The view's own sort would not reorder the rows of the table.
            this.vResults = this.tResults.DefaultView;
            this.vResults.Sort = "Price asc";
            this.tResults = this.vResults.ToTable();
            if (!this.tResults.Columns.Contains("sortno"))
                this.tResults.Columns.Add("sortno", typeof(int));
            // sortno is the 1-based price rank, used later to sort the grid.
            for (int i = 0; i <= this.tResults.Rows.Count - 1; ++i)
                this.tResults.Rows[i]["sortno"] = checked(i + 1);
            this.vMessages.RowFilter = "id=112";
            // The id 112 text is used as is up to 10 characters. Longer text is cut to 9
            // characters plus ".", so a 12-character text becomes 10 characters.
            this.str = Strings.Len(this.vMessages[0]["txt"]) <= 10 ? Conversions.ToString(this.vMessages[0]["txt"]) : Strings.Left(Conversions.ToString(this.vMessages[0]["txt"]), 9) + ".";
            for (int i = 0; i <= this.tResults.Rows.Count - 1; ++i)
            {
                if (Information.IsDBNull(this.tResults.Rows[i]["PriceIndex"]))
                {
                    // Null indexes and the 1000000 marker from GetPriceIndex get sortno 1000000
                    // and the short message, which pushes them below every ranked row.
                    this.tResults.Rows[i]["sortno"] = 1000000;
                    this.tResults.Rows[i]["PriceIndex"] = this.str;
                }
                else if (Operators.ConditionalCompareObjectEqual(this.tResults.Rows[i]["PriceIndex"], Conversions.ToString(1000000), false))
                {
                    this.tResults.Rows[i]["sortno"] = 1000000;
                    this.tResults.Rows[i]["PriceIndex"] = this.str;
                }
                else
                {
                    try
                    {
                        // Formats the stored index text, so 125 becomes "125.000" and 123.4567
                        // becomes "123.457". Text that does not convert is left as it was.
                        this.tResults.Rows[i]["PriceIndex"] = Strings.Format(Conversions.ToDouble(this.tResults.Rows[i]["PriceIndex"]), "##0.000");
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                }
            }
            this.vResults = this.tResults.DefaultView;
            // Unit conversion works on this copy only, so tResults and vResults keep the stored
            // millimetre and m/s values.
            var dataTable = this.tResults.Copy();
            if (My.MySettingsProperty.Settings.Inch)
            {
                var cellStyle = new System.Windows.Forms.DataGridViewCellStyle();
                cellStyle.Format = "N3";
                cellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
                // Only the CD column gets a centred, three-decimal format in inch mode.
                this.dgvResults2.Columns["CD"].DefaultCellStyle = cellStyle;
                for (int i = 0; i <= dataTable.Rows.Count - 1; ++i)
                {
                    object beltId = dataTable.Rows[i]["beltid"];
                    // For belt ids 30 to 38, NoBelts is converted to inches instead of the two
                    // pulley columns, matching the 30–38 belt-type split in TransferInput.
                    if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 30, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 31, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 32, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 33, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 34, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 35, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 36, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 37, false)) || Conversions.ToBoolean(Operators.CompareObjectEqual(beltId, 38, false)))
                    {
                        dataTable.Rows[i]["NoBelts"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(dataTable.Rows[i]["NoBelts"])), 3);
                    }
                    else
                    {
                        dataTable.Rows[i]["DriveR"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(dataTable.Rows[i]["DriveR"])), 3);
                        dataTable.Rows[i]["DriveN"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(dataTable.Rows[i]["DriveN"])), 3);
                    }
                    dataTable.Rows[i]["CD"] = Math.Round(_unitConverter.ConvertMMToInch(Conversions.ToDouble(dataTable.Rows[i]["CD"])), 3);
                    dataTable.Rows[i]["BeltSpeed"] = Math.Round(_unitConverter.ConvertMdivideSToFootdevideMin(Conversions.ToDouble(dataTable.Rows[i]["BeltSpeed"])), 3);
                }
            }
            var dataView = dataTable.DefaultView;
            // Both views are sorted by rank, so the grid order and vResults row positions line up.
            dataView.Sort = "sortno";
            this.vResults.Sort = "sortno";
            this.dgvResults2.DataSource = dataView;
            // These positions assume the grid columns follow the table's column order (see
            // MakeResultsTable).
            this.dgvResults2.Columns[0].Visible = false;
            this.dgvResults2.Columns[1].Visible = false;
            this.dgvResults2.Columns[9].Visible = false;
            this.dgvResults2.Columns[11].Visible = false;
            this.dgvResults2.Columns[12].Visible = false;
            this.dgvResults2.Columns[14].Visible = false;
            this.Cursor = global::System.Windows.Forms.Cursors.Default;
            this.conn.Close();
        }

        /// <summary>
        /// Writes into each row's PriceIndex its price as a percentage of the lowest positive
        /// price, rounded to 3 places. Rows priced 0 get 1000000 instead. With a lowest price of
        /// 40, a price of 50 gives 125.
        /// </summary>
        private System.Data.DataTable GetPriceIndex(System.Data.DataTable tbl)
        {
            System.Data.DataView tableData = tbl.DefaultView;
            // An empty table is returned unchanged.
            if (tableData.Count == 0)
                return tbl;
            // The sorted view is used only to find the minimum. The loop below walks tbl's rows in
            // their own order, and this sort stays on tbl's default view.
            tableData.Sort = "price asc";
            double lowestPrice = 0.0;
            // The first price above 0 in ascending order is the lowest positive price. Zero prices
            // are skipped so they cannot become the divisor.
            for (int i = 0; i <= tableData.Count - 1; ++i)
            {
                if (Operators.ConditionalCompareObjectGreater(tableData[i]["Price"], 0, false))
                {
                    lowestPrice = Conversions.ToDouble(tableData[i]["Price"]);
                    break;
                }
            }
            for (int i = 0; i <= tbl.Rows.Count - 1; ++i)
            {
                object obj = tbl.Rows[i]["Price"];
                if (Operators.ConditionalCompareObjectEqual(obj, 0, false))
                {
                    tbl.Rows[i]["PriceIndex"] = 1000000;
                }
                else
                {
                    tbl.Rows[i]["PriceIndex"] = NewLateBinding.LateGet(null, typeof(Math), "Round", new object[2]
                    {
            Operators.MultiplyObject(Operators.DivideObject(tbl.Rows[i]["Price"], lowestPrice), 100),
            3
                    }, null, null, null);
                }
            }
            return tbl;
        }

        /// <summary>
        /// With MetricPulleys set, ids 1 and 13 map to 6, 2 and 14 to 7, 3 and 15 to 8, and 4 and
        /// 16 to 9. Every other id, and every id when the flag is off, is returned unchanged.
        /// </summary>
        private int GetMetricPulleysId(int oldid)
        {
            int num = oldid;
            if (this.MetricPulleys)
            {
                switch (oldid)
                {
                    case 1:
                        num = 6;
                        break;
                    case 2:
                        num = 7;
                        break;
                    case 3:
                        num = 8;
                        break;
                    case 4:
                        num = 9;
                        break;
                    case 13:
                        num = 6;
                        break;
                    case 14:
                        num = 7;
                        break;
                    case 15:
                        num = 8;
                        break;
                    case 16:
                        num = 9;
                        break;
                }
            }
            return num;
        }

        /// <summary>
        /// Maps a pulley id under the option flags. In metric mode it applies the
        /// GetMetricPulleysId mapping, and with QDNarrowWedgePulleys also adds 100 to ids 10, 11,
        /// 12, 21, 22, 40, 41 and 42. In that mode QDClassicalPulleys is ignored.
        /// </summary>
        private int GetDifferentPulleysId(int oldid)
        {
            int num = oldid;
            if (this.MetricPulleys)
            {
                switch (oldid)
                {
                    case 1:
                        num = 6;
                        break;
                    case 2:
                        num = 7;
                        break;
                    case 3:
                        num = 8;
                        break;
                    case 4:
                        num = 9;
                        break;
                    case 13:
                        num = 6;
                        break;
                    case 14:
                        num = 7;
                        break;
                    case 15:
                        num = 8;
                        break;
                    case 16:
                        num = 9;
                        break;
                }
                // These cases test oldid, not the metric result, so they stay independent of the
                // mapping above.
                if (this.QDNarrowWedgePulleys)
                {
                    switch (oldid)
                    {
                        case 10:
                            num = checked(oldid + 100);
                            break;
                        case 11:
                            num = checked(oldid + 100);
                            break;
                        case 12:
                            num = checked(oldid + 100);
                            break;
                        case 21:
                            num = checked(oldid + 100);
                            break;
                        case 22:
                            num = checked(oldid + 100);
                            break;
                        case 40:
                            num = checked(oldid + 100);
                            break;
                        case 41:
                            num = checked(oldid + 100);
                            break;
                        case 42:
                            num = checked(oldid + 100);
                            break;
                    }
                }
                return num;
            }
            // The three non-metric branches below cover exclusive flag combinations, so at most
            // one of them applies. With neither QD flag the id is returned unchanged, and 14 with
            // only QDClassicalPulleys becomes 114.
            if (this.QDClassicalPulleys & this.QDNarrowWedgePulleys)
            {
                // This list is the classical-only list plus the narrow-wedge-only list below.
                // Changing one of those lists means changing this one too.
                switch (oldid)
                {
                    case 2:
                        num = checked(oldid + 100);
                        break;
                    case 3:
                        num = checked(oldid + 100);
                        break;
                    case 4:
                        num = checked(oldid + 100);
                        break;
                    case 5:
                        num = checked(oldid + 100);
                        break;
                    case 10:
                        num = checked(oldid + 100);
                        break;
                    case 11:
                        num = checked(oldid + 100);
                        break;
                    case 12:
                        num = checked(oldid + 100);
                        break;
                    case 14:
                        num = checked(oldid + 100);
                        break;
                    case 15:
                        num = checked(oldid + 100);
                        break;
                    case 16:
                        num = checked(oldid + 100);
                        break;
                    case 21:
                        num = checked(oldid + 100);
                        break;
                    case 22:
                        num = checked(oldid + 100);
                        break;
                    case 40:
                        num = checked(oldid + 100);
                        break;
                    case 41:
                        num = checked(oldid + 100);
                        break;
                    case 42:
                        num = checked(oldid + 100);
                        break;
                }
            }
            if (this.QDClassicalPulleys & !this.QDNarrowWedgePulleys)
            {
                switch (oldid)
                {
                    case 2:
                        num = checked(oldid + 100);
                        break;
                    case 3:
                        num = checked(oldid + 100);
                        break;
                    case 4:
                        num = checked(oldid + 100);
                        break;
                    case 5:
                        num = checked(oldid + 100);
                        break;
                    case 14:
                        num = checked(oldid + 100);
                        break;
                    case 15:
                        num = checked(oldid + 100);
                        break;
                    case 16:
                        num = checked(oldid + 100);
                        break;
                }
            }
            if (!this.QDClassicalPulleys & this.QDNarrowWedgePulleys)
            {
                switch (oldid)
                {
                    case 10:
                        num = checked(oldid + 100);
                        break;
                    case 11:
                        num = checked(oldid + 100);
                        break;
                    case 12:
                        num = checked(oldid + 100);
                        break;
                    case 21:
                        num = checked(oldid + 100);
                        break;
                    case 22:
                        num = checked(oldid + 100);
                        break;
                    case 40:
                        num = checked(oldid + 100);
                        break;
                    case 41:
                        num = checked(oldid + 100);
                        break;
                    case 42:
                        num = checked(oldid + 100);
                        break;
                }
            }
            return num;
        }

        /// <summary>
        /// Splits on commas and converts each piece to a double. After the split no piece holds a
        /// comma, so "1,5" yields the two items 1 and 5, not 1.5. An empty string gives one empty
        /// piece, and converting it throws.
        /// </summary>
        private global::System.Collections.ArrayList GetArrayListOfNG(string ng)
        {
            global::System.Collections.ArrayList arrayList = new global::System.Collections.ArrayList();
            string[] strArray = Strings.Split(ng, ",", -1, CompareMethod.Binary);
            for (int i = 0; i <= strArray.Length - 1; ++i)
                arrayList.Add(Convert.ToDouble(strArray[i].Replace(",", "."), this.numFormat));
            return arrayList;
        }

        /// <summary>
        /// Splits on commas and keeps each piece as text without trimming, so "a, b" gives "a" and
        /// " b". An empty string yields a single empty item.
        /// </summary>
        private global::System.Collections.ArrayList GetArrayListOfTaperLocks(string tl)
        {
            global::System.Collections.ArrayList arrayList = new global::System.Collections.ArrayList();
            string[] strArray = Strings.Split(tl, ",", -1, CompareMethod.Binary);
            for (int i = 0; i <= strArray.Length - 1; ++i)
                arrayList.Add(strArray[i]);
            return arrayList;
        }
    }
}
