/*
 * Static helpers for the program's forms: they query PTCalc.mdb through the Jet OLE DB provider,
 * remap pulley ids from user settings, draw two-pulley belt layouts into PictureBox bitmaps,
 * convert inch entries in combo boxes to millimetres and write decimals as fractions over 2, 4, 8
 * or 16. Every database helper opens its own connection to the file in the application base
 * directory and closes it at the end. Drw is the main path: it loads the current language's
 * messages, remaps the belt id, checks both pulleys with IsStandardPulley, draws, sets status
 * panels and labels, and saves and shows the bitmap.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Data.OleDb;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PTCalc.shorts;

namespace PTCalc
{
    public partial class _main  : object {
        /// <summary>
        /// Five-digit value of π used by the angle formulas below and by DrwInput's pitch step.
        /// Math.Acos results are turned into degrees with it, and degrees go back to radians with
        /// it before Math.Cos and Math.Sin. With equal diameters the wrap angle still comes out
        /// near 180 degrees: acos(0) × 360 / 3.14159 ≈ 180.0.
        /// </summary>
        public const double pi = 3.14159;

        /// <summary>
        /// Drw reads this flag twice. With the Inch setting on, it first converts the incoming
        /// values with ConvertInchToMM. It also picks whether the bitmap is saved as
        /// drivelayoutM.png or drivelayout.png.
        /// </summary>
        public static bool CalledFromPlantMappingMulti = false;
        [DebuggerNonUserCode]
        public _main()
            : base()
        {
        }

        /// <summary>
        /// Turns a database DBNull into an empty string so the value can be shown or concatenated;
        /// any other object comes back unchanged.
        /// </summary>
        public static object GetVal(object o)
        {
            if (Microsoft.VisualBasic.Information.IsDBNull(o))
            {
                return "";
            }
            else
            {
                return o;
            }
        }

        /// <summary>
        /// Replaces OldForm with NewForm in the same screen rectangle: the new form takes the old
        /// one's size and location before it is shown, so the window does not appear to move. The
        /// old form is closed and disposed, so callers must not touch it afterwards; HideForms
        /// keeps it instead.
        /// </summary>
        public static void SwitchForms(Form OldForm, Form NewForm)
        {
            NewForm.Size = OldForm.Size;
            NewForm.Location = OldForm.Location;
            // Showing the new form before closing the old one keeps a window of the program open
            // throughout the switch.
            NewForm.Show();
            OldForm.Close();
            OldForm.Dispose();
            GC.Collect();
        }

        /// <summary>
        /// Same hand-over as SwitchForms, but the old form is only hidden, so its state survives
        /// and it can be shown again; nothing here disposes it.
        /// </summary>
        public static void HideForms(Form OldForm, Form NewForm)
        {
            NewForm.Size = OldForm.Size;
            NewForm.Location = OldForm.Location;
            NewForm.Show();
            OldForm.Hide();
            GC.Collect();
        }

        /// <summary>
        /// Reports whether PulleysDiameters holds a row for beltid whose datum diameter equals
        /// diam. A stored value ending in '#' loses its last two characters before Jet's val()
        /// reads it as a number, so "100 #" compares as 100. Any matching row gives true and none
        /// gives false; a missing database file or a failing query throws instead.
        /// </summary>
        public static bool IsStandardPulley(double diam, int beltid)
        {
            OleDbCommand cmod;
            OleDbConnection conn;
            OleDbDataReader rd;
            NumberFormatInfo nfo = new NumberFormatInfo();
            string constr;
            string sqlstr;
            bool ex;

            ex = false;
            nfo.NumberDecimalSeparator = ".";
            // Jet 4.0 provider on PTCalc.mdb in the application base directory; FillMessages,
            // GetLng and Drw build the same string.
            constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + "PTCalc.mdb";

            conn = new OleDbConnection(constr);
            
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                switch (beltid)
                {
                    case 30: //gates taper lock
                    case 31:
                    case 32:
                    case 33:
                    case 34:
                    case 35:
                    case 36:
                    case 37:
                    case 38:
                        // In inch mode, ids 30 to 38 compare the stored value, with its suffix
                        // stripped, as it is. diam is written into the SQL text with any comma
                        // replaced by a period, so a value formatted under a decimal-comma culture
                        // still reads as a number in Jet: 3,5 becomes 3.5.
                        sqlstr = "select DatumDiam from PulleysDiameters where val(iif(right(DatumDiam,1)='#', left(DatumDiam,len(DatumDiam) - 2), DatumDiam))=" + Conversions.ToString(diam).Replace(",", ".") + " and belt_id=" + beltid;
                        break;

                    // Any other belt id in inch mode divides each stored diameter by 25.4 and
                    // rounds it to three decimals before comparing. diam must therefore be in
                    // inches at that precision: a stored 100 matches only 3.937.
                    default:
                        //6L, AX et al
                        sqlstr = "select trim(str(round(DatumDiam / 25.4, 3))) as dd from PulleysDiameters where val(iif(right(DatumDiam,1)='#', trim(str(round(left(DatumDiam,len(DatumDiam) - 2) / 25.4, 3))), trim(str(round(DatumDiam / 25.4, 3)))))=" + Conversions.ToString(diam).Replace(",", ".") + " and belt_id=" + beltid;
                        break;
                }
            }
            else
            {
                // Metric mode compares the stored value, suffix stripped, with diam as given,
                // whatever the belt id.
                sqlstr = "select DatumDiam from PulleysDiameters where val(iif(right(DatumDiam,1)='#', left(DatumDiam,len(DatumDiam) - 2), DatumDiam))=" + Conversions.ToString(diam).Replace(",", ".") + " and belt_id=" + beltid;
            }
            
            // A new command and connection are made on every call; Drw can call this twice for one
            // drawing.
            cmod = new OleDbCommand(sqlstr, conn);
            conn.Open();
            rd = cmod.ExecuteReader();
            // Only whether rows exist matters; no row is read.
            if (rd.HasRows)
            {
                ex = true;
            }

            rd.Close();
            conn.Close();
            return ex;
        }
    

        /// <summary>
        /// Loads every Messages row for the current lng setting into a DataSet and returns the
        /// first table's default view, which callers can narrow with RowFilter. The connection is
        /// closed before the view is returned because the rows are already held in memory.
        /// </summary>
        private DataView FillMessages()
        {

            string constr;
            string sqlstr;

            OleDbConnection conn;

            constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + "PTCalc.mdb";
            conn = new OleDbConnection(constr);
            conn.Open();
            sqlstr = "select * from Messages where lng_id=" + Conversions.ToString(PTCalc.My.MySettingsProperty.Settings.lng);
            OleDbDataAdapter da = new OleDbDataAdapter(sqlstr, conn);
            DataSet ds = new DataSet();
            da.Fill(ds);
            conn.Close();

            return ds.Tables[0].DefaultView;

        }

        /// <summary>
        /// Returns the name column of the Language row whose id equals the lng setting, or an empty
        /// string when no such row exists.
        /// </summary>
        public static string GetLng()
        {
            OleDbCommand cmod;
            OleDbConnection conn;
            OleDbDataReader rd;

            string constr;
            string sqlstr;
            string lng = "";

            constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + "PTCalc.mdb";
            conn = new OleDbConnection(constr);
            conn.Open();
            sqlstr = "select * from [Language] where id=" + Conversions.ToString(PTCalc.My.MySettingsProperty.Settings.lng);
            cmod = new OleDbCommand(sqlstr, conn);
            rd = cmod.ExecuteReader();
            if (rd.HasRows)
            {
                // Only the first matching row is read.
                rd.Read();
                lng = Conversions.ToString(rd["name"]);
            }
            rd.Close();
            conn.Close();
            return lng;
        }


        /// <summary>
        /// Returns the id to use in place of oldid, chosen by three settings. MetricPulleys takes
        /// precedence over the QD flags' own lists. Ids that no active rule lists come back
        /// unchanged.
        /// </summary>
        public static int GetDifferentPulleysId(int oldid)
        {
            bool MetricPulleys;
            bool QDClassicalPulleys;
            bool QDNarrowWedgePulleys;
            int newid = oldid;

            MetricPulleys = PTCalc.My.MySettingsProperty.Settings.MetricPulleys;
            QDClassicalPulleys = PTCalc.My.MySettingsProperty.Settings.QDClassicalPulleys;
            QDNarrowWedgePulleys = PTCalc.My.MySettingsProperty.Settings.QDNarrowWedgePulleys;

            // Metric mode maps 1 to 4 and 13 to 16 onto 6 to 9 in pairs, so for example both 2 and
            // 14 become 7.
            if (MetricPulleys)
            {
                switch (oldid)
                {
                    case 1:
                        newid = 6;
                        break;

                    case 2:
                        newid = 7;
                        break;

                    case 3:
                        newid = 8;
                        break;

                    case 4:
                        newid = 9;
                        break;

                    case 13:
                        newid = 6;
                        break;
                    case 14:
                        newid = 7;
                        break;
                    case 15:
                        newid = 8;
                        break;
                    case 16:
                        newid = 9;
                        break;

                }

                // This switch tests oldid, not newid, and its list does not overlap the first one,
                // so no id is moved twice. With QDNarrowWedgePulleys also on, 10 becomes 110 and
                // 42 becomes 142.
                if (QDNarrowWedgePulleys)
                {
                    switch (oldid)
                    {
                        case 10:
                        case 11:
                        case 12:
                        case 21:
                        case 22:
                        case 40:
                        case 41:
                        case 42:
                            newid = oldid + 100;
                            break;
                    }
                }
                return newid;
            }
            else 
            {
                // The three conditions below exclude one another, so at most one of them adds 100,
                // and with both QD flags off every id is returned as given. Example with both
                // flags on: 5 becomes 105 and 40 becomes 140. With only QDClassicalPulleys on, 5
                // becomes 105 but 40 stays 40.
                if (QDClassicalPulleys && QDNarrowWedgePulleys)
                {
                    switch (oldid)
                    {
                        case 2:
                        case 3:
                        case 4:
                        case 5:
                        case 10:
                        case 11:
                        case 12:
                        case 14:
                        case 15:
                        case 16:
                        case 21:
                        case 22:
                        case 40:
                        case 41:
                        case 42:
                            newid = oldid + 100;
                            break;
                    }
                }
                if (QDClassicalPulleys & !QDNarrowWedgePulleys)
                {
                    switch (oldid)
                    {
                        case 2:
                        case 3:
                        case 4:
                        case 5:
                        case 14:
                        case 15:
                        case 16:
                            newid = oldid + 100;
                            break;
                    }
                }

                if (!QDClassicalPulleys && QDNarrowWedgePulleys)
                {
                    switch (oldid)
                    {
                        case 10:
                        case 11:
                        case 12:
                        case 21:
                        case 22:
                        case 40:
                        case 41:
                        case 42:
                            newid = oldid + 100;
                            break;
                    }
                }
                return newid;
            }

        }


        /// <summary>
        /// Draws a small preview into p: two pulleys joined by an open belt, with the centre
        /// distance labelled, and p.Image is replaced by the new bitmap. The driver sits at the
        /// left edge and the driven pulley is right-aligned, both centred on one horizontal line.
        /// The scale makes the span from the driver's left edge to the driven pulley's right edge
        /// fill the box width. No database is used here.
        /// </summary>
        public static void DrwInput(PictureBox p, float centerdist, float driver, float driven, float synchpitch)
        {


            float faimax, faimin;
            float xmd, ymd, xnd, ynd;

            bool ShowWarning;

            float scalee;
            int mw, mh;

            Pen p2, p3, p4, p5;
            SolidBrush brs;

            Bitmap drw;

            Graphics g;
            Font fnt;

            int base_y;

            // Each size is formatted and parsed back; if that throws, the method returns without
            // drawing and p keeps its old image.
            try
            {
                float.Parse(centerdist.ToString());
            }
            catch (Exception ex)
            {
                return;
            }
            try
            {
                float.Parse(driver.ToString());
            }
            catch (Exception ex)
            {
                return;
            }
            try
            {
                float.Parse(driven.ToString());
            }
            catch (Exception ex)
            {
                return;
            }

            // With synchpitch other than 1, driver and driven are multiplied by it and divided by
            // pi: for example 20 × 8 / 3.14159 ≈ 50.93. In inch mode the result then goes through
            // ConvertMMToInch. With synchpitch 1 the values are used as given.
            if (synchpitch != 1)
            {
                driver = (float)(driver * synchpitch / pi);
                driven = (float)(driven * synchpitch / pi);
                if (PTCalc.My.MySettingsProperty.Settings.Inch)
                {
                    driver = (float)_unitConverter.ConvertMMToInch(driver);
                    driven = (float)_unitConverter.ConvertMMToInch(driven);
                }
            }

            // Rounded to two decimals before it is both drawn and printed in the label.
            centerdist = (float)Math.Round(centerdist, 2);

            p2 = new Pen(Color.Black, 2);
            p3 = new Pen(Color.Blue, 2);
            ShowWarning = false;

            brs = new SolidBrush(Color.FromArgb(158, 191, 227));
            // Centres no farther apart than the sum of the two radii mean the pulleys touch or
            // overlap, so the outline pen and the fill switch to red.
            if (centerdist <= (driver + driven) / 2)
            {
                p3 = new Pen(Color.Red, 2);
                brs = new SolidBrush(Color.FromArgb(253, 203, 202));
            }

            p4 = new Pen(Color.Red, 3);
            p5 = new Pen(Color.FromArgb(102, 102, 102), 1);
            // The drawing area is the box less 5 px in each direction; checked makes an int
            // overflow throw instead of wrapping.
            mw = checked(p.Width - 5);
            mh = checked(p.Height - 5);

            fnt = new Font("Arial", 6, FontStyle.Regular);

            // Pixels per length unit, chosen so that the centre distance plus both radii spans mw.
            // Example: mw 295, centre distance 500 and diameters 100 and 200 give 295 / 650 ≈
            // 0.454.
            scalee = mw / (float)(centerdist + driver / 2d + driven / 2d);
            // The baseline is the box's vertical middle moved down by a quarter of the larger
            // scaled diameter. The driver's bottom edge rests on it, and both centres sit half a
            // driver diameter above it.
            base_y = (int)Math.Round(p.Height / 2d + Math.Max(driver * scalee, driven * scalee) / 4d);

            // Wrap angle in degrees, 2 × acos((driven − driver) / (2 × centre distance)), written
            // as acos × 360 / pi. Example: 100 and 200 at 500 give acos(0.1) ≈ 1.4706 rad, so
            // faimax ≈ 168.5° on the driver and faimin ≈ 191.5° on the driven pulley. When |driven
            // − driver| exceeds twice the centre distance, Math.Acos returns NaN.
            faimax = (float)(Math.Acos((driven - driver) / 2f / centerdist) * 360 / pi);
            faimin = (float)(360 - faimax);


            // Tangent-point offsets from each centre, in pixels: the radius times the cosine and
            // sine of half the wrap angle. With equal diameters the half-angle is 90°, so the y
            // offsets equal the radius and the belt lines touch the tops and bottoms of the
            // pulleys.
            xmd = (float)((driver * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ymd = (float)((driver * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));
            xnd = (float)((driven * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ynd = (float)((driven * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));


            drw = new Bitmap(mw + 2, mh + 3);
            g = Graphics.FromImage(drw);

            // High-quality smoothing and anti-aliased text, as in Drw; DrwM turns smoothing off.
            g.SmoothingMode = SmoothingMode.HighQuality;
            g.TextContrast = 0;
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit;

            // There are three branches, one for each size relation; they differ in how the centre
            // line, the label position and the belt end points are computed. With equal diameters
            // the belt is two horizontal lines at plus and minus one radius from the centre line.
            if (driven == driver) //pulleys
            {
                //driver
                g.DrawEllipse(p3, 1, base_y - (driver * scalee), driver * scalee, driver * scalee);
                try
                {
                    // Driver arc in the black belt pen. GDI+ angles run clockwise from the
                    // positive x axis, so starting at (360 − faimax) / 2 and sweeping faimax
                    // covers the driver's left side, for example 95.75° to 264.25° when faimax is
                    // 168.5. Any exception here is swallowed, so the fill, lines and label are
                    // still drawn.
                    g.DrawArc(p2, 1, base_y - (driver * scalee), driver * scalee, driver * scalee, (360 - faimax) / 2f, faimax);
                }
                catch (Exception ex)
                {
                }
                // The fill is inset by one pixel on each side so the outline and arc stay visible
                // around it.
                g.FillEllipse(brs, 2, base_y - (driver * scalee) + 1, (driver * scalee) - 2, (driver * scalee) - 2);

                //driven
                g.DrawEllipse(p3, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee);
                try
                {
                    // The driven arc starts at 360 − faimin / 2 and sweeps faimin, covering the
                    // right side; with faimin 191.5 it runs from 264.25° round to 95.75°.
                    g.DrawArc(p2, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee, 360 - faimin / 2f, faimin);
                }
                catch (Exception ex)
                {
                }
                g.FillEllipse(brs, (mw - driven * scalee) + 1, base_y - ((driven / 2 + driver / 2f) * scalee) + 1, (driven * scalee) - 2, (driven * scalee) - 2);

                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5, base_y - (driver / 2 * scalee), ((driver / 2 + centerdist) * scalee) + 5, base_y - (driver / 2 * scalee));
                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), base_y - (driver / 2 * scalee) - 5, (driver / 2 * scalee), base_y - (driver / 2 * scalee) + 5);

                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) - 5, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) + 5);
                // The label is the rounded centre distance followed by "[in.]" in inch mode or "
                // [mm]" otherwise. It is drawn on the centre line, starting 20 px left of mw's
                // middle.
                g.DrawString(Conversions.ToString(centerdist + (PTCalc.My.MySettingsProperty.Settings.Inch ? "[in.]" : " [mm]")), fnt, Brushes.Black, (float)(mw / 2d - 20), base_y - (driver / 2 * scalee));
                //belts
                g.DrawLine(p2, (driver / 2 * scalee), base_y - (driver / 2 * scalee) - ymd, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) - ynd);
                // Lower belt line; the line above is its mirror image about the centre line.
                g.DrawLine(p2, (driver / 2 * scalee), base_y - (driver / 2 * scalee) + ymd, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) + ynd);
            }

            else if (driven > driver)
            {

                //driver
                g.DrawEllipse(p3, 1, base_y - (driver * scalee), driver * scalee, driver * scalee);
                try
                {
                    g.DrawArc(p2, 1, base_y - (driver * scalee), driver * scalee, driver * scalee, (360 - faimax) / 2f, faimax);
                }
                catch (Exception ex)
                {
                }
                g.FillEllipse(brs, 2, base_y - (driver * scalee) + 1, (driver * scalee) - 2, (driver * scalee) - 2);

                //driven
                g.DrawEllipse(p3, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee);
                try
                {
                    g.DrawArc(p2, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee, 360 - faimin / 2f, faimin);
                }
                catch (Exception ex)
                {
                }
                g.FillEllipse(brs, (mw - driven * scalee) + 1, base_y - ((driven / 2 + driver / 2f) * scalee) + 1, (driven * scalee) - 2, (driven * scalee) - 2);


                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5, base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2)), ((driver / 2 + centerdist) * scalee) + 5, base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2)));

                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) - 5, (driver / 2 * scalee), (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) + 5);

                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) - 5, ((driver / 2 + centerdist) * scalee), (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) + 5);



                // In this branch the label x is the driver's width plus half of the space mw
                // leaves after both diameters and 20 px, which puts it in the gap between the
                // pulleys.
                g.DrawString(Conversions.ToString(centerdist + (PTCalc.My.MySettingsProperty.Settings.Inch ? "[in.]" : " [mm]")), fnt, Brushes.Black, (driver * scalee) + (mw - (driver * scalee) - (driven * scalee) - 20) / 2, (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))));

                //belts
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) - ymd, ((driver / 2 + centerdist) * scalee) - xnd, (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) - ynd);
                // Belt ends are also shifted by the x offsets, because with unequal diameters the
                // tangent points lie off the vertical through each centre. The y term reduces to
                // the shared centre line, base_y − driver × scale / 2, since driven is the larger
                // value here.
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) + ymd, ((driver / 2 + centerdist) * scalee) - xnd, (base_y - ((driven * scalee) / 2 + ((driver * scalee) / 2) - (Math.Max(driver * scalee, driven * scalee) / 2))) + ynd);

            }
            else if (driven < driver)
            {

                //driver
                g.DrawEllipse(p3, 1, base_y - (driver * scalee), driver * scalee, driver * scalee);
                try
                {
                    g.DrawArc(p2, 1, base_y - (driver * scalee), driver * scalee, driver * scalee, (360 - faimax) / 2f, faimax);
                }
                catch (Exception ex)
                {
                }
                g.FillEllipse(brs, 2, base_y - (driver * scalee) + 1, (driver * scalee) - 2, (driver * scalee) - 2);

                //driven
                g.DrawEllipse(p3, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee);
                try
                {
                    g.DrawArc(p2, (mw - driven * scalee), base_y - ((driven / 2 + driver / 2f) * scalee), driven * scalee, driven * scalee, 360 - faimin / 2f, faimin);
                }
                catch (Exception ex)
                {
                }
                g.FillEllipse(brs, (mw - driven * scalee) + 1, base_y - ((driven / 2 + driver / 2f) * scalee) + 1, (driven * scalee) - 2, (driven * scalee) - 2);


                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5, base_y - (driver / 2 * scalee), ((driver / 2 + centerdist) * scalee) + 5, base_y - (driver / 2 * scalee));

                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), base_y - (driver / 2 * scalee) - 5, (driver / 2 * scalee), base_y - (driver / 2 * scalee) + 5);

                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) - 5, ((driver / 2 + centerdist) * scalee), base_y - (driver / 2 * scalee) + 5);

                // The label is centred in the gap between the pulleys, without the 20 px used when
                // the driven pulley is larger.
                g.DrawString(Conversions.ToString(centerdist + (PTCalc.My.MySettingsProperty.Settings.Inch ? "[in.]" : " [mm]")), fnt, Brushes.Black, (driver * scalee) + (mw - (driver * scalee) - (driven * scalee)) / 2, base_y - (driver / 2 * scalee));
                //belts
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, base_y - (driver / 2 * scalee) - ymd, ((driver / 2 + centerdist) * scalee) - xnd, base_y - (driver / 2 * scalee) - ynd);
                // With driven < driver, faimax exceeds 180°, so the cosine offsets are negative
                // and the end points move to the right of each centre.
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, base_y - (driver / 2 * scalee) + ymd, ((driver / 2 + centerdist) * scalee) - xnd, base_y - (driver / 2 * scalee) + ynd);

            }


            p.Image = drw;
        }

        /// <summary>
        /// Draws the full layout into one bitmap that both p and pd show, and reports the checks
        /// through two status panels (tlp, tlpD) and their labels (lbl, lblD). driverbaza and
        /// drivenbaza are the diameters passed to IsStandardPulley together with the remapped
        /// beltid. The Messages table must hold rows with ids 3, 129 to 132, 134 and 135 for the
        /// current language, or the dvMessages[0] lookups throw. The images folder must exist for
        /// the final save.
        /// </summary>
        public static void Drw(PictureBox p, PictureBox pd, TableLayoutPanel tlp, Label lbl, TableLayoutPanel tlpD, Label lblD,
            float centerdist, float driver, float driven, int beltid, double driverbaza, double drivenbaza)
        {



            float faimax, faimin;
            float xmd, ymd, xnd, ynd;

            bool ShowWarning;

            float scalee;
            int mw, mh;

            Pen p2, p3, p4, p5;
            SolidBrush brs;

            Bitmap drw;

            Graphics g;
            Font fnt;

            OleDbConnection connMessages;
            string constrMessages;
            string sqlstrMessages;
            double centerd;

            // Same load as FillMessages, done inline. All Messages rows for the current lng are
            // read once; each later lookup only changes dvMessages.RowFilter and takes row 0.
            constrMessages = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + AppDomain.CurrentDomain.BaseDirectory + "PTCalc.mdb";
            connMessages = new OleDbConnection(constrMessages);
            connMessages.Open();
            sqlstrMessages = "select * from Messages where lng_id=" + Conversions.ToString(PTCalc.My.MySettingsProperty.Settings.lng);
            OleDbDataAdapter daMessages = new OleDbDataAdapter(sqlstrMessages, connMessages);
            DataSet dsMessages = new DataSet();
            daMessages.Fill(dsMessages);
            connMessages.Close();
            DataView dvMessages = dsMessages.Tables[0].DefaultView;

            // Centre distance for the label in inch mode: rounded to three decimals in inch mode
            // and two in metric, and taken before any conversion below. The metric label uses
            // centerdist instead.
            centerd = Math.Round(centerdist, PTCalc.My.MySettingsProperty.Settings.Inch ? 3 : 2);

            // IsStandardPulley receives this remapped id, so the standard-size check follows the
            // pulley sets chosen in settings.
            beltid = GetDifferentPulleysId(beltid);

            // When CalledFromPlantMappingMulti is set in inch mode, values go through
            // ConvertInchToMM: ids 30 to 38 convert only the centre distance, and any other id
            // converts all three. Ids 30 to 38 are in no remap list, so they reach this switch
            // unchanged.
            if (PTCalc.My.MySettingsProperty.Settings.Inch && CalledFromPlantMappingMulti)
            {
                switch (beltid)
                {
                    case 30: //gates taper lock
                    case 31:
                    case 32:
                    case 33:
                    case 34:
                    case 35:
                    case 36:
                    case 37:
                    case 38:
                        centerdist = (float)_unitConverter.ConvertInchToMM(centerdist);
                        break;
                    default:
                        centerdist = (float)_unitConverter.ConvertInchToMM(centerdist);
                        driver = (float)_unitConverter.ConvertInchToMM(driver);
                        driven = (float)_unitConverter.ConvertInchToMM(driven);
                        break;
                }
            }


            // On a parse failure the method returns after the message query but before it touches
            // panels, labels or images.
            try
            {
                float.Parse(centerdist.ToString());
            }
            catch (Exception ex)
            {
                return;
            }
            try
            {
                float.Parse(driver.ToString());
            }
            catch (Exception ex)
            {
                return;
            }
            try
            {
                float.Parse(driven.ToString());
            }
            catch (Exception ex)
            {

                return;
            }

            // This two-decimal value is used for drawing and for the metric label; the inch label
            // shows centerd instead.
            centerdist = (float)Math.Round(centerdist, 2);


            // Panels and labels go back to the OK state on every call, so an earlier warning or
            // error does not stay; the checks below override it.
            tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_ok;
            tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_ok;

            lbl.Text = "";
            lblD.Text = "";
            p2 = new Pen(Color.Black, 3);
            p3 = new Pen(Color.Blue, 3);
            ShowWarning = false;

            lbl.ForeColor = Color.FromArgb(204, 8, 9);
            lblD.ForeColor = Color.FromArgb(204, 8, 9);

            brs = new SolidBrush(Color.FromArgb(158, 191, 227));
            // The overlap check runs first. If the centres are no farther apart than the sum of
            // the radii, the panels get the warning image, the pulleys turn red, and message 129
            // replaces the label text. ShowWarning then suppresses the range messages and the
            // standard-pulley marks further on.
            if (centerdist <= (driver + driven) / 2)
            {
                p3 = new Pen(Color.Red, 3);
                brs = new SolidBrush(Color.FromArgb(253, 203, 202));
                tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error_warning;
                tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error_warning;
                lbl.ForeColor = Color.White;
                lblD.ForeColor = Color.White;
                dvMessages.RowFilter = "id=129";
                lbl.Text = dvMessages[0]["txt"] + " ";
                lblD.Text = dvMessages[0]["txt"] + " ";
                ShowWarning = true;
            }

            p4 = new Pen(Color.Red, 3);
            p5 = new Pen(Color.FromArgb(102, 102, 102), 1);

            double mind;
            double maxd;
            double cmin;
            double cmax;

            mind = Math.Min(driver, driven);
            maxd = Math.Max(driver, driven);

            // Allowed range of centre distance from the diameter sum S: 0.7 × S to 2 × S. Example:
            // diameters 100 and 200 give 210 to 600. A distance of 180 shows message 130, 650
            // shows message 131, and 140 is already an overlap (≤ 150), so message 129 is shown
            // instead.
            cmin = 0.7 * (maxd + mind);
            cmax = 2 * (maxd + mind);

            // Below the range: the grey dimension pen turns red, both panels show the error image,
            // and the label text is replaced rather than appended.
            if (centerdist < cmin && !ShowWarning)
            {
                p5 = new Pen(Color.Red, 1);
                tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                dvMessages.RowFilter = "id=130";
                lbl.Text = dvMessages[0]["txt"] + " ";
                lblD.Text = dvMessages[0]["txt"] + " ";
            }

            // Above the range it is handled the same way. For positive sizes cmin is below cmax,
            // so at most one of the two checks fires.
            if (centerdist > cmax && !ShowWarning)
            {
                p5 = new Pen(Color.Red, 1);
                tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                dvMessages.RowFilter = "id=131";
                lbl.Text = dvMessages[0]["txt"] + " ";
                lblD.Text = dvMessages[0]["txt"] + " ";
            }

            mw = checked(p.Width - 5);
            mh = checked(p.Height - 5);

            fnt = new Font("Arial", 8, FontStyle.Bold);

            // Same scale and wrap-angle formulas as DrwInput, but here the bottom of the drawing
            // area, mh, is the reference for the pulleys instead of a centred baseline.
            scalee = mw / (float)(centerdist + driver / 2d + driven / 2d);
            faimax = (float)(Math.Acos((driven - driver) / 2f / centerdist) * 360 / pi);
            faimin = (float)(360 - faimax);


            xmd = (float)((driver * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ymd = (float)((driver * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));
            xnd = (float)((driven * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ynd = (float)((driven * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));


            drw = new Bitmap(mw + 3, mh + 3);
            g = Graphics.FromImage(drw);

            g.SmoothingMode = SmoothingMode.HighQuality;
            g.TextContrast = 0;
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit;


            // With equal diameters both pulleys rest on mh and the belt is two horizontal lines.
            // acos(0) always gives a valid wrap of 180°, and the arcs here are drawn without a try
            // block.
            if (driven == driver) //pulleys
            {
                //driver
                g.DrawEllipse(p3, 1, mh - (driver * scalee),
                        driver * scalee, driver * scalee);
                g.DrawArc(p2, 1, mh - (driver * scalee),
                        driver * scalee, driver * scalee,
                        (360 - faimax) / 2f, faimax);

                g.FillEllipse(brs, 2, mh - (driver * scalee) + 1,
                        driver * scalee - 2, driver * scalee - 2);



                // Message 134 is the caption over the left pulley; its text may contain <br>
                // breaks, and each part becomes one line.
                dvMessages.RowFilter = "id=134";
                string[] firstlines;

                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                        StringSplitOptions.None);

                // Caption lines are stacked upwards from 15 px above the top of the left pulley,
                // 10 px apart, with the last line lowest. Three lines get offsets of −35, −25 and
                // −15 px.
                for (int q = 0, loopTo = firstlines.Length - 1; q <= loopTo; q++)
                    g.DrawString(firstlines[q], fnt, Brushes.Black, 2,
                            mh - (driven / 2 + driver / 2f) * scalee + 1 - 15 - (firstlines.Length - 1 - q) * 10);

                //driven
                g.DrawEllipse(p3, mw - driven * scalee, mh - ((driven / 2 + driver / 2f) * scalee),
                        driven * scalee, driven * scalee);
                g.DrawArc(p2, mw - driven * scalee,
                        mh - ((driven / 2 + driver / 2f) * scalee), driven * scalee,
                        driven * scalee, 360 - faimin / 2f, faimin);

                g.FillEllipse(brs, mw - driven * scalee + 1,
                        mh - ((driven / 2 + driver / 2f) * scalee) + 1, driven * scalee - 2,
                        driven * scalee - 2);




                dvMessages.RowFilter = "id=135";
                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                        StringSplitOptions.None);
                for (int q = 0, loopTo1 = firstlines.Length - 1; q <= loopTo1; q++)
                {
                    // Caption 135 goes above the driven pulley, starting at its horizontal centre;
                    // for lng values 7 and 24 it starts 20 px and 30 px further left.
                    switch (PTCalc.My.MySettingsProperty.Settings.lng)
                    {
                        case 7:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee - 20,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                        case 24:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee - 30,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }

                        default:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                    }

                    
                }


                //red
                if (!IsStandardPulley(driverbaza, beltid) & !ShowWarning)
                {

                    // Red arc over the part of the driver the belt does not wrap. It starts where
                    // the black arc ends, at (360 + faimax) / 2, and sweeps the remaining 360 −
                    // faimax degrees: 264.25° round to 95.75° when faimax is 168.5.
                    g.DrawArc(p4, 1, mh - (driver * scalee),
                     driver * scalee, driver * scalee, ((360 + faimax) / 2f), (360 - faimax));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    // Message 132 is appended to whatever range message is already in the label.
                    lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                }
                // Because & does not short-circuit, IsStandardPulley runs even when ShowWarning is
                // true, so the database is queried for both pulleys on every draw.
                if (!IsStandardPulley(drivenbaza, beltid) & !ShowWarning)
                {

                    // Red arc on the driven pulley's unwrapped left side: it starts at faimin / 2
                    // and sweeps 360 − faimin, mirroring the driver case.
                    g.DrawArc(p4, mw - driven * scalee,
                    mh - ((driven / 2 + driver / 2f) * scalee),
                driven * scalee, driven * scalee, (faimin / 2f), (360 - faimin));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    // If the driver check has already added message 132 it is not added again, so
                    // two non-standard pulleys still give a single copy in lbl and lblD.
                    if (lbl.Text.IndexOf(Conversions.ToString(dvMessages[0]["txt"])) < 0)
                    {
                        lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                        lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                    }
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                }


                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5,
                        mh - (driver / 2 * scalee),
                        ((driver / 2 + centerdist) * scalee) + 5, mh - (driver / 2 * scalee));
                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), mh - (driver / 2 * scalee) - 5,
                        (driver / 2 * scalee), mh - (driver / 2 * scalee) + 5);

                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), mh - (driver / 2 * scalee) - 5, ((driver / 2 + centerdist) * scalee), mh - (driver / 2 * scalee) + 5);





                // Message 3 supplies the unit text appended to the centre-distance label.
                dvMessages.RowFilter = "id=3";

                // In inch mode the label shows centerd and replaces "мм" with "дюйм" and "mm" with
                // "in." in the message. Metric mode shows the two-decimal centerdist and the
                // message unchanged.
                g.DrawString(
                        Conversions.ToString((PTCalc.My.MySettingsProperty.Settings.Inch
                                ? Conversions.ToString(centerd)
                                : Conversions.ToString(centerdist)) + " ") +
                        (PTCalc.My.MySettingsProperty.Settings.Inch
                                ? Conversions.ToString(dvMessages[0]["txt"]).Replace("мм", "дюйм").Replace("mm", "in.")
                                : Conversions.ToString(dvMessages[0]["txt"])), fnt, Brushes.Black,
                        (float)(mw / 2d),
                        mh - (driver / 2 * scalee));
                //belts
                g.DrawLine(p2, (driver / 2 * scalee), mh - (driver / 2 * scalee) - ymd,
                        ((driver / 2 + centerdist) * scalee),
                        mh - (driver / 2 * scalee) - ynd);
                g.DrawLine(p2, (driver / 2 * scalee), mh - (driver / 2 * scalee) + ymd,
                        ((driver / 2 + centerdist) * scalee),
                        mh - (driver / 2 * scalee) + ynd);
            }

            else if (driven > driver)
            {
                //driver
                g.DrawEllipse(p3, 1, mh - (driven / 2 + driver / 2f) * scalee,
                        driver * scalee, driver * scalee);
                // Here the driven pulley is larger: it rests on mh, and the driver is raised so
                // both centres lie on mh − driven × scale / 2. Any exception from the arc calls in
                // this branch is swallowed, so the fills, captions and lines are still drawn.
                try
                {
                    g.DrawArc(p2, 1, mh - (driven / 2 + driver / 2f) * scalee,
                            driver * scalee, driver * scalee,
                            (360 - faimax) / 2f, faimax);
                }
                catch (Exception ex)
                {
                }

                g.FillEllipse(brs, 2, mh - (driven / 2 + driver / 2f) * scalee + 1,
                        driver * scalee - 2, driver * scalee - 2);


                // Driver caption lines use the same stacking rule as in the equal case, measured
                // from the raised driver's top.
                dvMessages.RowFilter = "id=134";
                string[] firstlines;
                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                        StringSplitOptions.None);
                for (int q = 0, loopTo2 = firstlines.Length - 1; q <= loopTo2; q++)
                    g.DrawString(firstlines[q], fnt, Brushes.Black, 2,
                                  mh - (driven / 2 + driver / 2f) * scalee + 1 - 15 - (firstlines.Length - 1 - q) * 10);


                //driven
                g.DrawEllipse(p3, mw - driven * scalee, mh - driven * scalee,
                        driven * scalee, driven * scalee);
                try
                {
                    g.DrawArc(p2, mw - driven * scalee,
                            mh - driven * scalee, driven * scalee,
                            driven * scalee, 360 - faimin / 2f, faimin);
                }
                catch (Exception ex)
                {
                }

                g.FillEllipse(brs, mw - driven * scalee + 1,
                       mh - driven * scalee + 1, driven * scalee - 2,
                        driven * scalee - 2);




                dvMessages.RowFilter = "id=135";
                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                         StringSplitOptions.None);


                // The driven caption's y, mh − driven × scale, is the top of the driven pulley,
                // which rests on mh in this branch.
                for (int q = 0, loopTo3 = firstlines.Length - 1; q <= loopTo3; q++)
                {
                    switch (PTCalc.My.MySettingsProperty.Settings.lng)
                    {
                        case 7:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee - 20,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                        case 24:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee - 30,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }

                        default:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, mw - driven * scalee + 1 + driven / 2f * scalee,
                                mh - ((driven / 2 + driven / 2f) * scalee) + 1 - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                    }


                }


                //red
                if (!IsStandardPulley(driverbaza, beltid) & !ShowWarning)
                {

                    // The unwrapped-side arcs and the handling of message 132 are the same as in
                    // the equal case, drawn at this branch's pulley positions.
                    g.DrawArc(p4, 1, mh - (driven / 2 + driver / 2f) * scalee,
                     driver * scalee, driver * scalee, ((360 + faimax) / 2f), (360 - faimax));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                }


                if (!IsStandardPulley(drivenbaza, beltid) & !ShowWarning)
                {

                    g.DrawArc(p4, mw - driven * scalee,
                        mh - driven * scalee,
                    driven * scalee, driven * scalee, (faimin / 2f), (360 - faimin));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    if (lbl.Text.IndexOf(Conversions.ToString(dvMessages[0]["txt"])) < 0)
                    {
                        lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                        lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                    }
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                }

                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5,
                        mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) -
                                 ((driver * scalee) / 2)),
                        ((driver / 2 + centerdist) * scalee) + 5,
                        mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) -
                                 ((driver * scalee) / 2)));

                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) - 5, (driver / 2 * scalee),
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) + 5);

                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) - 5, ((driver / 2 + centerdist) * scalee),
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) + 5);




                dvMessages.RowFilter = "id=3";
                // The main line and label y reduce to mh − driven × scale / 2, the shared centre
                // line, and the label x is centred in the gap between the pulleys.
                g.DrawString(Conversions.ToString((PTCalc.My.MySettingsProperty.Settings.Inch ? Conversions.ToString(centerd) : Conversions.ToString(centerdist)) + " ") +
                             (PTCalc.My.MySettingsProperty.Settings.Inch ? Conversions.ToString(dvMessages[0]["txt"]).Replace("мм", "дюйм").Replace("mm", "in.") : Conversions.ToString(dvMessages[0]["txt"])),
                        fnt, Brushes.Black,
                        driver * scalee + (mw - driver * scalee - driven * scalee) / 2, (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))));

                //belts
                g.DrawLine(p2, (driver / 2 * scalee) - xmd,
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) - ymd, ((driver / 2 + centerdist) * scalee) - xnd,
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) - ynd);
                g.DrawLine(p2, (driver / 2 * scalee) - xmd,
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) + ymd, ((driver / 2 + centerdist) * scalee) - xnd,
                        (mh - ((driven * scalee) / 2 + ((driver * scalee) / 2) - ((driver * scalee) / 2))) + ynd);
            }
            else if (driven < driver)
            {
                //driver
                g.DrawEllipse(p3, 1, mh - (driver * scalee),
                        driver * scalee, driver * scalee);
                // Here the driver is larger: it rests on mh, and the driven pulley is raised so
                // its centre matches the driver's at mh − driver × scale / 2.
                try
                {
                    g.DrawArc(p2, 1, mh - (driver * scalee),
                            driver * scalee, driver * scalee,
                            (360 - faimax) / 2f, faimax);
                }
                catch (Exception ex)
                {
                }

                g.FillEllipse(brs, 2, mh - (driver * scalee) + 1,
                        driver * scalee - 2, driver * scalee - 2);

                dvMessages.RowFilter = "id=134";
                string[] firstlines;
                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                        StringSplitOptions.None);

                for (int q = 0, loopTo4 = firstlines.Length - 1; q <= loopTo4; q++)
                    g.DrawString(firstlines[q], fnt, Brushes.Black, 2,
                                  mh - (driven / 2 + driver / 2f) * scalee + 1 - 15 - (firstlines.Length - 1 - q) * 10);

                //driven
                g.DrawEllipse(p3, mw - driven * scalee,
                        mh - ((driven / 2 + driver / 2f) * scalee), driven * scalee,
                        driven * scalee);
                try
                {
                    g.DrawArc(p2, mw - driven * scalee,
                            mh - ((driven / 2 + driver / 2f) * scalee), driven * scalee,
                            driven * scalee, 360 - faimin / 2f, faimin);
                }
                catch (Exception ex)
                {
                }

                g.FillEllipse(brs, mw - driven * scalee + 1,
                        mh - ((driven / 2 + driver / 2f) * scalee) + 1,
                        driven * scalee - 2, driven * scalee - 2);

                dvMessages.RowFilter = "id=135";
                firstlines = dvMessages[0]["txt"].ToString().Split(new[] { "<br>" },
                        StringSplitOptions.None);

                // In this branch the driven caption is right-aligned by allowing about 7 px per
                // character: x = mw − length × 7, so a 10-character line starts 70 px left of mw.
                for (int q = 0, loopTo5 = firstlines.Length - 1; q <= loopTo5; q++)
                {
                    switch (PTCalc.My.MySettingsProperty.Settings.lng)
                    {
                        case 7:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, (float)(mw - firstlines[q].Length * 7),
                                mh - (driver / 2 - driven / 2f) * scalee - driven - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                        case 24:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, (float)(mw - firstlines[q].Length * 7),
                                mh - (driver / 2 - driven / 2f) * scalee - driven - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }

                        default:
                            {
                                g.DrawString(firstlines[q], fnt,
                                Brushes.Black, (float)(mw - firstlines[q].Length * 7),
                                mh - (driver / 2 - driven / 2f) * scalee - driven * scalee - 15 - (firstlines.Length - 1 - q) * 10);
                                break;
                            }
                    }

                }



                //red
                if (!IsStandardPulley(driverbaza, beltid) & !ShowWarning)
                {

                    g.DrawArc(p4, 1, mh - (driver * scalee),
                     driver * scalee, driver * scalee, ((360 + faimax) / 2f), (360 - faimax));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                }
                if (!IsStandardPulley(drivenbaza, beltid) & !ShowWarning)
                {

                    g.DrawArc(p4, mw - driven * scalee,
                        mh - ((driven / 2 + driver / 2f) * scalee),
                    driven * scalee, driven * scalee, (faimin / 2f), (360 - faimin));

                    tlp.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                    dvMessages.RowFilter = "id=132";
                    if (lbl.Text.IndexOf(Conversions.ToString(dvMessages[0]["txt"])) < 0)
                    {
                        lbl.Text = lbl.Text + dvMessages[0]["txt"] + " ";
                        lblD.Text = lblD.Text + dvMessages[0]["txt"] + " ";
                    }
                    tlpD.BackgroundImage = PTCalc.My.Resources.Resources.message_error;
                }

                //main line
                g.DrawLine(p5, (driver / 2 * scalee) - 5,
                        mh - (driver / 2 * scalee),
                        ((driver / 2 + centerdist) * scalee) + 5, mh - (driver / 2 * scalee));

                //side lines
                g.DrawLine(p5, (driver / 2 * scalee), mh - (driver / 2 * scalee) - 5,
                        (driver / 2 * scalee), mh - (driver / 2 * scalee) + 5);
                g.DrawLine(p5, ((driver / 2 + centerdist) * scalee), mh - (driver / 2 * scalee) - 5, ((driver / 2 + centerdist) * scalee),
                        mh - (driver / 2 * scalee) + 5);
                dvMessages.RowFilter = "id=3";
                g.DrawString(
                        Conversions.ToString((PTCalc.My.MySettingsProperty.Settings.Inch
                                ? Conversions.ToString(centerd)
                                : Conversions.ToString(centerdist)) + " ") +
                        (PTCalc.My.MySettingsProperty.Settings.Inch
                                ? Conversions.ToString(dvMessages[0]["txt"]).Replace("мм", "дюйм").Replace("mm", "in.")
                                : Conversions.ToString(dvMessages[0]["txt"])), fnt, Brushes.Black,
                        driver * scalee + (mw - driver * scalee - driven * scalee) / 2,
                        mh - (driver / 2 * scalee));

                //belts
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, mh - (driver / 2 * scalee) - ymd,
                        ((driver / 2 + centerdist) * scalee) - xnd,
                        mh - (driver / 2 * scalee) - ynd);
                g.DrawLine(p2, (driver / 2 * scalee) - xmd, mh - (driver / 2 * scalee) + ymd,
                        ((driver / 2 + centerdist) * scalee) - xnd,
                        mh - (driver / 2 * scalee) + ynd);
            }


            ImageCodecInfo ici;
            EncoderParameters ep;
            // The encoder is taken by its position, 4, in the list GetImageEncoders returns, with
            // a single quality parameter of 100.
            ici = ImageCodecInfo.GetImageEncoders()[4];
            ep = new EncoderParameters(1);
            ep.Param[0] = new EncoderParameter(Encoder.Quality, 100L);

            // The file name depends on CalledFromPlantMappingMulti, so the two callers keep
            // separate images; each call overwrites the earlier file of that name.
            if (!CalledFromPlantMappingMulti)
            {
                drw.Save(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "drivelayout.png"), ici, ep);
            }
            else
            {
                drw.Save(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images", "drivelayoutM.png"), ici, ep);
            }

            // Both boxes get the same bitmap object.
            p.Image = drw;
            pd.Image = drw;
        }



        /// <summary>
        /// Draws a schematic drive from the size ratio alone into pd. The smaller of drivers and
        /// drivens becomes the left pulley, captioned DriveR, and the larger becomes the right one,
        /// captioned DriveN, whichever input each came from. Sizes are built from the ratio and the
        /// width of p, and the centre distance is 0.7 times the diameter sum. No database, settings
        /// or status controls are used.
        /// </summary>
        public static void DrwM(PictureBox p, PictureBox pd, float drivers, float drivens)
        {



            float faimax, faimin;
            float xmd, ymd, xnd, ynd;

            bool ShowWarning;
            float dmin;
            float dmax;

            float scalee;
            int mw, mh;

            Pen p2, p3, p4, p5;
            SolidBrush brs;

            Bitmap drw;

            Graphics g;
            Font fnt;


            float kx;
            float dist;

            // A value whose string form does not parse back ends the method before any drawing.
            try
            {
                float.Parse(drivers.ToString());
            }
            catch (Exception ex)
            {

                return;
            }
            try
            {
                float.Parse(drivens.ToString());
            }
            catch (Exception ex)
            {
                return;
            }


            p2 = new Pen(Color.Black, 3);
            p3 = new Pen(Color.Blue, 3);
            ShowWarning = false;

            brs = new SolidBrush(Color.FromArgb(158, 191, 227));

            p4 = new Pen(Color.Red, 3);
            p5 = new Pen(Color.FromArgb(102, 102, 102), 1);
            mw = checked(p.Width - 5);
            mh = checked(p.Height - 5);

            fnt = new Font("Arial", 8, FontStyle.Bold);


            // kx is the size ratio, at least 1 for positive inputs; a zero input makes it
            // infinite, or NaN when both inputs are zero.
            kx = Math.Max(drivers, drivens) / Math.Min(drivers, drivens);

            // The smaller diameter in pixels is chosen so that the final scale comes out as 1. The
            // layout width is 0.7·S + S/2 = 1.2·S with S = (1 + kx) × nsize, so S = mw / 1.2.
            double nsize = checked((mw) / (1.2 * (1 + kx)));

            dmin = (float)nsize;

            dmax = (float)(kx * nsize);


            dist = (float)(0.7 * (dmax + dmin));

            // Example: mw 395 and a ratio of 2 give nsize ≈ 109.72, dmax ≈ 219.44, dist ≈ 230.42
            // and scalee = 395 / 395 = 1.
            scalee = mw / (dist + dmin / 2 + dmax / 2);
            // (dmax − dmin) / (2 × dist) equals (kx − 1) / (1.4 × (kx + 1)), which stays below 1 /
            // 1.4, so Math.Acos always gets a valid argument for positive sizes. A ratio of 2
            // gives about 152.45°.
            faimax = (float)(Math.Acos((dmax - dmin) / 2f / dist) * 360 / pi);
            faimin = (float)(360 - faimax);


            xmd = (float)((dmin * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ymd = (float)((dmin * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));
            xnd = (float)((dmax * scalee) / 2f * Math.Cos(faimax * pi / 180 / 2));
            ynd = (float)((dmax * scalee) / 2f * Math.Sin(faimax * pi / 180 / 2));


            drw = new Bitmap(mw + 3, mh + 3);
            g = Graphics.FromImage(drw);

            // Smoothing is off here, unlike in DrwInput and Drw.
            g.SmoothingMode = SmoothingMode.None;
            g.TextContrast = 0;
            g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit;



            //driver
            g.DrawEllipse(p3, 1,  mh - (dmax / 2 + dmin / 2) * scalee, dmin * scalee, dmin * scalee);
            // The left pulley is raised so its centre matches the right pulley's at mh − dmax ×
            // scale / 2; the right pulley's bottom rests on mh.
            g.DrawArc(p2, 1,  mh - (dmax / 2 + dmin / 2) * scalee, dmin * scalee, dmin * scalee, (360 - faimax) / 2, faimax);
            g.FillEllipse(brs, 2,  mh - (dmax / 2 + dmin / 2) * scalee + 1, dmin * scalee - 2, dmin * scalee - 2);
            // Captions here are fixed text, not database messages.
            g.DrawString("DriveR", fnt, Brushes.Black, 2,
                          mh - (dmax / 2 + dmin / 2) * scalee + 1 - 15);

            //driven
            g.DrawEllipse(p3, mw - dmax * scalee,  mh - dmax * scalee, dmax * scalee, dmax * scalee);
            g.DrawArc(p2, mw - dmax * scalee,  mh - dmax * scalee, dmax * scalee, dmax * scalee, 360 - faimin / 2, faimin);
            g.FillEllipse(brs, mw - dmax * scalee + 1,  mh - dmax * scalee + 1, dmax * scalee - 2, dmax * scalee - 2);
            g.DrawString("DriveN", fnt, Brushes.Black, mw - dmax * scalee + 1 + dmax / 2 * scalee,
                          mh - dmax * scalee + 1 - 15);




            //main line
            g.DrawLine(p5, (dmin / 2 * scalee) - 5,  mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2), (dmin / 2 + dist) * scalee + 5, mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2));

            //side lines
            g.DrawLine(p5, (dmin / 2 * scalee), ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) - 5, (dmin / 2 * scalee),
                    ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) + 5);

            g.DrawLine(p5, ((dmin / 2 + dist) * scalee), ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) - 5, ((dmin / 2 + dist) * scalee),
                    ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) + 5);



            //belts
            g.DrawLine(p2, (dmin / 2 * scalee) - xmd, ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) - ymd, ((dmin / 2 + dist) * scalee) - xnd,
                    ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) - ynd);
            g.DrawLine(p2, (dmin / 2 * scalee) - xmd, ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) + ymd, ((dmin / 2 + dist) * scalee) - xnd,
                    ( mh - (dmax * scalee / 2 + dmin * scalee / 2 - dmin * scalee / 2)) + ynd);


            // Only pd receives the image, and nothing is saved to disk.
            pd.Image = drw;
        }

        /// <summary>
        /// Returns a pulley diameter in millimetres as text; in metric mode the combo text is
        /// returned as it is. In inch mode a selected _pulleysMMconversion item supplies its stored
        /// DatumDiam. Otherwise the typed value is read as inches after " #" is removed, converted
        /// with ConvertInchToMM and rounded to round decimals; the default round of −1 means no
        /// rounding.
        /// </summary>
        public static string PulleysMMconversion(ComboBox cmb, int round = -1)
        {
            string ret = "";
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                // The cast throws if SelectedValue holds some other type; a null value, as when no
                // list item is selected, falls through to the typed text.
                var cog = (_pulleysMMconversion)cmb.SelectedValue;

                if (cog != null)

                    ret = cog.DatumDiam;
                else
                {
                    if (round == -1)

                        ret = Conversions.ToString(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmb.Text.Replace(" #", ""))));
                    else

                        ret = Conversions.ToString(Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmb.Text.Replace(" #", ""))), round));
                }
            }
            else
                ret = cmb.Text;

            return ret;
        }

        /// <summary>
        /// Same steps as PulleysMMconversion, for a belt length: a selected _beltsMMconversion item
        /// supplies its BeltLength.
        /// </summary>
        public static string BeltsMMconversion(ComboBox cmb, int round = -1)
        {
            string ret = "";
            if (PTCalc.My.MySettingsProperty.Settings.Inch)
            {
                var cog = (_beltsMMconversion)cmb.SelectedValue;

                if (cog != null)

                    ret = cog.BeltLength;
                else
                {
                    if (round == -1)

                        ret = Conversions.ToString(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmb.Text.Replace(" #", ""))));
                    else

                        ret = Conversions.ToString(Math.Round(_unitConverter.ConvertInchToMM(Conversions.ToDouble(cmb.Text.Replace(" #", ""))), round));
                }
            }
            else
                ret = cmb.Text;

            return ret;
        }

        /// <summary>
        /// Writes d as its whole part, a hyphen and the nearest fraction over 2, 4, 8 or 16, so 2.3
        /// becomes "2-5/16". The numerator chosen is never zero.
        /// </summary>
        public static string GetFraction(double d)
        {
            double pow = 1;
            double randecm = 10;

            // The invariant culture keeps '.' as the separator whatever the user's locale, and the
            // Split('.') calls depend on that.
            string str = d.ToString(CultureInfo.InvariantCulture);
            if (str.IndexOf('.') < 0)
            {
                return str;
            }

            int nod;
            // Denominator is a power of ten set by how many digits follow the decimal point in d's
            // invariant string form; example d = 2.375 gives den = 1000 and b = 375. A whole
            // number has no fractional part and is returned as it is.
            int den = (int)Math.Round(pow * Math.Pow(randecm, str.Split('.')[1].Length));
            int b = Conversions.ToInteger(str.Split('.')[1]);
            int a = b;

            int dum;
            // Euclid's algorithm leaves a = gcd(b, den). For 2.375, the pair 375 and 1000 steps
            // through 375, 250 and 125, ending with a = 125.
            nod = den;
            while (nod != 0 )
            {
                dum = nod;
                nod = a % nod;
                a = dum;
            }

            // The candidate denominators; one result row is built for each.
            int[] multiples = new int[] { 2, 4, 8, 16 };

            var difftabl = new DataTable();
            difftabl.Columns.Add("diff", typeof(double));
            difftabl.Columns.Add("imenioc", typeof(int));
            difftabl.Columns.Add("rangeindex", typeof(int));

            DataRow difrow;
            for (int i = 0, loopTo = multiples.Length - 1; i <= loopTo; i++)
            {
                difrow = difftabl.NewRow();

                // diof is den / gcd / m, so decf = (b / den) × m, the fraction counted in m-ths.
                // Example 2.3: the gcd is 1, and for m = 16, diof = 0.625 and decf = 3 / 0.625 =
                // 4.8.
                double diof = den / (double)a / multiples[i];
                double decf = b / (double)a / diof;

                int decflo = (int)Math.Round(Math.Floor(decf));
                int decfup = (int)Math.Round(Math.Ceiling(decf));

                // When the floor is 0 only the rounded-up numerator is considered, so 0.3 over m =
                // 2 becomes 1/2 (diff 0.2), not 0/2.
                if (decflo > 0)
                {
                    // Otherwise the closer of floor/m and ceiling/m is kept, and on a tie the
                    // lower numerator wins because the comparison is strict. For 2.3 and m = 16,
                    // 5/16 is 0.0125 away and 4/16 is 0.05 away, so 5 is stored.
                    if ((decfup / (double)multiples[i] - b / (double)den) < (b / (double)den - decflo / (double)multiples[i]))
                    {
                        {
                            difrow["diff"] = decfup / (double)multiples[i] - b / (double)den;
                            difrow["imenioc"] = decfup;
                            difrow["rangeindex"] = i;
                        }
                    }
                    else
                    {
                        difrow["diff"] = b / (double)den - decflo / (double)multiples[i];
                        difrow["imenioc"] = decflo;
                        difrow["rangeindex"] = i;
                    }
                }
                else
                {
                    difrow["diff"] = decfup / (double)multiples[i] - b / (double)den;
                    difrow["imenioc"] = decfup;
                    difrow["rangeindex"] = i;
                }

                difftabl.Rows.Add(difrow);
            }

            var dv = difftabl.DefaultView;
            // Sorting by diff puts the closest candidate first. For 2.3 the rows hold 0.2, 0.05,
            // 0.05 and 0.0125, so m = 16 wins.
            dv.Sort = "diff asc";

            // rangeindex maps the winning row back to its denominator, and Math.Truncate supplies
            // the whole part in front of the hyphen.
            return Conversions.ToString(
                Math.Truncate(d).ToString() + "-" + dv[0]["imenioc"] + "/" + multiples[(int)dv[0]["rangeindex"]]);
        }
    }
}
