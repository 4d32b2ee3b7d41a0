/*
 * Builds and drives the dashboard editor's right-click menus. The Menu* methods add items to a
 * ContextMenuStrip, each tagged with a SidebarType. OnSubMenuOpening then sets each item's
 * visibility, text and enabled state from edit mode, the current selection and the control under
 * the mouse. OnMenuClick and OnSubMenuClick dispatch on the SidebarType in the clicked item's Tag.
 * Control actions work on SourceControl or Global.SelectedControls and update the owning page's
 * data, while page actions read a PageLight from the menu's Tag. Assigning a function to a button
 * relies on OnSubMenuOpening having stored the button in the menu's Tag, and on item Names
 * matching the button's FuncNameDisplay.
 */
namespace WinDashboard.Dashboard
{
    using C1.Win.C1Input;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using WinDashboard.HelperControls;
    using WinDashboard.Properties;
    using WinDashboard.PropertyForms;
    using WinDashboard.SetControls;
    using WinDashboard.UserControls;
    using WinDashboard.Dashboard.Enums;
    using WinDashboard.HelperControls.Enums;
    using WinDashboard.PropertyForms.Enums;

    /// <summary>
    /// This class provides the DBMenu functionality.
    /// </summary>
    internal class DBMenuStrip
    {
        /// <summary>
        /// Gets the Helper.
        /// </summary>
        private Helper o { set; get; }

        /// <summary>
        /// constructor of class
        /// </summary>
        /// <param name="o">Helper</param>
        internal DBMenuStrip(Helper o)
        {
            // Stores the Helper that every action uses for copy, paste, delete, selection and
            // access to the current form.
            this.o = o;
        }

        /// <summary>
        /// This function is used for MenuClick action.
        /// </summary>
        /// <param name="sender">object</param>
        /// <param name="e">EventArgs</param>
        internal void OnMenuClick(object sender, EventArgs e)
        {
            // Each branch is a separate if on the same Tag, so only the action whose SidebarType
            // matches runs. Any exception an action throws, including a failed cast of sender or
            // Tag, is caught and shown through Global.ErrorMessageBox instead of escaping the
            // event handler.
            try
            {
                ToolStripMenuItem tm = (ToolStripMenuItem)sender;
                if (tm.Tag != null)
                {
                    // Items wired to this handler sit directly on the context menu, so Owner is
                    // the menu whose SourceControl and Tag the actions read.
                    ContextMenuStrip contextMenu = (ContextMenuStrip)tm.Owner;
                    if ((SidebarType)tm.Tag == SidebarType.BringToFront)
                    {
                        BringToFront(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.SendToBack)
                    {
                        SendToBack(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.DeleteControl)
                    {
                        DeleteControl(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.CopyControl)
                    {
                        CopyControl(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.PasteControl)
                    {
                        PasteControl(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.PasteControlWithConditions)
                    {
                        PasteControl(contextMenu, true);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.CutControl)
                    {
                        CutControl(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.Properties)
                    {
                        // The global flag is set before ShowPropertyGrid is called, so that call
                        // already sees the grid marked visible.
                        Global.bGridPropertyVisible = true;
                        o.CurrentForm.ShowPropertyGrid();
                    }

                    // AssignFunction only clears the existing check marks, and only when this item
                    // was not already checked.
                    if ((SidebarType)tm.Tag == SidebarType.AssignFunction && !tm.Checked)
                    {
                        unCheckAllItems(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.AssignCondition)
                    {
                        AssignCondition(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.ConfigScala)
                    {
                        // The scale configurator receives the control the menu was opened on, not
                        // the menu itself.
                        ConfigScala(contextMenu.SourceControl);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.SelectAll)
                    {
                        SelectAll(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.Duplicate)
                    {
                        DublicatePage(contextMenu);
                    }

                    // CurveTime and Reset are assigned straight from the top-level item: check
                    // marks are cleared first unless this item is already checked, then the
                    // function is set with isDBFunc false. SourceControl must be a
                    // UserControls.Button here, otherwise the cast throws and the catch below
                    // reports it.
                    if ((SidebarType)tm.Tag == SidebarType.CurveTime)
                    {
                        if (!tm.Checked)
                        {
                            unCheckAllItems(contextMenu);
                        }

                        // Both funcName and display name are the enum member name "CurveTime", the
                        // same string OnSubMenuOpening assigns as this item's Name.
                        AssignFuncToButton((UserControls.Button)contextMenu.SourceControl, FunctionName.CurveTime.ToString(), FunctionName.CurveTime.ToString(), false);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.Reset)
                    {
                        if (!tm.Checked)
                        {
                            unCheckAllItems(contextMenu);
                        }

                        // The display name is the enum member name "Reset", equal to the Name
                        // OnSubMenuOpening gives this item, so the next opening can find and check
                        // the item from the button's FuncNameDisplay.
                        AssignFuncToButton((UserControls.Button)contextMenu.SourceControl, FunctionName.ResetControlUnit.ToString(), FunctionName.Reset.ToString(), false);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.CopyPage)
                    {
                        CopyPage(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.PastePage)
                    {
                        PastePage(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.DeletePage)
                    {
                        DeletePage(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.ExportPage)
                    {
                        ExportPage(contextMenu);
                    }

                    if ((SidebarType)tm.Tag == SidebarType.ImportPage)
                    {
                        ImportPage(contextMenu);
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// This function is used for MenuWithItemsClick action.
        /// </summary>
        /// <param name="sender">object</param>
        /// <param name="e">EventArgs</param>
        internal void OnMenuWithItemsClick(object sender, EventArgs e)
        {
            try
            {
                ToolStripMenuItem tm = (ToolStripMenuItem)sender;
                //-- Reload the labels of the sub-items
                if (tm.Tag != null)
                {
                    // Runs on DropDownOpening of the Align item (see MenuAlign) and rewrites the
                    // four sub-item labels from the same Global.sLanguage entries used when they
                    // were built. At least four drop-down items are assumed; with fewer, the index
                    // throws ArgumentOutOfRangeException, which the catch reports.
                    if (tm.DropDownItems.Count > 0)
                    {
                        tm.DropDownItems[0].Text = Global.sLanguage[1884];
                        tm.DropDownItems[1].Text = Global.sLanguage[1885];
                        tm.DropDownItems[2].Text = Global.sLanguage[1886];
                        tm.DropDownItems[3].Text = Global.sLanguage[1887];
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// This function is used for SubMenuOpening action.
        /// </summary>
        /// <param name="sender">object</param>
        /// <param name="e">CancelEventArgs</param>
        internal void OnSubMenuOpening(object sender, CancelEventArgs e)
        {
            try
            {
                // Handles the menu's Opening event, hence CancelEventArgs, so visibility and text
                // are decided anew each time the menu opens rather than once when it is built.
                Control menuSource = ((ContextMenuStrip)sender).SourceControl;
                // blVisible gates edit-only items, blPaste gates delete, cut, copy, paste and
                // properties, and blConfigScalar gates the scale configurator. In edit mode with
                // at most one selected control they end up true, true, false; in edit mode with
                // several selected they end up false, true, false. Outside edit mode all are
                // false, and only a gauge source turns blConfigScalar on.
                bool blVisible = true;
                bool blConfigScalar = false;
                bool blPaste = true;

                // When edit mode is off only few options for Adding / Editing values are shown
                ContextMenuStrip contextMenu = (ContextMenuStrip)sender;
                if (!Global.IsEditMode)
                {
                    blVisible = false;
                    blConfigScalar = false;
                    blPaste = false;
                }

                // Check if there are other selected controls apart from the Gauge/Slider control
                if (Global.SelectedControls.Count > 1)
                {
                    blVisible = false;
                    blConfigScalar = false;
                    if (Global.IsEditMode)
                    {
                        blPaste = true;
                    }
                }

                // These are exact type checks, so a subclass of one of the seven gauge types is
                // not treated as a gauge. Outside edit mode a gauge keeps its menu, with the scale
                // configurator allowed.
                if (menuSource.GetType() == typeof(Gauge1) ||
                     menuSource.GetType() == typeof(Gauge2) ||
                     menuSource.GetType() == typeof(Gauge3) ||
                     menuSource.GetType() == typeof(Gauge4) ||
                     menuSource.GetType() == typeof(Gauge5) ||
                     menuSource.GetType() == typeof(Gauge6) ||
                     menuSource.GetType() == typeof(Gauge7))
                {
                    // Only show Scale Configurator option for gauges outside edit mode
                    if (!Global.IsEditMode)
                    {
                        blConfigScalar = true;
                    }
                }
                else
                {
                    if (!Global.IsEditMode)
                    {
                        // Cancelling the Opening event stops the menu from appearing at all for
                        // non-gauge sources outside edit mode.
                        e.Cancel = true;
                    }
                }

                // Update visibility of controls according to various conditions
                foreach (ToolStripItem c in contextMenu.Items)
                {
                    if (c.Tag != null)
                    {
                        // The Name item is always shown and labelled with the Page resource text,
                        // whatever the mode.
                        if ((SidebarType)c.Tag == SidebarType.Name)
                        {
                            c.Visible = true;
                            c.Text = Resources.Page;
                        }

                        if ((SidebarType)c.Tag == SidebarType.BringToFront)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[1568];
                        }

                        if ((SidebarType)c.Tag == SidebarType.SendToBack)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[1624];
                        }

                        if ((SidebarType)c.Tag == SidebarType.DeleteControl)
                        {
                            c.Visible = blPaste;
                            c.Text = Global.sLanguage[258];
                        }

                        if ((SidebarType)c.Tag == SidebarType.CutControl)
                        {
                            c.Visible = blPaste;
                            c.Text = Global.sLanguage[859];
                        }

                        if ((SidebarType)c.Tag == SidebarType.CopyControl)
                        {
                            c.Visible = blPaste;
                            c.Text = Global.sLanguage[860];
                        }

                        if ((SidebarType)c.Tag == SidebarType.PasteControl)
                        {
                            // Both paste entries follow blPaste for visibility but are disabled
                            // while Functions.GetDashObjectFromClibboard returns null.
                            if (Functions.GetDashObjectFromClibboard() == null)
                            {
                                c.Enabled = false;
                            }
                            else
                            {
                                c.Enabled = true;
                            }

                            c.Text = Global.sLanguage[858];
                            c.Visible = blPaste;
                        }

                        if ((SidebarType)c.Tag == SidebarType.PasteControlWithConditions)
                        {
                            if (Functions.GetDashObjectFromClibboard() == null)
                            {
                                c.Enabled = false;
                            }
                            else
                            {
                                c.Enabled = true;
                            }

                            c.Text = Global.sLanguage[1854];
                            c.Visible = blPaste;
                        }

                        if ((SidebarType)c.Tag == SidebarType.Align)
                        {
                            // Align is shown whenever more than one control is selected,
                            // independent of edit mode and of the flags above.
                            if (Global.SelectedControls.Count > 1)
                            {
                                c.Visible = true;
                            }
                            else
                            {
                                c.Visible = false;
                            }

                            c.Text = Global.sLanguage[1883];
                        }

                        if ((SidebarType)c.Tag == SidebarType.AssignCondition)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[1626];
                        }

                        if ((SidebarType)c.Tag == SidebarType.Properties)
                        {
                            c.Visible = blPaste;
                            c.Text = Global.sLanguage[1566];
                        }

                        if ((SidebarType)c.Tag == SidebarType.AssignMap)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[863];
                            // Giving these items a Name equal to their enum member name lets
                            // Items.Find, which searches by Name, locate them further below.
                            c.Name = SidebarType.AssignMap.ToString();
                        }

                        if ((SidebarType)c.Tag == SidebarType.AssignFunction)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[862];
                            c.Name = SidebarType.AssignFunction.ToString();
                        }

                        if ((SidebarType)c.Tag == SidebarType.ConfigScala)
                        {
                            c.Visible = blConfigScalar;
                            c.Text = Global.sLanguage[1658];
                            c.Name = SidebarType.ConfigScala.ToString();
                        }

                        if ((SidebarType)c.Tag == SidebarType.SelectAll)
                        {
                            // Select All is disabled on a panel with no child controls; for other
                            // sources Enabled keeps whatever value it had before.
                            if (menuSource.GetType() == typeof(DBPanel))
                            {
                                var panel = (DBPanel)menuSource;
                                if (panel.Controls.Count == 0)
                                {
                                    c.Enabled = false;
                                }
                                else
                                {
                                    c.Enabled = true;
                                }
                            }

                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[861];
                        }

                        if ((SidebarType)c.Tag == SidebarType.AssignUserFunction)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[1567];
                            c.Name = SidebarType.AssignUserFunction.ToString();
                        }

                        if ((SidebarType)c.Tag == SidebarType.CurveTime)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[204];
                            c.Name = SidebarType.CurveTime.ToString();
                        }

                        if ((SidebarType)c.Tag == SidebarType.Reset)
                        {
                            c.Visible = blVisible;
                            c.Text = Global.sLanguage[742];
                            c.Name = SidebarType.Reset.ToString();
                        }
                    }
                    else
                    {
                        c.Visible = blVisible;
                    }
                }

                // Outside edit mode a gauge's whole menu is disabled when its dash object, looked
                // up by the control's Tag id on the control's page, has a null Parameter.
                if (menuSource.GetType() == typeof(Gauge1) ||
                     menuSource.GetType() == typeof(Gauge2) ||
                     menuSource.GetType() == typeof(Gauge3) ||
                     menuSource.GetType() == typeof(Gauge4) ||
                     menuSource.GetType() == typeof(Gauge5) ||
                     menuSource.GetType() == typeof(Gauge6) ||
                     menuSource.GetType() == typeof(Gauge7))
                {
                    if (Global.IsEditMode)
                    {
                        contextMenu.Enabled = true;
                    }
                    else
                    {
                        if (Functions.GetDashObjectbyId(menuSource.Tag.ToString(), Functions.FindPageOfControl(menuSource)).Parameter == null)
                        {
                            contextMenu.Enabled = false;
                        }
                        else
                        {
                            contextMenu.Enabled = true;
                        }
                    }
                }

                // The button stored in the menu's Tag is what OnSubMenuClick later casts back to
                // UserControls.Button when a function sub-item is clicked.
                if (menuSource.GetType() == typeof(UserControls.Button))
                {
                    ((ContextMenuStrip)sender).Tag = menuSource;
                    // The button record is found on Global.ActivePage by matching its Id to the
                    // control's Tag string. When nothing matches, the check marks are left
                    // untouched.
                    var btn = Global.ActivePage.Buttons.Where(x => x.Id == menuSource.Tag.ToString()).FirstOrDefault();

                    if (btn != null)
                    {
                        if (btn.FuncNameDisplay != null)
                        {
                            // Used find to get the submenu from ContextMenuStrip recursively
                            var btm = (ToolStripMenuItem)contextMenu.Items.Find(btn.FuncNameDisplay, true).FirstOrDefault();

                            // Items.Find with searchAllChildren true also searches drop-down
                            // items, so the item whose Name equals FuncNameDisplay is checked
                            // wherever it sits. Its parent item is looked up by name and checked
                            // too.
                            if (btm != null)
                            {
                                btm.Checked = true;
                                if (btm.OwnerItem != null)
                                {
                                    ((ToolStripMenuItem)contextMenu.Items.Find(btm.OwnerItem.Name, true).FirstOrDefault()).Checked = true;
                                }
                            }
                        }
                    }
                }

                if (menuSource.GetType() == typeof(DBPanel))
                {
                    // For a page panel the item keyed "pasteControl" is enabled by clipboard
                    // contents. Both paste items built in MenuDeleteCutCopyPaste carry that Name,
                    // and the string indexer returns the first one added, the plain Paste item.
                    if (Functions.GetDashObjectFromClibboard() == null)
                    {
                        ((ContextMenuStrip)sender).Items["pasteControl"].Enabled = false;
                    }
                    else
                    {
                        ((ContextMenuStrip)sender).Items["pasteControl"].Enabled = true;
                    }

                    // The page whose Id equals the panel's Tag is taken from the main dashboard's
                    // page list. It is assigned to CurPage even when no page matched and p is
                    // null.
                    Pages p = Global.MainDashboard.PageList.Where(x => x.Id == menuSource.Tag.ToString()).FirstOrDefault();

                    o.CurrentForm.s.CurPage = p;

                    //update pagelevel propertygrid
                    if (p != null)
                    {
                        // The page selection is only rebuilt when the page is not already
                        // selected. The property-grid combo box is refilled for any found page,
                        // with bIsByComboChange cleared first.
                        if (!p.Selected)
                        {
                            o.CurrentForm.s.RemoveSelectionPage();
                            o.CurrentForm.s.SetSelectionPage();
                        }

                        Global.bIsByComboChange = false;
                        o.CurrentForm.userPropertyGrid.FillComboBoxControlsOrGroups(false);
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// This function unchecks all Menu items of context menu
        /// </summary>
        /// <param name="n">Source ContextMenuStrip</param>
        private void unCheckAllItems(ContextMenuStrip n)
        {
            // Goes two levels deep: top-level items and their direct drop-down items. Separators
            // are skipped at the top level, and any exception is swallowed by the empty catch so
            // callers carry on with their action.
            try
            {
                //-- for all items (top-level menu items) of the menu
                foreach (ToolStripItem c in n.Items)
                {
                    //-- only for non-separator (perform cast without check)
                    if (c.GetType() != typeof(ToolStripSeparator))
                    {
                        ((ToolStripMenuItem)c).Checked = false;

                        //-- if item has drop down sub-items
                        if (((ToolStripMenuItem)c).DropDownItems.Count > 0)
                        {
                            //-- for all sub-items
                            foreach (ToolStripMenuItem s in ((ToolStripMenuItem)c).DropDownItems)
                            {
                                //-- only for non-separator (perform cast without check)
                                if (s.GetType() != typeof(ToolStripSeparator))
                                {
                                    s.Checked = false;
                                }
                            }
                        }
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// This function is used for SubMenuClick action.
        /// </summary>
        /// <param name="sender">object</param>
        /// <param name="e">EventArgs</param>
        internal void OnSubMenuClick(object sender, EventArgs e)
        {
            // OwnerItem is the parent menu item and its Owner is the context menu, so the clicked
            // item is assumed to sit exactly one level below the menu.
            ToolStripMenuItem tm = (ToolStripMenuItem)sender;
            ContextMenuStrip contextMenu = (ContextMenuStrip)tm.OwnerItem.Owner;

            // Align sub-items carry a SidebarType Tag. Every other sub-item reaching this handler
            // is treated as a function choice, with its Tag read through ToString().
            if (tm.Tag is SidebarType) //Align
            {
                if ((SidebarType)tm.Tag == SidebarType.AlignLeft)
                {
                    Align(AlignType.Left);
                }

                if ((SidebarType)tm.Tag == SidebarType.AlignRight)
                {
                    Align(AlignType.Right);
                }

                if ((SidebarType)tm.Tag == SidebarType.AlignTop)
                {
                    Align(AlignType.Top);
                }

                if ((SidebarType)tm.Tag == SidebarType.AlignBottom)
                {
                    Align(AlignType.Bottom);
                }
            }
            else
            {
                // The menu's Tag holds the button that OnSubMenuOpening stored there when the menu
                // opened on a UserControls.Button.
                UserControls.Button c = (UserControls.Button)contextMenu.Tag;

                // The button caption takes the chosen item's text, except for the
                // SetParameterValue item, which leaves the caption as it was.
                if (tm.Text != "SetParameterValue") ////unbedingt notwendig
                {
                    c.Text = tm.Text;
                }

                unCheckAllItems(contextMenu);

                // A non-empty Tag is the function name of a non-DB function, with the item Name as
                // display name. An empty Tag marks a DB function named by the item text; for
                // example, an empty Tag with Text "SetParameterValue" calls AssignFuncToButton
                // with isDBFunc true, which then opens the set-parameter dialog.
                if (tm.Tag.ToString() != "")
                {
                    AssignFuncToButton(c, tm.Tag.ToString(), tm.Name, false);
                }
                else
                {
                    AssignFuncToButton(c, tm.Text, tm.Name, true);
                }
            }
        }

        /// <summary>
        /// Duplicates the current page
        /// </summary>
        /// <param name="m">context menu</param>
        private void DublicatePage(ContextMenuStrip m)
        {
            // Page menus carry a PageLight in their Tag. Its id selects the full Pages entry from
            // the main dashboard, and the new page takes the PageLight's pageType before
            // CreateDuplicate fills it from the source.
            Pages duplicate = new Pages();
            PageLight p = (PageLight)m.Tag;
            Pages source = Global.MainDashboard.PageList.Where(x => x.Id == p.id).FirstOrDefault();
            duplicate.PageType = p.pageType;
            duplicate.CreateDuplicate(o, source);
        }

        /// <summary>
        /// Copies the current page
        /// </summary>
        /// <param name="m">context menu</param>
        private void CopyPage(ContextMenuStrip m)
        {
            PageLight p = (PageLight)m.Tag;
            o.CopyPage(p.id);
        }

        /// <summary>
        /// Paste the current page
        /// </summary>
        /// <param name="m">context menu</param>
        private void PastePage(ContextMenuStrip m)
        {
            // Reads the custom clipboard format "Dashboard.Page". Clipboard.GetData returns null
            // when no data of that format is present, and that value is passed on unchanged
            // together with the target page type.
            object dbPage = Clipboard.GetData("Dashboard.Page");
            PageLight p = (PageLight)m.Tag;
            o.PastePage(p.pageType, dbPage);
        }

        /// <summary>
        /// This function is imports pages.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void ImportPage(ContextMenuStrip m)
        {
            try
            {
                // Import needs only the page type of the page the menu was opened on.
                o.ImportPage(((PageLight)m.Tag).pageType);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// This function is exports the pages.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void ExportPage(ContextMenuStrip m)
        {
            try
            {
                o.ExportPage((PageLight)m.Tag);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Deletes the current page
        /// </summary>
        /// <param name="m">context menu</param>
        private void DeletePage(ContextMenuStrip m)
        {
            // The page is resolved by id from the PageLight in the menu's Tag and handed to the
            // form's DeletePage, with no confirmation asked here.
            PageLight p = (PageLight)m.Tag;
            Pages source = Global.MainDashboard.PageList.Where(x => x.Id == p.id).FirstOrDefault();
            o.CurrentForm.DeletePage(source);
        }

        /// <summary>
        /// This function is used for  CopyControl object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void CopyControl(ContextMenuStrip m)
        {
            // Copy and cut call CopyObject with the same arguments (true, true, false). Paste
            // differs in the third argument, false, and passes bPasteWithConditions as the fourth.
            o.CopyObject(m, true, true, false);
        }

        /// <summary>
        /// This function is used for PasteControl object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void PasteControl(ContextMenuStrip m, bool bPasteWithConditions = false)
        {
            // bPasteWithConditions is true only when OnMenuClick handles the
            // PasteControlWithConditions item.
            o.CopyObject(m, true, false, bPasteWithConditions);
        }

        /// <summary>
        /// This function is used for CutControl object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void CutControl(ContextMenuStrip m)
        {
            // The copy is taken first and DeleteAll runs afterwards, so the objects are copied
            // before they are removed.
            o.CopyObject(m, true, true, false);
            o.DeleteAll();
        }

        /// <summary>
        /// This function is used for DeleteControl.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void DeleteControl(ContextMenuStrip m)
        {
            // Deletion needs Yes in the confirmation dialog, where Yes is the default button.
            // After deleting, the cut and copy buttons are disabled through
            // CutCopyButtonEnabled(false).
            if (MessageBox.Show(Global.sLanguage[1644], Global.sLanguage[847], MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) == DialogResult.Yes)
            {
                o.DeleteAll();
                o.CutCopyButtonEnabled(false);
            }
        }

        /// <summary>
        /// This function is used for SendToBack object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void SendToBack(ContextMenuStrip m)
        {
            // currId receives the dash object id from the control's Tag. If the source matches
            // none of the type checks below, it stays empty and the stored z-order list is not
            // changed.
            string currId = string.Empty;
            // BaseType comparisons match only classes deriving directly from UserControl,
            // Transparent or TransparentHost; the later checks match exact types. A
            // TransparentHost is handled through its host methods, activating the host parent
            // before sending the host back.
            if (m.SourceControl.GetType().BaseType == typeof(UserControl))
            {
                UserControl control = (UserControl)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType().BaseType == typeof(Transparent))
            {
                var control = (Transparent)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType().BaseType == typeof(TransparentHost))
            {
                var control = (TransparentHost)m.SourceControl;
                currId = control.Tag.ToString();
                control.ActivateHostParent();
                control.SendHostToBack();
            }

            if (m.SourceControl.GetType() == typeof(ParameterTextBox))
            {
                var control = (ParameterTextBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType() == typeof(UserControls.Label))
            {
                var control = (UserControls.Label)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType() == typeof(C1CheckBox))
            {
                var control = (C1CheckBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType() == typeof(ListBox))
            {
                var control = (ListBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType() == typeof(UserControls.Combobox))
            {
                var control = (UserControls.Combobox)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            if (m.SourceControl.GetType() == typeof(NumericEdit))
            {
                var control = (NumericEdit)m.SourceControl;
                currId = control.Tag.ToString();
                control.SendToBack();
            }

            Pages p = Functions.FindPageOfControl(m.SourceControl);
            DBPanel panel = Functions.FindPanelOfControl(m.SourceControl);

            if (p == null || panel == null)
            {
                MessageBox.Show(Global.sLanguage[1843], Global.sLanguage[1624], MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            // Moving the id to index 0 places it first in ZOrderDisplay, while BringToFront
            // appends it at the end. For example, [a, b, c] with currId c becomes [c, a, b].
            string indexItem = p.ZOrderDisplay.Where(x => x == currId).FirstOrDefault();
            if (!string.IsNullOrEmpty(indexItem))
            {
                p.ZOrderDisplay.Remove(indexItem);
                p.ZOrderDisplay.Insert(0, indexItem);
            }

            // The selection is removed before the page controls are reloaded and is set again
            // afterwards.
            o.CurrentForm.s.RemoveSelection();

            // AutoScrollPosition reads back negative offsets but must be set with positive ones,
            // so the saved point is negated. A panel scrolled 150 px down reads (0, -150) and is
            // restored with (0, 150).
            var prevPos = panel.AutoScrollPosition;
            // The page's controls are reloaded into the panel after the z-order list changed,
            // which is why selection and scroll position are saved around this call.
            Global.MainDashboard.ReloadPageControls(o, p, panel);

            if (m.SourceControl.Tag != null)
            {
                // The selection goes to the control the panel holds for this Tag after the reload,
                // found through Functions.GetControlbyTag rather than by reusing m.SourceControl.
                o.SetSelection(Functions.GetControlbyTag(m.SourceControl.Tag.ToString(), panel));
                panel.AutoScrollPosition = new Point(-prevPos.X, -prevPos.Y);
            }

            panel.Refresh();
        }

        /// <summary>
        /// This function is used for BringToFront object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void BringToFront(ContextMenuStrip m)
        {
            // Works like SendToBack, with three differences. TransparentHost uses BringHostToFront
            // without activating the host parent, the id is appended at the end of ZOrderDisplay,
            // and the panel is updated right after the reload.
            string currId = string.Empty;
            if (m.SourceControl.GetType().BaseType == typeof(UserControl))
            {
                UserControl control = (UserControl)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType().BaseType == typeof(Transparent))
            {
                var control = (Transparent)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType().BaseType == typeof(TransparentHost))
            {
                var control = (TransparentHost)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringHostToFront();
            }

            if (m.SourceControl.GetType() == typeof(ParameterTextBox))
            {
                var control = (ParameterTextBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType() == typeof(UserControls.Label))
            {
                var control = (UserControls.Label)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType() == typeof(C1CheckBox))
            {
                var control = (C1CheckBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType() == typeof(ListBox))
            {
                var control = (ListBox)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType() == typeof(UserControls.Combobox))
            {
                var control = (UserControls.Combobox)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            if (m.SourceControl.GetType() == typeof(NumericEdit))
            {
                var control = (NumericEdit)m.SourceControl;
                currId = control.Tag.ToString();
                control.BringToFront();
            }

            DBPanel panel = Functions.FindPanelOfControl(m.SourceControl);
            Pages p = Functions.FindPageOfControl(m.SourceControl);

            if (p == null || panel == null)
            {
                MessageBox.Show(Global.sLanguage[1843], Global.sLanguage[1568], MessageBoxButtons.OK, MessageBoxIcon.Error);
            }

            // For example, [a, b, c] with currId a becomes [b, c, a], placing a last.
            string indexItem = p.ZOrderDisplay.Where(x => x == currId).FirstOrDefault();
            if (!string.IsNullOrEmpty(indexItem))
            {
                p.ZOrderDisplay.Remove(indexItem);
                p.ZOrderDisplay.Add(indexItem);
            }

            o.CurrentForm.s.RemoveSelection();

            var prevPos = panel.AutoScrollPosition;
            Global.MainDashboard.ReloadPageControls(o, p, panel);
            // Update processes pending paint requests for the reloaded panel before the selection
            // is restored.
            panel.Update();

            if (m.SourceControl.Tag != null)
            {
                o.SetSelection(Functions.GetControlbyTag(m.SourceControl.Tag.ToString(), panel));
                panel.AutoScrollPosition = new Point(-prevPos.X, -prevPos.Y);
            }

            panel.Refresh();
        }

        /// <summary>
        /// This function is used for AssignFuncToButton object.
        /// </summary>
        /// <param name="button">Button</param>
        /// <param name="funcName">funcName</param>
        /// <param name="funcNameDisplay">funcNameDisplay</param>
        /// <param name="isDBFunc">isDBFunc</param>
        private void AssignFuncToButton(UserControls.Button button, string funcName, string funcNameDisplay, bool isDBFunc)
        {
            // Works on the button record of the page that contains the control, which is not
            // necessarily Global.ActivePage. Nothing happens when no page is found for the
            // control.
            var curPage = Functions.FindPageOfControl(button);

            if (curPage != null)
            {
                // b is the record in that page's Buttons whose Id equals the control's Tag string.
                var b = curPage.Buttons.Where(x => x.Id == button.Tag.ToString()).FirstOrDefault();

                // clear all parameters from memory
                if (funcName != FunctionName.SetParameterValue.ToString())
                {
                    // Any function other than SetParameterValue starts from cleared parameters.
                    b.ClearParameters();
                }

                // CurveTime and ResetControlUnit get a fixed caption, saved via
                // Translation.saveCaption and written to the control; for CurveTime any '&'
                // characters are stripped from the text first. Any other function keeps the button
                // text, already set by OnSubMenuClick, as the English caption.
                if (funcName == FunctionName.CurveTime.ToString())
                {
                    Translation.saveCaption(b, Global.sLanguage[204].Replace("&", ""), string.Empty);
                    ((Control)button).Text = Global.sLanguage[204].Replace("&", string.Empty);
                }
                else if (funcName == FunctionName.ResetControlUnit.ToString())
                {
                    Translation.saveCaption(b, Global.sLanguage[742], string.Empty);
                    ((Control)button).Text = Global.sLanguage[742];
                }
                else
                {
                    b.English = ((Control)button).Text;
                }

                // FuncNameDisplay is the name OnSubMenuOpening later passes to Items.Find to
                // re-check the matching menu item.
                b.FuncName = funcName;
                b.FuncNameDisplay = funcNameDisplay;
                b.IsDBFunc = isDBFunc;

                // A DB function only opens a dialog when it is SetParameterValue. A non-DB
                // function other than CurveTime and ResetControlUnit loads FuncParams from the
                // open configuration file by its function name.
                if (isDBFunc)
                {
                    if (funcName == FunctionName.SetParameterValue.ToString())
                    {
                        SetParameterValue(button);
                    }
                }
                else
                {
                    if (b.FuncName != null)
                    {
                        if (b.FuncName != FunctionName.CurveTime.ToString() && b.FuncName != FunctionName.ResetControlUnit.ToString())
                        {
                            b.FuncParams = Functions.GetStringFromParFile(o.CurrentForm.sOpenConfigFile, b.FuncName);
                        }
                    }
                }

                // The trace and monitor parameter properties are shown only for CurveTime or when
                // no function is set, and hidden for every other function.
                if (b.FuncName == FunctionName.CurveTime.ToString() || b.FuncName == null)
                {
                    Functions.ShowProperty(b, "TraceParams", true);
                    Functions.ShowProperty(b, "MonitorParams", true);
                }
                else
                {
                    Functions.ShowProperty(b, "TraceParams", false);
                    Functions.ShowProperty(b, "MonitorParams", false);
                }

                int count;
                double totalSettings;
                // ContainWrongSettings reports a count through an out parameter. When that count
                // is zero, the node named after the button is removed through the form's
                // DeleteNode.
                b.ContainWrongSettings(out count, out totalSettings);
                if (count == 0)
                {
                    o.CurrentForm.DeleteNode(b.Name);
                }

                //Refersh pg
                o.CurrentForm.userPropertyGrid.RefreshPG();
            }
        }

        /// <summary>
        /// This function is used for  AssignCondition object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void AssignCondition(ContextMenuStrip m)
        {
            FrmConditions frm = null;
            // A panel source opens the conditions dialog without a control id. Any other source
            // passes its Tag string as the control id.
            if (m.SourceControl.GetType() == typeof(DBPanel))
            {
                frm = new FrmConditions(Global.ActivePage, null);
            }
            else
            {
                frm = new FrmConditions(Global.ActivePage, m.SourceControl.Tag.ToString());
            }

            // The dialog is kept off the taskbar and shown modally with the current form as owner,
            // so this call blocks until it closes.
            frm.ShowInTaskbar = false;
            frm.ShowDialog(o.CurrentForm);
        }

        /// <summary>
        /// This function is used for ConfigScala  object.
        /// </summary>
        /// <param name="sender">object</param>
        private void ConfigScala(object sender)
        {
            // The source control is passed as CurrentObject, and the dialog is shown through
            // Global.MainParameters.ShowModalWindow.
            ConfigScala frm = new ConfigScala();
            frm.CurrentObject = sender;
            Global.MainParameters.ShowModalWindow((Form)frm);
        }

        /// <summary>
        /// This function is used for SetParameterValue  object.
        /// </summary>
        /// <param name="sender">object</param>
        private void SetParameterValue(object sender)
        {
            // The property grid is refreshed once the modal dialog returns.
            FrmSetParameter frmSetPar = new FrmSetParameter();
            frmSetPar.CurrentObject = (UserControls.Button)sender;
            Global.MainParameters.ShowModalWindow(frmSetPar);
            o.CurrentForm.userPropertyGrid.RefreshPG();
        }

        /// <summary>
        /// This function is used for SelectAll object.
        /// </summary>
        /// <param name="m">ContextMenuStrip</param>
        private void SelectAll(ContextMenuStrip m)
        {
            try
            {
                // Only a DBPanel source works here; any other source fails the cast, and the empty
                // catch ends the method without selecting anything.
                DBPanel dbPanel = (DBPanel)m.SourceControl;
                int iFocusedObjects = 0;
                // With exactly one control selected, its resize rectangle is removed from the
                // panel before the shared selection list is cleared.
                if (Global.SelectedControls.Count == 1)
                {
                    // Remove the resize rectangle of the single selected control
                    dbPanel.DrawResizeRectangle(SizableRectAction.Delete);
                }

                SelectedControlList.Clear();

                // The first pass only decides between single and group selection. It counts
                // controls whose Bounds intersect the panel's Bounds, plus the children of an
                // ImageBox, and stops once the count exceeds one. For example, one label gives 1,
                // while a lone ImageBox holding one child gives 2 (the child, then the box).
                foreach (Control control in dbPanel.Controls)
                {
                    System.Drawing.Rectangle dr = dbPanel.Bounds;

                    if (dr.IntersectsWith(control.Bounds))
                    {
                        if (control.GetType() == typeof(ImageBox))
                        {
                            foreach (object child in control.Controls)
                            {
                                Control chCtrl = (Control)child;
                                iFocusedObjects++;
                                if (iFocusedObjects > 1)
                                {
                                    break;
                                }
                            }
                        }

                        if (iFocusedObjects > 1)
                        {
                            break;
                        }

                        iFocusedObjects++;
                    }
                }

                // Applying redraw to all controls as to show the resize rectangles
                foreach (Control control in dbPanel.Controls)
                {
                    // With a count above one, every panel control is selected as a group, and an
                    // ImageBox's BulbImage children are selected before the box itself. Otherwise
                    // only the first control is selected with SelectionType.None and the method
                    // returns. An empty panel selects nothing.
                    if (iFocusedObjects > 1)
                    {
                        Global.selectionType = SelectionType.Group;

                        // the current control would be ImageBox containing a bulb (BulbImage)
                        if (control.GetType() == typeof(ImageBox))
                        {
                            foreach (Control subItem in control.Controls)
                            {
                                if (subItem.GetType() == typeof(BulbImage))
                                {
                                    o.SetSelection(subItem);
                                }
                            }
                        }

                        o.SetSelection(control);
                    }
                    else
                    {
                        Global.selectionType = SelectionType.None;
                        o.SetSelection(control);
                        return;
                    }
                }

                // When more than one control ended up selected, the selection type changes from
                // Group to GroupCtrl.
                if (Global.SelectedControls.Count > 1)
                {
                    Global.selectionType = SelectionType.GroupCtrl;
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// This function is used for Align object.
        /// </summary>
        /// <param name="alignType">AlignType</param>
        private void Align(AlignType alignType)
        {
            try
            {
                // The border point for the chosen side comes from SelectedControlList, and each
                // selected control is moved so that side lies on it. For example, border 300 with
                // Right alignment and a control 80 wide sets Left to 220, putting its right edge
                // at 300.
                int intBorderPoint = SelectedControlList.findBorderPoint(alignType);
                List<DashObjectChange> changes = new List<DashObjectChange>();
                for (int intI = 0; intI < Global.SelectedControls.Count; intI++)
                {
                    // The dash object's Location is compared below with the control's position
                    // after the move.
                    DashObject dashObject = Functions.GetDashObjectbyId(Global.SelectedControls[intI].Tag.ToString(), Global.ActivePage);
                    switch (alignType)
                    {
                        case AlignType.Left:
                            Global.SelectedControls[intI].Left = intBorderPoint;
                            break;
                        case AlignType.Right:
                            Global.SelectedControls[intI].Left = intBorderPoint - Global.SelectedControls[intI].Width;
                            break;
                        case AlignType.Top:
                            Global.SelectedControls[intI].Top = intBorderPoint;
                            break;
                        case AlignType.Bottom:
                            Global.SelectedControls[intI].Top = intBorderPoint - Global.SelectedControls[intI].Height;
                            break;
                        default:
                            break;
                    }

                    // Only controls whose position now differs from the stored Location produce an
                    // undo entry. The entry is built from that Location, the control id and the
                    // parent's Tag id, or null when there is no parent.
                    if (Functions.GetLocation(Global.SelectedControls[intI]) != dashObject.Location)
                    {
                        DashObjectChange dashObjectChange = Global.ActivePage.UnDoObject.Move(dashObject.Location, Global.SelectedControls[intI].Tag.ToString(), Global.SelectedControls[intI].Parent == null ? null : Global.SelectedControls[intI].Parent.Tag.ToString());
                        changes.Add(dashObjectChange);
                    }
                }

                // All moves are handed to InsertObjectforUndoRedo in one list, and nothing is
                // recorded when no control moved. Exceptions anywhere in the method are swallowed
                // by the empty catch.
                if (changes.Count > 0)
                {
                    Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(changes);
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// This function  used for Show Front Back Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuFrontBack(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add front back menu
            tm = new ToolStripMenuItem();
            // Each builder creates new items tagged with a SidebarType, so OnMenuClick can
            // dispatch on them and OnSubMenuOpening can set their visibility and text; they are
            // appended to contextMenu in a fixed order.
            tm.Text = Global.sLanguage[1568];
            tm.Tag = SidebarType.BringToFront;
            tm.Image = Resources.BringToFrontHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);

            tm = new ToolStripMenuItem();
            tm.Text = Global.sLanguage[1624];
            tm.Tag = SidebarType.SendToBack;
            tm.Image = Resources.BringForwardHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }

        /// <summary>
        /// This function  used for Show Delete Cut Copy Paste Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuDeleteCutCopyPaste(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            //// Add delete cut copy paste menu
            tm = new ToolStripMenuItem();
            // Adds Delete, Cut, Copy, Paste and Paste with conditions in that order, all routed
            // through OnMenuClick.
            tm.Text = Global.sLanguage[258];
            tm.Tag = SidebarType.DeleteControl;
            tm.Image = Resources.DeleteHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);

            tm = new ToolStripMenuItem();
            tm.Text = Global.sLanguage[859];
            tm.Tag = SidebarType.CutControl;
            tm.Image = Resources.CutHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);

            tm = new ToolStripMenuItem();
            tm.Text = Global.sLanguage[860];
            tm.Tag = SidebarType.CopyControl;
            tm.Image = Resources.CopyHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);

            tm = new ToolStripMenuItem();
            tm.Text = Global.sLanguage[858];
            tm.Tag = SidebarType.PasteControl;
            // OnSubMenuOpening looks this item up by the Name "pasteControl" when the menu opens
            // on a page panel.
            tm.Name = "pasteControl";
            tm.Image = Resources.PasteHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);


            tm = new ToolStripMenuItem();
            tm.Text = Global.sLanguage[1854];
            tm.Tag = SidebarType.PasteControlWithConditions;
            // The conditional paste item carries the same Name "pasteControl" as the plain Paste
            // item added just before it.
            tm.Name = "pasteControl";
            tm.Image = Resources.PasteHSCond;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }

        /// <summary>
        /// This function  used for Show Align Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuAlign(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add Align menu
            tm = new ToolStripMenuItem();
            // The Align parent has no Click handler. Its four sub-items are routed through
            // OnSubMenuClick, which tells them apart by their SidebarType Tag.
            tm.Text = Global.sLanguage[1883];
            tm.Tag = SidebarType.Align;
            tm.Image = Resources.AlignObjectsLeftHS;
            contextMenu.Items.Add(tm);

            ToolStripMenuItem tsm = new ToolStripMenuItem();
            tsm.Text = Global.sLanguage[1884];
            tsm.Tag = SidebarType.AlignLeft;
            tsm.Image = Resources.AlignObjectsLeftHS;
            tsm.Click += OnSubMenuClick;
            tm.DropDownItems.Add(tsm);

            tsm = new ToolStripMenuItem();
            tsm.Text = Global.sLanguage[1885];
            tsm.Tag = SidebarType.AlignRight;
            tsm.Image = Resources.AlignObjectsRightHS;
            tsm.Click += OnSubMenuClick;
            tm.DropDownItems.Add(tsm);

            tsm = new ToolStripMenuItem();
            tsm.Text = Global.sLanguage[1886];
            tsm.Tag = SidebarType.AlignTop;
            tsm.Image = Resources.AlignObjectsTopHS;
            tsm.Click += OnSubMenuClick;
            tm.DropDownItems.Add(tsm);

            tsm = new ToolStripMenuItem();
            tsm.Text = Global.sLanguage[1887];
            tsm.Tag = SidebarType.AlignBottom;
            tsm.Image = Resources.AlignObjectsBottomHS;
            tsm.Click += OnSubMenuClick;
            tm.DropDownItems.Add(tsm);

            // OnMenuWithItemsClick relabels the sub-items by position 0 to 3 each time the
            // drop-down opens, so this Left, Right, Top, Bottom order has to stay.
            tm.DropDownOpening += OnMenuWithItemsClick;
        }

        /// <summary>
        /// This function  used for Show Assign Conditions Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuConditions(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add assign menu
            tm = new ToolStripMenuItem();
            // Clicking routes to AssignCondition, which opens the conditions dialog for the panel
            // or for the control.
            tm.Text = Global.sLanguage[1626];
            tm.Tag = SidebarType.AssignCondition;
            tm.Image = Resources.ConditionsHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }


        /// <summary>
        /// This function  used for Show Properties Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuProperties(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add properties menu
            tm = new ToolStripMenuItem();
            // Clicking sets Global.bGridPropertyVisible and then shows the property grid of the
            // current form.
            tm.Text = Global.sLanguage[1566];
            tm.Tag = SidebarType.Properties;
            tm.Image = Resources.PropertiesHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }

        /// <summary>
        /// This function  used for Show ConfigScala  Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuConfigScala(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add configScale menu
            tm = new ToolStripMenuItem();
            // OnSubMenuOpening shows this item only for gauges outside edit mode.
            tm.Text = Global.sLanguage[1658];
            tm.Tag = SidebarType.ConfigScala;
            tm.Image = Resources.ConfigParameterHS;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }

        /// <summary>
        /// This function  used for Show SelectAll Menu in DBMenu.
        /// </summary>
        /// <param name="tm">Source tool strip menu item</param>
        /// <param name="contextMenu">Ref Destination context menu</param>
        internal void MenuSelectAll(ToolStripMenuItem tm, ref ContextMenuStrip contextMenu)
        {
            // Add select all menu
            tm = new ToolStripMenuItem();
            // Added without an image; OnSubMenuOpening disables it when the menu opens on a
            // DBPanel with no child controls.
            tm.Text = Global.sLanguage[861];
            tm.Tag = SidebarType.SelectAll;
            tm.Click += OnMenuClick;
            contextMenu.Items.Add(tm);
        }
    }
}
