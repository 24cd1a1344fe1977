using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Globalization;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json;
using PTCalc.My;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : Form
    {
        private void Form_Load(object sender, EventArgs e)
        {
            // A new NumberFormatInfo reads "." as the decimal separator whatever the user's locale.
            numFormat = new NumberFormatInfo();
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + "PTCalc.mdb");

            lblLang.Text = _main.GetLng();

            // The language list comes first: the messages and warnings are read for its value.
            FillLng();
            cmbLng.SelectedValue = MySettingsProperty.Settings.lng;
            FillForm(MySettingsProperty.Settings.lng);
            FillMessages();
            MakeWarningsTables();

            vMessages.RowFilter = "id=125";
            ToolStripMenuItem1.Text = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=126";
            ToolStripMenuItem2.Text = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=127";
            ToolStripMenuItem3.Text = Conversions.ToString(vMessages[0]["txt"]);
            vMessages.RowFilter = "id=128";
            ToolStripMenuItem4.Text = Conversions.ToString(vMessages[0]["txt"]);

            arrBelts = new ArrayList();
            arrStock = new ArrayList();

            str = "select * from Belts";
            da = new OleDbDataAdapter(str, conn);
            ds = new DataSet();
            da.Fill(ds);
            vBelts = ds.Tables[0].DefaultView;

            MetricPulleys = MySettingsProperty.Settings.MetricPulleys;
            QDClassicalPulleys = MySettingsProperty.Settings.QDClassicalPulleys;
            QDNarrowWedgePulleys = MySettingsProperty.Settings.QDNarrowWedgePulleys;

            MakeInputTable();
            MakeResultsTable();
            MakeFiltersTable();
            MakeGridTable();
            MakeDetailsTable();
            MakeDetTable();
            GetWidths();

            FillBeltType();
            dgvResults.AutoGenerateColumns = false;
            FillListOfDrives();
            // The single-drive input starts on the belt type the list shows first.
            cmbBeltType_SelectionChangeCommitted(cmbBeltType, EventArgs.Empty);
            visitedTab = 1;
        }

        /// <summary>
        /// Goes to the first step, the batch input list, with all its drives (the details filter it to one).
        /// </summary>
        private void tlpBelt_Click(object sender, EventArgs e)
        {
            vBatchCheck.RowFilter = "";
            TabControl1.SelectedTab = TabPage1;
            tlpBelt.Enabled = true;
        }

        /// <summary>
        /// Goes to the batch check results and shows them again, with their warnings coloured.
        /// </summary>
        private void tlpResults_Click(object sender, EventArgs e)
        {
            // visitedTab records the furthest step reached and is never lowered.
            if (visitedTab < 2)
                visitedTab = 2;
            TabControl1.SelectedTab = TabPage2;
            tlpResults.Enabled = true;
            if (vSingleSolutions != null)
            {
                dgvResults.DataSource = vSingleSolutions;
                dgvResults_Sorted(dgvResults, EventArgs.Empty);
            }
        }

        /// <summary>
        /// After values were recomputed, marks every number input of the drive that is not a
        /// positive number (message 7) and clears the mark of the others.
        /// </summary>
        private void SetErrorProvider()
        {
            vMessages.RowFilter = "id=7";
            string msg = Conversions.ToString(vMessages[0]["txt"]);
            foreach (string name in ctrls)
            {
                if (name == "tbMachineNumber")
                    continue;
                Control c = Controls.Find(name, true)[0];
                errp.SetError(c, DoubleErrorProvider(c) ? "" : msg);
            }
            errp.SetError(tbT, DoubleErrorProvider(tbT) ? "" : msg);
        }

        /// <summary>
        /// The current single-drive input as BatchCheck values, by column name: numbers parsed
        /// with "." or ",", an empty box as null, the lock states as 0/1.
        /// </summary>
        private Dictionary<string, object> GetInputValues()
        {
            var values = new Dictionary<string, object>();
            // ctrls and flds are parallel: control name and BatchCheck column.
            for (int i = 0; i < ctrls.Length; i++)
                values[flds[i]] = Controls.Find(ctrls[i], true)[0].Text;
            values["dsgn"] = Conversions.ToString(GetBeltDsgn(false));
            values["motortorque"] = tbT.Text;
            values["servicefactor"] = tbSF.Text;
            values["drivershaftdiameter"] = tbShaftDriveR.Text;
            values["drivenshaftdiameter"] = tbShaftDriveN.Text;
            values["statichubloads"] = tbSHubLoadsNew.Text;
            values["statichubloadsrun"] = tbSHubLoadsRun.Text;
            values["dynamichubloads"] = tbDHubLoadsNew.Text;
            values["dynamichubloadsrun"] = tbDHubLoadsRun.Text;
            values["inststrandtension"] = tbInstSTensionNew.Text;
            values["inststrandtensionrun"] = tbInstSTensionRun.Text;
            values["deflectionforces"] = tbDefForcesNew.Text;
            values["deflectionforcesrun"] = tbDefForcesRun.Text;
            values["vibratingfreq"] = tbVibratingFreqNew.Text;
            values["vibratingfreqrun"] = tbVibratingFreqRun.Text;
            values["belttype"] = Conversions.ToInteger(cmbBeltType.SelectedValue);
            values["cbmotorpower"] = Conversions.ToInteger(cbMotorPower.Tag);
            values["cbmotortorque"] = Conversions.ToInteger(cbMotorTorque.Tag);
            values["cbdriverspeed"] = Conversions.ToInteger(cbDriverSpeed.Tag);
            values["cbdrivenspeed"] = Conversions.ToInteger(cbDrivenSpeed.Tag);
            values["cbdriverpulley"] = Conversions.ToInteger(cbDriverPulley.Tag);
            values["cbdrivenpulley"] = Conversions.ToInteger(cbDrivenPulley.Tag);
            values["cbcd"] = Conversions.ToInteger(cbCD.Tag);
            values["cblength"] = Conversions.ToInteger(cbLength.Tag);
            return values;
        }

        /// <summary>
        /// Adds one OleDb parameter per column of dataColumns, in that order. The machine number
        /// and the designation stay text, the other columns become numbers (a " #" mark is
        /// dropped) and empty values null.
        /// </summary>
        private void AddDataParameters(OleDbCommand command, Dictionary<string, object> values)
        {
            foreach (string col in dataColumns.Split(','))
            {
                string name = col.Trim();
                object v = values[name];
                string s = GetVal(v).Trim();
                if (s == "")
                    v = DBNull.Value;
                else if (name != "machinenumber" && name != "dsgn" && v is string)
                    v = Convert.ToDouble(s.Replace(" #", "").Replace(",", "."), numFormat);
                command.Parameters.AddWithValue("@" + name, v);
            }
        }

        /// <summary>
        /// Inserts the drive typed in the single-drive input into BatchCheck.
        /// </summary>
        private void AddToList()
        {
            InsertDrive(GetInputValues());
        }

        /// <summary>
        /// Inserts one drive (values by BatchCheck column) into BatchCheck.
        /// </summary>
        private void InsertDrive(Dictionary<string, object> values)
        {
            string marks = "?" + new string(',', dataColumns.Split(',').Length - 1).Replace(",", ", ?");
            str = "insert into BatchCheck (" + dataColumns + ") values (" + marks + ")";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            comm = new OleDbCommand(str, conn);
            AddDataParameters(comm, values);
            comm.ExecuteNonQuery();
            conn.Close();
        }

        /// <summary>
        /// Overwrites the BatchCheck row id with the drive typed in the single-drive input.
        /// </summary>
        private void UpdateList(int id)
        {
            Dictionary<string, object> values = GetInputValues();
            str = "update BatchCheck set " + dataColumns.Replace(",", " = ?,") + " = ? where id = ?";
            if (conn.State == ConnectionState.Closed)
                conn.Open();
            comm = new OleDbCommand(str, conn);
            AddDataParameters(comm, values);
            comm.Parameters.AddWithValue("@id", id);
            comm.ExecuteNonQuery();
            conn.Close();
        }

        /// <summary>
        /// The text of a .bdc (.bdci in inch mode) file: every drive of the list with the
        /// BatchCheck columns of dataColumns, as a JSON array of rows; the values keep the units
        /// they were entered in.
        /// </summary>
        private string WriteFile()
        {
            var columns = new List<string>();
            foreach (string col in dataColumns.Split(','))
                columns.Add(col.Trim());
            DataTable table = new DataView(vBatchCheck.Table).ToTable(false, columns.ToArray());
            return JsonConvert.SerializeObject(table, Formatting.Indented);
        }

        /// <summary>
        /// Reads a workbook as pbExportToExcelInput_Click writes it (a header row, then one drive
        /// per row in the order of tblColumns) and adds its drives to BatchCheck. A drive may
        /// leave out one of its speeds or pulleys and its power or torque: they are computed
        /// from the others. Drives that stay incomplete, or whose machine number is already in
        /// the list, are not added; their messages are shown at the end.
        /// </summary>
        private void ReadFromExcel(string path)
        {
            // Marks that drives are being loaded, so the input handlers do not recompute.
            opened = true;
            string[] columns = MySettingsProperty.Settings.Inch ? tblColumnsInch : tblColumns;
            var book = new CarlosAg.ExcelXmlWriter.Workbook();
            book.Load(path);
            CarlosAg.ExcelXmlWriter.WorksheetTable sheet = book.Worksheets[0].Table;

            var table = new DataTable();
            foreach (string col in columns)
                table.Columns.Add(col, typeof(object));
            // Row 0 is the header; the columns are taken by position.
            for (int r = 1; r < sheet.Rows.Count; r++)
            {
                DataRow row = table.NewRow();
                bool empty = true;
                for (int k = 0; k < columns.Length; k++)
                {
                    string text = k < sheet.Rows[r].Cells.Count ? GetVal(sheet.Rows[r].Cells[k].Data.Text).Trim() : "";
                    row[k] = text == "" ? (object)DBNull.Value : text;
                    empty = empty && text == "";
                }
                if (!empty)
                    table.Rows.Add(row);
            }

            tErrorMessages = new DataTable();
            tErrorMessages.Columns.Add("machinenumber", typeof(string));
            tErrorMessages.Columns.Add("txt", typeof(string));
            DataView view = table.DefaultView;
            for (int i = 0; i < view.Count; i++)
            {
                DataRowView drv = view[i];
                errorMessages = "";
                drsChck = true; dnsChck = true; drdChck = true; dndChck = true;
                mpChck = true; mtChck = true;
                DriverSpeedCalculated = false;

                beltidInsert = Conversions.ToInteger(drv[columns[24]]);
                isSynchBelt = beltidInsert >= 30 && beltidInsert <= 38;
                vBelts.RowFilter = "id = " + Conversions.ToString(beltidInsert);
                corr = Conversions.ToDouble(Interaction.IIf(Information.IsDBNull(vBelts[0]["diamcorrection"]), 0, vBelts[0]["diamcorrection"]));
                if (MySettingsProperty.Settings.Inch)
                    corr = _unitConverter.ConvertMMToInch(corr);
                // The same slip per belt family as the single-drive input uses.
                if (!MySettingsProperty.Settings.SlipCoefficient || isSynchBelt)
                    SlipCoefficient = 1.0;
                else if (beltidInsert == 23 || beltidInsert == 24 || beltidInsert == 25 || beltidInsert == 39 || beltidInsert == 40 || beltidInsert == 41 || beltidInsert == 42)
                    SlipCoefficient = 0.995;
                else
                    SlipCoefficient = 0.985;

                CheckPulleysAndSpeedsSection(ref drv);
                CheckMotorPowerSection(ref drv);
                cdChck = GetVal(drv[columns[10]]) != "";
                blChck = GetVal(drv[columns[11]]) != "";

                // The first 25 BatchCheck columns of dataColumns are the workbook's columns in
                // the same order. A drive is added only when every mandatory column (flds) has a
                // value after the completion above.
                string[] dataCols = dataColumns.Split(',');
                for (int k = 0; k < dataCols.Length; k++)
                    dataCols[k] = dataCols[k].Trim();
                bool complete = true;
                foreach (string fld in flds)
                    complete = complete && GetVal(drv[columns[Array.IndexOf(dataCols, fld)]]) != "";
                string rowMessages = "";
                if (!complete)
                {
                    vMessages.RowFilter = "id=167";
                    rowMessages = errorMessages == "" ? Conversions.ToString(vMessages[0]["txt"]) : errorMessages;
                }
                else
                {
                    if (conn.State == ConnectionState.Closed)
                        conn.Open();
                    comm = new OleDbCommand("select * from BatchCheck where machinenumber=?", conn);
                    comm.Parameters.AddWithValue("@machinenumber", GetVal(drv[columns[0]]));
                    dr = comm.ExecuteReader();
                    if (dr.HasRows)
                    {
                        vMessages.RowFilter = "id=169";
                        rowMessages = Conversions.ToString(vMessages[0]["txt"]);
                    }
                    dr.Close();
                    conn.Close();
                }

                if (rowMessages != "")
                {
                    rErrorMessages = tErrorMessages.NewRow();
                    rErrorMessages["machinenumber"] = GetVal(drv[columns[0]]);
                    rErrorMessages["txt"] = rowMessages.Trim();
                    tErrorMessages.Rows.Add(rErrorMessages);
                    continue;
                }

                // The lock states follow what was given (1) and what was computed (0).
                var values = new Dictionary<string, object>();
                for (int k = 0; k < columns.Length; k++)
                    values[dataCols[k]] = drv[columns[k]];
                values["belttype"] = beltidInsert;
                values["cbmotorpower"] = mpChck ? 1 : 0;
                values["cbmotortorque"] = mtChck ? 1 : 0;
                values["cbdriverspeed"] = drsChck ? 1 : 0;
                values["cbdrivenspeed"] = dnsChck ? 1 : 0;
                values["cbdriverpulley"] = drdChck ? 1 : 0;
                values["cbdrivenpulley"] = dndChck ? 1 : 0;
                values["cbcd"] = cdChck ? 1 : 0;
                values["cblength"] = blChck ? 1 : 0;
                InsertDrive(values);
            }
            vBelts.RowFilter = "";

            FillListOfDrives();
            if (tErrorMessages.Rows.Count > 0)
            {
                string text = "";
                foreach (DataRow row in tErrorMessages.Rows)
                    text += row["machinenumber"] + ": " + row["txt"] + "\r\n";
                MessageBox.Show(text, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }

        /// <summary>
        /// A cell or field value as text; null and DBNull give "".
        /// </summary>
        private string GetVal(object o)
        {
            if (o == null || Information.IsDBNull(o))
                return "";
            return o.ToString();
        }
    }
}
