/*
 * Exposes the form's DataView fields vd and vd2 as the read-write properties VDet and VDet2, whose
 * getters and setters pass the same object reference straight through.
 */
using System.Data;
using System.Windows.Forms;

namespace PTCalc
{
	
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{

        public DataView VDet
        {
            get
            {
                return vd;
            }
            set
            {
                vd = value;
            }
        }

        public DataView VDet2
        {
            get
            {
                return vd2;
            }
            set
            {
                vd2 = value;
            }
        }
    }
}
