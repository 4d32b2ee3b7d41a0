using System;
using System.Drawing;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    partial class Helper
    {
        /// <summary>Upper-left corner of the elements being pasted or moved together.</summary>
        internal Point minPoint;

        /// <summary>Leaving a value field without Enter shows the parameter's value again (the typing is dropped).</summary>
        internal void TextBoxLeave(object sender, EventArgs e)
        {
            try
            {
                if (Global.IsEditMode || sender == null)
                    return;
                Control sctl = Functions.GetParentTextBox((Control)sender);
                if (sctl is ParameterTextBox ptb)
                {
                    if (ptb.DashObject?.Parameter != null)
                        ptb.SetControlText();
                }
                else if (sctl is UserControls.LTLcontainer ltl)
                    ltl.SetControlText();
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
    }
}
