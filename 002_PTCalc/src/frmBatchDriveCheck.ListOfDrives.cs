/*
 * Builds belt designation strings for the batch drive check form and keeps the grid of saved
 * drives in step with the BatchCheck table. GetBeltDsgn reads the length, belt type and NG combo
 * boxes. It first tries a stock designation from BeltsLengths and fills in its '#' placeholder;
 * otherwise it composes one from the v_Belt name with a length format that depends on the type.
 * FillListOfDrives reloads BatchCheck into vBatchCheck, binds it to the grid and calls
 * SetValues(0) when rows exist. DeleteDrive removes a confirmed row and then refills the list. The
 * methods share the form's conn, comm, dr, str, da and ds fields, opening conn only when it is
 * closed.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.My;

namespace PTCalc
{
    public partial class frmBatchDriveCheck
    {
        #region Additional Procedures
        /// <summary>
        /// Returns a string boxed as object, or "" when v_Belt has no row for the selected type. nb
        /// puts the NG text and a space before "PHG" in most composed formats. The stock path and
        /// types 26–29, 30–34 and 35–38 ignore it.
        /// </summary>
        private object GetBeltDsgn(bool nb) // nb - need NG
        {
            // Opening an already open OleDbConnection throws, so conn is opened only when closed.
            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
            }

            // In inch mode cmbLength holds inches: the stock lookup and the rules take whole millimetres.
            string length = MySettingsProperty.Settings.Inch ? Conversions.ToString(Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmbLength.Text)), 0)) : cmbLength.Text;
            // c is the selected belt type id; every later branch tests it against fixed groups of
            // ids.
            object c = cmbBeltType.SelectedValue;
            object plen;
            if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (30), false), Operators.CompareObjectEqual(c, (31), false)), Operators.CompareObjectEqual(c, (32), false)), Operators.CompareObjectEqual(c, (33), false)), Operators.CompareObjectEqual(c, (34), false)), Operators.CompareObjectEqual(c, (35), false)), Operators.CompareObjectEqual(c, (36), false)), Operators.CompareObjectEqual(c, (37), false)), Operators.CompareObjectEqual(c, (38), false))))
            {
                plen = Conversions.ToDouble(length);
            }
            else
            {
                try
                {
                    plen = Convert.ToDouble(length);
                }
                catch (Exception ex)
                {
                    try
                    {
                        plen = Conversions.ToInteger(length);
                    }
                    catch (Exception ex1)
                    {
                        plen = Conversions.ToDouble(length);
                    }
                }
            }

            // Only a length contained in arrL is looked up as a stock belt; any other length goes
            // straight to the composed designation below.
            if (arrL.Contains(RuntimeHelpers.GetObjectValue(plen)))  //Stock Drive
            {
                // BeltLength goes in as a positional OleDb parameter, while belt_id is
                // concatenated into the SQL text.
                str = "select dsgn from BeltsLengths where BeltLength=? and belt_id=" + Conversions.ToString(cmbBeltType.SelectedValue);

                comm = new OleDbCommand(str, conn);
                comm.Parameters.AddWithValue("?", plen);
                dr = comm.ExecuteReader();

                // With no stock row, control falls through to the v_Belt query below.
                if ((dr.HasRows))
                {
                    dr.Read();
                    // dsgn is a template whose '#' is replaced by an NG form chosen by type group
                    // below; other types return it unchanged.
                    var belt = Conversions.ToString(dr["dsgn"]);
                    dr.Close();
                    var ng = "";

                    c = cmbBeltType.SelectedValue;
                    // Types 26–29 insert the NG text exactly as typed.
                    if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (26), false), Operators.CompareObjectEqual(c, (27), false)), Operators.CompareObjectEqual(c, (28), false)), Operators.CompareObjectEqual(c, (29), false))))
                        belt = belt.Replace("#", cmbNG.Text);
                    else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (30), false), Operators.CompareObjectEqual(c, (31), false)), Operators.CompareObjectEqual(c, (32), false)), Operators.CompareObjectEqual(c, (33), false)), Operators.CompareObjectEqual(c, (34), false))))
                    {
                        // Types 30–34 turn the NG width in millimetres into a three-digit code in
                        // hundredths of an inch. The listed sizes accept '.' or ',' as the decimal
                        // separator, e.g. "12,7" gives "050".
                        var mstr = cmbNG.Text;
                        if (Operators.CompareString(mstr, "6.35", false) == 0 | Operators.CompareString(mstr, "6,35", false) == 0)
                            ng = "025";
                        else if (Operators.CompareString(mstr, "7.94", false) == 0 | Operators.CompareString(mstr, "7,94", false) == 0)
                            ng = "031";
                        else if (Operators.CompareString(mstr, "9.52", false) == 0 | Operators.CompareString(mstr, "9,52", false) == 0 | Operators.CompareString(mstr, "9.525", false) == 0 | Operators.CompareString(mstr, "9,525", false) == 0)
                            ng = "037";
                        else if (Operators.CompareString(mstr, "12.7", false) == 0 | Operators.CompareString(mstr, "12,7", false) == 0)
                            ng = "050";
                        else if (Operators.CompareString(mstr, "19.05", false) == 0 | Operators.CompareString(mstr, "19,05", false) == 0)
                            ng = "075";
                        else if (Operators.CompareString(mstr, "25.4", false) == 0 | Operators.CompareString(mstr, "25,4", false) == 0)
                            ng = "100";
                        else if (Operators.CompareString(mstr, "38.1", false) == 0 | Operators.CompareString(mstr, "38,1", false) == 0)
                            ng = "150";
                        else if (Operators.CompareString(mstr, "50.8", false) == 0 | Operators.CompareString(mstr, "50,8", false) == 0)
                            ng = "200";
                        else if (Operators.CompareString(mstr, "76.2", false) == 0 | Operators.CompareString(mstr, "76,2", false) == 0)
                            ng = "300";
                        else if (Operators.CompareString(mstr, "101.6", false) == 0 | Operators.CompareString(mstr, "101,6", false) == 0)
                            ng = "400";
                        else if (Operators.CompareString(mstr, "127", false) == 0)
                            ng = "500";
                        else
                            ng = Conversions.ToString(Interaction.IIf((Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0) < 100d), ("0" + Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0))), Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0))));

                        // Unlisted sizes use mm / 25.4 * 100, rounded and zero-padded below 100:
                        // 15 mm gives 59.06, so "059". The table wins for 9.525, giving "037",
                        // where rounding 37.5 would give 38.
                        belt = belt.Replace("#", ng);
                    }
                    else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (35), false), Operators.CompareObjectEqual(c, (36), false)), Operators.CompareObjectEqual(c, (37), false)), Operators.CompareObjectEqual(c, (38), false))))
                        belt = belt.Replace("#", Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text), 0)));


                    // The reader was closed right after reading dsgn; the connection is closed
                    // here before the early return.
                    conn.Close();

                    return belt;
                }
            }

            // all other
            str = "select belts.name from v_Belt where belts.id=" + Conversions.ToString(cmbBeltType.SelectedValue);

            // The belt name comes from v_Belt. Here length is in millimetres, because inch input
            // was converted above.
            comm = new OleDbCommand(str, conn);
            dr = comm.ExecuteReader();
            // addheight stays 0 except for types 1–5 and 13–16, where it is subtracted from the
            // length in inches.
            double addheight = 0.0;
            string result = "";

            // Without a row, result stays "". Types 10–12 and 21–22 take the floor of tenths of an
            // inch, and 40–42 add "XP": 1000 mm gives 393.7, so 393.
            if ((dr.HasRows))
            {
                dr.Read();

                c = cmbBeltType.SelectedValue;

                // Types 26–29 append NG, name and whole millimetres with no separators, e.g.
                // length "1000.4" ends in 1000.
                if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (26), false), Operators.CompareObjectEqual(c, (27), false)), Operators.CompareObjectEqual(c, (28), false)), Operators.CompareObjectEqual(c, (29), false)))) // ls_contiflex
                    result = "PHG " + cmbNG.Text + dr["name"] + Math.Round(Conversions.ToDouble(length), 0);

                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (6), false), Operators.CompareObjectEqual(c, (7), false)), Operators.CompareObjectEqual(c, (8), false)), Operators.CompareObjectEqual(c, (9), false)), Operators.CompareObjectEqual(c, (17), false)), Operators.CompareObjectEqual(c, (18), false)), Operators.CompareObjectEqual(c, (19), false)), Operators.CompareObjectEqual(c, (20), false)))) // ls_tvaflex, ls_tvaflexgk,ls_tvaflexhiper,ls_tvaflexpro 
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + Math.Round(Conversions.ToDouble(length), 0);

                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (23), false), Operators.CompareObjectEqual(c, (24), false)), Operators.CompareObjectEqual(c, (25), false)), Operators.CompareObjectEqual(c, (39), false))))
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + Math.Round(Conversions.ToDouble(length), 0) + "XP";

                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (1), false), Operators.CompareObjectEqual(c, (2), false)), Operators.CompareObjectEqual(c, (3), false)), Operators.CompareObjectEqual(c, (4), false)), Operators.CompareObjectEqual(c, (5), false))))
                {
                    // Each type in 1–5 has its own inch offset; any other value would leave
                    // addheight at 0.
                    c = cmbBeltType.SelectedValue;
                    if (Operators.ConditionalCompareObjectEqual(c, 1, false))
                        addheight = 0.677316778;
                    else if (Operators.ConditionalCompareObjectEqual(c, 2, false))
                        addheight = 1.327200876;
                    else if (Operators.ConditionalCompareObjectEqual(c, 3, false))
                        addheight = 1.640896814;
                    else if (Operators.ConditionalCompareObjectEqual(c, 4, false))
                        addheight = 2.206042037;
                    else if (Operators.ConditionalCompareObjectEqual(c, 5, false))
                        addheight = 3.040787402;

                    // Example: type 1 with 1000 mm gives 39.3701 − 0.6773 = 38.6928, shown as
                    // 38.69.
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + Math.Round(Conversions.ToDouble(length) / 25.4 - addheight, 2);
                }
                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (13), false), Operators.CompareObjectEqual(c, (14), false)), Operators.CompareObjectEqual(c, (15), false)), Operators.CompareObjectEqual(c, (16), false))))
                {
                    // Types 13–16 use a separate set of offsets for the same inch formula.
                    c = cmbBeltType.SelectedValue;
                    if (Operators.ConditionalCompareObjectEqual(c, 13, false))
                        addheight = 0.678995231;
                    else if (Operators.ConditionalCompareObjectEqual(c, 14, false))
                        addheight = 1.349366655;
                    else if (Operators.ConditionalCompareObjectEqual(c, 15, false))
                        addheight = 1.633161089;
                    else if (Operators.ConditionalCompareObjectEqual(c, 16, false))
                        addheight = 2.194444444;


                    // Only the last two characters of the name are used here, unlike types 1–5.
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + Strings.Right(Conversions.ToString(dr["name"]), 2) + Math.Round(Conversions.ToDouble(length) / 25.4 - addheight, 2);
                }
                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (10), false), Operators.CompareObjectEqual(c, (11), false)), Operators.CompareObjectEqual(c, (12), false)), Operators.CompareObjectEqual(c, (21), false)), Operators.CompareObjectEqual(c, (22), false)))) //ls_metaflex, ls_tvaflexz, ls_tvaflexkz
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + Math.Floor(Conversions.ToDouble(length) / 25.4 * 10d);
                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (40), false), Operators.CompareObjectEqual(c, (41), false)), Operators.CompareObjectEqual(c, (42), false))))
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + Math.Floor(Conversions.ToDouble(length) / 25.4 * 10d) + "XP";
                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (30), false), Operators.CompareObjectEqual(c, (31), false)), Operators.CompareObjectEqual(c, (32), false)), Operators.CompareObjectEqual(c, (33), false)), Operators.CompareObjectEqual(c, (34), false))))  // ls_text, ls_text_ec, ls_text_cef, ls_text_efp, ls_text_kombi
                {
                    // Types 30–34 compute the NG code by formula only, without the table used for
                    // stock belts. The length comes first in tenths of an inch: 1000 mm and NG
                    // 25.4 give "PHG 394-", then the name, then "-100".
                    if (Conversions.ToDouble(Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0))) >= 100d)
                        str = Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0));
                    else
                        str = ("0" + Conversions.ToString(Math.Round(Conversions.ToDouble(cmbNG.Text) / 25.4 * 100d, 0)));

                    result = "PHG " + Conversions.ToString(Math.Round(Conversions.ToDouble(length) * 10d / 25.4, 0)) + "-" + dr["name"] + "-" + str;
                }
                else if (Conversions.ToBoolean(Operators.OrObject(Operators.OrObject(Operators.OrObject(Operators.CompareObjectEqual(c, (35), false), Operators.CompareObjectEqual(c, (36), false)), Operators.CompareObjectEqual(c, (37), false)), Operators.CompareObjectEqual(c, (38), false)))) // ls_epg, ls_epg_sw, ls_tvaflexkr, ls_tvaflexkrz
                {
                    // Types 35–38 show the length twice: once as the parsed number and once
                    // rounded to whole millimetres.
                    result = "PHG " + Conversions.ToString(Conversions.ToDouble(length)) + "-" + dr["name"] + "-" + Conversions.ToString(Math.Round(Conversions.ToDouble(length), 0));
                }
                else
                    result = Interaction.IIf(nb, cmbNG.Text + " ", "") + "PHG " + dr["name"] + length;
            }
            // Closing here covers both outcomes of the v_Belt query.
            dr.Close();
            conn.Close();
            return result;
        }

        /// <summary>
        /// Reloads every BatchCheck row, rebinds the grid and refreshes the unit labels, the count
        /// label and the values of the first row.
        /// </summary>
        private void FillListOfDrives()
        {
            // The grid is unbound before a new DataSet replaces the one it showed.
            dgvListOfDrives.DataSource = null;

            str = "select * from BatchCheck";
            // Fill opens a closed connection itself and closes it again, so no explicit Open is
            // needed.
            da = new OleDbDataAdapter(str, conn);
            ds = new DataSet();
            da.Fill(ds);
            vBatchCheck = ds.Tables[0].DefaultView;
            // With AutoGenerateColumns off, only the grid's predefined columns are shown, and
            // table columns without a matching column stay hidden.
            dgvListOfDrives.AutoGenerateColumns = false;
            dgvListOfDrives.DataSource = vBatchCheck;

            if (MySettingsProperty.Settings.Inch == true)
            {
                // Labels may carry the unit in English or Russian, so both are replaced. Repeated
                // calls do nothing because the mm marker is already gone.
                lblDR.Text = lblDR.Text.Replace("(mm)", "(in.)").Replace("(мм)", "(дюйм)"); // (мм) russian
                lblDN.Text = lblDN.Text.Replace("(mm)", "(in.)").Replace("(мм)", "(дюйм)"); // (мм) russian
            }

            // The grid is hidden while BatchCheck is empty.
            if (dgvListOfDrives.Rows.Count > 0)
                dgvListOfDrives.Visible = true;
            else
                dgvListOfDrives.Visible = false;

            // SetValues(0) is called only when at least one row exists, so index 0 is valid.
            lblNoRows.Text = Conversions.ToString(dgvListOfDrives.Rows.Count);
            if(dgvListOfDrives.Rows.Count > 0)
                SetValues(0);
        }
        /// <summary>
        /// Column 0 acts as the delete column; the clicked row's "id" cell supplies the BatchCheck
        /// key.
        /// </summary>
        protected void dgvListOfDrives_CellContentClick(System.Object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == 0)
                DeleteDrive(Conversions.ToInteger(dgvListOfDrives.Rows[e.RowIndex].Cells["id"].Value));

        }

        /// <summary>
        /// Nothing is deleted when the user cancels. After a delete, the grid is refilled and the
        /// panels are reset if no drives remain.
        /// </summary>
        private void DeleteDrive(int id)
        {
            // The prompt is the "txt" of the vMessages row with id 168; this RowFilter stays set
            // on vMessages after the method returns.
            vMessages.RowFilter = "id=168";
            if (MessageBox.Show(Conversions.ToString(vMessages[0]["txt"]), Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.Cancel)
                return;


            // id is an int, so the concatenated SQL holds just a number.
            str = "delete from BatchCheck where id = " + Conversions.ToString(id);

            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
            }

            comm = new OleDbCommand(str, conn);
            comm.ExecuteNonQuery();

            // The connection is closed before FillListOfDrives, whose Fill manages it on its own.
            conn.Close();

            FillListOfDrives();

            // Once the last drive is deleted, the form returns to the belt step with only tlpBelt
            // enabled and every other panel disabled.
            if (dgvListOfDrives.RowCount == 0)
            {
                tlpBelt_Click(null, null);
                tlpBelt.Enabled = true;
                tlpInput.Enabled = false;
                tlpResults.Enabled = false;
                tlpDetails.Enabled = false;
                tlpList.Enabled = false;
                tlpDetails2.Enabled = false;
            }
        }
        #endregion
    }
}
