/*
 * Drives the group grid (c1FlexGrid1) and the side docking tabs of the dashboard form. It shows
 * cell tooltips, renames a group's caption in place, and redraws the pages of the group picked in
 * the grid. It also rebuilds Global.MainDashboard.TabGroups in grid row order, remembers the side
 * panel size, and sets which ribbon buttons are enabled from VersionStatus and demo mode. Grid
 * rows are used directly as indexes into TabGroups. Column 0 shows "caption [ControlName]", column
 * 1 holds a flag read as bool, and column 2 holds the group Id. A rename runs StartEdit, then
 * KeyDownEdit, then AfterEdit; toolbar buttons 3–5 are off during the edit, and Escape or
 * AfterEdit turns them back on. The fields bIsAllLoaded and isNewAdded, together with
 * Global.IsEditMode, decide what most handlers do.
 */
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;

namespace WinDashboard
{
    public partial class DashboardForm : HwParameters.BasicForm
    {
        #region events
        /// <summary>
        /// Updates the tooltip only when the mouse reaches a different row, using the rowIndex
        /// field as the last row seen. Moving between columns of one row keeps the old tooltip.
        /// </summary>
        private void C1FlexGrid1_MouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                // MouseRow or MouseCol is -1 when the pointer is not over a cell, and then the
                // tooltip is left alone.
                if (rowIndex != c1FlexGrid1.MouseRow && c1FlexGrid1.MouseRow != -1 && c1FlexGrid1.MouseCol != -1)
                {
                    // The cell's user data is cast to string, so anything stored there must be a
                    // string or null, or the cast throws and the error box is shown.
                    var text = (string)c1FlexGrid1.GetUserData(c1FlexGrid1.MouseRow, c1FlexGrid1.MouseCol);
                    toolTip1.SetToolTip(c1FlexGrid1, text);
                }
                // Stored even when it is -1, so leaving the grid and coming back into the same row
                // sets the tooltip again.
                rowIndex = c1FlexGrid1.MouseRow;
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Swaps the shown "caption [ControlName]" for the bare caption in both the editor and the
        /// cell, so the user edits only the caption. It also turns off toolbar buttons 1–5 until
        /// the edit ends. Any exception, for example an editor that is not a TextBox, is swallowed
        /// without a message.
        /// </summary>
        private void C1FlexGrid1_StartEdit(object sender, RowColEventArgs e)
        {
            try
            {
                (c1FlexGrid1.Editor as TextBox).Text = Translation.GetCaption(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel], 0);
                c1FlexGrid1[c1FlexGrid1.RowSel, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel], 0);
                toolStripButton1.Enabled = false;
                toolStripButton2.Enabled = false;
                toolStripButton3.Enabled = false;
                toolStripButton4.Enabled = false;
                toolStripButton5.Enabled = false;
            }
            catch
            { }
        }
        /// <summary>
        /// Before the selection leaves a row, records the Tag of the page now showing as that
        /// group's FirstPageId. The group is found by matching column 2 against TabGroups Ids. If
        /// no Id matches, FirstOrDefault gives null, the assignment throws, and the error box is
        /// shown.
        /// </summary>
        private void C1FlexGrid1_BeforeRowColChange(object sender, RangeEventArgs e)
        {
            try
            {
                if (bIsAllLoaded && isNewAdded)
                {
                    // This local hides the rowIndex field used by the tooltip code, so the tooltip
                    // tracking is not changed here.
                    var rowIndex = c1FlexGrid1.RowSel;
                    if (c1FlexGrid1.Rows.Count == 0)
                    {
                        return;
                    }
                    // The page taken as showing is the first docking page whose first child
                    // control is visible.
                    var page = c1DockingTab1.TabPages.OfType<C1DockingTabPage>()
                        .Where(nn => nn.Controls[0].Visible).FirstOrDefault();
                    if (page != null && page.Tag != null)
                    {
                        Global.MainDashboard.TabGroups.Where(x => x.Id == c1FlexGrid1[rowIndex, 2].ToString()).FirstOrDefault().FirstPageId = page.Tag.ToString();
                    }

                }
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Redraws for the newly selected group while window painting is locked. The finally block
        /// unlocks it on every path, including the early returns when the grid has no rows.
        /// </summary>
        private void C1FlexGrid1_RowColChange(object sender, EventArgs e)
        {
            try
            {
                LockWindowUpdate(Handle.ToInt32());
                var rowIndex = c1FlexGrid1.RowSel;
                // In edit mode, a group is only redrawn after loading has finished and isNewAdded
                // is set. The up/down and delete/edit buttons are refreshed for every row change.
                if (Global.IsEditMode)
                {
                    if (isNewAdded && bIsAllLoaded)
                    {
                        Global.bIsByComboChange = false;
                        if (c1FlexGrid1.Rows.Count == 0)
                        {
                            return;
                        }
                        // A group already marked Selected is not redrawn or selected again. This
                        // keeps repeated row changes on the same group from redoing the page
                        // drawing and the property grid setup.
                        if (!Global.MainDashboard.TabGroups[rowIndex].Selected)
                        {
                            o.CutCopyButtonEnabled(false);
                            Global.MainDashboard.DrawPagesGroup(o, Global.MainDashboard.TabGroups[rowIndex].ControlName);
                            Selection.SetSelectionGroups(Global.MainDashboard.TabGroups[rowIndex].ControlName);
                            // The group itself becomes the property grid object. The combo label
                            // is built from ControlName plus the group name resource, e.g. "grp1 "
                            // followed by that text.
                            userPropertyGrid.SelectedObject = Global.MainDashboard.TabGroups[rowIndex];
                            userPropertyGrid.TagPG = null;
                            userPropertyGrid.Refreshc1Combo(Global.MainDashboard.TabGroups[rowIndex].ControlName + " " + Properties.Resources.GroupName);
                        }
                    }

                    FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
                    SetGroupDeleteEditEnabled();
                }
                else
                {
                    // In view mode, the selected group's pages are drawn and the docking caption
                    // becomes the language entry 1561, " - ", and the group caption.
                    // StartUpdateValues then runs for the newly drawn pages.
                    if (c1FlexGrid1.Rows.Count == 0)
                    {
                        return;
                    }
                    if (bIsAllLoaded)
                    {
                        Global.MainDashboard.DrawPagesGroup(o, Global.MainDashboard.TabGroups[rowIndex].ControlName);
                        c1DockingTabPage1.CaptionText = "";
                        c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " + Translation.GetCaption(Global.MainDashboard.TabGroups[rowIndex], 0);
                        StartUpdateValues();
                    }
                }
                c1DockingTabPage5.Focus();
                // oldIndex keeps the row that ended up selected.
                oldIndex = c1FlexGrid1.RowSel;
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
            finally
            {
                LockWindowUpdate(0);
            }
        }
        /// <summary>
        /// Restores the toolbar after an edit and rebuilds the column 0 display. If the cell was
        /// left blank, the stored caption is shown again. Otherwise the property grid is refreshed
        /// and the dock caption gains " - Edit Mode". In both cases the cell becomes, for caption
        /// "Pumps" and ControlName "grp1", "Pumps [grp1]". The new caption is already saved by
        /// KeyDownEdit before FinishEditing leads here.
        /// </summary>
        private void C1FlexGrid1_AfterEdit(object sender, RowColEventArgs e)
        {
            try
            {
                var rowIndex = c1FlexGrid1.RowSel;
                c1FlexGrid1.EndUpdate();
                FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
                toolStripButton3.Enabled = true;
                toolStripButton4.Enabled = true;
                toolStripButton5.Enabled = true;
                // Throws if the cell value is null, and the exception goes to the error box.
                if (c1FlexGrid1[rowIndex, 0].ToString().Trim().Length == 0)
                {
                    c1FlexGrid1[rowIndex, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[rowIndex], 0) + " [" + Global.MainDashboard.TabGroups[rowIndex].ControlName + "]";
                }
                else
                {
                    userPropertyGrid.RefreshPG();
                    c1DockingTabPage1.CaptionText = "";
                    c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " + Translation.GetCaption(Global.MainDashboard.TabGroups[rowIndex], 0) + " - Edit Mode";
                    c1FlexGrid1[rowIndex, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[rowIndex], 0) + " [" + Global.MainDashboard.TabGroups[rowIndex].ControlName + "]";
                }
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Return starts an edit only in edit mode and only for groups that are not the default.
        /// Default groups, and every row in view mode, get row editing switched off instead.
        /// </summary>
        private void C1FlexGrid1_KeyDown(object sender, KeyEventArgs e)
        {

            if (e.KeyCode == Keys.Return)
            {
                var rowIndex = c1FlexGrid1.RowSel;
                if (Global.IsEditMode)
                {
                    if(Global.MainDashboard.TabGroups[rowIndex].IsDefault)
                    {
                        c1FlexGrid1.Rows[rowIndex].AllowEditing = false;
                    }
                    else
                    {
                        c1FlexGrid1.StartEditing();
                    }                  
                }
                else
                {
                    c1FlexGrid1.Rows[rowIndex].AllowEditing = false;
                }
            }
        }
        /// <summary>
        /// Handles keys inside the caption editor. Return with blank text puts the stored caption
        /// back and stays in the editor. Any other text is saved through Translation.saveCaption
        /// before FinishEditing, so AfterEdit already sees the new caption. There is no try block
        /// here, so an editor that is not a TextBox throws from the cast.
        /// </summary>
        private void C1FlexGrid1_KeyDownEdit(object sender, KeyEditEventArgs e)
        {
            var tb = ((TextBox)c1FlexGrid1.Editor);
            if (e.KeyCode == Keys.Return)
            {
                var rowIndex = c1FlexGrid1.RowSel;
                if (tb.Text.Trim().Length == 0)
                {
                    tb.Text = Translation.GetCaption(Global.MainDashboard.TabGroups[rowIndex], 0);
                }
                else
                {
                    Translation.saveCaption(Global.MainDashboard.TabGroups[rowIndex], tb.Text);
                    c1FlexGrid1.FinishEditing();
                    userPropertyGrid.RefreshPG();
                }
            }

            // Right or Left with more than one character selected moves the caret to the end and
            // clears the selection, so the arrow does not just collapse the selection at its
            // start.
            if (e.KeyCode == Keys.Right)
            {
                if (tb.SelectedText.Length > 1)
                {
                    tb.Select(tb.Text.Length, 0);
                }
            }

            if (e.KeyCode == Keys.Left)
            {
                if (tb.SelectedText.Length > 1)
                {
                    tb.Select(tb.Text.Length, 0);
                }
            }
            // Escape restores the "caption [ControlName]" display and the toolbar buttons; no
            // caption is saved.
            if (e.KeyCode == Keys.Escape)
            {
                FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
                c1FlexGrid1[c1FlexGrid1.RowSel, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel], 0) + " [" + Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].ControlName + "]";
                toolStripButton3.Enabled = true;
                toolStripButton4.Enabled = true;
                toolStripButton5.Enabled = true;
            }
        }
        /// <summary>
        /// Enables buttons 4 and 5 only when groups exist and column 1 of the selected row reads
        /// false. A negative RowSel means no row is selected, and the buttons are left as they are.
        /// </summary>
        private void SetGroupDeleteEditEnabled()
        {
            int rowIndex = c1FlexGrid1.RowSel;
            if (rowIndex < 0)
            {
                return;
            }
            if (Global.MainDashboard.TabGroups.Count == 0 ||
                Convert.ToBoolean(c1FlexGrid1[rowIndex, 1]))
            {
                toolStripButton4.Enabled = false;
                toolStripButton5.Enabled = false;
            }
            else
            {
                toolStripButton4.Enabled = true;
                toolStripButton5.Enabled = true;
            }
        }
        /// <summary>
        /// Rebuilds TabGroups in the order of the grid rows. Deep copies are taken first because
        /// TabGroups is cleared before the rows are read. Each row's column 2 Id picks its copy,
        /// and rows whose Id matches no copy are skipped. If no row matches, the default group copy
        /// is added on its own. With an empty grid the loop never runs, defaultGroup stays null,
        /// and TabGroups ends up empty.
        /// </summary>
        private void SaveGroups()
        {
            Collection<Group> groupCopies = new Collection<Group>();
            foreach (var item in Global.MainDashboard.TabGroups)
            {
                var group = (Group)Functions.DeepClone(item);
                // Selected is set again on the copy, so a selected group stays selected whether or
                // not DeepClone keeps that flag.
                if(item.Selected)
                {
                    group.Selected = true;
                }
                groupCopies.Add(group);
            }
            Global.MainDashboard.TabGroups.Clear();
            Group defaultGroup = null;
            for (int i = 0; i < c1FlexGrid1.Rows.Count; i++)
            {
                Group group = new Group();
                group = groupCopies.Where(x => x.Id == c1FlexGrid1[i, 2].ToString()).FirstOrDefault();
                // The default group is looked up once, on the first row, and reused after that.
                if (defaultGroup == null)
                {
                    defaultGroup = groupCopies.Where(x => x.IsDefault).FirstOrDefault();
                }
                if (group != null)
                {
                    Global.MainDashboard.TabGroups.Add(group);
                }

            }
            if (Global.MainDashboard.TabGroups.Count < 1 && defaultGroup != null)
                Global.MainDashboard.TabGroups.Add(defaultGroup);
        }
        /// <summary>
        /// Clicking the group tab page focuses the grid and then runs the grid's MouseDown handler
        /// as a left click. The grid's Location is used as the coordinates, and sender is null.
        /// </summary>
        private void c1DockingTabPage5_Click(object sender, EventArgs e)
        {
            try
            {
                c1FlexGrid1.Focus();
                C1FlexGrid1_MouseDown(null, new MouseEventArgs(MouseButtons.Left, 1, c1FlexGrid1.Location.X, c1FlexGrid1.Location.Y, 0));
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Tab 0 of c1DockingTab3 is the page view and tab 1 the group view; the page buttons are
        /// on only for tab 0 in edit mode. In edit mode, s.CurPage is moved to the page whose Id
        /// equals the Tag of the inner tab on c1DockingTabPage2, but only if it differs. Focus then
        /// goes to the nested control of that inner tab.
        /// </summary>
        private void c1DockingTab3_Click(object sender, EventArgs e)
        {
            try
            {
                if (Disposing)
                    return;
                if (c1DockingTab3.SelectedIndex == 0)
                {
                    if (Global.IsEditMode)
                        SetPageButtonsEnabled(true);
                    if (bIsAllLoaded)
                    {
                        if (Global.IsEditMode)
                        {
                            // The null check comes first, so a missing current page is reselected
                            // without reading its Id.
                            if (s.CurPage == null || s.CurPage.Id != ((C1DockingTab)c1DockingTabPage2.Controls[0]).SelectedTab.Tag.ToString())
                            {
                                Global.bIsByComboChange = false;
                                s.CurPage = Global.MainDashboard.PageList.Where(n => n.Id == ((C1DockingTab)c1DockingTabPage2.Controls[0]).SelectedTab.Tag.ToString()).FirstOrDefault();
                                Global.ActivePage = s.CurPage;
                                s.ChangePageSelection(false);
                            }
                        }
                        ((C1DockingTab)c1DockingTabPage2.Controls[0]).Controls[0].Controls[0].Focus();
                    }

                }

                if (c1DockingTab3.SelectedIndex == 1)
                    SetPageButtonsEnabled(false);
             }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Same sync as the click handler, but leaving for tab 0 also clears the group selection in
        /// edit mode. It does nothing further when s.CurPage is null.
        /// </summary>
        private void c1DockingTab3_SelectedTabChanged(object sender, EventArgs e)
        {
            try
            {
                if (Disposing)
                    return;
                if (c1DockingTab3.SelectedIndex == 0)
                {
                    if (Global.IsEditMode)
                    {
                        SetPageButtonsEnabled(true);
                        Selection.RemoveSelectionGroups();
                    }
                    if (bIsAllLoaded)
                    {
                        if(s.CurPage == null)
                        {
                            return;
                        }
                        if (Global.IsEditMode && s.CurPage.Id != ((C1DockingTab)c1DockingTabPage2.Controls[0]).SelectedTab.Tag.ToString())
                        {
                            Global.bIsByComboChange = false;
                            s.CurPage = Global.MainDashboard.PageList.Where(n => n.Id == ((C1DockingTab)c1DockingTabPage2.Controls[0]).SelectedTab.Tag.ToString()).FirstOrDefault();
                            Global.ActivePage = s.CurPage;
                            s.ChangePageSelection(false);
                        }
                    }
                }
                // Moving to the group view in edit mode selects the current grid row's group,
                // unless it is already Selected. It sets the current page from the Tag of the
                // inner tab on c1DockingTabPage1, or null when that tab has no Tag. It then fills
                // the property grid the same way as RowColChange.
                if (c1DockingTab3.SelectedIndex == 1)
                {
                        // Used as a TabGroups index as is; a RowSel of -1 throws, and the catch
                        // shows the error box.
                        var rowIndex = c1FlexGrid1.RowSel;

                        if (Global.IsEditMode)
                        {
                            SetPageButtonsEnabled(false);
                            if (!Global.MainDashboard.TabGroups[rowIndex].Selected)
                            {
                                Global.bIsByComboChange = false;
                                if (((C1.Win.C1Command.C1DockingTab)c1DockingTabPage1.Controls[0]).SelectedTab.Tag != null)
                                {
                                    s.CurPage = Global.MainDashboard.PageList.Where(n => n.Id == ((C1DockingTab)c1DockingTabPage1.Controls[0]).SelectedTab.Tag.ToString()).FirstOrDefault();
                                    Global.ActivePage = s.CurPage;
                                    s.ChangePageSelection(true);
                                }
                                else
                                {
                                    s.CurPage = null;
                                    s.ChangePageSelection(true);
                                }
                                Selection.SetSelectionGroups(Global.MainDashboard.TabGroups[rowIndex].ControlName);
                                userPropertyGrid.SelectedObject = Global.MainDashboard.TabGroups[rowIndex];
                                userPropertyGrid.TagPG = null;
                                userPropertyGrid.Refreshc1Combo(Global.MainDashboard.TabGroups[rowIndex].ControlName + " " + Properties.Resources.GroupName);

                            }
                        }
                }
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }

        }
        /// <summary>
        /// Shows the page tab and selects it, using its TabIndex as the tab position, then runs its
        /// click handler with null arguments.
        /// </summary>
        private void RibbonButton60_Click(object sender, EventArgs e)
        {
            c1DockingTabPage2.TabVisible = true;
            c1DockingTabPage2.Visible = true;
            c1DockingTab3.SelectedIndex = c1DockingTabPage2.TabIndex;
            C1DockingTabPage2_Click(null, null);
        }
        /// <summary>
        /// Shows the group tab page in c1DockingTab3 and selects it by its TabIndex.
        /// </summary>
        private void RibbonButton61_Click(object sender, EventArgs e)
        {
            c1DockingTabPage5.TabVisible = true;
            c1DockingTabPage5.Visible = true;
            c1DockingTab3.SelectedIndex = c1DockingTabPage5.TabIndex;
        }
        /// <summary>
        /// Shows c1DockingTabPage4 in c1DockingTab4 and selects it by its TabIndex.
        /// </summary>
        private void RibbonButton59_Click(object sender, EventArgs e)
        {
            c1DockingTabPage4.TabVisible = true;
            c1DockingTabPage4.Visible = true;
            c1DockingTab4.SelectedIndex = c1DockingTabPage4.TabIndex;
        }
        /// <summary>
        /// Shows c1DockingTabPage3 in c1DockingTab4 and selects it by its TabIndex.
        /// </summary>
        private void RibbonButton37_Click(object sender, EventArgs e)
        {
            c1DockingTabPage3.TabVisible = true;
            c1DockingTabPage3.Visible = true;
            c1DockingTab4.SelectedIndex = c1DockingTabPage3.TabIndex;
        }
        /// <summary>
        /// When the panel is pinned (not auto-hiding), the saved LeftPanelWidth is applied as the
        /// width for a left dock or the height for a bottom dock. Tabs are shown only if the group
        /// page is visible. While auto-hiding, tabs are forced on when groups or the overview are
        /// configured.
        /// </summary>
        private void C1DockingTab3_AutoHidingChanged(object sender, EventArgs e)
        {
            if (!c1DockingTab3.AutoHiding)
            {
                c1DockingTab2.TabStyle = C1.Win.C1Command.TabStyleEnum.Dot;
                c1DockingTab2.VisualStyle = C1.Win.C1Command.VisualStyle.RibbonOffice2007Black;
                if (Global.MainDashboard.Configuration.PanelDock == WinDashboard.Dashboard.Enums.PanelDock.Left)
                {
                    c1CommandDock1.Width = LeftPanelWidth;
                }
                if (Global.MainDashboard.Configuration.PanelDock == WinDashboard.Dashboard.Enums.PanelDock.Bottom)
                {
                    c1CommandDock1.Height = LeftPanelWidth;
                }
                c1DockingTab3.ShowTabs = c1DockingTabPage5.TabVisible;
            }
            else
            {
                if (Global.MainDashboard.Configuration.ShowGroups || Global.MainDashboard.Configuration.ShowOvewView)
                    c1DockingTab3.ShowTabs = true;
            }
        }
        /// <summary>
        /// Records the panel's current size after loading, but only while the ribbon is on the
        /// form. A left dock stores the width and a bottom dock the height, both in LeftPanelWidth.
        /// Sizes of 23 or 0 are not recorded. In edit mode the value is also written to the
        /// dashboard configuration.
        /// </summary>
        private void c1DockingTab3_SizeChanged(object sender, EventArgs e)
        {
            if (bIsAllLoaded)
            {
                if (Controls.Contains(c1Ribbon1))
                {
                    if (Global.MainDashboard.Configuration.PanelDock == WinDashboard.Dashboard.Enums.PanelDock.Left)
                    {
                        if (c1CommandDock1.Width != 23 && c1CommandDock1.Width != 0)
                        {
                            if (Global.IsEditMode)
                                Global.MainDashboard.Configuration.LeftPanelWidth = c1CommandDock1.Width;
                            LeftPanelWidth = c1CommandDock1.Width;
                        }
                    }
                    
                    if (Global.MainDashboard.Configuration.PanelDock == WinDashboard.Dashboard.Enums.PanelDock.Bottom)
                    {
                        if (c1CommandDock1.Height != 23 && c1CommandDock1.Height != 0)
                        {
                            if (Global.IsEditMode)
                                Global.MainDashboard.Configuration.LeftPanelWidth = c1CommandDock1.Height;
                            LeftPanelWidth = c1CommandDock1.Height;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Developer and DeviceManufacturer force edit mode and lock the toggle in its pressed
        /// state; only Developer also disables buttons 14 and 3. DataOwner leaves IsEditMode as it
        /// is and disables button 3 in adaptive work mode. The demo check runs last, so it can
        /// still turn buttons off.
        /// </summary>
        private void UseVersionStatus()
        {
            try
            {
                switch (VersionStatus)
                {
                    case HwParameters.ConfigPackager.VersionStatus.Developer:
                        Global.IsEditMode = true;
                        ribbonToggleButton1.Enabled = false;
                        ribbonButton14.Enabled = false;
                        ribbonButton3.Enabled = false;
                        ribbonToggleButton1.Pressed = true;
                        break;
                    case HwParameters.ConfigPackager.VersionStatus.DeviceManufacturer:
                        Global.IsEditMode = true;
                        ribbonToggleButton1.Enabled = false;
                        ribbonToggleButton1.Pressed = true;
                        ribbonButton14.Enabled = true;
                        ribbonButton3.Enabled = true;
                        break;
                    case HwParameters.ConfigPackager.VersionStatus.DataOwner:
                        ribbonToggleButton1.Enabled = true;
                        ribbonButton14.Enabled = true;
                        ribbonButton3.Enabled = Global.isAdaptiveWorkMode ? false : true;
                        break;
                    default:
                        break;
                }
                // Passing false means this call can only disable buttons in demo mode and never
                // calls back into UseVersionStatus.
                CheckDongleAvailable(false);
            }
            catch (System.Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// In demo mode, five ribbon buttons are disabled. Otherwise, with bSetStandartState true,
        /// all five are enabled and UseVersionStatus reapplies the per-status limits. That method
        /// calls back here with false, so the two methods do not loop.
        /// </summary>
        private void CheckDongleAvailable(bool bSetStandartState)
        {
            if (Global.bDemoVersion)
            {
                ribbonToggleButton1.Enabled = false;
                ribbonButton14.Enabled = false;
                ribbonButton48.Enabled = false;
                ribbonButton3.Enabled = false;
                ribbonButton29.Enabled = false;
            }
            else
            {
                if (bSetStandartState)
                {
                    ribbonToggleButton1.Enabled = true;
                    ribbonButton14.Enabled = true;
                    ribbonButton48.Enabled = true;
                    ribbonButton3.Enabled = true;
                    ribbonButton29.Enabled = true;
                    UseVersionStatus();
                }
            }
        }
        #endregion
    }
}
