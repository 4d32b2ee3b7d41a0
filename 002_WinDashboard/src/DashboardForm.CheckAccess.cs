/*
 * Sets the enabled state of dashboard controls from the current access level. Each page in
 * Global.MainDashboard.PageList is paired with its panel through o.FindPanelofPage. For each
 * parameter listed for that page in ActivePageParameters, the page's element lists are filtered by
 * parameter number. Each matching element is then paired with a direct child of the panel whose
 * Tag text equals the element Id. That control's IsEnabled or Enabled is set from the element's
 * Enabled(), or from Global.bFullAccess for parameter-setting buttons. Nothing is returned; the
 * result is seen only in the controls' state.
 */
using C1.Win.C1Command;
using HwParameters;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Input;
using HwParameters.Interface;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
using Button = WinDashboard.UserControls.Button;
using ComboBox = WinDashboard.UserControls.Combobox;
using Enums = WinDashboard.Dashboard.Enums.ElementState;
using Global = WinDashboard.Dashboard.Global;
using GroupBox = WinDashboard.UserControls.Groupbox;
using Label = WinDashboard.UserControls.Label;

namespace WinDashboard
{
    public partial class DashboardForm
    {
        /// <summary>
        /// Enables or locks the elements on every page by access level. Elements bound to a
        /// parameter take their state from their own Enabled(), while parameter-setting buttons
        /// follow the global full-access flag.
        /// </summary>
        public void CheckAccess()
        {
            // Assigned again on every page, so a null lookup for one page never leaves the
            // previous page's panel in use.
            DBPanel panel = null;

            // Pages are handled in PageList order, and an empty list leaves every control as it
            // is.
            foreach (Dashboard.Pages page in Global.MainDashboard.PageList)
            {
                string pageId = page.Id;
                // The panel is looked up by the page Id, the same key used for
                // ActivePageParameters.
                panel = o.FindPanelofPage(pageId);
                // Runs once per page before any check, so focus moves to the docking tab even for
                // pages without a panel.
                c1DockingTab1.Focus();
                // A page without a panel is skipped and the loop goes on. A missing
                // ActivePageParameters entry skips only that page.
                if (panel != null)
                {


                    // This check runs before the indexer below, so a page with no entry moves on
                    // to the next page instead of throwing KeyNotFoundException.
                    if (!Global.MainParameters.ActivePageParameters.ContainsKey(pageId)) continue;

                    // An empty parameter list skips only this page.
                    if (Global.MainParameters.ActivePageParameters[pageId].Count != 0)
                    {
                        // The element lists are filtered again for each active parameter, so an
                        // element bound to a parameter outside this page's active list is never
                        // touched.
                        foreach (ParameterLight item in Global.MainParameters.ActivePageParameters[pageId])
                        {
                            Parameter paramTemp = Global.MainParameters.Get(item.lNumber);
                            // Unlike ClearText, every active parameter is handled here, with no
                            // bit or lookup-table filter.
                            if (item != null)
                            {

                                // Where is deferred, so each filter runs only when its foreach
                                // below enumerates it. The Parameter null check comes first, which
                                // drops elements without a bound parameter before lNumber is read.
                                var textbox = page.Textboxes.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var label = page.Labels.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var numericupdown =
                                    page.NumericUpDowns.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var ltlcontainer =
                                    page.LTLcontainers.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var lnlcontainer = page.LNLcontainers.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                // Buttons are picked by function name, not by parameter. The same
                                // buttons are set again for each active parameter with the same
                                // result, and a page with no active parameters leaves them
                                // untouched.
                                var btn = page.Buttons.Where(x => x.FuncName == FunctionName.SetParameterValue.ToString());
                                var chk = page.Checkboxes.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var onoff = page.OnOffs.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var lbx = page.Listboxes.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var cbx = page.Comboboxes.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                // Only these eleven element kinds are handled here. Gauges, images
                                // and the other kinds on the page are not changed by this method.
                                var flpanel = page.FlowLayoutPanels.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);



                                foreach (Dashboard.Textbox t in textbox)
                                {
                                    // Controls holds only the panel's direct children, so a nested
                                    // control is not found and keeps its state.
                                    var usercontrol = panel.Controls.OfType<ParameterTextBox>().Where(u => u.Tag.ToString() == t.Id).FirstOrDefault();


                                    // FirstOrDefault gives null when no direct child of this type
                                    // has a Tag equal to the Id, and the element is then skipped.
                                    // If two children share a Tag, only the first one is set.
                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = t.Enabled();
                                    }
                                }

                                foreach (Dashboard.Label l in label)
                                {
                                    // Only labels in value display mode are enabled or locked
                                    // here.
                                    if (l.ParameterDisplay == ParameterDisplay.Value)
                                    {
                                        // Label here is the alias for UserControls.Label, so plain
                                        // WinForms labels on the panel are not matched.
                                        var usercontrol = panel.Controls.OfType<Label>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();


                                        if (usercontrol != null)
                                        {
                                            usercontrol.IsEnabled = l.Enabled();
                                        }
                                    }
                                }

                                foreach (Dashboard.NumericUpDown n in numericupdown)
                                {
                                    // As in every lookup here, OfType filters by control type
                                    // first, so a child of another type with the same Tag text is
                                    // ignored.
                                    var usercontrol = panel.Controls.OfType<NumericEdit>().Where(u => u.Tag.ToString() == n.Id).FirstOrDefault();


                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = n.Enabled();
                                    }
                                }


                                foreach (Dashboard.LTLcontainer l in ltlcontainer)
                                {
                                    // The UserControls prefix picks the control type, because the
                                    // Dashboard and UserControls namespaces both define
                                    // LTLcontainer and both are imported. The same holds for the
                                    // other prefixed lookups below.
                                    var usercontrol = panel.Controls.OfType<UserControls.LTLcontainer>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();


                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = l.Enabled();
                                    }
                                }

                                foreach (Dashboard.LNLcontainer l in lnlcontainer)
                                {
                                    var usercontrol = panel.Controls.OfType<UserControls.LNLcontainer>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = l.Enabled();
                                    }
                                }

                                // Button is the alias for UserControls.Button. Every button found
                                // above is visited, whichever parameter the loop is on.
                                foreach (Dashboard.Button b in btn)
                                {
                                    var usercontrol = panel.Controls.OfType<Button>().Where(u => u.Tag.ToString() == b.Id).FirstOrDefault();


                                    if (usercontrol != null)
                                    {
                                        // Follows Global.bFullAccess, not the button's own
                                        // element.
                                        usercontrol.Enabled = Global.bFullAccess;
                                    }
                                }

                                foreach (Dashboard.Checkbox checkbox in chk)
                                {
                                    // C1CheckBox comes from C1.Win.C1Input, so checkbox elements
                                    // are matched to that library control, not to a dashboard user
                                    // control.
                                    var usercontrol = panel.Controls.OfType<C1CheckBox>().Where(u => u.Tag.ToString() == checkbox.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        // C1CheckBox and the WinForms ListBox are library
                                        // controls, so they are set through Enabled instead of
                                        // IsEnabled.
                                        usercontrol.Enabled = checkbox.Enabled();
                                    }
                                  
                                }

                                foreach (Dashboard.OnOff onOffSwitch in onoff)
                                {
                                    var usercontrol = panel.Controls.OfType<UserControls.OnOff>().Where(u => u.Tag.ToString() == onOffSwitch.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = onOffSwitch.Enabled();
                                    }
                                }

                                foreach (Dashboard.FlowLayoutPanel flowPanel in flpanel)
                                {
                                    // The prefix is needed because System.Windows.Forms also
                                    // defines FlowLayoutPanel, besides the Dashboard and
                                    // UserControls types.
                                    var usercontrol = panel.Controls.OfType<UserControls.FlowLayoutPanel>().Where(u => u.Tag.ToString() == flowPanel.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = flowPanel.Enabled();
                                    }
                                }

                                foreach (Dashboard.Combobox combobox in cbx)
                                {
                                    // Both the ComboBox alias and this qualified name resolve to
                                    // UserControls.Combobox.
                                    var usercontrol = panel.Controls.OfType<UserControls.Combobox>().Where(u => u.Tag.ToString() == combobox.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        usercontrol.IsEnabled = combobox.Enabled();
                                    }
                                }

                                foreach (Dashboard.Listbox listbox in lbx)
                                {
                                    // ListBox is named through System.Windows.Forms, so only
                                    // standard list boxes are matched to Listbox elements.
                                    var usercontrol = panel.Controls.OfType<System.Windows.Forms.ListBox>().Where(u => u.Tag.ToString() == listbox.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        usercontrol.Enabled = listbox.Enabled();
                                    }
                                }

                            }
                        }
                    }
                }
             
            }
        }
    }
}
