/*
 * Builds the designation text for a belt from its type id, a size value nog and the belt length in
 * the first row of vBatchCheck. It uses the form's shared connection, command, reader and
 * query-string fields. When the length chosen in cmbLength is found in arrL, a stored template for
 * that belt is read from BeltsLengths and its # placeholder is filled in. Otherwise the belt name
 * is read and a string is built for each id group from a fixed prefix, the optional nog, the name
 * and the length in millimetres, inches or tenths of an inch. The connection is opened if closed
 * and closed again before either return.
 */
namespace PTCalc
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Data;
    using System.Data.OleDb;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;

    public partial class frmBatchDriveCheck : Form
    {
        /// <summary>
        /// Returns a string in both paths, boxed as object. nb matters only in the built-name path,
        /// where it puts nog and a space at the front.
        /// </summary>
        private object GetBeltDsgnRep(int id, bool nb, double nog)
        {
            if (conn.State == ConnectionState.Closed)
            {
                conn.Open();
            }

            // Both branches parse the combo text to a double and box it, so arrL.Contains compares
            // it as an object; text that is not numeric throws here.
            object length;
            if (isSynchBelt)
            {
                length = Conversions.ToDouble(cmbLength.Text);
            }
            else
            {
                length = Convert.ToDouble(cmbLength.Text);
            }
            
            string val = "";
            // The template path runs only for lengths listed in arrL; everything else goes to the
            // name query further down.
            if (arrL.Contains(RuntimeHelpers.GetObjectValue(length)))
            {
                str = Conversions.ToString(Operators.ConcatenateObject("select dsgn from BeltsLengths where BeltLength=? and belt_id=", id));
                comm = new OleDbCommand(str, conn);
                // OleDb binds this value to the single ? by position, while id is concatenated
                // into the SQL text. The value comes from the batch row, not from the combo text
                // tested above.
                comm.Parameters.AddWithValue("?", Conversions.ToDouble(vBatchCheck[0]["beltlength"]));
                dr = comm.ExecuteReader();
                // With no template row, control falls through to the name-based path below.
                if (dr.HasRows)
                {
                    dr.Read();
                    val = Conversions.ToString(dr["dsgn"]);
                    dr.Close();
                    // nb1 holds the three-digit code for ids 30 to 34.
                    string nb1 = "";
                    switch (id)
                    {
                        // For ids 26 to 29, nog is written in as text, e.g. nog 5 turns "#" into
                        // "5".
                        case 26:
                        case 27:
                        case 28:
                        case 29:
                            {
                                val = val.Replace("#", Conversions.ToString(nog));
                                break;
                            }
                        case 30:
                        case 31:
                        case 32:
                        case 33:
                        case 34:
                            {
                                // inch is nog formatted in the current culture, so each known size
                                // is matched with either decimal separator.
                                string inch = Conversions.ToString(nog);
                                if (Operators.CompareString(inch, "6.35", false) == 0 || Operators.CompareString(inch, "6,35", false) == 0)
                                {
                                    // Each listed size maps to nog / 25.4 * 100 as three digits,
                                    // e.g. 6.35 gives 25, so "025". The table still matters: 9.525
                                    // gives 37.5, which the fallback's Math.Round would turn to
                                    // even 38, but the table gives "037".
                                    nb1 = "025";
                                }
                                else if (Operators.CompareString(inch, "7.94", false) == 0 || Operators.CompareString(inch, "7,94", false) == 0)
                                {
                                    nb1 = "031";
                                }
                                else if (Operators.CompareString(inch, "9.52", false) == 0 || Operators.CompareString(inch, "9,52", false) == 0 || Operators.CompareString(inch, "9.525", false) == 0 || Operators.CompareString(inch, "9,525", false) == 0)
                                {
                                    nb1 = "037";
                                }
                                else if (Operators.CompareString(inch, "12.7", false) == 0 || Operators.CompareString(inch, "12,7", false) == 0)
                                {
                                    nb1 = "050";
                                }
                                else if (Operators.CompareString(inch, "19.05", false) == 0 || Operators.CompareString(inch, "19,05", false) == 0)
                                {
                                    nb1 = "075";
                                }
                                else if (Operators.CompareString(inch, "25.4", false) == 0 || Operators.CompareString(inch, "25,4", false) == 0)
                                {
                                    nb1 = "100";
                                }
                                else if (Operators.CompareString(inch, "38.1", false) == 0 || Operators.CompareString(inch, "38,1", false) == 0)
                                {
                                    nb1 = "150";
                                }
                                else if (Operators.CompareString(inch, "50.8", false) == 0 || Operators.CompareString(inch, "50,8", false) == 0)
                                {
                                    nb1 = "200";
                                }
                                else if (Operators.CompareString(inch, "76.2", false) == 0 || Operators.CompareString(inch, "76,2", false) == 0)
                                {
                                    nb1 = "300";
                                }
                                else if (Operators.CompareString(inch, "101.6", false) == 0 || Operators.CompareString(inch, "101,6", false) == 0)
                                {
                                    nb1 = "400";
                                }
                                else if (Operators.CompareString(inch, "127", false) == 0)
                                {
                                    nb1 = "500";
                                }
                                else
                                {
                                    // Other sizes are converted from millimetres to hundredths of
                                    // an inch, rounded, and padded with one zero below 100. For
                                    // example, 15 gives 59.06, so "059", and 30 gives "118".
                                    // Results below 10 stay two digits: 2 gives 7.87, so "08".
                                    nb1 = Conversions.ToString(Interaction.IIf(Math.Round(nog / 25.4 * 100d, 0) < 100d, "0" + Conversions.ToString(Math.Round(nog / 25.4 * 100d, 0)), Conversions.ToString(Math.Round(nog / 25.4 * 100d, 0))));
                                }

                                // Every # in the template is replaced, not only the first.
                                val = val.Replace("#", nb1);
                                break;
                            }
                        case 35:
                        case 36:
                        case 37:
                        case 38:
                            {
                                // Math.Round uses round-half-to-even here, so nog 2.5 becomes "2".
                                val = val.Replace("#", Conversions.ToString(Math.Round(nog, 0)));
                                break;
                            }
                    }

                    // The connection is closed before this early return. For ids outside the
                    // groups above, the template comes back unchanged, # included.
                    conn.Close();
                    return val;
                }
            }

            // id is concatenated into the SQL; only the name column of the first row is used.
            str = "select belts.name from v_Belt where belts.id=" + Conversions.ToString(id);
            comm = new OleDbCommand(str, conn);
            dr = comm.ExecuteReader();
            // With no row, val stays empty and the method returns "".
            if (dr.HasRows)
            {
                dr.Read();
                switch (id)
                {
                    case 26:
                    case 27:
                    case 28:
                    case 29:
                        {
                            // For ids 26 to 29, nb is ignored: prefix, nog, name and the length
                            // rounded to whole millimetres run together with no separators between
                            // them.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("VALNEMEX " + Conversions.ToString(nog), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]), 0)));
                           
                            break;
                        }
                    case 6:
                    case 7:
                    case 8:
                    case 9:
                    case 17:
                    case 18:
                    case 19:
                    case 20:
                        {
                            // The length is rounded to whole millimetres, e.g. 1000.4 gives 1000.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]), 0)));
                           
                            break;
                        }
                    case 23:
                    case 24:
                    case 25:
                    case 39:
                        {
                            // This is the same layout as the group above, with "XP" appended.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]), 0)), "XP"));
                            
                            break;
                        }
                    case 1:
                    case 2:
                    case 3:
                    case 4:
                    case 5:
                        {
                            // The length is shown in inches to one decimal, e.g. 1000 mm gives
                            // 39.37, so 39.4.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]) / 25.4, 1)));
                            
                            break;
                        }
                    case 13:
                    case 14:
                    case 15:
                    case 16:
                        {
                            // Only the last two characters of the name are used, and the length is
                            // in whole inches, e.g. 1000 mm gives 39.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), Strings.Right(Conversions.ToString(dr["name"]), 2)), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]) / 25.4, 0)));
                           
                            break;
                        }
                    case 10:
                    case 11:
                    case 12:
                    case 21:
                    case 22:
                        {
                            // The length is shown in tenths of an inch, e.g. 1000 mm gives
                            // 393.7007, so 393.7.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]) / 25.4 * 10d, 1)));
                            
                            break;
                        }
                    case 40:
                    case 41:
                    case 42:
                        {
                            // This is the same tenths-of-inch length as the previous group,
                            // followed by "XP".
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]) / 25.4 * 10d, 1)), "XP"));
                           break;
                        }
                    case 30:
                    case 31:
                    case 32:
                    case 33:
                    case 34:
                        {
                            // The width code is nog in hundredths of an inch, round-tripped
                            // through text and zero-padded below 100, matching the fallback rule
                            // of the template path.
                            if (Conversions.ToDouble(Conversions.ToString(Math.Round(nog / 25.4 * 100d, 0))) >= 100d)
                            {
                                str = Conversions.ToString(Math.Round(nog / 25.4 * 100d, 0));
                            }
                            else
                            {
                                str = "0" + Conversions.ToString(Math.Round(nog / 25.4 * 100d, 0));
                            }

                            // nb is ignored here. The layout is prefix, length in tenths of an
                            // inch, name and width code, joined by dashes, e.g. 1000 mm gives
                            // 393.7, so 394, then "-", the name, "-" and "037".
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("VALNEMEX " + Conversions.ToString(Math.Round(Conversions.ToDouble(vBatchCheck[0]["beltlength"]) * 10d / 25.4, 0)) + "-", dr["name"]), "-"), str));
                            
                            break;
                        }
                    case 35:
                    case 36:
                    case 37:
                    case 38:
                        {
                            // The length appears as stored, without rounding, then the name and
                            // nog rounded to a whole number, joined by dashes.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("VALNEMEX " + Conversions.ToString(Conversions.ToDouble(vBatchCheck[0]["beltlength"])) + "-", dr["name"]), "-"), Math.Round(nog, 0)));
                          
                            break;
                        }
                    default:
                        {
                            // Ids in no listed group get the raw length value appended, with no
                            // unit conversion or rounding.
                            val = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Interaction.IIf(nb, Conversions.ToString(nog) + " ", ""), "VALNEMEX "), dr["name"]), vBatchCheck[0]["beltlength"]));
                            break;
                        }
                }
            }
            // The reader is closed whether or not a row was found, before the connection is
            // closed.
            dr.Close();

            conn.Close();

            return val;
        }
    }
}
