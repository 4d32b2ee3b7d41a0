/*
 * Rebinds one parameter number to another on a page. Every element whose parameter has the old
 * number gets pNew.Copy() and refreshed parameter labels. Conditions that use the old number are
 * renumbered, and the new parameter is added to the page's active parameters with Normal priority.
 * If there is no page or the new number is unknown, a message is shown and nothing changes.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;

namespace WinDashboard.PropertyForms
{
    /// <summary>Binds every element (and condition) of the page that uses one parameter number to another one.</summary>
    public partial class FrmParameterReplce : Form
    {
        private readonly Pages page;

        public FrmParameterReplce(Pages page)
        {
            InitializeComponent();
            this.page = page;
        }

        private void buttonOk_Click(object sender, EventArgs e)
        {
            // NumericUpDown values are decimal, and the designer limits both fields to 0..100000,
            // so the int casts cannot overflow.
            int lOld = (int)numericOld.Value;
            int lNew = (int)numericNew.Value;
            var pNew = Global.MainParameters.Get(lNew);
            if (page == null || pNew == null)
            {
                MessageBox.Show(Properties.Resources.ParameterNotSet, Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                // The form stays open here so the user can pick another number.
                return;
            }
            foreach (var d in page.AllObjects().Where(x => x.Parameter != null && x.Parameter.lNumber == lOld))
            {
                d.Parameter = pNew.Copy();
                d.UpdateParamterLabels(null);
                // This runs once per matching element. With no matching element the page's
                // parameter list is left as it is, although conditions are still renumbered below.
                page.updatePageParamsList(lOld, lNew, true);
            }
            foreach (var c in page.Conditions.Where(x => x.ParamNumber == lOld))
                c.ParamNumber = lNew;
            Global.MainParameters.ActivePageParametersAdd(page.Id, pNew.CopyLight(HwParameters.priorityType.Normal));
            DialogResult = DialogResult.OK;
            Close();
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
