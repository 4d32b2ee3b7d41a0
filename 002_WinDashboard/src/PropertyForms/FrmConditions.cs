/*
 * Edits the conditions of one element or of the page. On load, the page's conditions for the
 * resolved control name fill the grid, ordered by Hid, then GroupId, then Cid. OK removes that
 * control's stored conditions and rebuilds them from the grid rows. Each property reuses its
 * condition head or gets a new one, and any parameter a row names is registered with the page.
 * Cancel closes the form without changing anything.
 */
using System;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;

namespace WinDashboard.PropertyForms
{
    /// <summary>
    /// Conditions of one element (controlId) or of the page itself: each row says "when parameter
    /// ParamNumber Sign ParamValue, set Property to PropValue"; rows of one group are joined by AND/OR.
    /// </summary>
    public partial class FrmConditions : Form
    {
        private readonly Pages page;
        private readonly string sControlName;

        public FrmConditions(Pages page, string controlId = null)
        {
            InitializeComponent();
            this.page = page;
            // An unknown controlId leaves sControlName null through the ?. chain, and OK then only
            // closes the form.
            if (page != null)
                sControlName = controlId == null ? page.ControlName : Functions.GetDashObjectbyId(controlId, page)?.ControlName;
        }

        private void FrmConditions_Load(object sender, EventArgs e)
        {
            Text = Text + " - " + sControlName;
            if (page?.Conditions == null)
                return;
            // The grid columns are property, group, AND/OR, parameter number, sign, value and
            // property value. buttonOk_Click reads them back by these same cell indices 0 to 6.
            foreach (var c in page.Conditions.Where(x => x.ControlName == sControlName).OrderBy(x => x.Hid).ThenBy(x => x.GroupId).ThenBy(x => x.Cid))
                grid.Rows.Add(c.ControlProperty, c.GroupId, c.AndOr ?? "", c.ParamNumber, c.Sign, c.ParamValue.ToString(CultureInfo.CurrentCulture), c.PropValue);
        }

        private void buttonOk_Click(object sender, EventArgs e)
        {
            if (page == null || sControlName == null)
            {
                Close();
                return;
            }
            // The old set is dropped before re-adding, so rows removed or edited in the grid
            // replace what was stored rather than adding to it.
            Conditions.DeleteConditions(page, sControlName);
            // Cid is renumbered in grid order, so three saved rows get Cid 1, 2 and 3 whatever
            // their earlier ids were.
            int cid = 1;
            foreach (DataGridViewRow row in grid.Rows)
            {
                // This skips the grid's empty new-row placeholder and any row with no property
                // chosen.
                if (row.IsNewRow || row.Cells[0].Value == null)
                    continue;
                string sProperty = row.Cells[0].Value.ToString();
                // There is one head per (control, property) pair, so all rows for the same
                // property share its Hid.
                var head = page.ConditionHeads.FirstOrDefault(h => h.ControlName == sControlName && h.ControlProperty == sProperty);
                if (head == null)
                {
                    head = new ConditionHead { Hid = Functions.GetNextConditionHeadIndex(page), ControlName = sControlName, ControlProperty = sProperty };
                    page.ConditionHeads.Add(head);
                }
                // A failed parse leaves 0. For example, a group cell holding "abc" is saved as
                // GroupId 0.
                int.TryParse(Convert.ToString(row.Cells[1].Value), out int groupId);
                int.TryParse(Convert.ToString(row.Cells[3].Value), out int paramNumber);
                double.TryParse(Convert.ToString(row.Cells[5].Value), NumberStyles.Float, CultureInfo.CurrentCulture, out double paramValue);
                page.Conditions.Add(new Condition
                {
                    Cid = cid++,
                    Hid = head.Hid,
                    GroupId = groupId,
                    ControlName = sControlName,
                    ControlProperty = sProperty,
                    AndOr = Convert.ToString(row.Cells[2].Value),
                    ParamNumber = paramNumber,
                    Sign = Convert.ToString(row.Cells[4].Value) ?? "=",
                    ParamValue = paramValue,
                    PropValue = Convert.ToString(row.Cells[6].Value)
                });
                // Only a parameter number that Global.MainParameters knows is added to the page
                // and to the active page parameters, with the Dschbd priority.
                var p = Global.MainParameters.Get(paramNumber);
                if (p != null)
                {
                    page.AddParams(paramNumber);
                    Global.MainParameters.ActivePageParametersAdd(page.Id, p.CopyLight(HwParameters.priorityType.Dschbd));
                }
            }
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
