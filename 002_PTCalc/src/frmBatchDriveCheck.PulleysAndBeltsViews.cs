/*
 * Loads the pulley, belt, correction, taper-lock and stock data for the belts listed in arrBelts
 * into DataView fields and the arrStock list for the batch drive check. Each query reuses the
 * shared str, da and ds fields, so ds holds only the last table filled. The stock step needs conn
 * opened explicitly and closed afterwards. On every exit path, including the early one,
 * m_ProdThread is aborted and set to null.
 */
using System.Data;
using System.Data.OleDb;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Windows.Forms;
using System.Collections;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {
        private void GetPulleysAndBeltsViews()
        {
            string strWhere = "";
            string strBelts = "";
            int i;
            // Builds two comma lists from arrBelts, for example belts 3 and 7 give strBelts
            // "3,7,".
            for (i = 0; (i <= (arrBelts.Count - 1)); i = (i + 1))
            {
                // The ids returned by GetDifferentPulleysId are matched against belt_id in the
                // PulleysDiameters query below.
                strWhere = (strWhere + (Conversions.ToString(this.GetDifferentPulleysId(Conversions.ToInteger(arrBelts[i]))) + ","));
                strBelts = (strBelts + (Conversions.ToString(Conversions.ToInteger(arrBelts[i])) + ","));
            }
            // Each loop pass appends a comma, so both strings are empty only when arrBelts has no
            // items.
            if (((Operators.CompareString(strWhere, "", false) == 0) 
                        | (Operators.CompareString(strBelts, "", false) == 0)))
            {
                // With no belts, no view is loaded; the progress thread is stopped and the method
                // returns.
                this.m_ProdThread.Abort();
                this.m_ProdThread = null;
                return;
            }
            // Drops the trailing comma, so "3,7," becomes "3,7" for the SQL in clause.
            strWhere = Strings.Left(strWhere, (Strings.Len(strWhere) - 1));
            strBelts = Strings.Left(strBelts, (Strings.Len(strBelts) - 1));
            // Read the data from the PulleysDiameters table
            this.str = (("select id, belt_id, val(DatumDiam) as dd, status, nogrooves, TaperLockBushFit, " +
                        "PitchDiam, Dsgn, price from PulleysDiameters where belt_id in (" + strWhere + ") and " +
                        "status in (1, 2) order by belt_id, val(DatumDiam)"));
            this.da = new OleDbDataAdapter(this.str, this.conn);
            this.ds = new DataSet();
            this.da.Fill(this.ds);
            DataTable PulleysDiamTable = this.ds.Tables[0];
            // Add the lists of numbers of grooves and taper lock fits to each pulley row
            PulleysDiamTable.Columns.Add("ng", typeof(ArrayList));
            PulleysDiamTable.Columns.Add("tl", typeof(ArrayList));
            int i1;
            for (i1 = 0; (i1 <= (PulleysDiamTable.Rows.Count - 1)); i1 = (i1 + 1))
            {
                // Parses each row's nogrooves and TaperLockBushFit text into lists and stores them
                // in the new columns.
                PulleysDiamTable.Rows[i1]["ng"] = this.GetArrayListOfNG(Conversions.ToString(PulleysDiamTable.Rows[i1]["nogrooves"]));
                PulleysDiamTable.Rows[i1]["tl"] = this.GetArrayListOfTaperLocks(Conversions.ToString(PulleysDiamTable.Rows[i1]["TaperLockBushFit"]));
            }
            this.vSelectedPulleysDiameters = PulleysDiamTable.DefaultView;
            // Read the data from the BeltsLengths table
            this.str = (("select * from BeltsLengths where belt_id in (" + strBelts + ") order by belt_id, beltlength"));
            this.da = new OleDbDataAdapter(this.str, this.conn);
            this.ds = new DataSet();
            this.da.Fill(this.ds);
            this.vSelectedBeltsLengths = this.ds.Tables[0].DefaultView;
            // Read the belts data from the Belts table
            this.str = (("select * from Belts where id in (" + strBelts + ") order by id"));
            this.da = new OleDbDataAdapter(this.str, this.conn);
            this.ds = new DataSet();
            this.da.Fill(this.ds);
            this.vSelectedBeltsData = this.ds.Tables[0].DefaultView;
            // Read the BeltLengthCorrection table
            this.str = "select * from BeltLengthCorrection";
            this.da = new OleDbDataAdapter(this.str, this.conn);
            this.ds = new DataSet();
            this.da.Fill(this.ds);
            this.vBeltLengthCorrection = this.ds.Tables[0].DefaultView;
            // Sorting on id lets DataView.Find locate rows by their id.
            this.vBeltLengthCorrection.Sort = ("id");
            this.str = "select * from TaperLocksFit";
            this.da = new OleDbDataAdapter(this.str, this.conn);
            this.ds = new DataSet();
            this.da.Fill(this.ds);
            this.vTaperLockFit = this.ds.Tables[0].DefaultView;
            this.vTaperLockFit.Sort = "id";
            // Do the data reader code too, to get the items from stock
            this.conn.Open();
            // Qty is compared with the string '0', so rows whose Qty text is exactly 0 are
            // skipped.
            this.str = "select * from StockItems where Qty <> '0'";
            this.comm = new OleDbCommand(this.str, this.conn);
            this.dr = this.comm.ExecuteReader();
            if (this.dr.HasRows)
            {
                while (this.dr.Read())
                {
                    // Only the Product column of each stock row is kept, added to arrStock.
                    this.arrStock.Add(this.dr["Product"]);
                }
            }
            // The reader is closed before the connection it uses.
            this.dr.Close();
            this.conn.Close();
            // On this path, the progress thread is ended after every view and the stock list are filled.
            this.m_ProdThread.Abort();
            this.m_ProdThread = null;
        }
    }
}
