/*
 * Holds the declarations behind frmBatchDriveCheck, a Windows Forms form. Each control the form
 * shows is kept in a private field whose name starts with an underscore, and is reached through an
 * internal property of the same name without it; the debugger skips that property's getter, and
 * its setter locks on the form instance. Beside the controls sit plain private fields with no
 * accessors: OleDb connection, command and reader objects, DataSet, DataTable, DataRow and
 * DataView holders, ArrayLists, a Thread, a NumberFormatInfo, and many double, int, bool, string
 * and string-array values. Nothing in this part creates or initializes anything, so every
 * reference starts null, every number at zero and every flag at false. Any member access through
 * these names throws NullReferenceException until something has assigned the field, so the
 * controls must be built before anything else uses them.
 */
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Serialization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Newtonsoft.Json.Linq;

namespace PTCalc
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmBatchDriveCheck : System.Windows.Forms.Form
	{

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// Every control below follows one pattern: a private field with a leading underscore holds
		/// the reference, and an internal property with the same name minus the underscore exposes
		/// it. The field can be reached from every partial part of this class but not from outside
		/// it, while the property can be reached from anywhere in the assembly.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _PanelHeader;
		/// <summary>
		/// Because the property is internal, other types in the same assembly can read this panel
		/// and can also replace it. Nothing here limits which thread may do so.
		/// </summary>
		internal System.Windows.Forms.TableLayoutPanel PanelHeader
		{
			// DebuggerNonUserCode marks this getter as non-user code. With Just My Code turned on,
			// stepping through a statement that reads PanelHeader goes straight past the getter
			// instead of stopping inside it.
			[DebuggerNonUserCode()]
			get
			{
				// The getter returns the field unchanged. Until something assigns the field it is
				// null, and calling any member on the result throws NullReferenceException.
				return _PanelHeader;
			}
			// MethodImplOptions.Synchronized on an instance member makes the runtime hold the
			// monitor of this form object for the whole setter, the same monitor that lock(this)
			// takes. Concurrent assignments through any of these setters on one form therefore run
			// one at a time.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// The setter only swaps the reference. It does not dispose the previous panel,
				// remove it from its parent's Controls, or move its children, so the old panel
				// stays on screen while PanelHeader points at the new one.
				_PanelHeader = value;
			}
		}

		/// <summary>
		/// A second TableLayoutPanel reference. The declaration creates no rows, columns or
		/// children, and the field stays null until assigned.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel1;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1
		{
			// The attribute here affects debugging only; it changes nothing about what the getter
			// returns at run time.
			[DebuggerNonUserCode()]
			get
			{
				// The getter takes no lock. Reference reads and writes are atomic in .NET, so a
				// read racing a setter sees either the old panel or the new one, never a torn
				// value.
				return _TableLayoutPanel1;
			}
			// This lock is on the form instance. A thread that already holds lock(this) on the
			// form delays this assignment until it lets go, while that same thread can re-enter,
			// because .NET monitors are reentrant.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// No null check is made. Assigning null is accepted, and later reads of
				// TableLayoutPanel1 then return null.
				_TableLayoutPanel1 = value;
			}
		}

		/// <summary>
		/// Label. Labels are not tab stops, so a Label never becomes the form's ActiveControl
		/// through keyboard navigation.
		/// </summary>
		private System.Windows.Forms.Label _lblLng;
		internal System.Windows.Forms.Label lblLng
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblLng;
			}
			// Even when no other thread exists, the setter still acquires and releases the form's
			// monitor. Uncontended, that costs only a brief lock.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblLng = value;
			}
		}

		/// <summary>
		/// Button. Its Click event fires only while Enabled is true, so disabling it is enough to
		/// keep a user click from reaching its handlers.
		/// </summary>
		private System.Windows.Forms.Button _btnUpd;
		internal System.Windows.Forms.Button btnUpd
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnUpd;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Nothing is subscribed here. Handlers attached to the previous button stay with
				// that object and are not carried over to the new reference.
				_btnUpd = value;
			}
		}

		/// <summary>
		/// A Button with its own field. Replacing it through btnHelp leaves btnUpd untouched,
		/// although the two setters share the form-wide lock.
		/// </summary>
		private System.Windows.Forms.Button _btnHelp;
		internal System.Windows.Forms.Button btnHelp
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnHelp;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnHelp = value;
			}
		}

		/// <summary>
		/// ComboBox. With nothing chosen, SelectedIndex is -1 and SelectedItem is null, so code
		/// that reads the selection has to handle that case. Setting SelectedIndex below -1 or
		/// above Items.Count - 1 throws ArgumentOutOfRangeException.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbLng;
		internal System.Windows.Forms.ComboBox cmbLng
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbLng;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbLng = value;
			}
		}

		/// <summary>
		/// Label. Control.Text turns a null assignment into an empty string, so reading
		/// lblTitle.Text never yields null.
		/// </summary>
		private System.Windows.Forms.Label _lblTitle;
		internal System.Windows.Forms.Label lblTitle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblTitle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblTitle = value;
			}
		}


		/// <summary>
		/// TableLayoutPanel. Its children sit in cells addressed by column and row, and
		/// GetControlFromPosition(column, row) returns null for an empty cell rather than throwing.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel2;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel2 = value;
			}
		}

		/// <summary>
		/// Button. PerformClick raises the same Click event a mouse click would, and like a mouse
		/// click it does nothing while the button cannot be selected, for instance when it is
		/// disabled or hidden.
		/// </summary>
		private System.Windows.Forms.Button _btnSave;
		internal System.Windows.Forms.Button btnSave
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnSave;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnSave = value;
			}
		}

		/// <summary>
		/// A Button declared next to btnSave. At run time the two fields are unrelated apart from
		/// sharing the setter lock.
		/// </summary>
		private System.Windows.Forms.Button _btnOpen;
		internal System.Windows.Forms.Button btnOpen
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnOpen;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnOpen = value;
			}
		}


		/// <summary>
		/// TableLayoutPanel. A child added without a cell position goes to the next free cell. If
		/// GrowStyle is FixedSize and every cell is taken, adding one more throws
		/// ArgumentException.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpMenu;
		internal System.Windows.Forms.TableLayoutPanel tlpMenu
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpMenu;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpMenu = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Bulk changes to its children are usually wrapped in SuspendLayout and
		/// ResumeLayout, so the grid lays out once rather than after every Add.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpInput;
		internal System.Windows.Forms.TableLayoutPanel tlpInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpInput = value;
			}
		}

		/// <summary>
		/// Label. While UseMnemonic is true, an ampersand in its Text underlines the next
		/// character, so a literal &amp; has to be written as &amp;&amp; or UseMnemonic turned off.
		/// </summary>
		private System.Windows.Forms.Label _lblInput;
		internal System.Windows.Forms.Label lblInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblInput = value;
			}
		}

		/// <summary>
		/// Label reached only by this name. Nothing in these declarations ties the numbered labels
		/// into an array or collection, so each must be addressed by its own property.
		/// </summary>
		private System.Windows.Forms.Label _Label4;
		internal System.Windows.Forms.Label Label4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label4 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. ColumnStyles and RowStyles size each column and row. Percent entries
		/// share whatever space is left after the Absolute and AutoSize entries. For example, 100
		/// pixels left over split 30/70 gives 30 and 70 pixels.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp3;
		internal System.Windows.Forms.TableLayoutPanel tlp3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp3 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. SetColumnSpan and SetRowSpan let one child cover several cells, and
		/// the covered cells are then unavailable to other children.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp1;
		internal System.Windows.Forms.TableLayoutPanel tlp1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp1 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. With CellBorderStyle None no grid lines are drawn, so only the
		/// children show where its cells are.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpBelt;
		internal System.Windows.Forms.TableLayoutPanel tlpBelt
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpBelt;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpBelt = value;
			}
		}

		/// <summary>
		/// Label. With AutoSize true it resizes to fit its Text, so a longer text widens it and can
		/// push neighbouring cells in the containing layout.
		/// </summary>
		private System.Windows.Forms.Label _lblBelt;
		internal System.Windows.Forms.Label lblBelt
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBelt;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBelt = value;
			}
		}

		/// <summary>
		/// Label. Setting Visible to false hides it but keeps the object, so code can still read
		/// and write its Text while it is hidden.
		/// </summary>
		private System.Windows.Forms.Label _Label2;
		internal System.Windows.Forms.Label Label2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel stored under the name tlp5. Like the other panels here it gets no cells
		/// from this declaration.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp5;
		internal System.Windows.Forms.TableLayoutPanel tlp5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp5 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Its Controls collection owns its children, so disposing the panel also
		/// disposes every control inside it.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpResults;
		internal System.Windows.Forms.TableLayoutPanel tlpResults
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpResults;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpResults = value;
			}
		}

		/// <summary>
		/// Label. Each assignment of a different Text raises TextChanged, whether the change comes
		/// from code or from data binding.
		/// </summary>
		private System.Windows.Forms.Label _lblResults;
		internal System.Windows.Forms.Label lblResults
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblResults;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblResults = value;
			}
		}

		/// <summary>
		/// Label with a numbered name. Like every field here it holds one reference and is null
		/// until assigned.
		/// </summary>
		private System.Windows.Forms.Label _Label3;
		internal System.Windows.Forms.Label Label3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label3 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Controls inside it take their position from their cell, so setting a
		/// child's Location by hand has no lasting effect.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp7;
		internal System.Windows.Forms.TableLayoutPanel tlp7
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp7 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Its RowCount and ColumnCount can grow automatically as children are
		/// added, unless GrowStyle is FixedSize.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpDetails;
		internal System.Windows.Forms.TableLayoutPanel tlpDetails
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpDetails;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpDetails = value;
			}
		}

		/// <summary>
		/// Label. ForeColor and BackColor changes repaint it immediately, without touching its
		/// Text.
		/// </summary>
		private System.Windows.Forms.Label _lblDetails;
		internal System.Windows.Forms.Label lblDetails
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDetails;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDetails = value;
			}
		}

		/// <summary>
		/// Label, independent of the other numbered labels declared around it.
		/// </summary>
		private System.Windows.Forms.Label _Label5;
		internal System.Windows.Forms.Label Label5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label5 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Removing a child from its Controls frees that cell but does not
		/// dispose the child.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp13;
		internal System.Windows.Forms.TableLayoutPanel tlp13
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp13;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp13 = value;
			}
		}
		/// <summary>
		/// Panel. A Panel is a plain container with no caption. With AutoScroll true it shows
		/// scroll bars once its children extend past its client area.
		/// </summary>
		private System.Windows.Forms.Panel _pnlLogo;

		/// <summary>
		/// Internal property for the Panel. Like the others, its setter neither disposes nor
		/// reparents the previous Panel.
		/// </summary>
		internal System.Windows.Forms.Panel pnlLogo
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pnlLogo;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pnlLogo = value;
			}
		}
		/// <summary>
		/// OleDbConnection field, null until assigned. DataAdapter.Fill opens a closed connection
		/// itself and closes it again afterwards, but OleDbCommand.ExecuteReader needs the
		/// connection already open and throws InvalidOperationException otherwise.
		/// </summary>
		private System.Data.OleDb.OleDbConnection conn;
		/// <summary>
		/// String field that starts null. While null it still concatenates as an empty string, but
		/// calling any method on it throws NullReferenceException; string.IsNullOrEmpty covers both
		/// null and empty.
		/// </summary>
		private string str;
		private System.Data.OleDb.OleDbDataAdapter da;
		private System.Data.DataSet ds;
		/// <summary>
		/// DataSet field, null until assigned. A DataSet keeps its tables in Tables, and looking up
		/// a table name that is not there returns null rather than throwing.
		/// </summary>
		private DataSet ds1;

		/// <summary>
		/// TabControl. SelectedIndex is -1 when it has no pages. Setting a TabPage's Visible to
		/// false does not remove its tab header, so hiding a page means taking it out of TabPages.
		/// </summary>
		private System.Windows.Forms.TabControl _TabControl1;
		internal System.Windows.Forms.TabControl TabControl1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabControl1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabControl1 = value;
			}
		}

		/// <summary>
		/// TabPage. Its Text is the caption shown on its tab header, and it belongs to at most one
		/// TabControl at a time.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage1;
		internal System.Windows.Forms.TabPage TabPage1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage1 = value;
			}
		}

		/// <summary>
		/// TabPage. TabControl.SelectedTab compares by reference, so a test such as
		/// TabControl1.SelectedTab == TabPage2 is true only for this exact object.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage2;
		internal System.Windows.Forms.TabPage TabPage2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage2 = value;
			}
		}
		/// <summary>
		/// OleDbCommand field, null until assigned. It needs CommandText and an open Connection
		/// before ExecuteReader or ExecuteNonQuery, and ExecuteNonQuery returns the number of rows
		/// affected.
		/// </summary>
		private System.Data.OleDb.OleDbCommand comm;
		private System.Data.OleDb.OleDbDataReader dr;

		/// <summary>
		/// TableLayoutPanel. Its Padding and each child's Margin both take space inside a cell, so
		/// a cell's content area is smaller than the cell.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel3;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel3 = value;
			}
		}
		/// <summary>
		/// ErrorProvider. SetError(control, text) shows its icon beside that control with text as
		/// the tooltip. Calling SetError(control, "") removes the icon, so clearing an error means
		/// calling SetError again with an empty string.
		/// </summary>
		private System.Windows.Forms.ErrorProvider _errp;

		/// <summary>
		/// Internal property for the ErrorProvider. Replacing it leaves any icons already shown by
		/// the old instance in place until that instance is cleared or disposed.
		/// </summary>
		internal System.Windows.Forms.ErrorProvider errp
		{
			[DebuggerNonUserCode()]
			get
			{
				return _errp;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_errp = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. A child with Dock set to Fill stretches over its whole cell, including
		/// any spanned cells.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpDriveInput;
		internal System.Windows.Forms.TableLayoutPanel tlpDriveInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpDriveInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpDriveInput = value;
			}
		}

		/// <summary>
		/// Panel. Its BorderStyle and BackColor are the only visible parts of it when it is empty.
		/// </summary>
		private System.Windows.Forms.Panel _Panel2;
		internal System.Windows.Forms.Panel Panel2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel2 = value;
			}
		}

		/// <summary>
		/// Label. Its TextAlign only matters when the label is larger than its text, which needs
		/// AutoSize off or a stretched layout.
		/// </summary>
		private System.Windows.Forms.Label _lblInp2;
		internal System.Windows.Forms.Label lblInp2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblInp2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblInp2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. A TableLayoutPanel can itself sit in a cell of another one, and
		/// nesting like this multiplies the layout passes on resize.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel16;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel16
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel16;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel16 = value;
			}
		}

		/// <summary>
		/// Label with its own field. Labels only display text and raise Click; they accept no typed
		/// input.
		/// </summary>
		private System.Windows.Forms.Label _lblDNS;
		internal System.Windows.Forms.Label lblDNS
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDNS;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDNS = value;
			}
		}

		/// <summary>
		/// Label declared beside lblDNS. Each keeps a separate reference, so updating one never
		/// changes the other.
		/// </summary>
		private System.Windows.Forms.Label _lblDRS;
		internal System.Windows.Forms.Label lblDRS
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDRS;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDRS = value;
			}
		}

		/// <summary>
		/// TextBox. An empty box gives an empty string, not null. double.Parse on an empty string
		/// throws FormatException, while double.TryParse returns false and outputs 0.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSDriver;
		internal System.Windows.Forms.TextBox tbSDriver
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSDriver;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSDriver = value;
			}
		}

		/// <summary>
		/// TextBox. TextChanged fires for every edit and also when code assigns a different Text,
		/// so any handler on it runs during programmatic resets too.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSDriven;
		internal System.Windows.Forms.TextBox tbSDriven
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSDriven;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSDriven = value;
			}
		}

		/// <summary>
		/// ComboBox. While DataSource is set, its Items collection cannot be changed directly, and
		/// trying throws ArgumentException.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbDriver;
		internal System.Windows.Forms.ComboBox cmbDriver
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbDriver;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbDriver = value;
			}
		}

		/// <summary>
		/// ComboBox. SelectedIndexChanged fires when code changes the selection as well as when the
		/// user does.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbDriven;
		internal System.Windows.Forms.ComboBox cmbDriven
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbDriven;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbDriven = value;
			}
		}

		/// <summary>
		/// PictureBox. A PictureBox has no checked state of its own: it shows whatever Image is
		/// assigned, and clicks arrive through Click.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbDriverSpeed;
		internal System.Windows.Forms.PictureBox cbDriverSpeed
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbDriverSpeed;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbDriverSpeed = value;
			}
		}

		/// <summary>
		/// PictureBox. Assigning a new Image does not dispose the previous one, so a swapped-out
		/// Image stays alive until it is disposed or collected.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbDrivenSpeed;
		internal System.Windows.Forms.PictureBox cbDrivenSpeed
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbDrivenSpeed;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbDrivenSpeed = value;
			}
		}

		/// <summary>
		/// PictureBox. SizeMode decides whether the image is clipped, stretched, centred or zoomed
		/// inside the box.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbDriverPulley;
		internal System.Windows.Forms.PictureBox cbDriverPulley
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbDriverPulley;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbDriverPulley = value;
			}
		}

		/// <summary>
		/// PictureBox. With Image null it draws only its BackColor and border.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbDrivenPulley;
		internal System.Windows.Forms.PictureBox cbDrivenPulley
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbDrivenPulley;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbDrivenPulley = value;
			}
		}

		/// <summary>
		/// Label, kept as a separate reference from lblDN below it.
		/// </summary>
		private System.Windows.Forms.Label _lblDR;
		internal System.Windows.Forms.Label lblDR
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDR;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDR = value;
			}
		}

		/// <summary>
		/// Label. Its Text can hold line breaks, which show as separate lines once the label is
		/// tall enough.
		/// </summary>
		private System.Windows.Forms.Label _lblDN;
		internal System.Windows.Forms.Label lblDN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDN = value;
			}
		}

		/// <summary>
		/// PictureBox. Load(path) and ImageLocation read an image from a file or URL, while Image
		/// takes an Image object that is already loaded.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbDriver;
		internal System.Windows.Forms.PictureBox pbDriver
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbDriver;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbDriver = value;
			}
		}

		/// <summary>
		/// PictureBox declared beside pbDriver. The two Image properties are independent, so
		/// setting one leaves the other as it was.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbDriven;
		internal System.Windows.Forms.PictureBox pbDriven
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbDriven;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbDriven = value;
			}
		}

		/// <summary>
		/// Panel. Controls placed on it move with it, because their Location is relative to the
		/// panel rather than to the form.
		/// </summary>
		private System.Windows.Forms.Panel _Panel3;
		internal System.Windows.Forms.Panel Panel3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel3 = value;
			}
		}

		/// <summary>
		/// Label. Enabled false greys out its text but leaves it readable.
		/// </summary>
		private System.Windows.Forms.Label _lblInp3;
		internal System.Windows.Forms.Label lblInp3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblInp3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblInp3 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. AutoSize rows and columns grow to fit their largest child.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel17;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel17
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel17;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel17 = value;
			}
		}

		/// <summary>
		/// Label. It can carry an AutoEllipsis setting that shortens text that does not fit.
		/// </summary>
		private System.Windows.Forms.Label _lblCD;
		internal System.Windows.Forms.Label lblCD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblCD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblCD = value;
			}
		}

		/// <summary>
		/// TextBox. MaxLength defaults to 32767 characters and limits typed and pasted text, but
		/// not text assigned from code.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCD;
		internal System.Windows.Forms.TextBox tbCD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCD = value;
			}
		}

		/// <summary>
		/// PictureBox. Its Tag property can hold any object, which is one way to attach state to a
		/// control that has none.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbCD;
		internal System.Windows.Forms.PictureBox cbCD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbCD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbCD = value;
			}
		}

		/// <summary>
		/// PictureBox. Cursor can be set per control, so a clickable picture can show a hand
		/// pointer.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbLength;
		internal System.Windows.Forms.PictureBox cbLength
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbLength;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbLength = value;
			}
		}

		/// <summary>
		/// ComboBox. With DropDownStyle DropDown the user can type a value that is not in Items,
		/// and then SelectedIndex stays -1 while Text holds the typed string.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbLength;
		internal System.Windows.Forms.ComboBox cmbLength
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbLength;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbLength = value;
			}
		}

		/// <summary>
		/// Label. Its Font change triggers a relayout, so an AutoSize label resizes when the font
		/// does.
		/// </summary>
		private System.Windows.Forms.Label _lblBL;
		internal System.Windows.Forms.Label lblBL
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBL;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBL = value;
			}
		}

		/// <summary>
		/// Label, separate from the combo box declared after it.
		/// </summary>
		private System.Windows.Forms.Label _lblNG;
		internal System.Windows.Forms.Label lblNG
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblNG;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblNG = value;
			}
		}

		/// <summary>
		/// ComboBox. Items stores objects and shows each through ToString unless DisplayMember is
		/// set.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbNG;
		internal System.Windows.Forms.ComboBox cmbNG
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbNG;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbNG = value;
			}
		}

		/// <summary>
		/// ComboBox. With DropDownStyle DropDownList the user can only pick from Items, so Text
		/// always matches an item or is empty.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbLengthIn;
		internal System.Windows.Forms.ComboBox cmbLengthIn
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbLengthIn;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbLengthIn = value;
			}
		}

		/// <summary>
		/// Label. Like every label here, it has no accessor beyond the plain get and set.
		/// </summary>
		private System.Windows.Forms.Label _lblBLIn;
		internal System.Windows.Forms.Label lblBLIn
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBLIn;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBLIn = value;
			}
		}

		/// <summary>
		/// Label. Visible false also removes it from keyboard and mouse interaction, while its
		/// value stays readable.
		/// </summary>
		private System.Windows.Forms.Label _lblNonStandLength;
		internal System.Windows.Forms.Label lblNonStandLength
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblNonStandLength;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblNonStandLength = value;
			}
		}

		/// <summary>
		/// PictureBox. Images assigned from resources are shared objects, so disposing one there
		/// affects every control showing it.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbLength;
		internal System.Windows.Forms.PictureBox pbLength
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbLength;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbLength = value;
			}
		}

		/// <summary>
		/// PictureBox held separately from pbLength, though both are the same control type.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbLengthIn;
		internal System.Windows.Forms.PictureBox pbLengthIn
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbLengthIn;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbLengthIn = value;
			}
		}

		/// <summary>
		/// Panel. Enabled false on a Panel disables every control inside it at once.
		/// </summary>
		private System.Windows.Forms.Panel _Panel4;
		internal System.Windows.Forms.Panel Panel4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel4 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name. It is unrelated to the other numbered labels except by type.
		/// </summary>
		private System.Windows.Forms.Label _Label11;
		internal System.Windows.Forms.Label Label11
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label11;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label11 = value;
			}
		}

		/// <summary>
		/// Button. Setting its DialogResult to anything other than None makes a click close a
		/// modally shown form with that result.
		/// </summary>
		private System.Windows.Forms.Button _btnClearAll;
		internal System.Windows.Forms.Button btnClearAll
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnClearAll;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnClearAll = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Cells can be left empty; an empty Absolute-sized row still takes its
		/// height.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel30;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel30
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel30;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel30 = value;
			}
		}

		/// <summary>
		/// TextBox. With Multiline false, pressing Enter adds no line break; if the form has an
		/// AcceptButton, that button receives the Enter instead.
		/// </summary>
		private System.Windows.Forms.TextBox _tbShaftDriveR;
		internal System.Windows.Forms.TextBox tbShaftDriveR
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbShaftDriveR;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbShaftDriveR = value;
			}
		}

		/// <summary>
		/// Label. Text set with a trailing space keeps the space, since Label does not trim.
		/// </summary>
		private System.Windows.Forms.Label _Label32;
		internal System.Windows.Forms.Label Label32
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label32;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label32 = value;
			}
		}

		/// <summary>
		/// TextBox. ReadOnly keeps the text selectable and copyable but blocks editing, whereas
		/// Enabled false greys the box out and blocks focus.
		/// </summary>
		private System.Windows.Forms.TextBox _tbShaftDriveN;
		internal System.Windows.Forms.TextBox tbShaftDriveN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbShaftDriveN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbShaftDriveN = value;
			}
		}

		/// <summary>
		/// Label placed among the shaft text boxes in declaration order only; the declaration
		/// implies no layout.
		/// </summary>
		private System.Windows.Forms.Label _Label51;
		internal System.Windows.Forms.Label Label51
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label51;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label51 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Its children's Anchor works within the cell: anchoring to all four
		/// sides stretches the child to the cell size.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel4;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel4 = value;
			}
		}

		/// <summary>
		/// Button. A Button can be set as the form's AcceptButton or CancelButton so that Enter or
		/// Escape clicks it.
		/// </summary>
		private System.Windows.Forms.Button _btnAddToList;
		internal System.Windows.Forms.Button btnAddToList
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnAddToList;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnAddToList = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, a separate container from TableLayoutPanel4.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel5;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel5 = value;
			}
		}

		/// <summary>
		/// Button. Its Text is also what screen readers announce unless AccessibleName is set.
		/// </summary>
		private System.Windows.Forms.Button _btnNext1;
		internal System.Windows.Forms.Button btnNext1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnNext1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnNext1 = value;
			}
		}

		/// <summary>
		/// DataGridView. With AllowUserToAddRows true, Rows.Count includes the empty new row at the
		/// bottom, so the number of real rows is one less.
		/// </summary>
		private System.Windows.Forms.DataGridView _dgvListOfDrives;
		internal System.Windows.Forms.DataGridView dgvListOfDrives
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dgvListOfDrives;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dgvListOfDrives = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Nothing in these declarations links it to the grid beside it;
		/// containment comes only from its Controls collection.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel6;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel6 = value;
			}
		}

		/// <summary>
		/// Label. Labels raise Click like other controls, so a label can act as a link or button if
		/// a handler is attached.
		/// </summary>
		private System.Windows.Forms.Label _Label1;
		internal System.Windows.Forms.Label Label1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label1 = value;
			}
		}

		/// <summary>
		/// Label. A count shown in a label is text only; it has to be rewritten every time the
		/// underlying rows change.
		/// </summary>
		private System.Windows.Forms.Label _lblNoRows;
		internal System.Windows.Forms.Label lblNoRows
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblNoRows;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblNoRows = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Dock Fill makes it take all of its parent's client area that is left
		/// over.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel19;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel19
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel19;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel19 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel held separately from TableLayoutPanel19.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel21;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel21
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel21;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel21 = value;
			}
		}

		/// <summary>
		/// Button. While its TabStop is true it takes focus in TabIndex order.
		/// </summary>
		private System.Windows.Forms.Button _btnNext2;
		internal System.Windows.Forms.Button btnNext2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnNext2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnNext2 = value;
			}
		}

		/// <summary>
		/// Button paired by name with btnNext2. They share nothing but the lock on the form.
		/// </summary>
		private System.Windows.Forms.Button _btnBack2;
		internal System.Windows.Forms.Button btnBack2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnBack2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnBack2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Changing RowStyles after children are placed re-lays out the existing
		/// cells without moving children to other cells.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel20;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel20
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel20;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel20 = value;
			}
		}

		/// <summary>
		/// DataGridView. CurrentRow is null when the grid has no rows, and in CellClick a RowIndex
		/// of -1 means the header row was clicked.
		/// </summary>
		private System.Windows.Forms.DataGridView _dgvResults;
		internal System.Windows.Forms.DataGridView dgvResults
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dgvResults;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dgvResults = value;
			}
		}
		/// <summary>
		/// DataView field, null until assigned. A DataView is a live filtered and sorted window on
		/// one DataTable, so changes to the table show through it. Its RowFilter uses DataColumn
		/// expression syntax, and an invalid expression throws as soon as it is assigned.
		/// </summary>
		private DataView vBatchCheck;

		/// <summary>
		/// Button. Handlers on a Button that start long work run on the UI thread, and the form
		/// stops repainting until they return.
		/// </summary>
		private System.Windows.Forms.Button _btnSolve;
		internal System.Windows.Forms.Button btnSolve
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnSolve;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnSolve = value;
			}
		}
		/// <summary>
		/// DataView field. Count covers only the rows that pass RowFilter and RowStateFilter, so it
		/// can be zero while the table itself holds rows.
		/// </summary>
		private DataView vBelts;

		/// <summary>
		/// TabPage. Its controls are kept while the page is not selected, so values entered there
		/// remain after switching tabs.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage3;
		internal System.Windows.Forms.TabPage TabPage3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage3 = value;
			}
		}
		/// <summary>
		/// DataView field. Sort takes column names followed by ASC or DESC; naming a column the
		/// table lacks throws IndexOutOfRangeException.
		/// </summary>
		private DataView vMessages;

		/// <summary>
		/// TableLayoutPanel. Its BackColor fills the cells not covered by children.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel23;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel23
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel23;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel23 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field, independent of TableLayoutPanel23.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel24;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel24
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel24;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel24 = value;
			}
		}
		/// <summary>
		/// DataTable field, null until assigned. Rows for it have to come from its own NewRow,
		/// because adding a DataRow that already belongs to another table throws ArgumentException.
		/// </summary>
		private DataTable GridWarnings;
		/// <summary>
		/// A second DataTable held separately from GridWarnings. The two objects share no rows or
		/// columns unless code copies them across.
		/// </summary>
		private DataTable DetailWarnings;
		/// <summary>
		/// DataRow field. A DataRow is tied to the table that created it and only joins that
		/// table's Rows after Rows.Add. Its values can be set before that.
		/// </summary>
		private DataRow rWarning;
		/// <summary>
		/// DataView field. A DataView holds no rows of its own: with Table null it shows nothing,
		/// and it always reflects the table it was built on.
		/// </summary>
		private DataView vWarnings;

		/// <summary>
		/// TableLayoutPanel. Its cells can hold a single control each; putting two controls in one
		/// cell needs a nested container.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel25;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel25
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel25;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel25 = value;
			}
		}

		/// <summary>
		/// Label. Its value is display text, so any number written there has been formatted and is
		/// no longer a number.
		/// </summary>
		private System.Windows.Forms.Label _lblDetBL;
		internal System.Windows.Forms.Label lblDetBL
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDetBL;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDetBL = value;
			}
		}

		/// <summary>
		/// Label held beside lblDetBL, with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblDetBS;
		internal System.Windows.Forms.Label lblDetBS
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDetBS;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDetBS = value;
			}
		}

		/// <summary>
		/// Label. A label's Text can be rewritten any number of times; each write replaces the
		/// previous text entirely.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltD;
		internal System.Windows.Forms.Label lblBeltD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltD = value;
			}
		}

		/// <summary>
		/// Label. UseMnemonic applies here too, so an ampersand in a dynamic text would underline
		/// the next character.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltSpeedTextD;
		internal System.Windows.Forms.Label lblBeltSpeedTextD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltSpeedTextD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltSpeedTextD = value;
			}
		}

		/// <summary>
		/// Label. Declared after its speed counterpart; the order of declaration has no effect at
		/// run time.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltLengthTextD;
		internal System.Windows.Forms.Label lblBeltLengthTextD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltLengthTextD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltLengthTextD = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Hiding it hides every child in it without changing each child's own
		/// Visible value.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpMessage;
		internal System.Windows.Forms.TableLayoutPanel tlpMessage
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpMessage;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpMessage = value;
			}
		}

		/// <summary>
		/// Label. A message label keeps its last text until something overwrites it, so an old
		/// message stays visible unless cleared.
		/// </summary>
		private System.Windows.Forms.Label _lblErr;
		internal System.Windows.Forms.Label lblErr
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblErr;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblErr = value;
			}
		}

		/// <summary>
		/// PictureBox. An Image with a different aspect ratio than the box is distorted under
		/// StretchImage but not under Zoom.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbDrw;
		internal System.Windows.Forms.PictureBox pbDrw
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbDrw;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbDrw = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel holding its own set of cells.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel27;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel27
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel27;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel27 = value;
			}
		}

		/// <summary>
		/// Button. Clicking a Button moves focus to it, which raises Leave and Validating on the
		/// control that had focus before.
		/// </summary>
		private System.Windows.Forms.Button _btnBack3;
		internal System.Windows.Forms.Button btnBack3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnBack3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnBack3 = value;
			}
		}

		/// <summary>
		/// Button. If a handler for it shows a modal dialog, the handler waits at that call until
		/// the dialog closes.
		/// </summary>
		private System.Windows.Forms.Button _btnPdf;
		internal System.Windows.Forms.Button btnPdf
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnPdf;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnPdf = value;
			}
		}

		/// <summary>
		/// Button. Pressing Space while it has focus clicks it just as a mouse click does.
		/// </summary>
		private System.Windows.Forms.Button _btnNext3;
		internal System.Windows.Forms.Button btnNext3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnNext3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnNext3 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel declared next to TableLayoutPanel29.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel28;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel28
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel28;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel28 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Its own Margin separates it from neighbouring controls in its parent.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel29;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel29
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel29;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel29 = value;
			}
		}

		/// <summary>
		/// Button. Its FlatStyle and image settings change only how it looks, not how it raises
		/// Click.
		/// </summary>
		private System.Windows.Forms.Button _btnMore;
		internal System.Windows.Forms.Button btnMore
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnMore;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnMore = value;
			}
		}

		/// <summary>
		/// Button declared beside btnMore, with a separate reference and separate handlers.
		/// </summary>
		private System.Windows.Forms.Button _btnLess;
		internal System.Windows.Forms.Button btnLess
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnLess;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnLess = value;
			}
		}

		/// <summary>
		/// Label. A label repaints only when the UI thread pumps messages, so changing its Text
		/// right before long work on that thread does not show until the work ends, unless Refresh
		/// or Update is called first.
		/// </summary>
		private System.Windows.Forms.Label _lblWait;
		internal System.Windows.Forms.Label lblWait
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblWait;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblWait = value;
			}
		}

		/// <summary>
		/// Panel. A Panel draws no scroll bars unless AutoScroll is on and some child reaches past
		/// its edge.
		/// </summary>
		private System.Windows.Forms.Panel _Panel5;
		internal System.Windows.Forms.Panel Panel5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel5 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. Its children can be added and removed at run time; removed children
		/// keep their state and can be added again.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanelDetails;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelDetails
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanelDetails;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanelDetails = value;
			}
		}

		/// <summary>
		/// Label with a numbered name. Nothing in these declarations links it to Label81 or the
		/// other nearby labels.
		/// </summary>
		private System.Windows.Forms.Label _Label82;
		internal System.Windows.Forms.Label Label82
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label82;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label82 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. A TableLayoutPanel does not scroll unless AutoScroll is on.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel31;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel31
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel31;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel31 = value;
			}
		}

		/// <summary>
		/// TextBox. Leading and trailing spaces typed by the user are kept in Text; trimming is up
		/// to whatever reads it.
		/// </summary>
		private System.Windows.Forms.TextBox _tbReference;
		internal System.Windows.Forms.TextBox tbReference
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbReference;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbReference = value;
			}
		}

		/// <summary>
		/// Label. It is a separate object from Label9 and Label10 even where their texts read the
		/// same.
		/// </summary>
		private System.Windows.Forms.Label _Label10;
		internal System.Windows.Forms.Label Label10
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label10 = value;
			}
		}

		/// <summary>
		/// Label. A label's Text can be set to any string, with no length limit other than what
		/// fits on screen.
		/// </summary>
		private System.Windows.Forms.Label _Label9;
		internal System.Windows.Forms.Label Label9
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label9 = value;
			}
		}

		/// <summary>
		/// TextBox. With Multiline true its Text joins lines with CR LF, and Lines returns them as
		/// an array.
		/// </summary>
		private System.Windows.Forms.TextBox _tbComments;
		internal System.Windows.Forms.TextBox tbComments
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbComments;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbComments = value;
			}
		}

		/// <summary>
		/// Label with its own field, independent of the text box declared after it.
		/// </summary>
		private System.Windows.Forms.Label _Label81;
		internal System.Windows.Forms.Label Label81
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label81;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label81 = value;
			}
		}

		/// <summary>
		/// TextBox. Text assigned from code goes in regardless of MaxLength and ReadOnly.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCustName;
		internal System.Windows.Forms.TextBox tbCustName
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCustName;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCustName = value;
			}
		}

		/// <summary>
		/// TabPage. A page not yet shown may have no window handle, so calls that need one create
		/// it when it is first required.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage4;
		internal System.Windows.Forms.TabPage TabPage4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage4 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel holding its own cells.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel7;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel7
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel7 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel. A child's cell can be changed later with SetCellPosition, which moves
		/// it without removing it.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanelBelts;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelBelts
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanelBelts;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanelBelts = value;
			}
		}

		/// <summary>
		/// Label. lblG1 to lblG10 are separate fields declared out of numeric order; nothing in
		/// these declarations gathers them into a collection.
		/// </summary>
		private System.Windows.Forms.Label _lblG8;
		internal System.Windows.Forms.Label lblG8
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG8 = value;
			}
		}

		/// <summary>
		/// Label in the same numbered group as lblG8; each one is addressed through its own
		/// property.
		/// </summary>
		private System.Windows.Forms.Label _lblG6;
		internal System.Windows.Forms.Label lblG6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG6 = value;
			}
		}

		/// <summary>
		/// Label in the lblG series, with its own backing field.
		/// </summary>
		private System.Windows.Forms.Label _lblG5;
		internal System.Windows.Forms.Label lblG5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG5 = value;
			}
		}

		/// <summary>
		/// Label. Like the rest of the series, it is null until assigned.
		/// </summary>
		private System.Windows.Forms.Label _lblG4;
		internal System.Windows.Forms.Label lblG4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG4 = value;
			}
		}

		/// <summary>
		/// Label in the lblG series, with nothing in this declaration tying it to its neighbours.
		/// </summary>
		private System.Windows.Forms.Label _lblG3;
		internal System.Windows.Forms.Label lblG3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG3 = value;
			}
		}

		/// <summary>
		/// Label in the lblG series. Its Text is independent of the others'.
		/// </summary>
		private System.Windows.Forms.Label _lblG2;
		internal System.Windows.Forms.Label lblG2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG2 = value;
			}
		}

		/// <summary>
		/// Label, the lowest-numbered of the lblG series, declared after the others.
		/// </summary>
		private System.Windows.Forms.Label _lblG1;
		internal System.Windows.Forms.Label lblG1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG1 = value;
			}
		}

		/// <summary>
		/// Label12 opens a long run of numbered labels, each a plain Label with nothing beyond get
		/// and set.
		/// </summary>
		private System.Windows.Forms.Label _Label12;
		internal System.Windows.Forms.Label Label12
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label12;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label12 = value;
			}
		}

		/// <summary>
		/// Label. Its Text is whatever was last assigned; no binding is declared here.
		/// </summary>
		private System.Windows.Forms.Label _Label13;
		internal System.Windows.Forms.Label Label13
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label13;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label13 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name, independent of Label13 and Label15.
		/// </summary>
		private System.Windows.Forms.Label _Label14;
		internal System.Windows.Forms.Label Label14
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label14;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label14 = value;
			}
		}

		/// <summary>
		/// Label. Disposing its parent disposes it too.
		/// </summary>
		private System.Windows.Forms.Label _Label15;
		internal System.Windows.Forms.Label Label15
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label15;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label15 = value;
			}
		}

		/// <summary>
		/// Label. AutoSize and fixed sizing are mutually exclusive: with AutoSize on, Size changes
		/// are overridden by the text size.
		/// </summary>
		private System.Windows.Forms.Label _Label16;
		internal System.Windows.Forms.Label Label16
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label16;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label16 = value;
			}
		}

		/// <summary>
		/// Label held separately from its neighbours.
		/// </summary>
		private System.Windows.Forms.Label _Label17;
		internal System.Windows.Forms.Label Label17
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label17;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label17 = value;
			}
		}

		/// <summary>
		/// Label with its own field and property.
		/// </summary>
		private System.Windows.Forms.Label _Label18;
		internal System.Windows.Forms.Label Label18
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label18;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label18 = value;
			}
		}

		/// <summary>
		/// Label. Changing its Text does not change its Name, so lookups by Name still find it.
		/// </summary>
		private System.Windows.Forms.Label _Label19;
		internal System.Windows.Forms.Label Label19
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label19;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label19 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name, independent of Label19.
		/// </summary>
		private System.Windows.Forms.Label _Label20;
		internal System.Windows.Forms.Label Label20
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label20;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label20 = value;
			}
		}

		/// <summary>
		/// Label. BorderStyle can frame it when its cell needs a visible edge.
		/// </summary>
		private System.Windows.Forms.Label _Label21;
		internal System.Windows.Forms.Label Label21
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label21;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label21 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label22;
		internal System.Windows.Forms.Label Label22
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label22;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label22 = value;
			}
		}

		/// <summary>
		/// Label. Its Padding adds space between the border and the text.
		/// </summary>
		private System.Windows.Forms.Label _Label23;
		internal System.Windows.Forms.Label Label23
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label23;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label23 = value;
			}
		}

		/// <summary>
		/// Label held separately from the others in this run.
		/// </summary>
		private System.Windows.Forms.Label _Label24;
		internal System.Windows.Forms.Label Label24
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label24;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label24 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label25;
		internal System.Windows.Forms.Label Label25
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label25;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label25 = value;
			}
		}

		/// <summary>
		/// Label. Assigning the same label to two containers in turn moves it; a control has only
		/// one parent.
		/// </summary>
		private System.Windows.Forms.Label _Label26;
		internal System.Windows.Forms.Label Label26
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label26;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label26 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label27;
		internal System.Windows.Forms.Label Label27
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label27;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label27 = value;
			}
		}

		/// <summary>
		/// Label, independent of Label27 and Label29.
		/// </summary>
		private System.Windows.Forms.Label _Label28;
		internal System.Windows.Forms.Label Label28
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label28;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label28 = value;
			}
		}

		/// <summary>
		/// Label with its own field and property.
		/// </summary>
		private System.Windows.Forms.Label _Label29;
		internal System.Windows.Forms.Label Label29
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label29;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label29 = value;
			}
		}

		/// <summary>
		/// Label. Its Text can contain tabs, which show as spacing.
		/// </summary>
		private System.Windows.Forms.Label _Label30;
		internal System.Windows.Forms.Label Label30
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label30;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label30 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name. Label32 is declared much earlier, so numbering does not
		/// follow declaration order.
		/// </summary>
		private System.Windows.Forms.Label _Label31;
		internal System.Windows.Forms.Label Label31
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label31;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label31 = value;
			}
		}

		/// <summary>
		/// Label. Its Text is always a string; there is no numeric value behind it.
		/// </summary>
		private System.Windows.Forms.Label _Label33;
		internal System.Windows.Forms.Label Label33
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label33;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label33 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label34;
		internal System.Windows.Forms.Label Label34
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label34;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label34 = value;
			}
		}

		/// <summary>
		/// Label. The numbering jumps from Label34 to Label39 here; each number is just part of a
		/// name.
		/// </summary>
		private System.Windows.Forms.Label _Label39;
		internal System.Windows.Forms.Label Label39
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label39;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label39 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label40;
		internal System.Windows.Forms.Label Label40
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label40;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label40 = value;
			}
		}

		/// <summary>
		/// Label held separately from Label40.
		/// </summary>
		private System.Windows.Forms.Label _Label41;
		internal System.Windows.Forms.Label Label41
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label41;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label41 = value;
			}
		}

		/// <summary>
		/// PictureBox. cbZ opens a long run of PictureBox fields with cb-prefixed names; each is a
		/// separate control with its own Image and Click.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbZ;
		internal System.Windows.Forms.PictureBox cbZ
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbZ;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbZ = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field, independent of cbZ.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbA;
		internal System.Windows.Forms.PictureBox cbA
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbA;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbA = value;
			}
		}

		/// <summary>
		/// PictureBox. Its Enabled false still draws the image, though it no longer raises Click.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbB;
		internal System.Windows.Forms.PictureBox cbB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbB = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbC;
		internal System.Windows.Forms.PictureBox cbC
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbC;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbC = value;
			}
		}

		/// <summary>
		/// PictureBox. Its BorderStyle can frame it for visibility.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbD;
		internal System.Windows.Forms.PictureBox cbD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbD = value;
			}
		}

		/// <summary>
		/// PictureBox in the run of cb-prefixed fields. Nothing in these declarations collects them
		/// into a list.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPZ;
		internal System.Windows.Forms.PictureBox cbSPZ
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPZ;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPZ = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPA;
		internal System.Windows.Forms.PictureBox cbSPA
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPA;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPA = value;
			}
		}

		/// <summary>
		/// PictureBox. Handlers attached to one picture box do not fire for others unless attached
		/// to each.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPB;
		internal System.Windows.Forms.PictureBox cbSPB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPB = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field and property.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPC;
		internal System.Windows.Forms.PictureBox cbSPC
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPC;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPC = value;
			}
		}

		/// <summary>
		/// PictureBox whose name begins with a digit after the prefix; it is still an ordinary
		/// identifier.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb3V;
		internal System.Windows.Forms.PictureBox cb3V
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb3V;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb3V = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb5V;
		internal System.Windows.Forms.PictureBox cb5V
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb5V;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb5V = value;
			}
		}

		/// <summary>
		/// PictureBox held separately from cb3V and cb5V.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb8V;
		internal System.Windows.Forms.PictureBox cb8V
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb8V;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb8V = value;
			}
		}

		/// <summary>
		/// PictureBox. A DoubleClick on it raises Click first, then DoubleClick.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbX10;
		internal System.Windows.Forms.PictureBox cbX10
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbX10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbX10 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbX13;
		internal System.Windows.Forms.PictureBox cbX13
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbX13;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbX13 = value;
			}
		}

		/// <summary>
		/// PictureBox, independent of its neighbours.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbX17;
		internal System.Windows.Forms.PictureBox cbX17
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbX17;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbX17 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field and property.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbX22;
		internal System.Windows.Forms.PictureBox cbX22
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbX22;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbX22 = value;
			}
		}

		/// <summary>
		/// PictureBox. Setting Image to the same object again does nothing visible.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXPZ;
		internal System.Windows.Forms.PictureBox cbXPZ
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXPZ;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXPZ = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXPA;
		internal System.Windows.Forms.PictureBox cbXPA
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXPA;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXPA = value;
			}
		}

		/// <summary>
		/// PictureBox held separately from cbXPA and cbXPC.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXPB;
		internal System.Windows.Forms.PictureBox cbXPB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXPB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXPB = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXPC;
		internal System.Windows.Forms.PictureBox cbXPC
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXPC;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXPC = value;
			}
		}

		/// <summary>
		/// PictureBox. Its Size does not change with the image unless SizeMode is AutoSize.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb3VX;
		internal System.Windows.Forms.PictureBox cb3VX
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb3VX;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb3VX = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb5VX;
		internal System.Windows.Forms.PictureBox cb5VX
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb5VX;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb5VX = value;
			}
		}

		/// <summary>
		/// PictureBox. Whether it shows an image is decided entirely by its Image property.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbPK;
		internal System.Windows.Forms.PictureBox cbPK
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbPK;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbPK = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field, independent of cbPK and cbPM.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbPL;
		internal System.Windows.Forms.PictureBox cbPL
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbPL;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbPL = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbPM;
		internal System.Windows.Forms.PictureBox cbPM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbPM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbPM = value;
			}
		}

		/// <summary>
		/// Label with a numbered name, declared between picture boxes. Declaration order implies no
		/// layout.
		/// </summary>
		private System.Windows.Forms.Label _Label37;
		internal System.Windows.Forms.Label Label37
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label37;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label37 = value;
			}
		}

		/// <summary>
		/// PictureBox whose name ends in xtra. It is a separate control from cbSPC.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPCxtra;
		internal System.Windows.Forms.PictureBox cbSPCxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPCxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPCxtra = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label36;
		internal System.Windows.Forms.Label Label36
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label36;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label36 = value;
			}
		}

		/// <summary>
		/// PictureBox separate from cbSPB. The two hold independent images.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPBxtra;
		internal System.Windows.Forms.PictureBox cbSPBxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPBxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPBxtra = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label35;
		internal System.Windows.Forms.Label Label35
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label35;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label35 = value;
			}
		}

		/// <summary>
		/// PictureBox separate from cbSPA.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPAxtra;
		internal System.Windows.Forms.PictureBox cbSPAxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPAxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPAxtra = value;
			}
		}

		/// <summary>
		/// PictureBox separate from cbSPZ, with its own image and handlers.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbSPZxtra;
		internal System.Windows.Forms.PictureBox cbSPZxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbSPZxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbSPZxtra = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label80;
		internal System.Windows.Forms.Label Label80
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label80;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label80 = value;
			}
		}

		/// <summary>
		/// Label from the lblG series, declared apart from the others but of the same type.
		/// </summary>
		private System.Windows.Forms.Label _lblG7;
		internal System.Windows.Forms.Label lblG7
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG7 = value;
			}
		}

		/// <summary>
		/// Label, the highest-numbered in the lblG series.
		/// </summary>
		private System.Windows.Forms.Label _lblG10;
		internal System.Windows.Forms.Label lblG10
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG10 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb5M;
		internal System.Windows.Forms.PictureBox cb5M
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb5M;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb5M = value;
			}
		}

		/// <summary>
		/// Label. It shares nothing with cb5M apart from being declared next to it.
		/// </summary>
		private System.Windows.Forms.Label _Label47;
		internal System.Windows.Forms.Label Label47
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label47;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label47 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb8M;
		internal System.Windows.Forms.PictureBox cb8M
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb8M;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb8M = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label48;
		internal System.Windows.Forms.Label Label48
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label48;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label48 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field, independent of cb8M and cb20M.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb14M;
		internal System.Windows.Forms.PictureBox cb14M
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb14M;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb14M = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label49;
		internal System.Windows.Forms.Label Label49
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label49;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label49 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb20M;
		internal System.Windows.Forms.PictureBox cb20M
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb20M;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb20M = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label50;
		internal System.Windows.Forms.Label Label50
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label50;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label50 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXL;
		internal System.Windows.Forms.PictureBox cbXL
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXL;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXL = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label42;
		internal System.Windows.Forms.Label Label42
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label42;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label42 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbL;
		internal System.Windows.Forms.PictureBox cbL
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbL;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbL = value;
			}
		}

		/// <summary>
		/// Label, independent of cbL and cbH.
		/// </summary>
		private System.Windows.Forms.Label _Label43;
		internal System.Windows.Forms.Label Label43
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label43;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label43 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbH;
		internal System.Windows.Forms.PictureBox cbH
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbH;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbH = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label44;
		internal System.Windows.Forms.Label Label44
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label44;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label44 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXH;
		internal System.Windows.Forms.PictureBox cbXH
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXH;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXH = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label45;
		internal System.Windows.Forms.Label Label45
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label45;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label45 = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from cbXH.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbXHH;
		internal System.Windows.Forms.PictureBox cbXHH
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbXHH;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbXHH = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label46;
		internal System.Windows.Forms.Label Label46
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label46;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label46 = value;
			}
		}

		/// <summary>
		/// Label in the lblG series, declared away from the others.
		/// </summary>
		private System.Windows.Forms.Label _lblG9;
		internal System.Windows.Forms.Label lblG9
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblG9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblG9 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbPJ;
		internal System.Windows.Forms.PictureBox cbPJ
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbPJ;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbPJ = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label38;
		internal System.Windows.Forms.Label Label38
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label38;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label38 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label6;
		internal System.Windows.Forms.Label Label6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label6 = value;
			}
		}

		/// <summary>
		/// PictureBox whose name ends in xtra, separate from cb3V.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb3Vxtra;
		internal System.Windows.Forms.PictureBox cb3Vxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb3Vxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb3Vxtra = value;
			}
		}

		/// <summary>
		/// PictureBox separate from cb5V.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb5Vxtra;
		internal System.Windows.Forms.PictureBox cb5Vxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb5Vxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb5Vxtra = value;
			}
		}

		/// <summary>
		/// PictureBox separate from cb8V.
		/// </summary>
		private System.Windows.Forms.PictureBox _cb8Vxtra;
		internal System.Windows.Forms.PictureBox cb8Vxtra
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cb8Vxtra;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cb8Vxtra = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label7;
		internal System.Windows.Forms.Label Label7
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label7 = value;
			}
		}

		/// <summary>
		/// Label, independent of Label7.
		/// </summary>
		private System.Windows.Forms.Label _Label8;
		internal System.Windows.Forms.Label Label8
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label8 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label52;
		internal System.Windows.Forms.Label Label52
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label52;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label52 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanelInput;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanelInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanelInput = value;
			}
		}

		/// <summary>
		/// Panel. Controls on a Panel are clipped to its bounds.
		/// </summary>
		private System.Windows.Forms.Panel _Panel6;
		internal System.Windows.Forms.Panel Panel6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel6 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label53;
		internal System.Windows.Forms.Label Label53
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label53;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label53 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel holding its own cells.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel8;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel8
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel8 = value;
			}
		}

		/// <summary>
		/// TextBox. A value such as "1500" parses the same in every culture, but one with a
		/// separator such as "1,5" parses differently depending on the culture's decimal separator.
		/// </summary>
		private System.Windows.Forms.TextBox _tbRPM;
		internal System.Windows.Forms.TextBox tbRPM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbRPM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbRPM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label54;
		internal System.Windows.Forms.Label Label54
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label54;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label54 = value;
			}
		}

		/// <summary>
		/// TextBox. Its Text is not validated as it is typed; any check happens only when something
		/// reads it.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSFV;
		internal System.Windows.Forms.TextBox tbSFV
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSFV;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSFV = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label55;
		internal System.Windows.Forms.Label Label55
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label55;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label55 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbSFV.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSFS;
		internal System.Windows.Forms.TextBox tbSFS
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSFS;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSFS = value;
			}
		}

		/// <summary>
		/// TextBox. Clear() sets Text to empty and raises TextChanged.
		/// </summary>
		private System.Windows.Forms.TextBox _tbTM;
		internal System.Windows.Forms.TextBox tbTM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbTM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbTM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label102;
		internal System.Windows.Forms.Label Label102
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label102;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label102 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label56;
		internal System.Windows.Forms.Label Label56
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label56;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label56 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnSF;
		internal System.Windows.Forms.Button btnSF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnSF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnSF = value;
			}
		}

		/// <summary>
		/// Label, separate from lblSF.
		/// </summary>
		private System.Windows.Forms.Label _lblSF1;
		internal System.Windows.Forms.Label lblSF1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblSF1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblSF1 = value;
			}
		}

		/// <summary>
		/// Panel. It can carry its own BackgroundImage independently of its children.
		/// </summary>
		private System.Windows.Forms.Panel _Panel7;
		internal System.Windows.Forms.Panel Panel7
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel7 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label57;
		internal System.Windows.Forms.Label Label57
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label57;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label57 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel9;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel9
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel9 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label59;
		internal System.Windows.Forms.Label Label59
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label59;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label59 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label58;
		internal System.Windows.Forms.Label Label58
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label58;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label58 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label60;
		internal System.Windows.Forms.Label Label60
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label60;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label60 = value;
			}
		}

		/// <summary>
		/// Label, independent of Label60.
		/// </summary>
		private System.Windows.Forms.Label _Label61;
		internal System.Windows.Forms.Label Label61
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label61;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label61 = value;
			}
		}

		/// <summary>
		/// TextBox. SelectAll after focus lets the user overwrite the whole value in one go.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSDriveRM;
		internal System.Windows.Forms.TextBox tbSDriveRM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSDriveRM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSDriveRM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label62;
		internal System.Windows.Forms.Label Label62
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label62;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label62 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbSDriveRM.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSDriveNM;
		internal System.Windows.Forms.TextBox tbSDriveNM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSDriveNM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSDriveNM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label63;
		internal System.Windows.Forms.Label Label63
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label63;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label63 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label64;
		internal System.Windows.Forms.Label Label64
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label64;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label64 = value;
			}
		}

		/// <summary>
		/// TextBox. A value like "-5" or "1e3" parses as a double, so reading it as a number
		/// accepts more than plain digits.
		/// </summary>
		private System.Windows.Forms.TextBox _tbMaxDriveR;
		internal System.Windows.Forms.TextBox tbMaxDriveR
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbMaxDriveR;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbMaxDriveR = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbMaxDriveR.
		/// </summary>
		private System.Windows.Forms.TextBox _tbMaxDriveN;
		internal System.Windows.Forms.TextBox tbMaxDriveN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbMaxDriveN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbMaxDriveN = value;
			}
		}

		/// <summary>
		/// TextBox. Its value is a string until parsed, so a tolerance typed as "5%" fails plain
		/// double parsing.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSDriveNTol;
		internal System.Windows.Forms.TextBox tbSDriveNTol
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSDriveNTol;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSDriveNTol = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label65;
		internal System.Windows.Forms.Label Label65
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label65;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label65 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label66;
		internal System.Windows.Forms.Label Label66
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label66;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label66 = value;
			}
		}

		/// <summary>
		/// TextBox with its own field.
		/// </summary>
		private System.Windows.Forms.TextBox _tbShaftDriveRM;
		internal System.Windows.Forms.TextBox tbShaftDriveRM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbShaftDriveRM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbShaftDriveRM = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbShaftDriveRM.
		/// </summary>
		private System.Windows.Forms.TextBox _tbShaftDriveNM;
		internal System.Windows.Forms.TextBox tbShaftDriveNM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbShaftDriveNM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbShaftDriveNM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label67;
		internal System.Windows.Forms.Label Label67
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label67;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label67 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label68;
		internal System.Windows.Forms.Label Label68
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label68;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label68 = value;
			}
		}

		/// <summary>
		/// Panel with its own field.
		/// </summary>
		private System.Windows.Forms.Panel _Panel8;
		internal System.Windows.Forms.Panel Panel8
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel8 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label69;
		internal System.Windows.Forms.Label Label69
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label69;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label69 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel10;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel10
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel10 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label70;
		internal System.Windows.Forms.Label Label70
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label70;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label70 = value;
			}
		}

		/// <summary>
		/// TextBox. Whitespace around a number is accepted by double.Parse with the default styles,
		/// so " 250 " reads as 250.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCDM;
		internal System.Windows.Forms.TextBox tbCDM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCDM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCDM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label71;
		internal System.Windows.Forms.Label Label71
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label71;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label71 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label72;
		internal System.Windows.Forms.Label Label72
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label72;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label72 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbCDTolMinus; each keeps its own Text.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCDTolPlus;
		internal System.Windows.Forms.TextBox tbCDTolPlus
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCDTolPlus;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCDTolPlus = value;
			}
		}

		/// <summary>
		/// TextBox. An empty entry parses with TryParse to false and 0, and Parse throws, so empty
		/// input needs its own path.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCDTolMinus;
		internal System.Windows.Forms.TextBox tbCDTolMinus
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCDTolMinus;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCDTolMinus = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label73;
		internal System.Windows.Forms.Label Label73
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label73;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label73 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label74;
		internal System.Windows.Forms.Label Label74
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label74;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label74 = value;
			}
		}

		/// <summary>
		/// Button with its own field, separate from btnClearAll.
		/// </summary>
		private System.Windows.Forms.Button _btnClearAllM;
		internal System.Windows.Forms.Button btnClearAllM
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnClearAllM;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnClearAllM = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label75;
		internal System.Windows.Forms.Label Label75
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label75;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label75 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel11;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel11
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel11;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel11 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, separate from TableLayoutPanel11.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel13;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel13
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel13;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel13 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnNext4;
		internal System.Windows.Forms.Button btnNext4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnNext4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnNext4 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnNext4.
		/// </summary>
		private System.Windows.Forms.Button _btnBack4;
		internal System.Windows.Forms.Button btnBack4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnBack4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnBack4 = value;
			}
		}

		/// <summary>
		/// ContextMenuStrip. Once assigned to a control's ContextMenuStrip property it opens on
		/// right-click, and SourceControl then tells which control opened it. Its Opening event can
		/// set Cancel to stop it from showing.
		/// </summary>
		private System.Windows.Forms.ContextMenuStrip _cmsBelts;
		internal System.Windows.Forms.ContextMenuStrip cmsBelts
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmsBelts;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmsBelts = value;
			}
		}

		/// <summary>
		/// ToolStripMenuItem. Click fires when it is chosen, and with CheckOnClick on, each click
		/// toggles Checked automatically.
		/// </summary>
		private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem1;
		internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ToolStripMenuItem1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ToolStripMenuItem1 = value;
			}
		}

		/// <summary>
		/// ToolStripMenuItem with its own field. Enabled false greys it out and blocks its Click.
		/// </summary>
		private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem2;
		internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ToolStripMenuItem2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ToolStripMenuItem2 = value;
			}
		}

		/// <summary>
		/// ToolStripSeparator. It draws a divider line between items and cannot be selected or
		/// clicked.
		/// </summary>
		private System.Windows.Forms.ToolStripSeparator _ToolStripSeparator1;
		internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ToolStripSeparator1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ToolStripSeparator1 = value;
			}
		}

		/// <summary>
		/// ToolStripMenuItem. Items can hold their own DropDownItems to form submenus.
		/// </summary>
		private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem3;
		internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem3
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ToolStripMenuItem3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ToolStripMenuItem3 = value;
			}
		}

		/// <summary>
		/// ToolStripMenuItem with its own field.
		/// </summary>
		private System.Windows.Forms.ToolStripMenuItem _ToolStripMenuItem4;
		internal System.Windows.Forms.ToolStripMenuItem ToolStripMenuItem4
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ToolStripMenuItem4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ToolStripMenuItem4 = value;
			}
		}

		/// <summary>
		/// Panel with its own field.
		/// </summary>
		private System.Windows.Forms.Panel _Panel9;
		internal System.Windows.Forms.Panel Panel9
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel9 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label76;
		internal System.Windows.Forms.Label Label76
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label76;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label76 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel12;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel12
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel12;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel12 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label77;
		internal System.Windows.Forms.Label Label77
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label77;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label77 = value;
			}
		}

		/// <summary>
		/// TextBox. Text assigned from code, for example a formatted result, is stored exactly as
		/// given, including any separators.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSHubLoadsNew;
		internal System.Windows.Forms.TextBox tbSHubLoadsNew
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSHubLoadsNew;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSHubLoadsNew = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblDHubLoads;
		internal System.Windows.Forms.Label lblDHubLoads
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDHubLoads;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDHubLoads = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbSHubLoadsNew.
		/// </summary>
		private System.Windows.Forms.TextBox _tbDHubLoadsNew;
		internal System.Windows.Forms.TextBox tbDHubLoadsNew
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbDHubLoadsNew;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbDHubLoadsNew = value;
			}
		}

		/// <summary>
		/// TextBox with its own field.
		/// </summary>
		private System.Windows.Forms.TextBox _tbInstSTensionNew;
		internal System.Windows.Forms.TextBox tbInstSTensionNew
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbInstSTensionNew;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbInstSTensionNew = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label79;
		internal System.Windows.Forms.Label Label79
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label79;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label79 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label83;
		internal System.Windows.Forms.Label Label83
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label83;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label83 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label84;
		internal System.Windows.Forms.Label Label84
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label84;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label84 = value;
			}
		}

		/// <summary>
		/// TextBox with its own field.
		/// </summary>
		private System.Windows.Forms.TextBox _tbDefForcesNew;
		internal System.Windows.Forms.TextBox tbDefForcesNew
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbDefForcesNew;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbDefForcesNew = value;
			}
		}

		/// <summary>
		/// TextBox. A read-only text box still raises TextChanged when code writes to it.
		/// </summary>
		private System.Windows.Forms.TextBox _tbVibratingFreqNew;
		internal System.Windows.Forms.TextBox tbVibratingFreqNew
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbVibratingFreqNew;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbVibratingFreqNew = value;
			}
		}

		/// <summary>
		/// Label separate from lblErr and lblErrD2.
		/// </summary>
		private System.Windows.Forms.Label _lblErrD;
		internal System.Windows.Forms.Label lblErrD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblErrD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblErrD = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel14;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel14
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel14;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel14 = value;
			}
		}

		/// <summary>
		/// Panel with its own field.
		/// </summary>
		private System.Windows.Forms.Panel _Panel1;
		internal System.Windows.Forms.Panel Panel1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel1 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblInp1;
		internal System.Windows.Forms.Label lblInp1
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblInp1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblInp1 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel15;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel15
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel15;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel15 = value;
			}
		}

		/// <summary>
		/// TextBox with its own field.
		/// </summary>
		private System.Windows.Forms.TextBox _tbRP;
		internal System.Windows.Forms.TextBox tbRP
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbRP;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbRP = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblRP;
		internal System.Windows.Forms.Label lblRP
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblRP;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblRP = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbSFV and tbSFS.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSF;
		internal System.Windows.Forms.TextBox tbSF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSF = value;
			}
		}

		/// <summary>
		/// Label, separate from lblSF1.
		/// </summary>
		private System.Windows.Forms.Label _lblSF;
		internal System.Windows.Forms.Label lblSF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblSF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblSF = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltType;
		internal System.Windows.Forms.Label lblBeltType
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltType;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltType = value;
			}
		}

		/// <summary>
		/// TextBox with its own field.
		/// </summary>
		private System.Windows.Forms.TextBox _tbT;
		internal System.Windows.Forms.TextBox tbT
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbT;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbT = value;
			}
		}

		/// <summary>
		/// ComboBox. Sorted true reorders Items alphabetically, which shifts indexes away from the
		/// order in which items were added.
		/// </summary>
		private System.Windows.Forms.ComboBox _cmbBeltType;
		internal System.Windows.Forms.ComboBox cmbBeltType
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cmbBeltType;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cmbBeltType = value;
			}
		}



		/// <summary>
		/// Double field starting at 0.0, declared beside SynchDriven. In C#, double division by 0.0
		/// gives Infinity or NaN rather than throwing, and every comparison with NaN is false.
		/// </summary>
		private double SynchDriver;
		/// <summary>
		/// Double field starting at 0.0, separate from SynchDriver.
		/// </summary>
		private double SynchDriven;
		private double RR;
		/// <summary>
		/// Double field starting at 0.0. Math.Round on a double rounds halves to even by default,
		/// so 2.5 becomes 2 and 3.5 becomes 4.
		/// </summary>
		private double DrivenSpeedReal;
		/// <summary>
		/// String field starting null, declared beside oldLengthIn; comparing it to an empty string
		/// with == is false until it is assigned.
		/// </summary>
		private string oldLength;
		/// <summary>
		/// String field starting null and independent of oldLength.
		/// </summary>
		private string oldLengthIn;
		/// <summary>
		/// Bool field that starts false and stays false until assigned.
		/// </summary>
		private bool SelLengthChanged;

		/// <summary>
		/// String array starting null. Reading Length or indexing it before assignment throws
		/// NullReferenceException, and an index past Length - 1 throws IndexOutOfRangeException.
		/// </summary>
		private string[] ctrls;
		/// <summary>
		/// String array starting null. Its length is fixed once created, so adding entries means
		/// building a new array.
		/// </summary>
		private string[] flds;
		/// <summary>
		/// String array starting null, separate from ctrls. Array.IndexOf returns -1 when a value
		/// is absent.
		/// </summary>
		private string[] ctrlsNonMandatory;
		/// <summary>
		/// Int field starting at 0. Since 0 is also a valid index, code cannot tell from it alone
		/// whether anything was ever chosen.
		/// </summary>
		private int SelectedRowID;
		/// <summary>
		/// Int field starting at 0 and separate from SelectedRowID. Integer division on values like
		/// these truncates toward zero, so 7 / 2 is 3.
		/// </summary>
		private int SelectedRowIDResults;

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel18;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel18
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel18;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel18 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label78;
		internal System.Windows.Forms.Label Label78
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label78;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label78 = value;
			}
		}

		/// <summary>
		/// TextBox. Its Text is kept as typed, so "007" and "7" are different strings even though
		/// they parse to the same number.
		/// </summary>
		private System.Windows.Forms.TextBox _tbMachineNumber;
		internal System.Windows.Forms.TextBox tbMachineNumber
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbMachineNumber;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbMachineNumber = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblSelectColumns;
		internal System.Windows.Forms.Label lblSelectColumns
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblSelectColumns;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblSelectColumns = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp9;
		internal System.Windows.Forms.TableLayoutPanel tlp9
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp9 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, separate from tlp9.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel22;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel22
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel22;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel22 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpList;
		internal System.Windows.Forms.TableLayoutPanel tlpList
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpList;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpList = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblList;
		internal System.Windows.Forms.Label lblList
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblList;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblList = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label85;
		internal System.Windows.Forms.Label Label85
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label85;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label85 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlp11;
		internal System.Windows.Forms.TableLayoutPanel tlp11
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlp11;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlp11 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, separate from tlpDetails.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpDetails2;
		internal System.Windows.Forms.TableLayoutPanel tlpDetails2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpDetails2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpDetails2 = value;
			}
		}

		/// <summary>
		/// Label, separate from lblDetails.
		/// </summary>
		private System.Windows.Forms.Label _lblDetails2;
		internal System.Windows.Forms.Label lblDetails2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDetails2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDetails2 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label87;
		internal System.Windows.Forms.Label Label87
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label87;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label87 = value;
			}
		}
		/// <summary>
		/// DataTable field starting null. Columns have to be added before rows carry values in
		/// them, and reading a column name that the table lacks throws ArgumentException.
		/// </summary>
		private DataTable tSingleSolutions;
		/// <summary>
		/// DataView field starting null. Built over tSingleSolutions or any other table, it shows
		/// that table's rows as they change.
		/// </summary>
		private DataView vSingleSolutions;
		private DataRow r;
		/// <summary>
		/// NumberFormatInfo field starting null. Passing null as the IFormatProvider to Parse or
		/// ToString falls back to the current culture, so separators then follow the machine
		/// settings; NumberDecimalSeparator fixes one explicitly.
		/// </summary>
		private System.Globalization.NumberFormatInfo numFormat;
		private DataView vd;
		/// <summary>
		/// DataView field starting null, separate from the other views declared around it.
		/// </summary>
		private DataView vd2;
		/// <summary>
		/// DataView field starting null. ToTable on a DataView copies its current rows into a new
		/// DataTable, which no longer follows the source.
		/// </summary>
		private DataView vPulleys;
		/// <summary>
		/// ArrayList field starting null. An ArrayList stores object, so doubles go in boxed and
		/// come out needing a cast; Contains compares with Equals, which compares boxed doubles by
		/// value.
		/// </summary>
		private System.Collections.ArrayList arrP;
		/// <summary>
		/// DataView field starting null. FindRows and Find need Sort to be set first and search
		/// only on the sort keys.
		/// </summary>
		private DataView vLengths;
		/// <summary>
		/// ArrayList field starting null. Sort over mixed element types throws
		/// InvalidOperationException.
		/// </summary>
		private System.Collections.ArrayList arrL;

		/// <summary>
		/// TabPage. Removing it from TabPages keeps the object and its controls, so it can be
		/// inserted again later.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage5;
		internal System.Windows.Forms.TabPage TabPage5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage5 = value;
			}
		}

		/// <summary>
		/// TabPage, separate from TabPage5.
		/// </summary>
		private System.Windows.Forms.TabPage _TabPage6;
		internal System.Windows.Forms.TabPage TabPage6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TabPage6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TabPage6 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel26;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel26
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel26;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel26 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblDetailWarnings;
		internal System.Windows.Forms.Label lblDetailWarnings
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblDetailWarnings;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblDetailWarnings = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel32;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel32
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel32;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel32 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnNext5;
		internal System.Windows.Forms.Button btnNext5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnNext5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnNext5 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnNext5.
		/// </summary>
		private System.Windows.Forms.Button _btnBack5;
		internal System.Windows.Forms.Button btnBack5
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnBack5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnBack5 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnListPDF;
		internal System.Windows.Forms.Button btnListPDF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnListPDF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnListPDF = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel33;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel33
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel33;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel33 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnSolve.
		/// </summary>
		private System.Windows.Forms.Button _btnSolve2;
		internal System.Windows.Forms.Button btnSolve2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnSolve2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnSolve2 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbStock;
		internal System.Windows.Forms.PictureBox cbStock
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbStock;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbStock = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lbStock;
		internal System.Windows.Forms.Label lbStock
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lbStock;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lbStock = value;
			}
		}
		/// <summary>
		/// DataTable field starting null. Clear() removes its rows but keeps its columns, while
		/// Reset() removes both.
		/// </summary>
		private DataTable tResults;
		/// <summary>
		/// DataView field starting null. Setting RowFilter to an empty string shows every row
		/// again.
		/// </summary>
		private DataView vResults;
		/// <summary>
		/// DataTable field starting null, separate from tResults.
		/// </summary>
		private DataTable tFilters;

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label86;
		internal System.Windows.Forms.Label Label86
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label86;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label86 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label88;
		internal System.Windows.Forms.Label Label88
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label88;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label88 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbTB;
		internal System.Windows.Forms.PictureBox cbTB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbTB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbTB = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from cbTB.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbPB;
		internal System.Windows.Forms.PictureBox cbPB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbPB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbPB = value;
			}
		}
		/// <summary>
		/// DataView field starting null. In its RowFilter a string value needs single quotes, and a
		/// quote inside the value is doubled, as in 'O''Neil'.
		/// </summary>
		private DataView vFilters;
		/// <summary>
		/// ArrayList field starting null. Count is 0 for a new empty list, while an unassigned one
		/// throws on Count.
		/// </summary>
		private System.Collections.ArrayList arrStock;
		/// <summary>
		/// ArrayList field starting null, separate from arrStock.
		/// </summary>
		private System.Collections.ArrayList arrBelts;

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblInputChanged;
		internal System.Windows.Forms.Label lblInputChanged
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblInputChanged;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblInputChanged = value;
			}
		}

		/// <summary>
		/// DataGridView. Setting DataSource replaces the displayed rows. With AutoGenerateColumns
		/// true it also adds a column for each field that no existing column's DataPropertyName
		/// covers.
		/// </summary>
		private System.Windows.Forms.DataGridView _dgvResults2;
		internal System.Windows.Forms.DataGridView dgvResults2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dgvResults2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dgvResults2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel34;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel34
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel34;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel34 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel35;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel35
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel35;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel35 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel36;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel36
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel36;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel36 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label89;
		internal System.Windows.Forms.Label Label89
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label89;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label89 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label90;
		internal System.Windows.Forms.Label Label90
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label90;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label90 = value;
			}
		}
		/// <summary>
		/// ArrayList field starting null, separate from arrBelts. Assigning one ArrayList variable
		/// to another shares the same list; a separate copy needs Clone or a new ArrayList(source).
		/// </summary>
		private System.Collections.ArrayList arrBeltsOld;

		/// <summary>
		/// Label, separate from lblBeltD.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltD2;
		internal System.Windows.Forms.Label lblBeltD2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltD2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltD2 = value;
			}
		}

		/// <summary>
		/// Label, separate from lblBeltSpeedTextD.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltSpeedTextD2;
		internal System.Windows.Forms.Label lblBeltSpeedTextD2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltSpeedTextD2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltSpeedTextD2 = value;
			}
		}

		/// <summary>
		/// Label, separate from lblBeltLengthTextD.
		/// </summary>
		private System.Windows.Forms.Label _lblBeltLengthTextD2;
		internal System.Windows.Forms.Label lblBeltLengthTextD2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblBeltLengthTextD2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblBeltLengthTextD2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, separate from tlpMessage.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _tlpMessageD;
		internal System.Windows.Forms.TableLayoutPanel tlpMessageD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tlpMessageD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tlpMessageD = value;
			}
		}

		/// <summary>
		/// Label, separate from lblErrD.
		/// </summary>
		private System.Windows.Forms.Label _lblErrD2;
		internal System.Windows.Forms.Label lblErrD2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblErrD2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblErrD2 = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from pbDrw.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbDrwD;
		internal System.Windows.Forms.PictureBox pbDrwD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbDrwD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbDrwD = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel37;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel37
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel37;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel37 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnBack6;
		internal System.Windows.Forms.Button btnBack6
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnBack6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnBack6 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnPdf.
		/// </summary>
		private System.Windows.Forms.Button _btnPdf2;
		internal System.Windows.Forms.Button btnPdf2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnPdf2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnPdf2 = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnPrintD;
		internal System.Windows.Forms.Button btnPrintD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnPrintD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnPrintD = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel38;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel38
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel38;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel38 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel39;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel39
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel39;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel39 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbReference; both keep their own Text.
		/// </summary>
		private System.Windows.Forms.TextBox _tbReference2;
		internal System.Windows.Forms.TextBox tbReference2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbReference2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbReference2 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label95;
		internal System.Windows.Forms.Label Label95
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label95;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label95 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label96;
		internal System.Windows.Forms.Label Label96
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label96;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label96 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbComments.
		/// </summary>
		private System.Windows.Forms.TextBox _tbComments2;
		internal System.Windows.Forms.TextBox tbComments2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbComments2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbComments2 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label97;
		internal System.Windows.Forms.Label Label97
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label97;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label97 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbCustName.
		/// </summary>
		private System.Windows.Forms.TextBox _tbCustName2;
		internal System.Windows.Forms.TextBox tbCustName2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbCustName2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbCustName2 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel40;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel40
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel40;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel40 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnMore.
		/// </summary>
		private System.Windows.Forms.Button _btnMore2;
		internal System.Windows.Forms.Button btnMore2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnMore2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnMore2 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnLess.
		/// </summary>
		private System.Windows.Forms.Button _btnLess2;
		internal System.Windows.Forms.Button btnLess2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnLess2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnLess2 = value;
			}
		}

		/// <summary>
		/// Label, separate from lblWait. The same repaint rule applies: it only updates when the UI
		/// thread is free or Refresh is called.
		/// </summary>
		private System.Windows.Forms.Label _lblWait2;
		internal System.Windows.Forms.Label lblWait2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblWait2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblWait2 = value;
			}
		}

		/// <summary>
		/// Panel with its own field.
		/// </summary>
		private System.Windows.Forms.Panel _Panel10;
		internal System.Windows.Forms.Panel Panel10
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Panel10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Panel10 = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel, separate from TableLayoutPanelDetails.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanelDetails2;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanelDetails2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanelDetails2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanelDetails2 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label99;
		internal System.Windows.Forms.Label Label99
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label99;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label99 = value;
			}
		}

		/// <summary>
		/// Button, separate from btnUpd.
		/// </summary>
		private System.Windows.Forms.Button _btnUpdate;
		internal System.Windows.Forms.Button btnUpdate
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnUpdate;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnUpdate = value;
			}
		}
		/// <summary>
		/// ArrayList field starting null. RemoveAt shifts later items down one index, so removing
		/// while counting upward skips elements.
		/// </summary>
		private System.Collections.ArrayList arrGrooves;
		/// <summary>
		/// Int field starting at 0.
		/// </summary>
		private int visitedTab;
		/// <summary>
		/// Int field starting at 0, separate from oldsel.
		/// </summary>
		private int oldsel2;
		/// <summary>
		/// Int field starting at 0.
		/// </summary>
		private int selRow;

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label91;
		internal System.Windows.Forms.Label Label91
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label91;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label91 = value;
			}
		}

		/// <summary>
		/// Label, separate from lblSelectColumns.
		/// </summary>
		private System.Windows.Forms.Label _lblSelectColumnsSingle;
		internal System.Windows.Forms.Label lblSelectColumnsSingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblSelectColumnsSingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblSelectColumnsSingle = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel41;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel41
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel41;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel41 = value;
			}
		}
		/// <summary>
		/// DataTable field starting null. Copy() clones both structure and rows into an independent
		/// table, while Clone() copies only the structure.
		/// </summary>
		private System.Data.DataTable tblInput;

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbExportToExcelSingle;
		internal System.Windows.Forms.PictureBox pbExportToExcelSingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbExportToExcelSingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbExportToExcelSingle = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel42;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel42
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel42;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel42 = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from the other export picture boxes.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbExportToExcelInput;
		internal System.Windows.Forms.PictureBox pbExportToExcelInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbExportToExcelInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbExportToExcelInput = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbImportFromExcelInput;
		internal System.Windows.Forms.PictureBox pbImportFromExcelInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbImportFromExcelInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbImportFromExcelInput = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from pbExportToExcelSingle.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbExportToExcelMulti;
		internal System.Windows.Forms.PictureBox pbExportToExcelMulti
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbExportToExcelMulti;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbExportToExcelMulti = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbMotorPower;
		internal System.Windows.Forms.PictureBox cbMotorPower
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbMotorPower;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbMotorPower = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from cbMotorPower.
		/// </summary>
		private System.Windows.Forms.PictureBox _cbMotorTorque;
		internal System.Windows.Forms.PictureBox cbMotorTorque
		{
			[DebuggerNonUserCode()]
			get
			{
				return _cbMotorTorque;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_cbMotorTorque = value;
			}
		}
		/// <summary>
		/// ArrayList field starting null. Items can be of any type, so each read needs a cast that
		/// throws InvalidCastException on a mismatch.
		/// </summary>
		private System.Collections.ArrayList pomarr;
		/// <summary>
		/// ArrayList field starting null, separate from pomarr.
		/// </summary>
		private System.Collections.ArrayList pomarrsingle;

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnMoreOptions;
		internal System.Windows.Forms.Button btnMoreOptions
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnMoreOptions;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnMoreOptions = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbExportToExcelSingleDet;
		internal System.Windows.Forms.PictureBox pbExportToExcelSingleDet
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbExportToExcelSingleDet;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbExportToExcelSingleDet = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from pbExportToExcelSingleDet.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbExportToExcelMultiDet;
		internal System.Windows.Forms.PictureBox pbExportToExcelMultiDet
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbExportToExcelMultiDet;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbExportToExcelMultiDet = value;
			}
		}

		/// <summary>
		/// Button with its own field.
		/// </summary>
		private System.Windows.Forms.Button _btnRemoveAll;
		internal System.Windows.Forms.Button btnRemoveAll
		{
			[DebuggerNonUserCode()]
			get
			{
				return _btnRemoveAll;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_btnRemoveAll = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label92;
		internal System.Windows.Forms.Label Label92
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label92;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label92 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label93;
		internal System.Windows.Forms.Label Label93
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label93;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label93 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label94;
		internal System.Windows.Forms.Label Label94
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label94;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label94 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label98;
		internal System.Windows.Forms.Label Label98
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label98;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label98 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label100;
		internal System.Windows.Forms.Label Label100
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label100;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label100 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label104;
		internal System.Windows.Forms.Label Label104
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label104;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label104 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label101;
		internal System.Windows.Forms.Label Label101
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label101;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label101 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label103;
		internal System.Windows.Forms.Label Label103
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label103;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label103 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label105;
		internal System.Windows.Forms.Label Label105
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label105;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label105 = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbHome;
		internal System.Windows.Forms.PictureBox pbHome
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbHome;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbHome = value;
			}
		}

		/// <summary>
		/// Label, separate from lblLng.
		/// </summary>
		private System.Windows.Forms.Label _lblLang;
		internal System.Windows.Forms.Label lblLang
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblLang;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblLang = value;
			}
		}

		/// <summary>
		/// TableLayoutPanel with its own field.
		/// </summary>
		private System.Windows.Forms.TableLayoutPanel _TableLayoutPanel43;
		internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel43
		{
			[DebuggerNonUserCode()]
			get
			{
				return _TableLayoutPanel43;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_TableLayoutPanel43 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblMN;
		internal System.Windows.Forms.Label lblMN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblMN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblMN = value;
			}
		}

		/// <summary>
		/// PictureBox with its own field.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbMN;
		internal System.Windows.Forms.PictureBox pbMN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbMN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbMN = value;
			}
		}

		/// <summary>
		/// PictureBox, separate from pbDrw and pbDrwD.
		/// </summary>
		private System.Windows.Forms.PictureBox _pbDrwInput;
		internal System.Windows.Forms.PictureBox pbDrwInput
		{
			[DebuggerNonUserCode()]
			get
			{
				return _pbDrwInput;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_pbDrwInput = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _lblTemplate;
		internal System.Windows.Forms.Label lblTemplate
		{
			[DebuggerNonUserCode()]
			get
			{
				return _lblTemplate;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_lblTemplate = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label106;
		internal System.Windows.Forms.Label Label106
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label106;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label106 = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbSHubLoadsNew; each keeps its own Text.
		/// </summary>
		private System.Windows.Forms.TextBox _tbSHubLoadsRun;
		internal System.Windows.Forms.TextBox tbSHubLoadsRun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbSHubLoadsRun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbSHubLoadsRun = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbDHubLoadsNew.
		/// </summary>
		private System.Windows.Forms.TextBox _tbDHubLoadsRun;
		internal System.Windows.Forms.TextBox tbDHubLoadsRun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbDHubLoadsRun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbDHubLoadsRun = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbInstSTensionNew.
		/// </summary>
		private System.Windows.Forms.TextBox _tbInstSTensionRun;
		internal System.Windows.Forms.TextBox tbInstSTensionRun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbInstSTensionRun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbInstSTensionRun = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbDefForcesNew.
		/// </summary>
		private System.Windows.Forms.TextBox _tbDefForcesRun;
		internal System.Windows.Forms.TextBox tbDefForcesRun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbDefForcesRun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbDefForcesRun = value;
			}
		}

		/// <summary>
		/// TextBox, separate from tbVibratingFreqNew.
		/// </summary>
		private System.Windows.Forms.TextBox _tbVibratingFreqRun;
		internal System.Windows.Forms.TextBox tbVibratingFreqRun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _tbVibratingFreqRun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_tbVibratingFreqRun = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label107;
		internal System.Windows.Forms.Label Label107
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label107;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label107 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label108;
		internal System.Windows.Forms.Label Label108
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label108;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label108 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label109;
		internal System.Windows.Forms.Label Label109
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label109;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label109 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label110;
		internal System.Windows.Forms.Label Label110
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label110;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label110 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label111;
		internal System.Windows.Forms.Label Label111
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label111;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label111 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label112;
		internal System.Windows.Forms.Label Label112
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label112;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label112 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label113;
		internal System.Windows.Forms.Label Label113
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label113;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label113 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label114;
		internal System.Windows.Forms.Label Label114
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label114;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label114 = value;
			}
		}

		/// <summary>
		/// Label with its own field.
		/// </summary>
		private System.Windows.Forms.Label _Label115;
		internal System.Windows.Forms.Label Label115
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label115;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label115 = value;
			}
		}

		/// <summary>
		/// Label with a numbered name.
		/// </summary>
		private System.Windows.Forms.Label _Label116;
		internal System.Windows.Forms.Label Label116
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Label116;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Label116 = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. When its grid is bound, DataPropertyName picks the source
		/// field it shows, and a name with no matching field leaves its cells empty.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _Belt2;
		internal System.Windows.Forms.DataGridViewTextBoxColumn Belt2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Belt2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Belt2 = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. Cells can be reached by the column's Name, as in
		/// row.Cells["NB2"], and a Name the grid lacks throws ArgumentException.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _NB2;
		internal System.Windows.Forms.DataGridViewTextBoxColumn NB2
		{
			[DebuggerNonUserCode()]
			get
			{
				return _NB2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_NB2 = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. HeaderText is what the user sees; Name stays the same when
		/// HeaderText changes.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _DriveR;
		internal System.Windows.Forms.DataGridViewTextBoxColumn DriveR
		{
			[DebuggerNonUserCode()]
			get
			{
				return _DriveR;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_DriveR = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from DriveR.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _DriveN;
		internal System.Windows.Forms.DataGridViewTextBoxColumn DriveN
		{
			[DebuggerNonUserCode()]
			get
			{
				return _DriveN;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_DriveN = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. A column with Visible false still holds and returns cell
		/// values.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _DrivenS;
		internal System.Windows.Forms.DataGridViewTextBoxColumn DrivenS
		{
			[DebuggerNonUserCode()]
			get
			{
				return _DrivenS;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_DrivenS = value;
			}
		}

		private System.Windows.Forms.DataGridViewTextBoxColumn _CD;
		internal System.Windows.Forms.DataGridViewTextBoxColumn CD
		{
			[DebuggerNonUserCode()]
			get
			{
				return _CD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_CD = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. Bound cells whose source value is null in the database hold
		/// DBNull.Value, which a direct cast to double rejects.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _BeltSpeed;
		internal System.Windows.Forms.DataGridViewTextBoxColumn BeltSpeed
		{
			[DebuggerNonUserCode()]
			get
			{
				return _BeltSpeed;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_BeltSpeed = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. DefaultCellStyle.Format changes only how numbers display, not
		/// the values stored in the cells.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _ActualSF;
		internal System.Windows.Forms.DataGridViewTextBoxColumn ActualSF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ActualSF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ActualSF = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. Sorting on a text column compares the cell values as they
		/// are; a bound column sorts by its source type.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _PriceIndex;
		internal System.Windows.Forms.DataGridViewTextBoxColumn PriceIndex
		{
			[DebuggerNonUserCode()]
			get
			{
				return _PriceIndex;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_PriceIndex = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. A column can be kept hidden so row identifiers travel with
		/// the row without being shown.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _sol_id;
		internal System.Windows.Forms.DataGridViewTextBoxColumn sol_id
		{
			[DebuggerNonUserCode()]
			get
			{
				return _sol_id;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_sol_id = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field, separate from machinenumber.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _machinenumsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn machinenumsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _machinenumsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_machinenumsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from Belt2.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _Belt;
		internal System.Windows.Forms.DataGridViewTextBoxColumn Belt
		{
			[DebuggerNonUserCode()]
			get
			{
				return _Belt;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_Belt = value;
			}
		}

		private System.Windows.Forms.DataGridViewTextBoxColumn _NB;
		internal System.Windows.Forms.DataGridViewTextBoxColumn NB
		{
			[DebuggerNonUserCode()]
			get
			{
				return _NB;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_NB = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from motorpower.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _motorpowersingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn motorpowersingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _motorpowersingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_motorpowersingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from ActualSF.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _ActSF;
		internal System.Windows.Forms.DataGridViewTextBoxColumn ActSF
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ActSF;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ActSF = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. ReadOnly on a column blocks editing in every cell of it.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _driverdiamsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn driverdiamsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _driverdiamsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_driverdiamsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from drivendiameter.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivendiamsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivendiamsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivendiamsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivendiamsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from driverspeed.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _driverspeedsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn driverspeedsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _driverspeedsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_driverspeedsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from drivenspeed.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivenspeedsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivenspeedsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivenspeedsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivenspeedsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _ccsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn ccsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _ccsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_ccsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from BeltSpeed.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _beltspeedsingle;
		internal System.Windows.Forms.DataGridViewTextBoxColumn beltspeedsingle
		{
			[DebuggerNonUserCode()]
			get
			{
				return _beltspeedsingle;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_beltspeedsingle = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. Long text wraps in its cells only if
		/// DefaultCellStyle.WrapMode is True.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _WarningTxt;
		internal System.Windows.Forms.DataGridViewTextBoxColumn WarningTxt
		{
			[DebuggerNonUserCode()]
			get
			{
				return _WarningTxt;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_WarningTxt = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _batchid;
		internal System.Windows.Forms.DataGridViewTextBoxColumn batchid
		{
			[DebuggerNonUserCode()]
			get
			{
				return _batchid;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_batchid = value;
			}
		}

		/// <summary>
		/// DataGridViewImageColumn. Each cell shows an Image. A cell whose value is null shows a
		/// placeholder picture unless DefaultCellStyle.NullValue is changed, and clicks arrive
		/// through the grid's CellClick or CellContentClick.
		/// </summary>
		private System.Windows.Forms.DataGridViewImageColumn _del;
		internal System.Windows.Forms.DataGridViewImageColumn del
		{
			[DebuggerNonUserCode()]
			get
			{
				return _del;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_del = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from machinenumsingle.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _machinenumber;
		internal System.Windows.Forms.DataGridViewTextBoxColumn machinenumber
		{
			[DebuggerNonUserCode()]
			get
			{
				return _machinenumber;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_machinenumber = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _dsgn;
		internal System.Windows.Forms.DataGridViewTextBoxColumn dsgn
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dsgn;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dsgn = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _nogrooves;
		internal System.Windows.Forms.DataGridViewTextBoxColumn nogrooves
		{
			[DebuggerNonUserCode()]
			get
			{
				return _nogrooves;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_nogrooves = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _motorpower;
		internal System.Windows.Forms.DataGridViewTextBoxColumn motorpower
		{
			[DebuggerNonUserCode()]
			get
			{
				return _motorpower;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_motorpower = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from motorpower.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _motortorque;
		internal System.Windows.Forms.DataGridViewTextBoxColumn motortorque
		{
			[DebuggerNonUserCode()]
			get
			{
				return _motortorque;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_motortorque = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _servicefactor;
		internal System.Windows.Forms.DataGridViewTextBoxColumn servicefactor
		{
			[DebuggerNonUserCode()]
			get
			{
				return _servicefactor;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_servicefactor = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _driverspeed;
		internal System.Windows.Forms.DataGridViewTextBoxColumn driverspeed
		{
			[DebuggerNonUserCode()]
			get
			{
				return _driverspeed;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_driverspeed = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from driverdiamsingle.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _driverdiameter;
		internal System.Windows.Forms.DataGridViewTextBoxColumn driverdiameter
		{
			[DebuggerNonUserCode()]
			get
			{
				return _driverdiameter;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_driverdiameter = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivenspeed;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivenspeed
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivenspeed;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivenspeed = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivendiameter;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivendiameter
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivendiameter;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivendiameter = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _centerdistance;
		internal System.Windows.Forms.DataGridViewTextBoxColumn centerdistance
		{
			[DebuggerNonUserCode()]
			get
			{
				return _centerdistance;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_centerdistance = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _beltlength;
		internal System.Windows.Forms.DataGridViewTextBoxColumn beltlength
		{
			[DebuggerNonUserCode()]
			get
			{
				return _beltlength;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_beltlength = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from drivenshaftdiameter.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivershaftdiameter;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivershaftdiameter
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivershaftdiameter;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivershaftdiameter = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _drivenshaftdiameter;
		internal System.Windows.Forms.DataGridViewTextBoxColumn drivenshaftdiameter
		{
			[DebuggerNonUserCode()]
			get
			{
				return _drivenshaftdiameter;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_drivenshaftdiameter = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from statichubloadsrun.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _statichubloads;
		internal System.Windows.Forms.DataGridViewTextBoxColumn statichubloads
		{
			[DebuggerNonUserCode()]
			get
			{
				return _statichubloads;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_statichubloads = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _statichubloadsrun;
		internal System.Windows.Forms.DataGridViewTextBoxColumn statichubloadsrun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _statichubloadsrun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_statichubloadsrun = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from dynamichubloadsrun.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _dynamichubloads;
		internal System.Windows.Forms.DataGridViewTextBoxColumn dynamichubloads
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dynamichubloads;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dynamichubloads = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _dynamichubloadsrun;
		internal System.Windows.Forms.DataGridViewTextBoxColumn dynamichubloadsrun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _dynamichubloadsrun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_dynamichubloadsrun = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from inststrandtensionrun.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _inststrandtension;
		internal System.Windows.Forms.DataGridViewTextBoxColumn inststrandtension
		{
			[DebuggerNonUserCode()]
			get
			{
				return _inststrandtension;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_inststrandtension = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _inststrandtensionrun;
		internal System.Windows.Forms.DataGridViewTextBoxColumn inststrandtensionrun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _inststrandtensionrun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_inststrandtensionrun = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from deflectionforcesrun.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _deflectionforces;
		internal System.Windows.Forms.DataGridViewTextBoxColumn deflectionforces
		{
			[DebuggerNonUserCode()]
			get
			{
				return _deflectionforces;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_deflectionforces = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _deflectionforcesrun;
		internal System.Windows.Forms.DataGridViewTextBoxColumn deflectionforcesrun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _deflectionforcesrun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_deflectionforcesrun = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn, separate from vibratingfreqrun.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _vibratingfreq;
		internal System.Windows.Forms.DataGridViewTextBoxColumn vibratingfreq
		{
			[DebuggerNonUserCode()]
			get
			{
				return _vibratingfreq;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_vibratingfreq = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn with its own field.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _vibratingfreqrun;
		internal System.Windows.Forms.DataGridViewTextBoxColumn vibratingfreqrun
		{
			[DebuggerNonUserCode()]
			get
			{
				return _vibratingfreqrun;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_vibratingfreqrun = value;
			}
		}

		/// <summary>
		/// DataGridViewTextBoxColumn. DisplayIndex sets its position on screen independently of its
		/// index in the Columns collection.
		/// </summary>
		private System.Windows.Forms.DataGridViewTextBoxColumn _belttype;
		internal System.Windows.Forms.DataGridViewTextBoxColumn belttype
		{
			[DebuggerNonUserCode()]
			get
			{
				return _belttype;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_belttype = value;
			}
		}

		private System.Windows.Forms.DataGridViewTextBoxColumn _id;
		internal System.Windows.Forms.DataGridViewTextBoxColumn id
		{
			[DebuggerNonUserCode()]
			get
			{
				return _id;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				_id = value;
			}
		}

		/// <summary>
		/// Int field starting at 0. Like every numeric field below, it has no range check, so any
		/// int value can be stored.
		/// </summary>
		private int selectedrecord;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool less;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double diamcorr;
		/// <summary>
		/// Bool field starting false, declared beside opened; the two flags are independent.
		/// </summary>
		private bool saved;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool opened;
		/// <summary>
		/// Int field starting at 0, separate from oldsel2.
		/// </summary>
		private int oldsel;
		/// <summary>
		/// Double field starting at 0.0. It is paired by name with Smax, but nothing here requires
		/// Smin to be less than or equal to Smax.
		/// </summary>
		private double Smin;
		private double Smax;
		/// <summary>
		/// Double field starting at 0.0, paired by name with Dmax, with no ordering enforced.
		/// </summary>
		private double Dmin;
		private double Dmax;
		/// <summary>
		/// Double field starting at 0.0, paired by name with Tmax, with no ordering enforced.
		/// </summary>
		private double Tmin;
		private double Tmax;
		/// <summary>
		/// Bool field starting false, separate from isSynchBeltMulti.
		/// </summary>
		private bool isSynchBelt;
		private string gw;
		/// <summary>
		/// Double field starting at 0.0. Double arithmetic is binary floating point, so 0.1 + 0.2
		/// is not exactly 0.3 and equality tests on results can fail.
		/// </summary>
		private double corr;
		/// <summary>
		/// Double fields pk1 to pk4, each starting at 0.0 and independent of the others.
		/// </summary>
		private double pk1;
		private double pk2;
		private double pk3;
		private double pk4;
		private double Bpr;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double powercorr;
		private double synchpitch;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double CentreToCentreOfGrooves;
		private double EdgeOfPulley;
		private double OutsideDiameterDifferential;
		private double width1;
		/// <summary>
		/// Double field starting at 0.0, separate from NAct, NAct1 and NAct2.
		/// </summary>
		private double NCalc;
		private double NAct;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double BprTotal;
		/// <summary>
		/// Double field starting at 0.0, separate from SFAct1 and SFAct2.
		/// </summary>
		private double SFAct;
		private double C1;
		private double C3;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool InvalidBpr;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool isAppBelt;
		/// <summary>
		/// Double field starting at 0.0, paired by name with SFmax, with no ordering enforced.
		/// </summary>
		private double SFmin;
		private double SFmax;
		/// <summary>
		/// Double field starting at 0.0, separate from TimFactor.
		/// </summary>
		private double Tim;
		private double TimFactor;
		private double Pd;
		/// <summary>
		/// String field starting null. A number kept as a string has to be parsed before use, and
		/// parsing null with double.Parse throws ArgumentNullException.
		/// </summary>
		private string synchwidthmultiplier;
		/// <summary>
		/// String field starting null, independent of synchwidthmultiplier.
		/// </summary>
		private string MassPerMeter;
		/// <summary>
		/// Double field starting at 0.0, paired by name with CDmax, with no ordering enforced.
		/// </summary>
		private double CDmin;
		private double CDmax;
		private double ML;
		private double MW;
		/// <summary>
		/// Double field starting at 0.0. Fields ending in used and new below come in pairs by name,
		/// each pair holding two independent values.
		/// </summary>
		private double Tused;
		private double Tnew;
		private double Tc;
		/// <summary>
		/// Double field starting at 0.0, separate from HLSnew.
		/// </summary>
		private double HLSused;
		private double HLSnew;
		/// <summary>
		/// Double field starting at 0.0, separate from HLDnew.
		/// </summary>
		private double HLDused;
		private double HLDnew;
		private double Sp;
		/// <summary>
		/// Double field starting at 0.0, separate from Fnew.
		/// </summary>
		private double Fused;
		private double Fnew;
		private double Kn;
		/// <summary>
		/// Double field starting at 0.0, separate from FDnew.
		/// </summary>
		private double FDused;
		private double FDnew;
		/// <summary>
		/// Double field starting at 0.0, separate from Belt_speedM.
		/// </summary>
		private double Belt_speed;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double Tpu;
		private double T1;
		private double T2;
		private double SL;
		/// <summary>
		/// String field starting null, beside NumberOfGrooves; both keep numeric-looking values as
		/// text.
		/// </summary>
		private string PulleyWidth;
		private string NumberOfGrooves;
		/// <summary>
		/// String array starting null.
		/// </summary>
		private string[] tlFit;
		/// <summary>
		/// Double fields OverallHeight, OverallWidth and OverallLength, each starting at 0.0 and
		/// each with a counterpart ending in 2 further down.
		/// </summary>
		private double OverallHeight;
		private double OverallWidth;
		private double OverallLength;
		/// <summary>
		/// String field starting null.
		/// </summary>
		private string SynchSprocketFaceWidth;
		/// <summary>
		/// String array starting null, separate from MandatoryFlds.
		/// </summary>
		private string[] cbArr;
		/// <summary>
		/// String array starting null. Arrays compare by reference, so two arrays with the same
		/// items are not equal under ==.
		/// </summary>
		private string[] MandatoryFlds;
		/// <summary>
		/// DataTable field starting null, separate from tblInput. Assigning tblInput to it shares
		/// the same table, while Copy() makes an independent one.
		/// </summary>
		private DataTable tblInputOld;
		/// <summary>
		/// Bool fields MetricPulleys, QDClassicalPulleys and QDNarrowWedgePulleys, each starting
		/// false and independent.
		/// </summary>
		private bool MetricPulleys;
		private bool QDClassicalPulleys;
		private bool QDNarrowWedgePulleys;
		/// <summary>
		/// ArrayList field starting null, separate from WidthsMetric.
		/// </summary>
		private System.Collections.ArrayList WidthsClassical;
		/// <summary>
		/// ArrayList field starting null.
		/// </summary>
		private System.Collections.ArrayList WidthsMetric;
		/// <summary>
		/// DataView field starting null; like every DataView here, it reflects its table live once
		/// built.
		/// </summary>
		private DataView vSelectedPulleysDiameters;
		/// <summary>
		/// DataView field starting null.
		/// </summary>
		private DataView vSelectedBeltsLengths;
		/// <summary>
		/// DataView field starting null.
		/// </summary>
		private DataView vSelectedBeltsData;
		/// <summary>
		/// DataView field starting null.
		/// </summary>
		private DataView vBeltLengthCorrection;
		/// <summary>
		/// DataView field starting null.
		/// </summary>
		private DataView vTaperLockFit;
		/// <summary>
		/// String array starting null.
		/// </summary>
		private string[] Input;
		private double NAct1;
		private double NAct2;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double Nmax;
		private double SFAct1;
		private double SFAct2;
		private double R1;
		/// <summary>
		/// Double fields with leading underscores, _B_r, _B_i and _B_dp, each starting at 0.0 and
		/// independent of each other.
		/// </summary>
		private double _B_r;
		private double _B_i;
		private double _B_dp;
		/// <summary>
		/// Double field starting at 0.0, separate from the synchwidthmultiplier string.
		/// </summary>
		private double synchWidth;
		private double w;
		/// <summary>
		/// String fields filterbeltid to filterPB, each starting null. A null string in a RowFilter
		/// built by concatenation becomes empty text, which can make the filter expression invalid.
		/// </summary>
		private string filterbeltid;
		private string filterpulleydiam;
		private string filterstock;
		private string filterTB;
		private string filterPB;
		/// <summary>
		/// Double fields driverspeed2 and drivenspeed2, starting at 0.0 and separate from the grid
		/// columns named driverspeed and drivenspeed.
		/// </summary>
		private double driverspeed2;
		private double drivenspeed2;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double drivenspeedtol;
		private double p;
		/// <summary>
		/// Double field starting at 0.0, separate from cdistance.
		/// </summary>
		private double cdist;
		/// <summary>
		/// Double fields cdtolplus and cdtolminus, each starting at 0.0, with no sign or ordering
		/// enforced between them.
		/// </summary>
		private double cdtolplus;
		private double cdtolminus;
		/// <summary>
		/// Double fields sfv and sfs, each starting at 0.0.
		/// </summary>
		private double sfv;
		private double sfs;
		/// <summary>
		/// Double field starting at 0.0. A percentage held as a double carries no unit, so 5 and
		/// 0.05 are different values.
		/// </summary>
		private double SFpercent;
		/// <summary>
		/// Double fields maxdriver and maxdriven, each starting at 0.0.
		/// </summary>
		private double maxdriver;
		private double maxdriven;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double designpower;
		/// <summary>
		/// Double fields driverdiam and drivendiam, each starting at 0.0; a ratio of two such
		/// values is Infinity or NaN while the divisor is still 0.
		/// </summary>
		private double driverdiam;
		private double drivendiam;
		/// <summary>
		/// Double fields driverteeth and driventeeth, starting at 0.0. As doubles they can hold
		/// fractions, unlike an int count.
		/// </summary>
		private double driverteeth;
		private double driventeeth;
		/// <summary>
		/// Double field starting at 0.0, separate from pulleysratio.
		/// </summary>
		private double speedratio;
		private double pulleysratio;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double beltrimspeed;
		/// <summary>
		/// Double field starting at 0.0, separate from the servicefactor grid column.
		/// </summary>
		private double servicefactor2;
		/// <summary>
		/// Double fields maxspeed, minspeed, maxdiam and mindiam, each starting at 0.0, with no
		/// ordering enforced between each max and min.
		/// </summary>
		private double maxspeed;
		private double minspeed;
		private double maxdiam;
		private double mindiam;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double cdistance;
		private double a;
		private double b;
		private double c;
		private double f;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double BeltLength2;
		/// <summary>
		/// Double fields shaftdriverdiam and shaftdrivendiam, each starting at 0.0.
		/// </summary>
		private double shaftdriverdiam;
		private double shaftdrivendiam;
		/// <summary>
		/// Double fields price, pricebelt, pricedriver and pricedriven, each starting at 0.0 and
		/// independent, so any total has to be computed explicitly.
		/// </summary>
		private double price;
		private double pricebelt;
		private double pricedriver;
		private double pricedriven;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double NActPrice;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double newspeed;
		/// <summary>
		/// Int fields filterAppropriateBelt to filterStockItem, each starting at 0 and independent.
		/// Summing ints can overflow silently in an unchecked context, although small counts stay
		/// well within range.
		/// </summary>
		private int filterAppropriateBelt;
		private int filterBeltSpeed;
		private int filterDrivenSpeed;
		private int filterCenterDistance;
		private int filterMaxDriverDiam;
		private int filterMaxDrivenDiam;
		private int filterShaftDiam;
		private int filterTBRSB;
		private int filterOther;
		private int filterSumm;
		private int filterStockItem;
		/// <summary>
		/// String field starting null, separate from BeltDsgn.
		/// </summary>
		private string strBeltDsgn;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double BeltWidth;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool outofrange;
		/// <summary>
		/// String field starting null.
		/// </summary>
		private string BeltDsgn;
		/// <summary>
		/// Thread field starting null. A Thread can be started only once, and a second Start throws
		/// ThreadStateException. Windows Forms expects controls to be used only from the thread
		/// that created them, so work on this thread reaches controls through Control.Invoke or
		/// BeginInvoke.
		/// </summary>
		private System.Threading.Thread m_ProdThread;
		/// <summary>
		/// Doubles whose names end in M, from MLM down to SLM, each start at 0.0. Each is a
		/// separate field from its same-named counterpart without the M, so writing one never
		/// changes the other.
		/// </summary>
		private double MLM;
		private double MWM;
		private double TusedM;
		private double TnewM;
		private double TcM;
		private double HLSusedM;
		private double HLSnewM;
		private double HLDusedM;
		private double HLDnewM;
		private double SpM;
		private double FusedM;
		private double FnewM;
		private double KnM;
		private double FDusedM;
		private double FDnewM;
		private double Belt_speedM;
		private double TpuM;
		private double T1M;
		private double T2M;
		private double SLM;
		/// <summary>
		/// Double fields OverallWidth2, OverallHeight2 and OverallLength2, each starting at 0.0 and
		/// separate from the fields without the 2.
		/// </summary>
		private double OverallWidth2;
		private double OverallHeight2;
		private double OverallLength2;
		private DataTable td;
		/// <summary>
		/// DataTable field starting null. A DataView built over it, such as one held in detview,
		/// follows its rows as they change.
		/// </summary>
		private DataTable dettable;
		/// <summary>
		/// DataView field starting null.
		/// </summary>
		private DataView detview;
		/// <summary>
		/// Int field starting at 0.
		/// </summary>
		private int BeltIdReport;
		/// <summary>
		/// Bool field starting false, separate from isSynchBelt.
		/// </summary>
		private bool isSynchBeltMulti;
		/// <summary>
		/// String fields inputHLS to inputVF, each starting null and independent.
		/// </summary>
		private string inputHLS;
		private string inputHLD;
		private string inputIST;
		private string inputDF;
		private string inputVF;
		/// <summary>
		/// String array starting null, separate from tblColumnsInch; the two arrays need not have
		/// the same length.
		/// </summary>
		private string[] tblColumns;
		/// <summary>
		/// String array starting null.
		/// </summary>
		private string[] tblColumnsInch;
		/// <summary>
		/// String field starting null, separate from the dataMultiColumns array.
		/// </summary>
		private string dataColumns;
		/// <summary>
		/// DataTable field starting null. Rows for it come from its own NewRow, as with every
		/// DataTable here.
		/// </summary>
		private DataTable tErrorMessages;
		/// <summary>
		/// DataRow field starting null. It can only be added to the table that created it.
		/// </summary>
		private DataRow rErrorMessages;
		/// <summary>
		/// String field starting null. Building a long text by repeated + creates a new string each
		/// time, so StringBuilder suits many appends.
		/// </summary>
		private string errorMessages;
		/// <summary>
		/// Double field starting at 0.0.
		/// </summary>
		private double SlipCoefficient;
		/// <summary>
		/// Int field starting at 0.
		/// </summary>
		private int beltidInsert;
		/// <summary>
		/// Bool field starting false.
		/// </summary>
		private bool DriverSpeedCalculated;
		/// <summary>
		/// Bool fields mpChck to blChck, each starting false and independent, declared in the same
		/// order as the cb-prefixed picture boxes for motor power, torque and the other values.
		/// </summary>
		private bool mpChck;
		private bool mtChck;
		private bool drdChck;
		private bool dndChck;
		private bool drsChck;
		private bool dnsChck;
		private bool cdChck;
		private bool blChck;
		/// <summary>
		/// String array starting null, separate from tblColumns and the dataColumns string.
		/// </summary>
		private string[] dataMultiColumns;

	}
}
