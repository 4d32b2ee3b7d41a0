/*
 * Event handlers that link the dashboard form's ribbon buttons, keys and window lifecycle to the
 * shared state in Global and to calls on o, s and conditions. The edit toggle switches
 * Global.IsEditMode and reloads the configuration. On leaving edit mode it reapplies page
 * conditions to the visible tabs of both docking tabs before StartUpdateValues runs.
 * UpdateProperies pushes an object's values onto its control or page panel and redraws the resize
 * frame when exactly one control is selected. ParameterUpdated copies a changed parameter into
 * each current page's parameter list and re-evaluates conditions there. Closing stores layout
 * values, may offer to save, and deletes the temporary folder.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using C1.Win.Ribbon;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls.Enums;
using WinDashboard.PropertyForms;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
using ConfigPackager = HwParameters.ConfigPackager;
using Enums = WinDashboard.Dashboard.Enums;
using BulbImage = WinDashboard.UserControls.BulbImage;
using LTLcontainer = WinDashboard.UserControls.LTLcontainer;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        private void RibbonNumericBox1_MouseLeave(object sender, EventArgs e)
        {
            try
            {
                // Values at or below zero put the box back to the current Global.RasterPixel, and
                // values above 900 are clamped, so 1200 becomes 900. Anything else is stored as
                // the new raster. Non-numeric text makes Convert.ToInt32 throw, and the catch
                // restores the last accepted value.
                if (Convert.ToInt32(this.ribbonNumericBox1.Text) <= 0)
                    this.ribbonNumericBox1.Value = Global.RasterPixel;
                else if (Convert.ToInt32(this.ribbonNumericBox1.Text) > 900)
                {
                    Global.RasterPixel = 900;
                    this.ribbonNumericBox1.Value = Global.RasterPixel;
                }
                else
                    Global.RasterPixel = Convert.ToInt32(ribbonNumericBox1.Text);

                // Both panels returned by FindActivePanel are repainted so the new raster shows;
                // at least two entries are expected.
                var panels = o.FindActivePanel();
                panels[0].Refresh();
                panels[1].Refresh();

            }

            catch
            {
                this.ribbonNumericBox1.Value = Global.RasterPixel;
            }
        }

        private void RibbonToggleButton1_Click(object sender, EventArgs e)
        {
            // The unpressed branch leaves edit mode and the pressed branch enters it.
            if (!this.ribbonToggleButton1.Pressed)
            {
                Global.IsEditMode = false;
                // The current page is kept as PrevPage before the selection and selected page are
                // cleared.
                s.PrevPage = s.CurPage;
                s.RemoveSelection();
                s.RemoveSelectionPage();
                InitGroup(Global.MainDashboard, false);
            }
            else
            {
                // In adaptive work mode a warning is shown and the mode is switched off. The
                // version is then reloaded as read-only before edit mode begins.
                if (Global.isAdaptiveWorkMode)
                {
                    MessageBox.Show(Global.sLanguage[2036], Global.sLanguage[1561], MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
                    Global.isAdaptiveWorkMode = false;
                    o.CurrentForm.OpenActions = OpenAction.OpenReadonly;
                    VersionStatus = ConfigPackager.VersionStatus.OpenReadonly;
                    LoadVersion();
                    RefreshPanel(true);
                }

                // When a ParameterTextBox or LTLcontainer holds focus, TextBoxLeave is called on
                // it first, as if focus had left it.
                if (base.ActiveControl is ParameterTextBox
                    || base.ActiveControl is LTLcontainer)
                    o.TextBoxLeave(this.ActiveControl, null);
                Global.IsEditMode = true;
                Global.bIsSaveChange = true;
                MakeAllTabsVisible();
                SetSelectionPagebyTab(true);
                InitGroup(Global.MainDashboard, false);
            }

            // Runs in both directions, after Global.IsEditMode already holds the new mode.
            o.LoadConfiguration();
            this.RefreshControls();
            this.ToggleControls();


            // Leaving edit mode: every visible tab with a page id in its Tag, in both docking
            // tabs, gets the conditions of the matching page, and then value updates start. The
            // cast of Controls[0] runs before the Tag check, so every tab page needs a DBPanel as
            // its first control. If no page id matches, pg is null and is passed on as is.
            if (!Global.IsEditMode)
            {
                foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
                {
                    var panel = (DBPanel)tp.Controls[0];
                    if (tp.Tag != null && tp.TabVisible)
                    {
                        var pg = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                        conditions.SetConditionPage(panel, pg);
                    }
                }

                foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
                {
                    var panel = (DBPanel)tp.Controls[0];
                    if (tp.Tag != null && tp.TabVisible)
                    {
                        var pg = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();
                        conditions.SetConditionPage(panel, pg);
                    }
                }

                this.StartUpdateValues();
            }

            RefreshPanel(true);

        }

        private void RibbonButton36_Click(object sender, EventArgs e)
        {

            // Opens the conditions dialog for Global.ActivePage modally, owned by this form.
            var form = new FrmConditions(Global.ActivePage)
            { ShowInTaskbar = false };
            form.ShowDialog(this);
        }

        private void RibbonButton69_Click(object sender, EventArgs e)
        {
            var form = new FrmParameterReplce(Global.ActivePage)
            { ShowInTaskbar = false };

            // Only an OK result refreshes the controls; the tree is rebuilt only while
            // Global.bBoundVisible is set.
            if (form.ShowDialog(this) == DialogResult.OK)
            {
                UpdateControls();
                if (Global.bBoundVisible)
                    InitTree();
            }
        }

        private void RibbonToggleButton8_Click(object sender, EventArgs e)
        {
            // LockUnlockWindow returns the lock handle through hLockClient. A zero handle and a
            // non-zero handle each select a different caption from the language table.
            Global.MainParameters.LockUnlockWindow.Invoke(this, out this.hLockClient, "DashBoard");
            if (this.hLockClient == 0)
                this.ribbonToggleButton8.Text = Global.sLanguage[1521];
            else
                this.ribbonToggleButton8.Text = Global.sLanguage[1520];
        }

        private void RibbonToggleButton7_Click(object sender, EventArgs e)
        {
        }

        internal void ShowPropertyGrid()
        {
            // Outside edit mode the dock is always hidden. Inside it, the dock shows when either
            // the property grid or the bound view is enabled, while the property tab follows only
            // bGridPropertyVisible.
            if (Global.IsEditMode)
            {
                this.c1CommandDock3.Visible = Global.bGridPropertyVisible || Global.bBoundVisible;
                this.c1DockingTabPage4.TabVisible = Global.bGridPropertyVisible;
                this.c1DockingTab4.SelectedIndex = this.c1DockingTabPage4.TabIndex;
                userPropertyGrid.RefreshPG();

            }
            else
                this.c1CommandDock3.Visible = false;
        }

        #region Functionality Update Control when RefreshMenu

        /// <summary>
        /// Walks every control on the first child of each tab page in both docking tabs. It finds
        /// the control's object by its Tag within the page named by the tab's Tag and reapplies
        /// that object's properties. When the control is the single selected one, the object is
        /// also rebound to the property grid.
        /// </summary>
        private void UpdateControls()
        {
            try
            {
                foreach (C1DockingTabPage tp in this.c1DockingTab1.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        var page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();

                        // ctrl.Tag.ToString() is called on every control, so each control on the
                        // panel is expected to carry a Tag.
                        foreach (Control ctrl in tp.Controls[0].Controls)
                        {
                            var dashObject = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
                            if (dashObject != null)
                            {
                                UpdateProperies(ctrl, dashObject);
                                if (Global.SelectedControls.Count == 1)
                                {
                                    if (Global.SelectedControls[0].Tag.ToString() == dashObject.Id)
                                        this.userPropertyGrid.SetObject(dashObject, Global.SelectedControls[0]);
                                }
                            }
                        }

                    }
                }

                foreach (C1DockingTabPage tp in this.c1DockingTab2.TabPages)
                {
                    // Unlike the first loop, this one has no Tag check on the tab page and looks
                    // the page up again for each control.
                    foreach (Control ctrl in tp.Controls[0].Controls)
                    {
                        var page = Global.MainDashboard.PageList.Where(m => m.Id == tp.Tag.ToString()).FirstOrDefault();

                        var dashObject = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
                        if (dashObject != null)
                        {
                            UpdateProperies(ctrl, dashObject);
                            if (Global.SelectedControls.Count == 1)
                            {
                                if (Global.SelectedControls[0].Tag.ToString() == dashObject.Id)
                                    this.userPropertyGrid.SetObject(dashObject, Global.SelectedControls[0]);
                            }
                        }

                    }
                }

                ((Control)userPropertyGrid.TagPG).Update();
                ((Control)userPropertyGrid.TagPG).Invalidate();
            }
            catch (Exception ex)
            {
                // Any exception ends the whole pass, and it is reported in a message box.
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Applies dashObject to the control or page given as sender. With exactly one control
        /// selected, Global.genObject is rebuilt from the object's properties and the resize frame
        /// is hidden during the update and shown again at the end. The panel that frame is drawn on
        /// is the selected control's panel, unless one of the page branches below replaces it.
        /// </summary>
        internal void UpdateProperies(object sender, object dashObject, Point offset = default(Point))
        {
            DBPanel panel = null;

            if (Global.SelectedControls.Count == 1)
            {
                panel = Functions.FindPanelOfControl(Global.SelectedControls[0]);

                Global.genObject.Clear();
                // Each public property becomes a CustomProperty holding its current value. The
                // category is taken from the first CategoryAttribute, or "General properties" when
                // there is none.
                foreach (var prop in dashObject.GetType().GetProperties())
                {
                    var attributesCategory = (CategoryAttribute[])prop.GetCustomAttributes(typeof(CategoryAttribute), false);
                    CustomProperty property;
                    if (attributesCategory.Length != 0)
                        property = new CustomProperty(prop.Name, prop.GetValue(dashObject, null), false, attributesCategory[0].Category);
                    else
                        property = new CustomProperty(prop.Name, prop.GetValue(dashObject, null), false, "General properties");
                    Global.genObject.Add(property);
                }
                // Hidden here and shown again at the end, once Global.controlRectangle holds the
                // updated bounds.
                panel.DrawResizeRectangle(SizableRectAction.Hide);
            }

            var source = (System.Windows.Forms.Control)sender;
            if (dashObject is DashObject)
            {
                ((DashObject)dashObject).Update(source, false);
                ((DashObject)dashObject).SetTooltip(source, this);
            }

            // GetType() == typeof(...) matches the exact type only, so a subclass of DBPanel,
            // C1DockingTab or C1DockingTabPage takes none of these branches. In each branch
            // dashObject must be a Pages.
            if (sender.GetType() == typeof(DBPanel))
            {
                panel = (DBPanel)sender;
                var tp = (C1DockingTabPage)panel.Parent;
                Pages page = (Pages)dashObject;
                tp.Text = Translation.GetCaption(page);
                panel.BackColor = page.PanelColor;

                // Negative margins are written back as zero before use, so a MarginRight of -5
                // becomes 0 and AutoScrollMargin never receives a negative size.
                if (page.MarginRight < 0)
                    page.MarginRight = 0;
                if (page.MarginBottom < 0)
                    page.MarginBottom = 0;

                panel.AutoScrollMargin = new Size(page.MarginRight, page.MarginBottom);
            }

            if (sender.GetType() == typeof(C1DockingTab))
            {
                var tabControl = (C1DockingTab)sender;
                Pages page = (Pages)dashObject;
                // The panel is the DBPanel whose Tag equals the selected tab's Tag; if none
                // matches, panel is null.
                panel = tabControl.SelectedTab.Controls.OfType<DBPanel>().Where(x => x.Tag.ToString() == tabControl.SelectedTab.Tag.ToString()).FirstOrDefault();
                tabControl.SelectedTab.Text = Translation.GetCaption(page);
                panel.BackColor = page.PanelColor;

                if (page.MarginRight < 0)
                    page.MarginRight = 0;
                if (page.MarginBottom < 0)
                    page.MarginBottom = 0;

                panel.AutoScrollMargin = new Size(page.MarginRight, page.MarginBottom);
            }

            if (sender.GetType() == typeof(C1DockingTabPage))
            {
                var tp = (C1DockingTabPage)sender;
                Pages page = (Pages)dashObject;
                // Same Tag matching as for the selected tab, applied to this tab page.
                panel = tp.Controls.OfType<DBPanel>().Where(x => x.Tag.ToString() == tp.Tag.ToString()).FirstOrDefault();
                tp.Text = Translation.GetCaption(page);
                panel.BackColor = page.PanelColor;

                if (page.MarginRight < 0)
                    page.MarginRight = 0;
                if (page.MarginBottom < 0)
                    page.MarginBottom = 0;

                panel.AutoScrollMargin = new Size(page.MarginRight, page.MarginBottom);
            }

            if (Global.SelectedControls.Count == 1)
            {
                // The frame is drawn from the sender's bounds on the panel variable as last
                // assigned above.
                Global.controlRectangle = ((System.Windows.Forms.Control)sender).Bounds;
                panel.DrawResizeRectangle(SizableRectAction.Show);
            }
        }

        #endregion

        private void DashboardForm_KeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                // Ctrl+Q goes to the parameter module's key handler and is not processed further
                // here.
                if (e.KeyCode == Keys.Q && e.Modifiers == Keys.Control)
                {
                    Form form = this;
                    Global.MainParameters.GlobalKeyHandler(e, out form);
                    return;
                }

                if (this.ActiveControl == null)
                    return;

                // Keys are left to the grid when a C1FlexGrid, or a control whose parent is one,
                // has focus.
                if (this.ActiveControl.Parent != null && this.ActiveControl.Parent.GetType() == typeof(C1FlexGrid))
                    return;

                if (this.ActiveControl.GetType() == typeof(C1FlexGrid))
                    return;

                o.GlobalKeyHandler(sender, e);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        private void DashboardForm_KeyUp(object sender, KeyEventArgs e)
        {
            // The cursor is only changed when its Tag is set. It becomes SizeAll while
            // Global.bIsMove is set and Default otherwise.
            if (this.Cursor.Tag == null)
                return;

            if (Global.bIsMove)
            {
                this.Cursor = Cursors.SizeAll;
                return;
            }
            this.Cursor = Cursors.Default;
        }

        private void DashboardForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                // Set first so other handlers can tell that closing is under way.
                Global.isFormClosing = true;
                
                // The dock size is kept only when the dock is shown and not auto-hiding. Height is
                // stored when docked at the bottom and width otherwise.
                if (c1CommandDock1.Visible && !c1DockingTab3.AutoHiding)
                    LeftPanelWidth = Global.MainDashboard.Configuration.PanelDock == Enums.PanelDock.Bottom ? c1CommandDock1.Height : c1CommandDock1.Width;

                Global.LeftPanelVisible = c1DockingTab3.AutoHiding ? false : true;

                // A missing FileId gets a new GUID before it is copied to Global.FileId.
                if (Global.MainDashboard.FileId == null)
                    Global.MainDashboard.FileId = Guid.NewGuid().ToString();

                Global.FileId = Global.MainDashboard.FileId;

                // Without the temp folder the handler returns here, so no flashing is stopped, no
                // save prompt appears and the later cleanup is skipped.
                if (!Directory.Exists(Global.TempFolder))
                    return;

                var panels = o.FindActivePanel();
                // ToList takes a snapshot of the BulbImage controls before flashStop is called on
                // each.
                foreach (var img in panels[0].Controls.OfType<BulbImage>().Select(u => u).ToList())
                {
                    img.flashStop();
                }

                foreach (var img in panels[1].Controls.OfType<BulbImage>().Select(u => u).ToList())
                {
                    img.flashStop();
                }

                // The light version and read-only versions close without asking. Otherwise the
                // prompt appears only outside adaptive and demo mode, and only when IsEqualFiles
                // reports a difference.
                if (Global.kProgramLightVersion || this.VersionStatus == ConfigPackager.VersionStatus.OpenReadonly)
                {
                    e.Cancel = false;
                }
                else if (!Global.isAdaptiveWorkMode && !Global.bDemoVersion && !IsEqualFiles())
                {
                    // The "xxx" placeholder in the message text is replaced with the current file
                    // name.
                    var result = MessageBox.Show(Global.sLanguage[1645].Replace("xxx", Global.CurrentFile), Global.sLanguage[172],
                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
                    if (result == DialogResult.Yes)
                    {
                        // Yes saves through the ribbon save handler and closes, No closes without
                        // saving, and Cancel restores the visual selection and keeps the form
                        // open.
                        this.RibbonButton3_Click(sender, null);
                        e.Cancel = false;
                    }
                    else if (result == DialogResult.No)
                        e.Cancel = false;
                    else
                    {
                        this.s.SetVisualSelection(true);
                        e.Cancel = true;
                    }
                }

                if (!e.Cancel)
                {
                    c1DockingTab1.Focus();

                    // The same Invoke as the lock toggle is called, and only while a non-zero lock
                    // handle is held.
                    if (this.hLockClient != 0)
                        Global.MainParameters.LockUnlockWindow.Invoke(this, out this.hLockClient, "DashBoard");

                    Global.isAdaptiveWorkMode = false;
                    Clipboard.Clear();
                    // Deletes the temp folder recursively and clears the stored path. The empty
                    // catch swallows any failure here, and closing proceeds with whatever e.Cancel
                    // holds.
                    Directory.Delete(Global.TempFolder, true);
                    Global.TempFolder = "";
                }
            }
            catch
            {
            }
        }

        private void DashboardForm_SizeChanged(object sender, EventArgs e)
        {
            try
            {
                // Link labels are refreshed only for a selected tab of c1DockingTab1 whose Tag is
                // null; errors are ignored.
                if (c1DockingTab1.SelectedIndex != -1)
                {
                    if (c1DockingTab1.TabPages[c1DockingTab1.SelectedIndex].Tag == null)
                    {
                        var panel = (DBPanel)c1DockingTab1.TabPages[c1DockingTab1.SelectedIndex].Controls[0];
                        panel.RefreshLinkLabels();
                    }
                }
            }
            catch
            {
            }
        }

        private void DashboardForm_Activated(object sender, EventArgs e)
        {
            // The panel is refreshed with false on every activation of the form.
            this.RefreshPanel(false);
        }

        private void ParameterUpdated(Parameter par, string sValue = null)
        {
            o.FindActivePage();
            var panels = o.FindActivePanel();
            // The grid's selected row is read before FillCurrentPagesId runs and is used later as
            // an index into TabGroups.
            int rowSel = c1FlexGrid1.RowSel;
            o.FillCurrentPagesId();
            foreach (var pageId in Global.CurrentPagesId)
            {
                if (pageId != null)
                {
                    var pg = Global.MainDashboard.PageList.Where(x => x.Id == pageId).FirstOrDefault();
                    var panel = panels.Where(x => x.Tag != null && x.Tag.ToString() == pg.Id).FirstOrDefault();
                    // ActivePageParameters is indexed without ContainsKey, so every current page
                    // id needs an entry. A match needs the same lNumber and either a changed value
                    // or unit, or par being a text field whose lFieldRefNumber equals its own
                    // lNumber. If a page holds parameter 12 at 3 and par sets 12 to 5, it matches
                    // and is updated. If it already holds 5 with the same unit, nothing is done.
                    var parameter = Global.MainParameters.ActivePageParameters[pageId].Where(x => par != null && x.lNumber == par.lNumber &&
                                    (x.fValue != par.fValue || x.sUnit != par.sUnit || par.bText && par.lNumber == par.lFieldRefNumber)).FirstOrDefault();
                    if (parameter != null)
                    {
                        parameter.fValue = par.fValue;
                        parameter.sUnit = par.sUnit;

                        // Controls and conditions are only updated on pages that are loaded;
                        // unloaded pages just receive the new value.
                        if (pg.IsLoaded)
                        {
                            UpdateControlsValue(par, panel, pg, o);
                            conditions.SetConditions(panel, pg, par.lNumber);
                        }
                    }
                }
            }

            // The property grid is refreshed when the single selected object is bound to this
            // parameter number.
            if (Global.IsEditMode && Global.bGridPropertyVisible && Global.SelectedControls.Count == 1)
            {
                var selectedObject = (DashObject)o.CurrentForm.userPropertyGrid.propertyGrid1.SelectedObject;
                if (selectedObject.Parameter != null && selectedObject.Parameter.lNumber == par.lNumber)
                    o.CurrentForm.userPropertyGrid.RefreshPG();
            }

            // A second pass covers the pages of the tab group at the grid's selected row plus
            // every overview page, if they have a parameter list. Here only fValue is copied, not
            // the unit.
            foreach (var page in Global.MainDashboard.PageList.Where(x => x.GroupName == Global.MainDashboard.TabGroups[rowSel].ControlName || x.PageType == Enums.PageType.Overview).ToList())
            {
                if (Global.MainParameters.ActivePageParameters.ContainsKey(page.Id))
                {
                    var pageParameter = Global.MainParameters.ActivePageParameters[page.Id].Where(x => par != null && x.lNumber == par.lNumber).FirstOrDefault();
                    if (pageParameter != null)
                    {
                        pageParameter.fValue = par.fValue;
                        Parameter variableParameter;
                        // Short-circuit: outside adaptive mode the variable-parameter check is
                        // never called and conditions are always re-run. In adaptive mode they are
                        // skipped for parameters the file lists as variable.
                        if (!Global.isAdaptiveWorkMode || !Global.MainDashboard.IsListFromFileContainVariableParameter(par.lNumber, out variableParameter))
                            conditions.SetConditionPage(o.FindPanelofPage(page.Id), page, par.lNumber);
                    }
                }
            }
        }
    }
}
