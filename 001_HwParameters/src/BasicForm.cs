/*
 * Walks the control tree when the form loads and hooks each C1FlexGrid it reaches: a grid is
 * repainted on mouse-wheel while this form is not the active one, and, if the form implements
 * IFlexGridWithFilter, '\' and '^' are blocked while editing the filter row. Closing is cancelled
 * when the close comes from an MDI parent closing.
 */
using System;
using System.Windows.Forms;

namespace HwParameters
{
	public class BasicForm : System.Windows.Forms.Form
	{
		public bool bCloseCanceling { get; set; }

		public virtual bool PromptBevoreCloseForm { get; set; }

		public BasicForm()
		{
			this.Load += new System.EventHandler(Form_Load);
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(Form_Closing);
		}

		private void Form_Closing(object sender, System.Windows.Forms.FormClosingEventArgs e)
		{
			if (e.CloseReason == System.Windows.Forms.CloseReason.MdiFormClosing)
			{
				e.Cancel = true;
			}
		}

		private void Form_Load(object sender, System.EventArgs e)
		{
			CheckAllControls(this.Controls);
		}

		private void CheckAllControls(System.Windows.Forms.Layout.ArrangedElementCollection oCollControls)
		{
			foreach (Control oCtrl in oCollControls)
			{
				if (oCtrl is C1.Win.C1FlexGrid.C1FlexGrid)
				{
					AddEventToFlexGridControl((C1.Win.C1FlexGrid.C1FlexGrid)oCtrl);
				}
				else
					if (oCtrl.Controls.Count > 0)
				{
					// Grids are not searched inside, and controls added after Load are never
					// hooked.
					CheckAllControls(oCtrl.Controls);
				}
			}
		}

		private void AddEventToFlexGridControl(C1.Win.C1FlexGrid.C1FlexGrid oFlxGrid)
		{
			oFlxGrid.MouseWheel += new System.Windows.Forms.MouseEventHandler(flxGrid_MouseWheel);
			// Tested on the runtime type, so derived forms implementing the interface get this
			// handler; flxGrid_KeyPressEdit casts this to the interface and relies on this check.
			if (typeof(Parameters.IFlexGridWithFilter).IsAssignableFrom(this.GetType()))
				oFlxGrid.KeyPressEdit += new C1.Win.C1FlexGrid.KeyPressEditEventHandler(flxGrid_KeyPressEdit);
		}

		private void flxGrid_KeyPressEdit(object sender, C1.Win.C1FlexGrid.KeyPressEditEventArgs e)
		{
			if (e.Row == (this as Parameters.IFlexGridWithFilter).FilterRowIndex)
			{
				// Avoid '\' & '^' -> EDP stuffs (Filter)
				if (!System.Text.RegularExpressions.Regex.IsMatch(e.KeyChar.ToString(), "[^\\\\^]"))
				{
					e.Handled = true;
				}
			}
		}

		private void flxGrid_MouseWheel(object sender, MouseEventArgs e)
		{
			// invalidate grid if not active
			if (Form.ActiveForm != this)
			{
				((sender as C1.Win.C1FlexGrid.C1FlexGrid)).Invalidate();
			}
		}
	}
}
