/*
 * Rewrites the shown text of dashboard controls whose parameter is a bit parameter or carries a
 * non-empty clear-text table. It walks each page of Global.MainDashboard, takes that page's panel
 * and its list in Global.MainParameters.ActivePageParameters, and looks up the full Parameter for
 * each entry. It then collects the page's textbox, label, numeric, LTL, LNL and Gauge10 elements
 * bound to that parameter number. Each element is matched to the control on the panel whose Tag
 * text equals the element Id. That control gets the clear-text entry for the value when
 * Global.bBitParamsInClearText is set, or the plain number otherwise, and gauges are set up again
 * instead.
 */
using C1.Win.C1Command;
using HwParameters;
using System;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Gauge;
using C1.Win.Ribbon;
using HwParameters.Interface;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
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
        /// Only updates controls that already sit on each page's panel and creates, removes or
        /// reorders none; a page whose parameter list is empty leaves its controls as they were.
        /// </summary>
        public void ClearText()
        {
            // Reassigned for every page, so after the lookup it holds the current page's panel or
            // null.
            UserControls.DBPanel panel = null;

            foreach (Dashboard.Pages page in Global.MainDashboard.PageList)
            {
                string pageId = page.Id;
                // Found by page Id through the Helper held in o; the panel holds the live
                // controls, while page holds the elements that are matched against them by Id.
                panel = o.FindPanelofPage(pageId);

                // A page with no panel, or with no entry in ActivePageParameters, is skipped and
                // the loop goes on with the next page in PageList.
                if (panel == null) continue;
                if (!Global.MainParameters.ActivePageParameters.ContainsKey(pageId)) continue;

                if (Global.MainParameters.ActivePageParameters[pageId].Count != 0)
                {
                    foreach (ParameterLight item in Global.MainParameters.ActivePageParameters[pageId])
                    {
                        // ParameterLight only supplies the number, so the full Parameter is
                        // fetched to test its bit flag and clear-text table; if Get returns null
                        // for that number, the entry is passed over.
                        Parameter paramTemp = Global.MainParameters.Get(item.lNumber);

                        if (paramTemp != null && item != null)
                        {

                            // Because && binds tighter than ||, this reads bBit || (table not null
                            // && table not empty), so a bit parameter passes even when it has no
                            // table at all.
                            if (paramTemp.bBit || paramTemp.ClearTextValues != null && paramTemp.ClearTextValues.Count != 0)
                            {
                                // These queries are deferred and each runs only when its foreach
                                // below enumerates it; elements with no Parameter are filtered out
                                // before lNumber is read, and several elements of one kind may
                                // share the number and all are handled.
                                var textbox = page.Textboxes.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var label = page.Labels.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                var numericupdown =
                                    page.NumericUpDowns.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);

                                var ltlcontainer =
                                    page.LTLcontainers.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);

                                var lnlcontainer = page.LNLcontainers.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);
                                
                                var gauge10 =
                                    page.Gauge10s.Where(x => x.Parameter != null && x.Parameter.lNumber == item.lNumber);




                                foreach (Dashboard.Textbox t in textbox)
                                {




                                    // Tag.ToString() is called on every ParameterTextBox on the
                                    // panel, so each one needs a Tag set; only the first control
                                    // whose Tag matches the element Id is updated.
                                    var usercontrol = panel.Controls.OfType<ParameterTextBox>().Where(u => u.Tag.ToString() == t.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        // With the flag off, no table or no entry for the value, the
                                        // plain number is shown instead. If fValue is fractional,
                                        // Convert.ToInt32 rounds to nearest with halves to even,
                                        // so 2.5 looks up key 2 and 3.5 looks up key 4.
                                        if (Global.bBitParamsInClearText && t.Parameter.ClearTextValues != null && t.Parameter.ClearTextValues.ContainsKey(Convert.ToInt32(t.Parameter.fValue)))
                                        {
                                            // Value and table are read from t.Parameter, the
                                            // element's own object, not from paramTemp tested
                                            // above.
                                            usercontrol.TextUC = t.Parameter.ClearTextValues[Convert.ToInt32(t.Parameter.fValue)].ToString();
                                        }
                                        else
                                        {
                                            // fValue.ToString() uses the current culture, so a
                                            // fractional value is written with that culture's
                                            // decimal separator.
                                            usercontrol.TextUC = t.Parameter.fValue.ToString();

                                        }
                                    }
                                }

                                foreach (Dashboard.Gauge10 g in gauge10)
                                {




                                    var usercontrol = panel.Controls.OfType<UserControls.Gauge10>().Where(u => u.Tag.ToString() == g.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        // The element is handed to the control before SetupGauge
                                        // is called; gauges get no clear-text lookup, so this runs
                                        // whatever Global.bBitParamsInClearText holds.
                                        g.SetGauge(usercontrol);
                                        usercontrol.SetupGauge();
                                    }
                                }


                                foreach (Dashboard.Label l in label)
                                {
                                    // Labels with any other ParameterDisplay setting keep their
                                    // text.
                                    if (l.ParameterDisplay == ParameterDisplay.Value)
                                    {

                                        var usercontrol = panel.Controls.OfType<Label>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();

                                        if (usercontrol != null)
                                        {
                                            if (Global.bBitParamsInClearText && l.Parameter.ClearTextValues != null && l.Parameter.ClearTextValues.ContainsKey(Convert.ToInt32(l.Parameter.fValue)))
                                            {
                                                usercontrol.TextUC = l.Parameter.ClearTextValues[Convert.ToInt32(l.Parameter.fValue)].ToString();
                                            }
                                            else
                                            {
                                                usercontrol.TextUC = l.Parameter.fValue.ToString();

                                            }
                                        }
                                    }
                                }
                                foreach (Dashboard.NumericUpDown n in numericupdown)
                                {




                                    // NumericEdit is written through Text rather than TextUC, and
                                    // the clear-text string goes into it the same way a number
                                    // would.
                                    var usercontrol = panel.Controls.OfType<NumericEdit>().Where(u => u.Tag.ToString() == n.Id).FirstOrDefault();

                                    if (usercontrol != null)
                                    {
                                        if (Global.bBitParamsInClearText && n.Parameter.ClearTextValues != null && n.Parameter.ClearTextValues.ContainsKey(Convert.ToInt32(n.Parameter.fValue)))
                                        {
                                            usercontrol.Text = n.Parameter.ClearTextValues[Convert.ToInt32(n.Parameter.fValue)].ToString();
                                        }
                                        else
                                        {
                                            usercontrol.Text = n.Parameter.fValue.ToString();

                                        }
                                    }
                                }


                                // Same matching as for textboxes: the first control of this type
                                // whose Tag equals the element Id gets the clear text or the plain
                                // value.
                                foreach (Dashboard.LTLcontainer l in ltlcontainer)
                                {
                                    var usercontrol = panel.Controls.OfType<UserControls.LTLcontainer>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();


                                    if (usercontrol != null)
                                    {
                                        if (Global.bBitParamsInClearText && l.Parameter.ClearTextValues != null && l.Parameter.ClearTextValues.ContainsKey(Convert.ToInt32(l.Parameter.fValue)))
                                        {
                                            usercontrol.TextUC = l.Parameter.ClearTextValues[Convert.ToInt32(l.Parameter.fValue)].ToString();
                                        }
                                        else
                                        {
                                            usercontrol.TextUC = l.Parameter.fValue.ToString();

                                        }
                                    }
                                }

                                foreach (Dashboard.LNLcontainer lnl in lnlcontainer)
                                {
                                    var usercontrol = panel.Controls.OfType<UserControls.LNLcontainer>().Where(u => u.Tag.ToString() == lnl.Id).FirstOrDefault();


                                    if (usercontrol != null)
                                    {
                                        if (Global.bBitParamsInClearText && lnl.Parameter.ClearTextValues != null && lnl.Parameter.ClearTextValues.ContainsKey(Convert.ToInt32(lnl.Parameter.fValue)))
                                        {
                                            usercontrol.TextUC = lnl.Parameter.ClearTextValues[Convert.ToInt32(lnl.Parameter.fValue)].ToString();
                                        }
                                        else
                                        {
                                            usercontrol.TextUC = lnl.Parameter.fValue.ToString();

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
}
