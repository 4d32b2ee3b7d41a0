/*
 * Pushes parameter values from Global.MainParameters into the controls of the dashboard pages held
 * in two docking tab sets, c1DockingTab1 and c1DockingTab2. Each tab page is paired with its Pages
 * entry by comparing the page's Tag string with Pages.Id, and the page's first child control is
 * taken as its panel. UpdateAllValues handles one changed parameter, while StartUpdateValues makes
 * a full pass over the current page ids, copying live values from ParameterCollection and
 * re-applying conditions per parameter. UpdateConditions, MakeAllTabsVisible and
 * RefreshControlsChangeVersion walk the same tab pages to re-evaluate conditions, show and repaint
 * pages, and re-sync enabled state.
 */
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using C1.Win.C1Input;
using HwParameters;
using Listbox = WinDashboard.Dashboard.Listbox;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.DashboardEditor;
using WinDashboard.Drivers.Obtenex;
using WinDashboard.DriversManager;
using WinDashboard.Properties;
using WinDashboard.SetControls;
using WinDashboard.UserControls;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        #region procedures

        /// <summary>
        /// Writes par.fValue into the matching ParameterLight of every page whose
        /// ActivePageParameters list holds a parameter with the same lNumber. For pages that are
        /// loaded it also rebuilds combobox and listbox items and calls UpdateControlsValue. In the
        /// first tab set, pages with a null Tag are skipped.
        /// </summary>
        public void UpdateAllValues(Parameter par)
        {
            Parameter param = par;
            foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
            {
                if (tp.Tag != null)
                {
                    Pages page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                    // A null dictionary breaks out of this loop; the second loop then reaches its
                    // own null check and returns, so no page is updated.
                    if (Global.MainParameters.ActivePageParameters == null)
                    {
                        break;
                    }
                    // An empty dictionary matches no page, but the loop still walks every tab.
                    if (Global.MainParameters.ActivePageParameters.Count != 0)
                    {
                        if (Global.MainParameters.ActivePageParameters.ContainsKey(page.Id))
                        {
                            // A null par matches nothing here, so pageParameter stays null and par is never
                            // dereferenced below.
                            ParameterLight pageParameter = Global.MainParameters.ActivePageParameters[page.Id].Where(x => (par != null) && x.lNumber == par.lNumber).FirstOrDefault();
                            if (pageParameter != null)
                            {
                                // The stored value is updated even when the page is not loaded;
                                // only the control refresh is skipped.
                                pageParameter.fValue = par.fValue;
                                // The cast requires the page's first child control to be a
                                // DBPanel, otherwise an InvalidCastException is thrown.
                                DBPanel pl = (DBPanel)tp.Controls[0];
                                if (page.IsLoaded)
                                {
                                    // Item lists are rebuilt before UpdateControlsValue runs.
                                    UpdateComboBoxValues(par, pl, page);
                                    UpdateControlsValue(par, pl, page, o);
                                }
                            }
                        }
                    }
                }
            }
            // Mirrors the loop above for the second tab set, except that a null dictionary here
            // returns from the method.
            foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
            {
                Pages page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                if (Global.MainParameters.ActivePageParameters == null)
                {
                    return;
                }
                if (Global.MainParameters.ActivePageParameters.Count != 0)
                {
                    if (Global.MainParameters.ActivePageParameters.ContainsKey(page.Id))
                    {
                        ParameterLight pageParameter = Global.MainParameters.ActivePageParameters[page.Id].Where(x => (par != null) && x.lNumber == par.lNumber).FirstOrDefault();
                        if (pageParameter != null)
                        {
                            pageParameter.fValue = par.fValue;
                            DBPanel pl = (DBPanel)tp.Controls[0];
                            if (page.IsLoaded)
                            {
                                UpdateComboBoxValues(par, pl, page);
                                UpdateControlsValue(par, pl, page, o);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Re-applies conditions only to the selected page of each tab set, passing 0 as the last
        /// argument, whereas StartUpdateValues passes a parameter number there.
        /// </summary>
        public void UpdateConditions()
        {
            // The Tag check is made only for the first tab set; the second reads Tag directly.
            if (c1DockingTab1.TabPages.Count > 0 && c1DockingTab1.TabPages[c1DockingTab1.SelectedIndex].Tag != null)
            {
                Pages page = Global.MainDashboard.PageList.Where(n => n.Id == c1DockingTab1.TabPages[c1DockingTab1.SelectedIndex].Tag.ToString()).FirstOrDefault();
                DBPanel pl = (DBPanel)c1DockingTab1.SelectedTab.Controls[0];
                if (page.IsLoaded)
                {
                    conditions.SetConditions(pl, page, 0);
                }
            }
            if (c1DockingTab2.TabPages.Count > 0)
            {
                Pages page = Global.MainDashboard.PageList.Where(n => n.Id == c1DockingTab2.TabPages[c1DockingTab2.SelectedIndex].Tag.ToString()).FirstOrDefault();
                DBPanel pl = (DBPanel)c1DockingTab2.SelectedTab.Controls[0];
                if (page.IsLoaded)
                {
                    conditions.SetConditions(pl, page, 0);
                }
            }
        }

        #endregion procedures

        #region procedures

        /// <summary>
        /// For each Combobox and Listbox definition on the page bound to par by lNumber, stores the
        /// integer part of par.fValue as its Key, rebuilds the control's items from
        /// par.ParPossibleValues, then selects the item whose text starts with "[Key]". The cast
        /// truncates toward zero, so an fValue of 2.7 gives Key 2.
        /// </summary>
        private void UpdateComboBoxValues(Parameter par, Panel pl, Pages pg)
        {
            string value;
            string tooltipvalue = "";
            foreach (var cb in pg.Comboboxes.Where(p => p.Parameter != null && p.Parameter.lNumber == par.lNumber))
            {
                cb.Key = (int)par.fValue;
                // Finds the UserControls.Combobox whose Tag equals the definition's Id and takes
                // its first child as the C1ComboBox.
                var cmb = (C1ComboBox)pl.Controls.OfType<UserControls.Combobox>().Where(u => u.Tag.ToString() == cb.Id).FirstOrDefault().Controls[0];
                {
                    // With no possible values the items and selection are left unchanged, although
                    // Key has already been updated.
                    if (par.ParPossibleValues != null && par.ParPossibleValues.Count != 0)
                    {
                        cmb.Items.Clear();
                        foreach (var parvl in par.ParPossibleValues)
                        {
                            // Each value is split at its first "t/": the text before it is shown
                            // and the text after it becomes the tooltip. For example, "Offt/Motor
                            // stopped" under key 0 becomes the item "[0] Off" with the tooltip
                            // "Motor stopped".
                            if (parvl.Value.Contains("t/"))
                            {
                                value = parvl.Value.Substring(0, parvl.Value.IndexOf("t/"));
                                // The length is whatever remains after the two-character marker.
                                tooltipvalue = parvl.Value.Substring(parvl.Value.IndexOf("t/") + 2, parvl.Value.Length - parvl.Value.IndexOf("t/") - 2);
                            }
                            else
                            {
                                value = parvl.Value;
                                tooltipvalue = "";
                            }
                            cmb.Items.Add(new ItemToopTip(string.Format("[{0}] {1}", parvl.Key, value), tooltipvalue));
                        }
                        {
                            int index = 0;
                            ToolTipService toolTipService = new ToolTipService(cmb);

                            bool founded = false;
                            foreach (ItemToopTip item in cmb.Items)
                            {
                                // The closing bracket keeps prefixes apart: for Key 1, "[1]" does
                                // not match an item "[10] ...".
                                if (item.value.StartsWith("[" + cb.Key + "]"))
                                {
                                    founded = true;
                                    break;
                                }

                                index++;
                            }

                            // If no item matches, the first item is selected.
                            if (!founded)
                            {
                                index = 0;
                            }
                            // Any exception from setting the selection is swallowed, leaving the
                            // list filled but possibly unselected.
                            try
                            {
                                cmb.SelectedIndex = index;
                                cmb.Value = cmb.Items[index];
                            }
                            catch
                            {
                            }
                        }
                    }
                }
            }
            // Same rebuild for listboxes, except that the control is found directly among the
            // panel's ListBox children by Tag.
            foreach (var lb in pg.Listboxes.Where(p => p.Parameter != null && p.Parameter.lNumber == par.lNumber))
            {
                lb.Key = (int)par.fValue;
                var lbx = pl.Controls.OfType<ListBox>().Where(u => u.Tag.ToString() == lb.Id).FirstOrDefault();
                {
                    if (par.ParPossibleValues != null && par.ParPossibleValues.Count != 0)
                    {
                        lbx.Items.Clear();

                        foreach (var parvl in par.ParPossibleValues)
                        {
                            if (parvl.Value.Contains("t/"))
                            {
                                value = parvl.Value.Substring(0, parvl.Value.IndexOf("t/"));
                                tooltipvalue = parvl.Value.Substring(parvl.Value.IndexOf("t/") + 2, parvl.Value.Length - parvl.Value.IndexOf("t/") - 2);
                            }
                            else
                            {
                                value = parvl.Value;
                                tooltipvalue = "";
                            }
                            lbx.Items.Add(new ItemToopTip(string.Format("[{0}] {1}", parvl.Key, value), tooltipvalue));
                        }

                        {
                            int index = 0;
                            // There is no found flag here: if no item matches, index ends at
                            // Items.Count, which ListBox rejects with an exception. The empty
                            // catch absorbs it, and since the items were just cleared, no item is
                            // selected.
                            if (lbx.Items.Count != 0)
                            {
                                foreach (ItemToopTip item in lbx.Items)
                                {
                                    if (item.value.StartsWith("[" + lb.Key + "]"))
                                    {
                                        break;
                                    }
                                    index++;
                                }
                                try
                                {
                                    lbx.SelectedIndex = index;
                                }
                                catch
                                {
                                }
                            }
                        }
                    }
                }
            }
        }

        #endregion procedures

        #region events

        /// <summary>
        /// Runs only when ActivePageParameters exists and the second tab set has pages. It calls
        /// o.FindActivePanel and o.FillCurrentPagesId before reading Global.CurrentPagesId. For
        /// each page id it copies every live parameter value into the page's ParameterLight,
        /// updates the controls, and re-applies the conditions for that parameter's number. Any
        /// exception is shown through ErrorMessageBox and ends the pass, including the host
        /// callback.
        /// </summary>
        private void StartUpdateValues()
        {
            try
            {
                if (Global.MainParameters.ActivePageParameters != null)
                {
                    if (c1DockingTab2.TabPages.Count > 0)
                    {
                        List<DBPanel> panels = o.FindActivePanel();
                        o.FillCurrentPagesId();

                        for (int i = 0; i < Global.CurrentPagesId.Count; i++)
                        {
                            string pageId = Global.CurrentPagesId[i];
                            if (string.IsNullOrWhiteSpace(pageId) == false)
                            {
                                Pages page = Global.MainDashboard.PageList.Where(x => x.Id == pageId).FirstOrDefault();
                                // pl is null when no active panel carries this page id as its Tag.
                                DBPanel pl = panels.Where(x => x.Tag != null && (x.Tag.ToString() == pageId)).FirstOrDefault();
                                // A current page id with no entry here is skipped; later pages and
                                // the ActiveParametersToHost callback below still run.
                                if (!Global.MainParameters.ActivePageParameters.ContainsKey(pageId))
                                {
                                    continue;
                                }

                                // A page with an empty parameter list is skipped.
                                if (Global.MainParameters.ActivePageParameters[pageId].Count != 0)
                                {
                                    foreach (ParameterLight p in Global.MainParameters.ActivePageParameters[pageId])
                                    {
                                        if (p != null)
                                        {
                                            var liveParameter = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == p.lNumber).FirstOrDefault();
                                            // A parameter with no live entry, or one on an
                                            // unloaded page, keeps its previous fValue.
                                            if (liveParameter != null && page.IsLoaded)
                                            {
                                                p.fValue = liveParameter.fValue;
                                                UpdateControlsValue(liveParameter, pl, page, o);
                                                conditions.SetConditions(pl, page, liveParameter.lNumber);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        // The callback runs once, after all pages have been processed, and only if
                        // one is set.
                        if (Global.MainParameters.ActiveParametersToHost != null)
                            Global.MainParameters.ActiveParametersToHost();
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Shows first-set tabs whose page GroupName equals the name of the tab group at the grid's
        /// selected row. Every tagged tab in the second set is shown. Controls are refreshed before
        /// a tab is made visible. Tabs outside the group are not hidden here. Any exception is
        /// reported through ErrorMessageBox.
        /// </summary>
        private void MakeAllTabsVisible()
        {
            try
            {
                foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        Pages page = Global.MainDashboard.PageList.Where(x => x.Id == tp.Tag.ToString()).FirstOrDefault();
                        // The grid row number is used directly as the TabGroups index, so row n
                        // selects TabGroups[n].
                        int group = c1FlexGrid1.RowSel;
                        if (page.GroupName == Global.MainDashboard.TabGroups[group].ControlName)
                        {
                            foreach (Control ctrl in tp.Controls[0].Controls)
                            {
                                ctrl.Refresh();
                            }
                            tp.TabVisible = true;
                        }
                    }
                }
                foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        Pages page = Global.MainDashboard.PageList.Where(x => x.Id == tp.Tag.ToString()).FirstOrDefault();
                        foreach (Control ctrl in tp.Controls[0].Controls)
                        {
                            ctrl.Refresh();
                        }
                        tp.TabVisible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Re-applies each dashboard object's Enabled() result to its control, found through the
        /// control's Tag on that page. In the first tab set, listboxes are also refilled through
        /// SetList; in the second they are not. Any exception is reported, and the remaining
        /// controls are skipped.
        /// </summary>
        public void RefreshControlsChangeVersion()
        {
            try
            {
                foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        Pages page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                        foreach (Control ctrl in tp.Controls[0].Controls)
                        {
                            if (tp.Tag == null)
                            {
                                return;
                            }
                            DashObject obj = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
                            // Controls that implement IEnabled receive the value through IsEnabled
                            // rather than Control.Enabled.
                            if (ctrl is IEnabled control)
                            {
                                control.IsEnabled = obj.Enabled();
                            }
                            // This is an exact type comparison, so subclasses of ListBox do not
                            // match.
                            if (ctrl.GetType() == typeof(ListBox))
                            {
                                ctrl.Enabled = obj.Enabled();
                                ((ListBox)ctrl).SelectionMode = (ctrl.Enabled ? SelectionMode.One : SelectionMode.None);
                                // SetList receives a key of -1 by reference, and the value it
                                // holds after the call is not read.
                                int key = -1;
                                ((Listbox)obj).SetList((ListBox)ctrl, ref key);
                            }
                            // AutoCheck set to false stops clicks from toggling the checkbox, in
                            // addition to disabling the control.
                            if (ctrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox))
                            {
                                ((CheckBox)(C1CheckBox)ctrl).AutoCheck = obj.Enabled();
                                ctrl.Enabled = obj.Enabled();
                            }
                        }
                    }
                }
                foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        Pages page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                        foreach (Control ctrl in tp.Controls[0].Controls)
                        {
                            if (tp.Tag == null)
                            {
                                return;
                            }
                            DashObject obj = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
                            if (ctrl is IEnabled)
                            {
                                ((IEnabled)ctrl).IsEnabled = obj.Enabled();
                            }
                            if (ctrl.GetType() == typeof(ListBox))
                            {
                                // A disabled listbox gets SelectionMode.None, so no item can be
                                // selected in it.
                                ctrl.Enabled = obj.Enabled();
                                ((ListBox)ctrl).SelectionMode = (ctrl.Enabled ? SelectionMode.One : SelectionMode.None);
                            }
                            if (ctrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox))
                            {
                                ((CheckBox)(C1CheckBox)ctrl).AutoCheck = obj.Enabled();
                                ctrl.Enabled = obj.Enabled();
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        #endregion events
    }
}
