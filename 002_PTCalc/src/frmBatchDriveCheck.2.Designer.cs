using System.Data;
using System.Windows.Forms;

namespace PTCalc
{
	
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{

        internal virtual DataGridViewTextBoxColumn beltspeedsingle
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._beltspeedsingle;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._beltspeedsingle = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn WarningTxt
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._WarningTxt;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._WarningTxt = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn batchid
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._batchid;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._batchid = value;
            }
        }

        internal virtual DataGridViewImageColumn del
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._del;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._del = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn machinenumber
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._machinenumber;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._machinenumber = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn dsgn
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._dsgn;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._dsgn = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn nogrooves
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._nogrooves;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._nogrooves = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn motorpower
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._motorpower;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._motorpower = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn motortorque
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._motortorque;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._motortorque = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn servicefactor
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._servicefactor;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._servicefactor = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn driverspeed
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._driverspeed;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._driverspeed = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn driverdiameter
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._driverdiameter;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._driverdiameter = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn drivenspeed
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._drivenspeed;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._drivenspeed = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn drivendiameter
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._drivendiameter;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._drivendiameter = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn centerdistance
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._centerdistance;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._centerdistance = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn beltlength
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._beltlength;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._beltlength = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn drivershaftdiameter
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._drivershaftdiameter;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._drivershaftdiameter = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn drivenshaftdiameter
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._drivenshaftdiameter;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._drivenshaftdiameter = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn statichubloads
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._statichubloads;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._statichubloads = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn statichubloadsrun
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._statichubloadsrun;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._statichubloadsrun = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn dynamichubloads
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._dynamichubloads;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._dynamichubloads = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn dynamichubloadsrun
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._dynamichubloadsrun;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._dynamichubloadsrun = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn inststrandtension
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._inststrandtension;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._inststrandtension = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn inststrandtensionrun
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._inststrandtensionrun;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._inststrandtensionrun = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn deflectionforces
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._deflectionforces;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._deflectionforces = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn deflectionforcesrun
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._deflectionforcesrun;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._deflectionforcesrun = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn vibratingfreq
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._vibratingfreq;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._vibratingfreq = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn vibratingfreqrun
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._vibratingfreqrun;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._vibratingfreqrun = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn belttype
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._belttype;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._belttype = value;
            }
        }

        internal virtual DataGridViewTextBoxColumn id
        {
            [System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return this._id;
            }
            [System.Diagnostics.DebuggerNonUserCode()]
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._id = value;
            }
        }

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
