/*
 * Builds an in-memory detail table and appends one row per call from the form's current id, NAct
 * and SFAct plus a warning text; MakeDetTable must run before FillDetTable, which writes into the
 * table it creates.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Data;
using System.Windows.Forms;
using System.Diagnostics.CodeAnalysis;

namespace PTCalc
{
    public partial class frmBatchDriveCheck : System.Windows.Forms.Form
    {

        //テーブルの定義
        void MakeDetTable()
        {
            //テーブル
            dettable = new System.Data.DataTable();
            //フィールドを定義
            dettable.Columns.Add("id", typeof(System.Int32));
            dettable.Columns.Add("NAct", typeof(System.Double));
            dettable.Columns.Add("SFAct", typeof(System.Double));
            dettable.Columns.Add("overallwidth", typeof(System.Double));
            dettable.Columns.Add("DetWarn", typeof(System.String));
        }
        //テーブルに明細を入れます
        void FillDetTable(string detwarn)
        {
            //行の定義
            DataRow FT = dettable.NewRow();
            FT["id"] = id;
            FT["NAct"] = NAct;
            FT["SFAct"] = SFAct;
            // Width is always stored as zero here, not taken from a computed value.
            FT["overallwidth"] = 0;
            //DetWarnメッセージ
            FT["DetWarn"] = detwarn;
            // No key is defined on the table, so repeated calls with one id add duplicate rows.
            dettable.Rows.Add(FT);
        }



    }

}
