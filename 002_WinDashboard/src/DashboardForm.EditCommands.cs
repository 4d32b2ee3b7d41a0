/*
 * Sets the Enabled, AutoCheck and selection state of every page control from the edit mode, the
 * access flag and the parameter list. Routes ribbon copy, cut, paste, undo, redo and boundary
 * toggling to the shared objects o and s. Keeps a tree view of page items whose parameters are
 * missing or whose settings are wrong. State is shared through Global, mainly IsEditMode,
 * ActivePage, MainDashboard.PageList and MainParameters, so controls match those values only as of
 * the last RefreshControls call. FillTree appends one page node per call, and DeleteNode prunes
 * entries of the active page from that tree.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using System.IO.Compression;

using C1.Win.C1Command;
using HwParameters;
using WinDashboard.Dashboard;


namespace WinDashboard
{
    public partial class DashboardForm : HwParameters.BasicForm
    {
        /// <summary>
        /// Walks two tab sets. On c1DockingTab1 pages, enablement follows each item's own Enabled()
        /// result or, for SetParameterValue buttons, the full-access flag. On c1DockingTab2 pages,
        /// it depends on whether the bound parameter number exists and whether it is in list 1. Any
        /// exception stops the rest of the walk and goes to Global.ErrorMessageBox, so later tabs
        /// keep their old state.
        /// </summary>
        private void RefreshControls()
        {
            // Change the ReadOnly status of controls, like Textbox, Combobox, numeric up down, depending on the current level
            // but only in non-Edit-Mode
            // In select mode every control can show the Bound Parameter, because the properties can be changed

            try
            {
                // Only pages with a Tag are handled here; the Tag holds the page Id, and pg is
                // null when no page in PageList has that Id.
                foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
                {
                    if (tp.Tag != null)
                    {
                        var pg = (from m in Global.MainDashboard.PageList where m.Id == tp.Tag.ToString() select m).FirstOrDefault();
                        // Only the first child of the tab page is searched for item controls, and
                        // each control's Tag is the item Id looked up in pg.
                        foreach (Control cntrl in tp.Controls[0].Controls)
                        {
                            if (Global.IsEditMode)
                            {
                                // The edit-mode property call runs first, so the Enabled and
                                // SelectionMode settings below override it for the listed control
                                // types.
                                Conditions.SetPropertyEditMode(pg, cntrl);
                            }

                            if (tp.Tag == null)
                                return;
                            cntrl.Refresh();
                            // Exact type comparisons are used, so a subclass of one of these
                            // controls does not match any branch.
                            if (cntrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox) || cntrl.GetType() == typeof(WinDashboard.UserControls.OnOff)
                                || cntrl.GetType() == typeof(WinDashboard.UserControls.BulbImage) || cntrl.GetType() == typeof(ListBox))
                            {
                                
                                // A control whose Tag is null throws here, which ends the whole
                                // refresh in the catch block.
                                var dsh = Functions.GetDashObjectbyId(cntrl.Tag.ToString(), pg);
                                // Clicks toggle the checkbox only outside edit mode.
                                if (cntrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox))
                                    ((C1.Win.C1Input.C1CheckBox)cntrl).AutoCheck = !Global.IsEditMode;

                                if (Global.IsEditMode)
                                {
                                    // In edit mode the control stays enabled so it still gets
                                    // mouse input, while a ListBox gets SelectionMode None so its
                                    // items can't be picked.
                                    cntrl.Enabled = true;
                                    if (cntrl.GetType() == typeof(ListBox))
                                        ((ListBox)cntrl).SelectionMode = SelectionMode.None;

                                }
                                else
                                {
                                    // Outside edit mode the item's Enabled() decides; for example,
                                    // Enabled() false on a ListBox gives Enabled false and
                                    // SelectionMode.None.
                                    cntrl.Enabled = dsh.Enabled();
                                    if (cntrl.GetType() == typeof(ListBox))
                                        ((ListBox)cntrl).SelectionMode = cntrl.Enabled ? SelectionMode.One : SelectionMode.None;
                                    else if (cntrl.GetType() == typeof(WinDashboard.UserControls.BulbImage))
                                        ((WinDashboard.UserControls.BulbImage)cntrl).On = ((Dashboard.BulbImage)dsh).On; // Set it to the value on the BulbImage
                                }

                            }
                            else if (cntrl.GetType() == typeof(WinDashboard.UserControls.Button))
                            {
                                // Only buttons whose function name equals SetParameterValue are
                                // enabled or disabled here; other buttons keep whatever Enabled
                                // state they had.
                                var fctname = ((Dashboard.Button)Functions.GetDashObjectbyId(cntrl.Tag.ToString(), pg)).FuncName;
                                if (fctname == Dashboard.Enums.FunctionName.SetParameterValue.ToString())
                                {
                                    if (Global.IsEditMode)
                                    {
                                        cntrl.Enabled = true;
                                    }
                                    else
                                    {
                                        // Global.bFullAccess is copied straight to Enabled, so
                                        // without full access this button is disabled outside edit
                                        // mode.
                                        cntrl.Enabled = Global.bFullAccess;
                                    }
                                }
                                
                            }

                        }
                        // Set the Focus on the page or the background of the Tab
                        if (tp.IsSelected)
                            tp.Focus();

                        // Either the tab being selected or the page's Selected flag moves focus to
                        // the tab page; when both hold, Focus is called twice.
                        if (pg.Selected)
                            tp.Focus();

                    }
                }

                // This set has no Tag check, so every page here needs a Tag holding a page Id or
                // the ToString call throws.
                foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
                {
                    foreach (Control cntrl in tp.Controls[0].Controls)
                    {
                        // The page lookup is repeated for each control but yields the same pg for
                        // all controls of one tab page.
                        var pg = (from m in Global.MainDashboard.PageList where m.Id == tp.Tag.ToString() select m).FirstOrDefault();
                        if (Global.IsEditMode)
                        {
                            Conditions.SetPropertyEditMode(pg, cntrl);
                        }

                        cntrl.Refresh();
                        // This set also covers ParameterTextBox and Label and has no Button case,
                        // so buttons here get only the edit-mode property call and a Refresh.
                        if (cntrl.GetType() == typeof(WinDashboard.UserControls.ParameterTextBox) || cntrl.GetType() == typeof(WinDashboard.UserControls.Label)
                            || cntrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox) || cntrl.GetType() == typeof(WinDashboard.UserControls.OnOff)
                            || cntrl.GetType() == typeof(WinDashboard.UserControls.BulbImage) || cntrl.GetType() == typeof(ListBox))
                        {
 
                            var dsh = Functions.GetDashObjectbyId(cntrl.Tag.ToString(), pg);
                            if (cntrl.GetType() == typeof(C1.Win.C1Input.C1CheckBox))
                                ((C1.Win.C1Input.C1CheckBox)cntrl).AutoCheck = !Global.IsEditMode;

                            // Outside edit mode, only items with a Parameter are changed; a
                            // control whose item has no Parameter keeps the Enabled state it
                            // already had.
                            if (Global.IsEditMode)
                            {
                                cntrl.Enabled = true;
                                if (cntrl.GetType() == typeof(ListBox))
                                    ((ListBox)cntrl).SelectionMode = SelectionMode.None;

                            }
                            else
                                if (dsh.Parameter != null)
                                {

                                    if (dsh.GetType() == typeof(Dashboard.BulbImage))
                                        ((WinDashboard.UserControls.BulbImage)cntrl).On = ((Dashboard.BulbImage)dsh).On; // Set it to the value on the BulbImage

                                    // A parameter number absent from MainParameters disables the
                                    // control; in list 1 only non-Labels are disabled; any other
                                    // list enables it, so an existing number with wListNumber 2
                                    // enables the control and gives a ListBox SelectionMode.One.
                                    if (Global.MainParameters.NumberExist(dsh.Parameter.lNumber))
                                    {
                                        // A Label in list 1 is not touched and keeps its current
                                        // Enabled value.
                                        if (dsh.Parameter.wListNumber == 1)
                                        {
                                            // Only labels are alowed to change here
                                            if (dsh.GetType() != typeof(Dashboard.Label))
                                                cntrl.Enabled = false;
                                            
                                            if (cntrl.GetType() == typeof(ListBox))
                                                ((ListBox)cntrl).SelectionMode = SelectionMode.None;
                                        }
                                        else
                                        {
                                            cntrl.Enabled = true;
                                            if (cntrl.GetType() == typeof(ListBox))
                                                ((ListBox)cntrl).SelectionMode = SelectionMode.One;
                                        }
                                    }
                                    else
                                    {
                                        cntrl.Enabled = false;
                                        if (cntrl.GetType() == typeof(ListBox))
                                            ((ListBox)cntrl).SelectionMode = SelectionMode.None;
                                    }
                                }

                                
                                // This check is outside both mode branches, so it also runs in
                                // edit mode, once for each matching control on the tab.
                                if (pg.Selected)
                                    tp.Focus();

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // A missing page, item or Tag throws and ends up here as a message, leaving the
                // remaining controls unrefreshed.
                Global.ErrorMessageBox(ex);
            }
        }


        #region Copy / Paste / Cut / Delete

        /// <summary>
        /// This handler and the next make the same CopyObject call with all flags false, so both
        /// ribbon entries behave alike.
        /// </summary>
        private void RibbonSplitButton6_Click(object sender, EventArgs e)
        {
            // Ribbon Paste
            o.CopyObject(null, false, false, false);
        }


        private void RibbonButton62_Click(object sender, EventArgs e)
        {
            // Ribbon Paste
            o.CopyObject(null, false, false, false);
        }

        /// <summary>
        /// Same call as Paste except the last argument is true.
        /// </summary>
        private void RibbonButton63_Click(object sender, EventArgs e)
        {
            // Ribbon Paste with conditions
            o.CopyObject(null, false, false, true);   
        }
        /// <summary>
        /// Same call as Paste except the third argument is true; paste is enabled afterwards.
        /// </summary>
        private void RibbonButton40_Click(object sender, EventArgs e)
        {
            // Ribbon Copy
            o.CopyObject(null, false, true, false);
            // Paste is turned on once something has been copied.
            o.PasteButtonEnabled(true);
        }

        /// <summary>
        /// Same call as the Copy handler, then DeleteAll. After that, paste is enabled and cut/copy
        /// are disabled.
        /// </summary>
        private void RibbonButton41_Click(object sender, EventArgs e)
        {
            // Ribbon Cut
            o.CopyObject(null, false, true, false);
            // DeleteAll runs only after CopyObject has taken the items, which is what makes this a
            // cut rather than a plain delete.
            o.DeleteAll();
            o.PasteButtonEnabled(true);
            // Cut and copy stay disabled until another CutCopyButtonEnabled call turns them on.
            o.CutCopyButtonEnabled(false);
        }


        #endregion Copy / Cut / Paste
        /// <summary>
        /// Points both CurPage and PrevPage of s at the active page and calls RemoveSelection on s
        /// before the undo step is applied.
        /// </summary>
        internal void Undo()
        {
            // Set the page info for the Undo/Redo
            s.CurPage = Global.ActivePage;
            s.PrevPage = Global.ActivePage;
            s.RemoveSelection();

            // Requires the active page to have an UnDoObject; there is no null check here.
            Global.ActivePage.UnDoObject.Undo(1);
        }
        /// <summary>
        /// Does the same page setup and RemoveSelection call on s as Undo, then calls Redo(1) on
        /// the active page's UnDoObject.
        /// </summary>
        internal void Redo()
        {
            // Set the page info for the Undo/Redo
            s.CurPage = Global.ActivePage;
            s.PrevPage = Global.ActivePage;
            s.RemoveSelection();

            Global.ActivePage.UnDoObject.Redo(1);
        }
        /// <summary>
        /// ribbonButton49 is the button whose Enabled state follows IsUndoPossible in the handler
        /// below.
        /// </summary>
        private void RibbonButton49_Click(object sender, EventArgs e)
        {
            // Ribbon Undo
            Undo();
            
        }

        private void RibbonButton50_Click(object sender, EventArgs e)
        {
            // Ribbon Redo
            Redo();
        }

        /// <summary>
        /// Mirrors the active page's undo state onto the ribbon: button 49 is enabled exactly when
        /// an undo is possible and button 50 exactly when a redo is possible. It reads
        /// Global.ActivePage, not sender. When the page has no UnDoObject, both buttons keep their
        /// state.
        /// </summary>
        internal void UnDoObject_EnableDisableUndoRedoFeature(object sender, EventArgs e)
        {
            // Enable/Disable Undo or Redo button
            if (Global.ActivePage.UnDoObject == null)
                return;
            if (Global.ActivePage.UnDoObject.IsUndoPossible())
            {
                ribbonButton49.Enabled = true;
            }

            else
            {
                ribbonButton49.Enabled = false;
            }
            if (Global.ActivePage.UnDoObject.IsRedoPossible())
            {
                ribbonButton50.Enabled = true;
            }

            else
            {
                ribbonButton50.Enabled = false;
            }
        }

        /// <summary>
        /// Nothing in this file makes the ribbon visible again.
        /// </summary>
        public void HideRibbon()
        {
            // We are in Read-only mode, hide the Ribbon

            c1Ribbon1.Visible = false;
        }

        /// <summary>
        /// Pressed gives true and released gives false for Global.bBoundVisible.
        /// </summary>
        private void RibbonToggleButton4_Click(object sender, EventArgs e)
        {
            // Set Boundaries visible or not
            Global.bBoundVisible = this.ribbonToggleButton4.Pressed;
        }


        
        /// <summary>
        /// Builds one tree node for pg that lists only its problem items, each with a status from
        /// SetItemStatus or SetItemStatusAddScale. These are items whose parameter
        /// IsParameterMissing flags, scaled gauges with a null or unknown second parameter number,
        /// flagged buttons, and checkboxes, OnOffs and flow panels bound to non-bit parameters. If
        /// nothing qualifies, no node is added; calling it twice for one page adds two nodes.
        /// </summary>
        private void FillTree(Dashboard.Pages pg )
        {
            try
            {
                // Every node of the active page, matched by name, is marked through this flag in
                // its AddNewNode call.
                Boolean bSelected = false;
                List<TreeNode> nodelist = new List<TreeNode>();

                // Later matches overwrite earlier ones, so this ends as the last added node whose
                // item is Selected, or null if none is.
                TreeNode SelectedNode= null ; // Set default
                
                if (pg.Name == Global.ActivePage.Name)
                    bSelected = true;
                
                    
                // Checkboxes


                foreach (var node in (from k in pg.Checkboxes
                         where IsParameterMissing(k.Parameter) || (!k.Parameter.bBit && !k.Parameter.bHexValue)
                         select k).ToList())
                {
                    // A node in a checkbox is visible if it has a parameter, which is not a bit-value (That will be in a FlowpanelTextBox)
                    // , not a HexValue (That will be in a Text Box)
                    AddNewNode(node.Id, node.Name, node.Type.ToString(),bSelected, SetItemStatus(node.Parameter, true), ref nodelist);
                    // The node just added is read as the last element of nodelist, which
                    // AddNewNode fills through its ref argument.
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }

                //Gauge 1
                foreach (var item in (from k in pg.Gauge1s
                                      where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                      select k).ToList())
                {
                    // With AddScale set, the status comes from SetItemStatusAddScale even when the
                    // main parameter was the missing one; for example, AddScale true with
                    // Parameter2Number 17 absent from MainParameters lists the gauge although its
                    // main parameter exists.
                    AddNewNode(item.Id, item.Name, item.Type.ToString(),bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist); ;
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }

                //Gauge 2
                foreach (var item in (from k in pg.Gauge2s
                                      where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                      select k).ToList())
                {
                    AddNewNode(item.Id, item.Name, item.Type.ToString(),bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist);
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                //Gauge 3
                foreach (var item in (from k in pg.Gauge3s
                                      where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                      select k).ToList())
                {
                    AddNewNode(item.Id, item.Name, item.Type.ToString(),bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist);
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                //Gauge 4
                foreach (var item in (from k in pg.Gauge4s
                                      where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                      select k).ToList())
                {
                    AddNewNode(item.Id, item.Name, item.Type.ToString(),bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist);
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                //Gauge 5
                foreach (var item in (from k in pg.Gauge5s
                                      where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                      select k).ToList())
                {
                    AddNewNode(item.Id, item.Name, item.Type.ToString(),bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist);
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                //Gauge 6
                foreach (var item in (from k in pg.Gauge6s where IsParameterMissing(k.Parameter) select k).ToList())
                {
                    // Gauges 6, 9 and 10 have no second-scale check, so only a missing main
                    // parameter lists them.
                    AddNewNode(item.Id, item.Name, item.Type.ToString(), bSelected, SetItemStatus(item.Parameter,false), ref nodelist);
                    if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // Gauge 7
                if (pg.Gauge7s != null)
                {
                    // Gauge7s and the later collections are null-checked, but Checkboxes through
                    // Gauge6s, OnOffs, Textboxes, Listboxes, Comboboxes and Labels are queried
                    // directly and must not be null.
                    foreach (var item in (from k in pg.Gauge7s
                                          where IsParameterMissing(k.Parameter) || (k.AddScale && (k.Parameter2Number == null || !Global.MainParameters.NumberExist(Convert.ToInt32(k.Parameter2Number))))
                                          select k).ToList())
                    {
                        AddNewNode(item.Id, item.Name, item.Type.ToString(), bSelected, item.AddScale ? item.SetItemStatusAddScale() : SetItemStatus(item.Parameter, false), ref nodelist); ;
                        if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                    }
                }
                // Gauge 9
                if (pg.Gauge9s != null)
                {
                    foreach (var item in (from k in pg.Gauge9s where IsParameterMissing(k.Parameter) select k).ToList())
                    {
                        AddNewNode(item.Id, item.Name, item.Type.ToString(), bSelected, SetItemStatus(item.Parameter, false), ref nodelist);
                        if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                    }
                }
                // Gauge 10
                if (pg.Gauge10s != null)
                {
                    foreach (var item in (from k in pg.Gauge10s where IsParameterMissing(k.Parameter) select k).ToList())
                    {
                        AddNewNode(item.Id, item.Name, item.Type.ToString(), bSelected, SetItemStatus(item.Parameter,false), ref nodelist);
                        if (item.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                    }
                }
                
                // OnOffs
                foreach (var node in (from k in pg.OnOffs
                                      where IsParameterMissing(k.Parameter) || !k.Parameter.bBit
                                      select k).ToList())
                {
                    // OnOffs, like checkboxes and flow panels, pass true to SetItemStatus and are
                    // listed also when their parameter exists but is not a bit value.
                    AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,true), ref nodelist);
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // Text boxes
                foreach (var node in (from k in pg.Textboxes where IsParameterMissing(k.Parameter) select k).ToList())
                {
                    AddNewNode(node.Id, node.Name, node.Type.ToString(),bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // ListBoxes
                foreach (var node in (from k in pg.Listboxes where IsParameterMissing(k.Parameter) select k).ToList())
                {
                    AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // ComboBoxes
                foreach (var node in (from k in pg.Comboboxes where IsParameterMissing(k.Parameter) select k).ToList())
                {
                    AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // Labels
                foreach (var node in (from k in pg.Labels where IsParameterMissing(k.Parameter) && k.ParameterDisplay != Dashboard.Enums.ParameterDisplay.Freetext select k).ToList())
                {
                    // Labels are listed only when both conditions hold, so a label with
                    // ParameterDisplay Freetext never appears.
                    AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                    if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                }
                // NumericUpDown
                if (pg.NumericUpDowns != null)
                {
                    foreach (var node in (from k in pg.NumericUpDowns where IsParameterMissing(k.Parameter) select k).ToList())
                    {
                        AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                        if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                    }
                }
                // FlowpanelTextBoxes
                if (pg.FlowLayoutPanels != null)
                {
                    // A flow panel is listed when its parameter is missing or is not a bit value.
                    foreach (var node in (from k in pg.FlowLayoutPanels where IsParameterMissing(k.Parameter) || !k.Parameter.bBit select k).ToList())
                    {
                        AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,true), ref nodelist);
                        if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1]; 
                    }

                }


                // Buttons
                if (pg.Buttons != null)
                {
                    // Every button without a function name is listed, whatever the state of its
                    // Parameter.
                    foreach (var node in (from k in pg.Buttons where k.FuncName == null select k).ToList())
                    {
                        AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                        if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1]; 
                    }
                    foreach (var btn in (from k in pg.Buttons where k.FuncName != null select k).ToList())
                    {
                        // Error in a button, if a parameter_i dows not exist or if a limit is not in the range
                        // Only show a button in the list if there are errors in the records
                        if (btn.parametersValues != null)
                        {
                            var iErrorParam = 0;    // Parameter number with error
                            double dbValue = 0;

                            // iErrorParam returns the number of a parameter in error, with 0
                            // meaning none, and dbValue a value that is passed on to
                            // SetItemStatus.
                            btn.ContainWrongSettings(out iErrorParam, out dbValue);
                            if (iErrorParam != 0)
                                if (!nodelist.Contains(new TreeNode() { Tag = btn.Id, Name = btn.Name }))  // Only add the node if it does not exist
                                {
                                    // The status is built from the erroneous parameter number and
                                    // value, not from btn.Parameter.
                                    AddNewNode(btn.Id, btn.Name, btn.Type.ToString(), bSelected, SetItemStatus(iErrorParam, dbValue), ref nodelist);
                                    if (btn.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                                }

                        }

                    }

                }




                // LTLcontainers
                if (pg.LTLcontainers != null)
                {
                    foreach (var node in (from k in pg.LTLcontainers where IsParameterMissing(k.Parameter) select k).ToList())
                    {
                        AddNewNode(node.Id, node.Name, node.Type.ToString(), bSelected, SetItemStatus(node.Parameter,false), ref nodelist);
                        if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1];
                    }
                }
                // LNLcontainers
                if (pg.LNLcontainers != null)
                {
                    foreach (var node in (from k in pg.LNLcontainers where IsParameterMissing(k.Parameter) select k).ToList())
                    {
                        AddNewNode(node.Id, node.Name, node.Type.ToString(),bSelected,SetItemStatus(node.Parameter,false), ref nodelist);
                        if (node.Selected) SelectedNode = nodelist[nodelist.Count - 1]; 
                    }
                }
                

                
                // Add nodelist

                if (nodelist.Count != 0)
                {
                    // The node is keyed by pg.Name, which DeleteNode looks up through the active
                    // page's Name, while its visible Text is replaced by the translated caption;
                    // image index 0 is used both normally and when selected.
                    TreeNode tn = new TreeNode(pg.Name,0,0, nodelist.ToArray()) {Name = pg.Name,Text = Dashboard.Translation.GetCaption(pg, 0)};
                    treeView1.Nodes.Add(tn);
                    // Expand a page if it is the active page
                    if (pg.Name == Global.ActivePage.Name)
                    {
                        // Only the active page is expanded; selection goes to the selected item's
                        // node when one was found, otherwise to the page node.
                        tn.Expand();
                        if (SelectedNode != null)
                        {
                            treeView1.SelectedNode = SelectedNode;
                        }
                        else
                        {
                            treeView1.SelectedNode = tn;
                        }
                    }
                    tn.ForeColor = System.Drawing.Color.Black;
                }
            }
            catch (Exception ex)
            {
                // A failure before the Add leaves treeView1 without a node for this page and is
                // shown as a message.
                Global.ErrorMessageBox(ex);
            }
        }


        /// <summary>
        /// Removes the child keyed by name from the active page's node and then either drops the
        /// emptied page node and clears the selection, or selects the page node. When either key is
        /// absent nothing changes.
        /// </summary>
        internal void DeleteNode(string name)
        {
            // Delete a node
            try
            {

                if (treeView1.Nodes.ContainsKey(Global.ActivePage.Name))
                    if (treeView1.Nodes[Global.ActivePage.Name].Nodes.ContainsKey(name))
                    {
                        treeView1.Nodes[Global.ActivePage.Name].Nodes.RemoveByKey(name);
                        // Dropping an empty page node keeps the tree to pages that still list at
                        // least one item, as FillTree builds it.
                        if (treeView1.Nodes[Global.ActivePage.Name].Nodes.Count == 0)
                        {
                            treeView1.Nodes.RemoveByKey(Global.ActivePage.Name);
                            treeView1.SelectedNode = null;
                        }
                        else
                        {
                            treeView1.SelectedNode = treeView1.Nodes[Global.ActivePage.Name];
                        }
                    }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
    }
}
