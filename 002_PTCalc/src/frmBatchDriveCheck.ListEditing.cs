/*
 * Keeps the selection of the drive-list and result grids across sorts, colors the result messages,
 * and validates and stores the drive entries of a batch check. A header click records the selected
 * row's id, and the matching Sorted handler selects that row again after the sort. The results
 * handler also colors one message cell per row. The add and update buttons check the named input
 * controls and mark problems on the error provider errp, whose Tag serves as a pass/fail flag;
 * only then do they call AddToList or UpdateList and refill the list. Message texts come from
 * vMessages, whose RowFilter is set just before each vMessages[0] read, so every lookup depends on
 * that order. CheckLogicalInput colors fields whose values don't fit together, and btnSave_Click
 * writes the batch to a text file.
 */
using PTCalc.My;
using System;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System.IO;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        // Обработчики событий
        private void dgvListOfDrives_CellMouseDown(System.Object sender, DataGridViewCellMouseEventArgs e)
        {
            // A left-button header click (RowIndex -1) comes before the grid sorts, so the id of
            // the selected drive is saved in SelectedRowID for dgvListOfDrives_Sorted to find
            // after the rows are reordered. Clicks on data cells, other buttons or an empty
            // selection leave the stored id unchanged.
            if (e.RowIndex == -1 && e.Button == MouseButtons.Left && dgvListOfDrives.SelectedRows.Count > 0)
            {
                SelectedRowID = Conversions.ToInteger(dgvListOfDrives.SelectedRows[0].Cells["id"].Value);
            }
        }

        /// <summary>
        /// Runs after the list is sorted. It walks the rows until one whose id cell equals
        /// SelectedRowID, then makes that the only selected row. If no row matches, the selection
        /// the sort left behind stays.
        /// </summary>
        private void dgvListOfDrives_Sorted(System.Object sender, EventArgs e)
        {
            System.Windows.Forms.DataGridViewRow row;
            foreach (System.Windows.Forms.DataGridViewRow row_loopTemp in dgvListOfDrives.Rows)
            {
                row = row_loopTemp;
                // A late-bound Visual Basic comparison, so the boxed cell value need not be
                // exactly an int to match the stored integer id.
                if (Operators.ConditionalCompareObjectEqual(row.Cells["id"].Value, SelectedRowID, false))
                {
                    // MultiSelect is off, but under Mono setting Selected does not unselect the
                    // other rows.
                    dgvListOfDrives.ClearSelection();
                    row.Selected = true;
                    // Stops at the first matching row, so at most one row ends up selected by this
                    // handler.
                    return;
                }
            }
        }

        private void dgvResults_CellMouseDown(System.Object sender, DataGridViewCellMouseEventArgs e)
        {
            // Nothing is recorded on an empty results grid.
            if (dgvResults.RowCount <= 0)
                return;
            // Same idea as the drive list: on a left header click, the batchid of the selected
            // result row is stored in SelectedRowIDResults so dgvResults_Sorted can find it again.
            if (e.RowIndex == -1 && e.Button == MouseButtons.Left)
            {
                SelectedRowIDResults = Conversions.ToInteger(dgvResults.SelectedRows[0].Cells["batchid"].Value);
            }
        }

        /// <summary>
        /// After a sort, selects the row whose batchid matches SelectedRowIDResults, then resizes
        /// every row and restyles its cell 11 from the WarningTxt value.
        /// </summary>
        private void dgvResults_Sorted(System.Object sender, EventArgs e)
        {
            foreach (System.Windows.Forms.DataGridViewRow row_loopTemp in dgvResults.Rows)
            {
                // Stops at the first row whose batchid equals the stored one.
                if (Operators.ConditionalCompareObjectEqual(row_loopTemp.Cells["batchid"].Value, SelectedRowIDResults, false))
                {
                    row_loopTemp.Selected = true;
                    break;
                }
            }

            // Условное форматирование сообщений
            if (dgvResults.Rows.Count > 0)
            {
                // Three styles are built once per call and shared by every colored cell.
                // SelectionForeColor matches ForeColor, so the color still shows when the row is
                // selected.
                var redStyle = new DataGridViewCellStyle();
                var greenStyle = new DataGridViewCellStyle();
                var orangeStyle = new DataGridViewCellStyle();
                redStyle.ForeColor = Color.Red;
                redStyle.SelectionForeColor = Color.Red;
                greenStyle.ForeColor = Color.Green;
                greenStyle.SelectionForeColor = Color.Green;
                orangeStyle.ForeColor = Color.Orange;
                orangeStyle.SelectionForeColor = Color.Orange;
                for (int rowIndex = 0; rowIndex <= dgvResults.Rows.Count - 1; rowIndex++)
                {
                    dgvResults.AutoResizeRow(rowIndex, DataGridViewAutoSizeRowMode.AllCellsExceptHeader);
                    // A non-empty warning is matched against message texts. It turns orange if its
                    // trimmed text equals message 165 and green if its untrimmed text equals
                    // message 113. Anything else turns red.
                    if (Operators.ConditionalCompareObjectNotEqual(dgvResults.Rows[rowIndex].Cells["WarningTxt"].Value, "", false))
                    {
                        vMessages.RowFilter = "id=165";
                        // Trimming means leading or trailing spaces don't stop a match with
                        // message 165.
                        if (Operators.ConditionalCompareObjectEqual(dgvResults.Rows[rowIndex].Cells["WarningTxt"].Value.ToString().Trim(), vMessages[0]["txt"], false))
                        {
                            dgvResults.Rows[rowIndex].Cells[11].Style = orangeStyle;
                        }
                        else
                        {
                            vMessages.RowFilter = "id=113";
                            // This comparison does not trim, so the warning must equal message 113
                            // exactly to turn green.
                            if (Operators.ConditionalCompareObjectEqual(dgvResults.Rows[rowIndex].Cells["WarningTxt"].Value, vMessages[0]["txt"], false))
                            {
                                dgvResults.Rows[rowIndex].Cells[11].Style = greenStyle;
                            }
                            else
                            {
                                dgvResults.Rows[rowIndex].Cells[11].Style = redStyle;
                            }
                        }
                    }
                    else
                    {
                        // An empty warning is treated as a pass: cell 11 turns green and is filled
                        // with the text of message 113.
                        dgvResults.Rows[rowIndex].Cells[11].Style = greenStyle;
                        vMessages.RowFilter = "id=113";
                        dgvResults.Rows[rowIndex].Cells[11].Value = vMessages[0]["txt"];
                    }
                }
            }
        }

        /// <summary>
        /// Checks every mandatory control named in ctrls and every filled optional control in
        /// ctrlsNonMandatory. It refuses a machine number already stored in BatchCheck, and only
        /// then calls AddToList, refills the list and selects its last row.
        /// </summary>
        private void btnAddToList_Click(System.Object sender, EventArgs e)
        {
            System.Windows.Forms.Control c = null;
            // Tag is this run's failure flag: it is reset to 0 here and set to 1 by any failed
            // check. errp.Clear removes markers left from an earlier attempt.
            errp.Tag = 0;
            errp.Clear();
            // All controls are checked even after a failure, so every bad field gets its own
            // marker in one pass.
            for (int i = 0; i < ctrls.Length; i++)
            {
                // Controls are found by name through the whole control tree; indexing [0] needs a
                // control with that name to exist.
                c = Controls.Find(ctrls[i], true)[0];
                if (Operators.CompareString(c.Text, "", false) == 0)
                {
                    // With the Inch setting on, an empty cmbLengthIn is allowed and skipped. Every
                    // other empty mandatory field gets message 167.
                    if (global::PTCalc.My.MySettingsProperty.Settings.Inch && Operators.CompareString(c.Name, "cmbLengthIn", false) == 0)
                    {
                        continue;
                    }
                    vMessages.RowFilter = "id=167";
                    errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                    errp.Tag = 1;
                }
                else
                {
                    try
                    {
                        // The machine number only has to be non-empty; it is not parsed as a
                        // number.
                        if (Operators.CompareString(c.Name, "tbMachineNumber", false) != 0)
                        {
                            // The exact texts 0 and NaN are rejected with message 7. Both operands
                            // of | are always evaluated.
                            if (Operators.CompareString(c.Text, "0", false) == 0 | Operators.CompareString(c.Text, "NaN", false) == 0)
                            {
                                vMessages.RowFilter = "id=7";
                                errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                                errp.Tag = 1;
                            }
                            else
                            {
                                // Validation by parsing: " #" is stripped and commas become dots
                                // before parsing with numFormat, so "12,5 #" reaches the parser as
                                // "12.5". The parsed value is thrown away; only an exception marks
                                // the field.
                                double.Parse(Conversions.ToString(Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), numFormat)));
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any parse error marks the field with message 7, the same text used for 0
                        // and NaN.
                        ProjectData.SetProjectError(ex);
                        vMessages.RowFilter = "id=7";
                        errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                        errp.Tag = 1;
                        ProjectData.ClearProjectError();
                    }
                }
            }

            // Optional fields pass when empty. Otherwise they must parse as numbers other than the
            // texts 0 and NaN, by the same rules as the mandatory ones.
            for (int j = 0; j < ctrlsNonMandatory.Length; j++)
            {
                c = Controls.Find(ctrlsNonMandatory[j], true)[0];
                if (Operators.CompareString(c.Text, "", false) == 0)
                {
                    continue;
                }
                try
                {
                    if (Operators.CompareString(c.Text, "0", false) == 0 | Operators.CompareString(c.Text, "NaN", false) == 0)
                    {
                        vMessages.RowFilter = "id=7";
                        errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                        errp.Tag = 1;
                    }
                    else
                    {
                        double.Parse(Conversions.ToString(Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), numFormat)));
                    }
                }
                catch (Exception ex3)
                {
                    ProjectData.SetProjectError(ex3);
                    Exception ex4 = ex3;
                    vMessages.RowFilter = "id=7";
                    errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                    errp.Tag = 1;
                    ProjectData.ClearProjectError();
                }
            }

            // If any check failed, nothing is written and the markers stay on screen.
            if (Operators.ConditionalCompareObjectEqual(errp.Tag, 1, false))
            {
                return;
            }

            // The connection is opened only when closed. It is closed again on both exits below.
            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
            }
            // The OleDb provider binds ? placeholders by position, so the parameter name passed to
            // AddWithValue is only a label.
            str = "select * from BatchCheck where machinenumber=?";
            comm = new OleDbCommand(str, conn);
            comm.Parameters.AddWithValue("@machinenumber", tbMachineNumber.Text);
            dr = comm.ExecuteReader();
            // Any stored row with this machine number blocks the add with message 169. The reader
            // and connection are closed before returning.
            if (dr.HasRows)
            {
                vMessages.RowFilter = "id=169";
                MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                dr.Close();
                conn.Close();
                return;
            }
            dr.Close();
            conn.Close();
            // AddToList starts with the reader and connection closed. After the refill, only the
            // last grid row is selected.
            AddToList();
            FillListOfDrives();
            dgvListOfDrives.ClearSelection();
            dgvListOfDrives.Rows[dgvListOfDrives.RowCount - 1].Selected = true;
        }

        /// <summary>
        /// Checks the fields again and asks for confirmation. It then passes the selected drive's
        /// id to UpdateList and selects the row at the same grid position after the refill.
        /// </summary>
        private void btnUpdate_Click(System.Object sender, EventArgs e)
        {
            // With an empty list there is no row to update.
            if (dgvListOfDrives.RowCount == 0)
            {
                return;
            }

            System.Windows.Forms.Control c = null;
            // Unlike the add path, old error markers are not cleared here; only the Tag flag is
            // reset.
            errp.Tag = 0;
            int num = 1;
            // The loop starts at index 1, so the first control named in ctrls is not checked here.
            // Every checked field must parse as a number, with no 0/NaN text check and no skipping
            // of cmbLengthIn.
            for (int i = num; i < ctrls.Length; i++)
            {
                c = Controls.Find(ctrls[i], true)[0];
                if (Operators.CompareString(c.Text, "", false) == 0)
                {
                    vMessages.RowFilter = "id=167";
                    errp.SetError(c, Conversions.ToString(vMessages[0]["txt"]));
                    errp.Tag = 1;
                }
                else
                {
                    try
                    {
                        double.Parse(Conversions.ToString(Convert.ToDouble(c.Text.Replace(" #", "").Replace(",", "."), numFormat)));
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        // Parse failures here use a fixed text instead of a message from
                        // vMessages.
                        errp.SetError(c, "Wrong input!");
                        errp.Tag = 1;
                        ProjectData.ClearProjectError();
                    }
                }
            }

            if (Operators.ConditionalCompareObjectEqual(errp.Tag, 1, false))
            {
                return;
            }

            // The confirmation joins messages 170 and 171 with a line break. Answering No leaves
            // the record unchanged.
            vMessages.RowFilter = "id=170";
            str = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=171";
            if (MessageBox.Show(Conversions.ToString(Operators.ConcatenateObject(str + "\r\n", vMessages[0]["txt"])), Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
            {
                return;
            }

            // The row index is saved before FillListOfDrives rebuilds the list, so the same
            // position can be selected afterwards.
            int index = dgvListOfDrives.SelectedRows[0].Index;
            UpdateList(Conversions.ToInteger(dgvListOfDrives.SelectedRows[0].Cells["id"].Value));
            FillListOfDrives();
            dgvListOfDrives.ClearSelection();
            dgvListOfDrives.Rows[index].Selected = true;
        }

        /// <summary>
        /// Leave handler for input controls. It reads Name and Text through late binding, so any
        /// control with those properties can be wired to it, and it sets or clears that control's
        /// error marker.
        /// </summary>
        private void CtrlLeave(System.Object sender, EventArgs e)
        {
            // An empty field gets message 167 and sets the failure flag.
            if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null), "", false))
            {
                vMessages.RowFilter = "id=167";
                errp.SetError((Control)sender, Conversions.ToString(vMessages[0]["txt"]));
                errp.Tag = 1;
            }
            else
            {
                try
                {
                    // Fields other than the machine number are parsed, with the same " #"
                    // stripping and comma-to-dot step as the buttons. No separate 0/NaN text check
                    // is made here.
                    if (Operators.ConditionalCompareObjectNotEqual(NewLateBinding.LateGet(sender, null, "Name", new object[0], null, null, null), "tbMachineNumber", false))
                    {
                        object withoutHash = NewLateBinding.LateGet(NewLateBinding.LateGet(sender, null, "Text", new object[0], null, null, null), null, "Replace", new object[2] { " #", "" }, null, null, null);
                        double.Parse(Conversions.ToString(Convert.ToDouble(RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(withoutHash, null, "Replace", new object[2] { ",", "." }, null, null, null)), numFormat)));
                        // A good value clears this control's marker and resets Tag to 0. Tag
                        // therefore reflects only the control left most recently, not the whole
                        // form.
                        errp.SetError((Control)sender, "");
                        errp.Tag = 0;
                        return;
                    }
                    errp.SetError((Control)sender, "");
                    errp.Tag = 0;
                }
                catch (Exception ex)
                {
                    // A parse failure marks the field with message 7.
                    ProjectData.SetProjectError(ex);
                    vMessages.RowFilter = "id=7";
                    errp.SetError((Control)sender, Conversions.ToString(vMessages[0]["txt"]));
                    errp.Tag = 1;
                    ProjectData.ClearProjectError();
                }
            }
        }

        /// <summary>
        /// Colors fields whose values don't fit together. Each of the three checks runs only when
        /// all four of its fields are non-empty. The method only changes ForeColor and never
        /// touches errp.
        /// </summary>
        private void CheckLogicalInput()
        {
            // Check 1: the cmbDriver/cmbDriven ratio must exactly equal the tbSDriven/tbSDriver
            // ratio. Sizes 100 and 200 give 0.5, so tbSDriven 750 and tbSDriver 1500 pass.
            if (!(Operators.CompareString(cmbDriver.Text, "", false) == 0) &
                !(Operators.CompareString(cmbDriven.Text, "", false) == 0) &
                !(Operators.CompareString(tbSDriven.Text, "", false) == 0) &
                !(Operators.CompareString(tbSDriver.Text, "", false) == 0))
            {
                if (Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat) /
                    Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat) !=
                    Convert.ToDouble(tbSDriven.Text.Replace(" #", "").Replace(",", "."), numFormat) /
                    Convert.ToDouble(tbSDriver.Text.Replace(" #", "").Replace(",", "."), numFormat))
                {
                    tbSDriven.ForeColor = Color.Red;
                    tbSDriver.ForeColor = Color.Red;
                }
                else
                {
                    tbSDriven.ForeColor = Color.Black;
                    tbSDriver.ForeColor = Color.Black;
                }
            }

            // Check 2 derives a height from the belt length and the two sizes. tbCD turns red
            // unless it lies between 95% and 100% of that height, rounded to two places.
            if (!(Operators.CompareString(cmbDriver.Text, "", false) == 0) &
                !(Operators.CompareString(cmbDriven.Text, "", false) == 0) &
                !(Operators.CompareString(cmbLength.Text, "", false) == 0) &
                !(Operators.CompareString(tbCD.Text, "", false) == 0))
            {
                double height, c;
                object beltType = cmbBeltType.SelectedValue;
                // For belt type values 30 to 38, the driver and driven texts are treated as tooth
                // counts and turned into diameters as teeth × synchpitch / 3.14159. For example,
                // 20 teeth at a pitch of 5 give about 31.83.
                if (Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 30, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 31, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 32, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 33, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 34, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 35, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 36, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 37, false)) ||
                    Conversions.ToBoolean(Operators.CompareObjectEqual(beltType, 38, false)))
                {
                    SynchDriver = Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat) * synchpitch / 3.14159;
                    SynchDriven = Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat) * synchpitch / 3.14159;
                    // a is the difference and b the sum of the larger and smaller size, so their
                    // order in the two fields doesn't matter.
                    a = Math.Max(SynchDriver, SynchDriven) - Math.Min(SynchDriver, SynchDriven);
                    b = Math.Max(SynchDriver, SynchDriven) + Math.Min(SynchDriver, SynchDriven);
                }
                else
                {
                    // For other belt types, the entered values are used directly as the sizes.
                    a = Math.Max(
                        Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                        Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) -
                        Math.Min(
                            Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                            Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat));

                    b = Math.Max(
                        Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                        Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat)) +
                        Math.Min(
                            Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat),
                            Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat));
                }

                // c = (L − 1.57·b) / 4 and height = c + √(c² − a²/8). With sizes 100 and 200 and
                // length 1000: a = 100, b = 300, c = 132.25, and height ≈ 132.25 + 127.44 =
                // 259.69.
                c = (Convert.ToDouble(cmbLength.Text.Replace(",", "."), numFormat) - 1.57 * b) / 4;
                height = c + Math.Sqrt(Math.Pow(c, 2) - Math.Pow(a, 2) / 8);

                // With height 259.69, a tbCD value from about 246.71 to 259.69 stays black and
                // anything outside turns red. If c² < a²/8, the square root is NaN, both
                // comparisons are false, and tbCD stays black.
                bool v = Convert.ToDouble(tbCD.Text.Replace(",", "."), numFormat) < 0.95 * Math.Round(height, 2) | Convert.ToDouble(tbCD.Text.Replace(",", "."), numFormat) > Math.Round(height, 2);
                tbCD.ForeColor = v ? Color.Red : Color.Black;
            }

            // Check 3: each shaft value must be smaller than its own pulley, tbShaftDriveN against
            // cmbDriven and tbShaftDriveR against cmbDriver. An equal value already turns red.
            if (!(Operators.CompareString(cmbDriver.Text, "", false) == 0) &
                !(Operators.CompareString(cmbDriven.Text, "", false) == 0) &
                !(Operators.CompareString(tbShaftDriveN.Text, "", false) == 0) &
                !(Operators.CompareString(tbShaftDriveR.Text, "", false) == 0))
            {
                if (Convert.ToDouble(tbShaftDriveN.Text.Replace(",", "."), numFormat) >=
                    Convert.ToDouble(cmbDriven.Text.Replace(" #", "").Replace(",", "."), numFormat))
                {
                    tbShaftDriveN.ForeColor = Color.Red;
                }
                else
                {
                    tbShaftDriveN.ForeColor = Color.Black;
                }

                if (Convert.ToDouble(tbShaftDriveR.Text.Replace(",", "."), numFormat) >=
                    Convert.ToDouble(cmbDriver.Text.Replace(" #", "").Replace(",", "."), numFormat))
                {
                    tbShaftDriveR.ForeColor = Color.Red;
                }
                else
                {
                    tbShaftDriveR.ForeColor = Color.Black;
                }
            }
        }

        private void SetFocusPanel(System.Object sender, EventArgs e)
        {
            // Moves focus to the panel that raised the event, taking it away from the input that
            // had it.
            var panel = (Panel)sender;
            panel.Focus();
        }

        private void SetFocusTableLayoutPanel(System.Object sender, EventArgs e)
        {
            // Same as SetFocusPanel for a TableLayoutPanel; the cast throws for any other sender
            // type.
            var tableLayoutPanel = (TableLayoutPanel)sender;
            tableLayoutPanel.Focus();
        }

        /// <summary>
        /// Writes the output of WriteFile to a file the user picks. The extension and filter are
        /// chosen from the Inch setting.
        /// </summary>
        private void btnSave_Click(System.Object sender, EventArgs e)
        {
            if (dgvListOfDrives.RowCount == 0)
            {
                return;
            }

            SaveFileDialog saveFileDialog = new SaveFileDialog();
            // saved is set while the save is in progress. Cancelling the dialog and finishing the
            // write set it back to false.
            saved = true;
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                saveFileDialog.DefaultExt = "bdci";
            }
            else
            {
                saveFileDialog.DefaultExt = "bdc";
            }
            saveFileDialog.AddExtension = true;
            object nameWithMonth;
            // The suggested name is "Plant-_DateTime-" followed by the year and a two-digit month
            // and day. An underscore and two-digit hour, minute and second follow. Each part below
            // 10 is padded, so month 3 becomes 03.
            string filename = DateTime.Now.Year.ToString();
            nameWithMonth = Operators.ConcatenateObject("Plant-_DateTime-" + filename, Interaction.IIf(DateTime.Now.Month < 10, "0" + DateTime.Now.Month.ToString(), DateTime.Now.Month.ToString()));
            object nameWithDay;
            nameWithDay = Operators.ConcatenateObject(Operators.ConcatenateObject(nameWithMonth, Interaction.IIf(DateTime.Now.Day < 10, "0" + DateTime.Now.Day.ToString(), DateTime.Now.Day.ToString())), "_");
            object nameWithHour;
            nameWithHour = Operators.ConcatenateObject(nameWithDay, Interaction.IIf(Conversions.ToDouble(DateTime.Now.Hour.ToString()) < 10, "0" + DateTime.Now.Hour.ToString(), DateTime.Now.Hour.ToString()));
            object nameWithMinute;
            nameWithMinute = Operators.ConcatenateObject(nameWithHour, Interaction.IIf(Conversions.ToDouble(DateTime.Now.Minute.ToString()) < 10, "0" + DateTime.Now.Minute.ToString(), DateTime.Now.Minute.ToString()));
            saveFileDialog.FileName = Conversions.ToString(Operators.ConcatenateObject(nameWithMinute, Interaction.IIf(Conversions.ToDouble(DateTime.Now.Second.ToString()) < 10, "0" + DateTime.Now.Second.ToString(), DateTime.Now.Second.ToString())));
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                saveFileDialog.Filter = "CALNORA Power Transmission Calculation (*.bdci)|*.bdci";
            }
            else
            {
                saveFileDialog.Filter = "CALNORA Power Transmission Calculation (*.bdc)|*.bdc";
            }
            // Cancel ends the save with nothing written.
            if (saveFileDialog.ShowDialog() == DialogResult.Cancel)
            {
                saved = false;
                return;
            }
            // A chosen name without the extension for the current unit setting ends the save with
            // no file written and no message.
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                if (!saveFileDialog.FileName.EndsWith(".bdci"))
                {
                    return;
                }
            }
            else if (!saveFileDialog.FileName.EndsWith(".bdc"))
            {
                return;
            }

            string filename2 = saveFileDialog.FileName;

            try
            {
                // The whole batch is written as one text file. Any write error is shown to the
                // user.
                System.IO.File.WriteAllText(filename2, WriteFile());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                ProjectData.ClearProjectError();
            }

            // Reset after a successful write and after a reported failure alike.
            saved = false;
        }
    }
}
