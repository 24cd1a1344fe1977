/*
 * Builds the details grid of the batch drive check form from the VDet view. It fills the detail
 * table for the current belt type, then keeps only the rows flagged Less or More according to the
 * less field. Each kept row becomes one or two labels in TableLayoutPanelDetails. A blank spacer
 * row follows; when less is false, two gauge pictures and their captions from vMessages come after
 * it.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

#pragma warning disable 169, 219, 414, 612, 618, 1591
namespace PTCalc
{
	public partial class frmBatchDriveCheck : Form
	{
		private void Details()
		{
			int q;
			int i;
			Label txt;
			FontStyle st = default(FontStyle);
			lblWait.Visible = false;
			// Refills the detail rows for the current belt type before they are filtered and laid
			// out.
			if (isSynchBelt)
			{
				FillDetailsTableSynch();
			}
			else
			{
				FillDetailsTableV();
			}
			string oldDetails = this.VDet.RowFilter;
			if (less)
			{
				this.VDet.RowFilter = "Less=1";
			}
			else
			{
				this.VDet.RowFilter = "More=1";
			}
			TableLayoutPanel tbl = (TableLayoutPanel) this.Controls.Find("TableLayoutPanelDetails", true)[0];
			tbl.AutoSize = true;
			tbl.Visible = false;
			// Clearing removes controls from any earlier call, so each call rebuilds the grid
			// rather than adding to it.
			tbl.Controls.Clear();



			tbl.SuspendLayout();
			txt = new Label();

			var img = new PictureBox();
			q = 0;
			int i_1plus = this.VDet.Count - 1;
			i = 0;
			while (i <= i_1plus)
			{

				// The | and & are non-short-circuit, so both sides are evaluated. When less is
				// true, every filtered row is shown. Otherwise, rows with an img value are skipped
				// and their grid row i stays empty.
				if (Information.IsDBNull(RuntimeHelpers.GetObjectValue(this.VDet[i]["img"])) | less)
				{
					// A row with txt, used only when less is false, becomes a red, right-anchored
					// note that q does not count.
					if (!Information.IsDBNull(RuntimeHelpers.GetObjectValue(this.VDet[i]["txt"])) & !less)
					{
						st = (FontStyle) Conversions.ToInteger(this.VDet[i]["FontStyle"]);
						txt = new Label();
						txt.Text = Strings.Replace(Conversions.ToString(this.VDet[i]["txt"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
						tbl.Controls.Add(txt, 0, i);
						tbl.SetColumnSpan(txt, Conversions.ToInteger(this.VDet[i]["Span"]));
						txt.Anchor = AnchorStyles.Right;
						txt.Font = new Font("Verdana", Conversions.ToSingle(this.VDet[i]["FontSize"]), st);
						txt.ForeColor = Color.Red;
						txt.AutoSize = true;
					}
					else
					{
						st = (FontStyle) Conversions.ToInteger(this.VDet[i]["FontStyle"]);
						txt = new Label();
						txt.Text = Strings.Replace(Conversions.ToString(this.VDet[i]["Name"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
						tbl.Controls.Add(txt, 0, i);
						tbl.SetColumnSpan(txt, Conversions.ToInteger(this.VDet[i]["Span"]));
						txt.Anchor = AnchorStyles.Left;
						txt.Font = new Font("Verdana", Conversions.ToSingle(this.VDet[i]["FontSize"]), st);
						txt.ForeColor = Color.FromArgb(51, 51, 51);
						txt.AutoSize = true;
						// A Span of 1 leaves room for a value label, which holds valLeft and goes
						// in column 1 of the same grid row i.
						if (Operators.ConditionalCompareObjectEqual(this.VDet[i]["Span"], 1, false))
						{
							txt = new Label();
							txt.Name = "l" + Conversions.ToString(i);
							txt.Text = Strings.Replace(Conversions.ToString(this.VDet[i]["valLeft"]), "<br>", "\r\n", 1, -1, CompareMethod.Binary);
							tbl.Controls.Add(txt, 1, i);
							tbl.SetColumnSpan(txt, Conversions.ToInteger(this.VDet[i]["Span"]));
							txt.Anchor = AnchorStyles.Right;
							txt.Font = new Font("Verdana", Conversions.ToSingle(this.VDet[i]["FontSize"]), st);
							txt.ForeColor = Color.FromArgb(51, 51, 51);
							txt.AutoSize = true;
						}
						// q counts only name rows. For example, five rows with two notes give q =
						// 3, so the spacer row lands at grid row 9.
						q++ ;
					}
				}
				checked{++i;}
			}
			// Three empty labels fill grid row q + 6 to make a blank line after the details.
			txt = new Label();
			txt.Text = "";
			tbl.Controls.Add(txt, 0, q + 6);
			txt.Anchor = AnchorStyles.Left;
			txt = new Label();
			txt.Text = "";
			tbl.Controls.Add(txt, 1, q + 6);
			txt.Anchor = AnchorStyles.Right;
			txt = new Label();
			txt.Text = "";
			tbl.Controls.Add(txt, 2, q + 6);
			txt.Anchor = AnchorStyles.Right;
			if (less == false)
			{
				img = new PictureBox();

				// The path is built from the application base directory, and Bitmap.FromFile
				// throws if the file is absent.
				img.Image = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images/Belt tension gauge.jpg");
				img.SizeMode = PictureBoxSizeMode.AutoSize;
				tbl.Controls.Add(img, 0, q + 7);
				tbl.SetColumnSpan(img, 3);
				
				
				txt = new Label();
				txt.Name = "l" + Conversions.ToString(1000);
				this.vMessages.RowFilter = "id=77";
				// Reading index 0 requires a message with id 77 to exist. Here <br> becomes a
				// space rather than a line break.
				txt.Text = Strings.Replace(Conversions.ToString(this.vMessages[0]["txt"]), "<br>", " ", 1, -1, CompareMethod.Binary);
				tbl.Controls.Add(txt, 0, q + 8);
				tbl.SetColumnSpan(txt, 3);
				txt.Anchor = AnchorStyles.Left;
				txt.Font = new Font("Verdana", 7F, st);
				txt.ForeColor = Color.FromArgb(51, 51, 51);
				txt.AutoSize = true;

				img = new PictureBox();
				img.Image = Bitmap.FromFile(AppDomain.CurrentDomain.BaseDirectory + "images/CALNORA Belt Frequency Meter.jpg");
				img.SizeMode = PictureBoxSizeMode.AutoSize;
				tbl.Controls.Add(img, 0, q + 9);
				tbl.SetColumnSpan(img, 3);
				
				txt = new Label();
				txt.Name = "l" + Conversions.ToString(1000);
				this.vMessages.RowFilter = "id=78";
				txt.Text = Strings.Replace(Conversions.ToString(this.vMessages[0]["txt"]), "<br>", " ", 1, -1, CompareMethod.Binary);
				tbl.Controls.Add(txt, 0, q + 10);
				tbl.SetColumnSpan(txt, 3);
				txt.Anchor = AnchorStyles.Left;
				txt.Font = new Font("Verdana", 7F, st);
				txt.ForeColor = Color.FromArgb(51, 51, 51);
				txt.AutoSize = true;
				
				
				
				
				
				
				txt = new Label();
				txt.Text = "";
				tbl.Controls.Add(txt, 0, q + 11);
				txt.Anchor = AnchorStyles.Left;
				txt = new Label();
				txt.Text = "";
				tbl.Controls.Add(txt, 1, q + 11);
				txt.Anchor = AnchorStyles.Right;
				txt = new Label();
				txt.Text = "";
				tbl.Controls.Add(txt, 2, q + 11);
				txt.Anchor = AnchorStyles.Right;
			}
			// Layout resumes and the panel is shown only after every control is in place. An empty
			// RowFilter makes VDet show all rows again.
			tbl.ResumeLayout();
			tbl.Visible = true;
			this.VDet.RowFilter = "";
		}
	}
}
