/*
 * Keeps a tree of the dashboard's pages and their items in step with the active page and the
 * selected control on its panel, and shows a status message for the selected item. It also opens
 * right-click menus on the two docking tab strips, applies the stored layout configuration (panel
 * docking and size), and recalculates the software version status after the configuration dialog
 * closes. The selection handlers share Global.ActivePage with the page helper s and the object
 * helper o. The page switch must update ActivePage before the node checks that follow it. Tree
 * nodes are keyed by page name and item name, and each item node's Tag holds the item Id.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Path = System.IO.Path;
using HwParameters;
using System.Resources;
using System.Drawing;
using System.Linq;
using WinDashboard.SetControls;
using WinDashboard.Dashboard;
using WinDashboard.PropertyForms;
using DashboardEnums = WinDashboard.Dashboard.Enums;
using WinDashboard.UserControls;
using Rectangle = System.Drawing.Rectangle;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        #region Checks
        internal void CreateNode(string id, string name, string type)
        {
            try
            {
                // New nodes start with the WithoutParameter icon, unchecked, and labelled as name
                // plus type.
                var node = new TreeNode { Tag = id, Name = name, ImageIndex = (int)DashboardEnums.ItemStatus.WithoutParameter, SelectedImageIndex = (int)DashboardEnums.ItemStatus.WithoutParameter, Checked = false };
                node.Text = name + " " + type;
                // The node is added only when the active page has a root node and has no child
                // with the same name yet, so a duplicate name adds nothing.
                if (treeView1.Nodes.ContainsKey(Global.ActivePage.Name) && !treeView1.Nodes[Global.ActivePage.Name].Nodes.ContainsKey(name))
                {
                    treeView1.Nodes[Global.ActivePage.Name].Nodes.Add(node);
                    // Setting SelectedNode from code raises the select events with
                    // TreeViewAction.Unknown. The handlers below return early on that action, so
                    // this selection does not switch pages or select controls.
                    treeView1.SelectedNode = node;
                    // GetItemLabel reads treeView1.SelectedNode rather than its argument, so the
                    // selection on the previous line is what makes the label describe the new
                    // node.
                    GetItemLabel(node);
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Checks a stored parameter against the parameter with the same lNumber in the current
        /// system and returns the first mismatch in a fixed order: no parameter, number missing,
        /// unit, minimum, maximum, then bit type. For example, a parameter whose unit and minimum
        /// both differ reports only UnitNotMatch. The returned values double as tree image indexes,
        /// as AddNewNode shows.
        /// </summary>
        DashboardEnums.ItemStatus SetItemStatus(Parameter parameter, bool isBitType = false)
        {
            if (parameter == null)
            {
                return DashboardEnums.ItemStatus.WithoutParameter;
            }

            if (!Global.MainParameters.NumberExist(parameter.lNumber))
            {
                return DashboardEnums.ItemStatus.ParameterNotExist;
            }

            if (Global.MainParameters.Get(parameter.lNumber).sOriginalUnit != parameter.sOriginalUnit)
            {
                return DashboardEnums.ItemStatus.UnitNotMatch;
            }

            // Minimum and maximum use exact equality, so any difference in the stored floating
            // values counts as a mismatch.
            if (Global.MainParameters.Get(parameter.lNumber).fOriginalParMin != parameter.fOriginalParMin)
            {
                return DashboardEnums.ItemStatus.ParameterMinValueNotMatch;
            }

            if (Global.MainParameters.Get(parameter.lNumber).fOriginalParMax != parameter.fOriginalParMax)
            {
                return DashboardEnums.ItemStatus.ParameterMaxValueNotMatch;
            }

            // The bit check applies only when the caller passes isBitType as true.
            if (isBitType && !Global.MainParameters.Get(parameter.lNumber).bBit)
            {
                return DashboardEnums.ItemStatus.ParamterNotBit;
            }


            return DashboardEnums.ItemStatus.Ok;
        }
        /// <summary>
        /// Checks a value that is about to be written: the parameter number must exist and the
        /// value must lie within the inclusive range fOriginalParMin to fOriginalParMax. With min 0
        /// and max 100, a value of 100 is Ok and 100.5 is OutOfRange. Unit and bit type are not
        /// checked in this overload.
        /// </summary>
        DashboardEnums.ItemStatus SetItemStatus(int parameterNumber, double parameterValue)
        {
            if (!Global.MainParameters.NumberExist(parameterNumber))
            {
                return DashboardEnums.ItemStatus.ParameterNotExist;
            }

            if (Global.MainParameters.Get(parameterNumber).fOriginalParMin > parameterValue ||
                Global.MainParameters.Get(parameterNumber).fOriginalParMax < parameterValue)
            {
                return DashboardEnums.ItemStatus.OutOfRange;
            }

            return DashboardEnums.ItemStatus.Ok;
        }

        /// <summary>
        /// Maps the selected node's icon index, which holds an ItemStatus, to a message on
        /// c1Label1. It reads treeView1.SelectedNode, so a node must be selected before this is
        /// called.
        /// </summary>
        void GetItemLabel(TreeNode tn)
        {
            switch (treeView1.SelectedNode.SelectedImageIndex)
            {
                case (int)DashboardEnums.ItemStatus.Ok:
                    c1Label1.Value = "";
                    break;
                case (int)DashboardEnums.ItemStatus.ParameterNotExist:
                    c1Label1.Value = "Parameter does not exist in the current system.";
                    break;
                case (int)DashboardEnums.ItemStatus.ParamterNotBit:
                    c1Label1.Value = "Parameter type doesn't belong to the current Control.";
                    break;
                case (int)DashboardEnums.ItemStatus.WithoutParameter:
                    c1Label1.Value = "Current Control doesn't have Parameter.";
                    break;
                case (int)DashboardEnums.ItemStatus.UnitNotMatch:
                    c1Label1.Value = "Parameter has a different value of property unit in the current system.";
                    break;
                case (int)DashboardEnums.ItemStatus.ParameterMinValueNotMatch:
                    c1Label1.Value = "Parameter has a different value of Property ParameterMin in the current system.";
                    break;
                case (int)DashboardEnums.ItemStatus.ParameterMaxValueNotMatch:
                    c1Label1.Value = "Parameter has a different value of Property ParameterMax in the current system.";
                    break;
                case (int)DashboardEnums.ItemStatus.OutOfRange:
                    c1Label1.Value = "The value to be set is outside the parameter limits.";
                    break;
                // Ok and any index not listed clear the label.
                default:
                    c1Label1.Value = "";
                    break;
            }
        }

        /// <summary>
        /// Builds a child node whose icon shows itemStatus and appends it to childNodes; attaching
        /// that list to a page node is left to the caller. If anything throws, the error box is
        /// shown and null is returned.
        /// </summary>
        TreeNode AddNewNode(string id, string name, string type, bool isActiveNode, DashboardEnums.ItemStatus itemStatus, ref List<TreeNode> childNodes)
        {
            try
            {
                TreeNode node = new TreeNode { Tag = id, Name = name, Text = name + " " + type };

                // New nodes start black. DeselectAllNodes greys nodes, and SelectNode turns the
                // active page's nodes black again.
                node.ForeColor = System.Drawing.Color.Black;
                node.ImageIndex = (int)itemStatus;
                node.SelectedImageIndex = (int)itemStatus;
                childNodes.Add(node);
                return node;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Rebuilds the whole tree: it clears every node, then fills one page at a time in PageList
        /// order, so the order of the root nodes follows the page list.
        /// </summary>
        void InitTree()
        {
            try
            {
                treeView1.Nodes.Clear();
                foreach (Pages page in Global.MainDashboard.PageList)
                {
                    FillTree(page);
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// In edit mode the dock c1CommandDock3 shows when either the property grid or the tree tab
        /// is enabled. The tree tab follows bBoundVisible, and the tree is rebuilt each time it is
        /// shown. Outside edit mode the whole dock is hidden.
        /// </summary>
        void ShowTreeView()
        {
            if (Global.IsEditMode)
            {
                c1CommandDock3.Visible = Global.bGridPropertyVisible || Global.bBoundVisible;
                c1DockingTabPage3.TabVisible = Global.bBoundVisible;
                if (Global.bBoundVisible)
                {
                    InitTree();
                }
            }
            else
            {
                c1CommandDock3.Visible = false;
            }
        }

        /// <summary>
        /// Before a user selection takes effect: picking an item on a page other than the active
        /// one first brings up that page's tab on the standard or overview strip and makes the page
        /// active. A user click on the root node of any page other than the active one is
        /// cancelled.
        /// </summary>
        private void TreeView1_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            try
            {
                // Selections made from code arrive as Unknown and skip the page switching.
                if (e.Action == TreeViewAction.Unknown)
                {
                    return;
                }

                DBPanel panel = o.FindActivePanel()[Global.StandardPanelListIndex];
                TreeNode node = e.Node;
                if (node.Parent != null)
                {
                    if (Global.ActivePage.Name != node.Parent.Name)
                    {
                        // The page is found by its Name, because the root nodes are keyed by page
                        // name.
                        Pages page = Global.MainDashboard.PageList.Where(n => n.Name == node.Parent.Name).FirstOrDefault();
                        C1.Win.C1Command.C1DockingTab dockTabPages = null;
                        // Standard pages live on c1DockingTab1; every other page type lives on
                        // c1DockingTab2.
                        if (page.PageType == DashboardEnums.PageType.Standard)
                        {
                            dockTabPages = c1DockingTab1;
                        }
                        else
                        {
                            dockTabPages = c1DockingTab2;
                        }

                        // Tabs carry the page Id in Tag, and each tab whose Tag matches is
                        // selected.
                        foreach (C1.Win.C1Command.C1DockingTabPage tab in dockTabPages.TabPages)
                        {
                            if (page.Id.Equals(tab.Tag))
                            {
                                dockTabPages.SelectedTab = tab;
                            }
                        }

                        // s.CurPage and Global.ActivePage both point to the new page before
                        // ChangePageSelection(false) runs, so the checks later in this handler see
                        // the switched page.
                        s.CurPage = page;
                        Global.ActivePage = page;
                        s.ChangePageSelection(false);
                        _ = o.FindActivePanel()[Global.StandardPanelListIndex];

                        dockTabPages.ScrollToSelectedTab();
                    }

                    // Checked again after the switch: if the active page still differs from the
                    // node's page, the selection is cancelled.
                    if (Global.ActivePage.Name != node.Parent.Name)
                    {
                        e.Cancel = true;
                    }
                }
                else
                {
                    if (Global.ActivePage.Name != node.Name)
                    {
                        e.Cancel = true;
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// After a user selection on an item of the active page, finds the item's control on the
        /// active panel by its Tag (the item Id). It selects that control and scrolls it into view
        /// only when the matching dashboard object is not already selected. Selecting a root node
        /// selects the panel itself. The status label is refreshed in every case that reaches the
        /// end.
        /// </summary>
        private void TreeView1_AfterSelect(object sender, TreeViewEventArgs e)
        {
            try
            {
                if (e.Action == TreeViewAction.Unknown)
                {
                    return;
                }

                DBPanel panel = o.FindActivePanel()[Global.StandardPanelListIndex];
                TreeNode node = e.Node;
                if (node.Parent != null)
                {
                    if (Global.ActivePage.Name == node.Parent.Name)
                    {
                        Control obj = Functions.GetControlbyTag(node.Tag.ToString(), panel);
                        if (Functions.GetDashObjectbyId(node.Tag.ToString(), Global.ActivePage).Selected == false)
                        {
                            o.SetSelection(obj);
                            panel.ScrollControlIntoView(obj);
                        }
                    }
                }
                else
                {
                    o.SetSelection(panel);
                }

                GetItemLabel(node);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Mirrors a dashboard selection into the tree. When nodeName is the active page's name,
        /// the root node is selected and the root and its children turn black. When it names a
        /// child of the active page, that child is selected. In any other case the selection is
        /// cleared, so items on other pages are not selected here.
        /// </summary>
        internal void SelectNode(string nodeName, string prevNodeName = "")
        {
            try
            {
                // While the active page's root node is selected, the method returns at once, so
                // neither child lookups nor clearing happen.
                if (treeView1.SelectedNode != null && treeView1.SelectedNode.Name == Global.ActivePage.Name)
                {
                    return;
                }

                if (treeView1.Nodes.ContainsKey(Global.ActivePage.Name))
                {
                    if (nodeName == Global.ActivePage.Name)
                    {
                        TreeNode node = treeView1.Nodes[Global.ActivePage.Name];
                        node.ForeColor = System.Drawing.Color.Black;
                        treeView1.SelectedNode = node;
                        foreach (TreeNode child in treeView1.Nodes[Global.ActivePage.Name].Nodes)
                        {
                            child.ForeColor = System.Drawing.Color.Black;
                        }
                    }
                    else if (treeView1.Nodes[Global.ActivePage.Name].Nodes.ContainsKey(nodeName))
                    {
                        TreeNode node = treeView1.Nodes[Global.ActivePage.Name].Nodes[nodeName];
                        treeView1.SelectedNode = node;
                        treeView1.Nodes[Global.ActivePage.Name].ForeColor = System.Drawing.Color.Black;
                    }
                    else
                    {
                        treeView1.SelectedNode = null;
                    }
                }
                else
                {
                    treeView1.SelectedNode = null;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Clears the tree selection and greys every page's root node and its children. Pages
        /// without a node are skipped, because the key indexer returns null for a missing key.
        /// </summary>
        void DeselectAllNodes()
        {
            try
            {
                foreach (Pages page in Global.MainDashboard.PageList)
                {
                    if (treeView1.Nodes[page.Name] != null)
                    {
                        TreeNode node = treeView1.Nodes[page.Name];
                        treeView1.SelectedNode = null;
                        node.ForeColor = System.Drawing.Color.Gray;
                        foreach (TreeNode child in treeView1.Nodes[page.Name].Nodes)
                        {
                            child.ForeColor = System.Drawing.Color.Gray;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Builds the context menu for the tab under pt; the menu gets a null id when the click is
        /// not over a tab header. The active page is then taken from the strip's currently selected
        /// tab, not from the tab under the cursor. The menu opens at pt converted from strip
        /// coordinates to screen coordinates.
        /// </summary>
        void ShowTabMenu(Point pt, DashboardEnums.PageType pagetype)
        {
            try
            {
                C1.Win.C1Command.C1DockingTabPage tabPage = GetTabPageByTab(pt, pagetype);
                ContextMenuStrip popupmenu = o.TabContextMenuStrip(tabPage == null ? null : tabPage.Tag.ToString(), pagetype);

                Global.bIsByComboChange = false;
                if (pagetype == DashboardEnums.PageType.Standard)
                {
                    // The strip is reached as the first control of its host docking page, and the
                    // page is matched by the Id stored in the selected tab's Tag.
                    s.CurPage = Global.MainDashboard.PageList.Where(n => n.Id == ((C1.Win.C1Command.C1DockingTab)c1DockingTabPage1.Controls[0]).SelectedTab.Tag.ToString()).FirstOrDefault();
                    Global.ActivePage = s.CurPage;
                    s.ChangePageSelection(false);
                    popupmenu.Show(c1DockingTab1.PointToScreen(pt));
                }
                else
                {
                    s.CurPage = Global.MainDashboard.PageList.Where(n => n.Id == ((C1.Win.C1Command.C1DockingTab)c1DockingTabPage2.Controls[0]).SelectedTab.Tag.ToString()).FirstOrDefault();
                    Global.ActivePage = s.CurPage;
                    s.ChangePageSelection(false);
                    popupmenu.Show(c1DockingTab2.PointToScreen(pt));
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Hit-tests pt against each tab header rectangle on the strip for the page type and
        /// returns the first tab that contains it, or null when the point is over no header.
        /// </summary>
        internal C1.Win.C1Command.C1DockingTabPage GetTabPageByTab(Point pt, DashboardEnums.PageType pageType)
        {
            if (pageType == DashboardEnums.PageType.Standard)
            {
                foreach (C1.Win.C1Command.C1DockingTabPage tab in c1DockingTab1.TabPages)
                {
                    Rectangle tb = tab.TabBounds;
                    if (tb.Contains(pt))
                    {
                        return tab;
                    }
                }
            }
            else
            {
                foreach (C1.Win.C1Command.C1DockingTabPage tab in c1DockingTab2.TabPages)
                {
                    Rectangle tb = tab.TabBounds;
                    if (tb.Contains(pt))
                    {
                        return tab;
                    }
                }
            }

            return null;
        }
        #endregion Checks

        #region Methods
        /// <summary>
        /// Acts only on a right click after loading is complete and in edit mode.
        /// ContextMenuStrip.Show returns at once, so page selection by tab and the page buttons are
        /// enabled while the menu is still open; the overview strip handler skips these two steps.
        /// </summary>
        internal void C1DockingTab1_MouseDown(object sender, MouseEventArgs e)
        {
            if (bIsAllLoaded && e.Button == MouseButtons.Right && Global.IsEditMode)
            {
                ShowTabMenu(new Point(e.X, e.Y), DashboardEnums.PageType.Standard);
                SetSelectionPagebyTab(true);
                SetPageButtonsEnabled(true);
            }
        }

        void C1DockingTab2_MouseDown(object sender, MouseEventArgs e)
        {
            if (bIsAllLoaded && e.Button == MouseButtons.Right && Global.IsEditMode)
            {
                ShowTabMenu(new Point(e.X, e.Y), DashboardEnums.PageType.Overview);
            }
        }

        /// <summary>
        /// Closing the property grid panel clears its flag, applies the visibility again and
        /// releases the ribbon toggle so the toggle matches.
        /// </summary>
        private void c1SplitterPanel5_CloseButtonClick(object sender, EventArgs e)
        {
            Global.bGridPropertyVisible = false;
            ShowPropertyGrid();
            ribbonToggleButton7.Pressed = false;
        }

        /// <summary>
        /// Closing the tree panel clears bBoundVisible, applies it through ShowTreeView and
        /// releases the matching ribbon toggle.
        /// </summary>
        private void c1SplitterPanel6_CloseButtonClick(object sender, EventArgs e)
        {
            Global.bBoundVisible = false;
            ShowTreeView();
            ribbonToggleButton4.Pressed = false;
        }

        /// <summary>
        /// Copies the tree tab's visibility into bBoundVisible and applies it, which rebuilds the
        /// tree when the tab becomes visible in edit mode.
        /// </summary>
        private void C1DockingTabPage3_TabVisibleChanged(object sender, EventArgs e)
        {
            Global.bBoundVisible = c1DockingTabPage3.TabVisible;
            ShowTreeView();
        }

        /// <summary>
        /// Only records the property grid tab's visibility; nothing is applied here.
        /// </summary>
        private void C1DockingTabPage4_TabVisibleChanged(object sender, EventArgs e)
        {
            Global.bGridPropertyVisible = c1DockingTabPage4.TabVisible;
        }

        private void C1DockingTabPage4_SizeChanged(object sender, EventArgs e)
        {
        }
        #endregion Methods

        /// <summary>
        /// Opens the full configuration dialog modally and then recalculates VersionStatus against
        /// currentSW. UseVersionStatus then applies the result. Error is left unchanged.
        /// </summary>
        private void RibbonButton56_Click(object sender, EventArgs e)
        {
            FrmConfig frmconfig = new FrmConfig
            {
                form = this,
                bOnlyVersion = false,
                ShowInTaskbar = false
            };
            frmconfig.ShowDialog(this);
            var curSWsplit = currentSW.Split('.');
            var sSoftwarename = Global.VersionDB.sSoftwareVersionName.Split('.');

            switch (VersionStatus)
            {
                case ConfigPackager.VersionStatus.Ok:
                    // With Ok and different version names, the status stays Ok only when the first
                    // two dot-separated parts match and the third part of currentSW lies
                    // inclusively between SoftwareVersionNamePrevious and the new name's third
                    // part. For example, with currentSW 2.1.5, new name 2.1.7 and previous 3, the
                    // value 5 lies in the range 3 to 7, so the status stays Ok; with currentSW
                    // 2.2.5 it becomes Warning.
                    if (Global.VersionDB.sSoftwareVersionName != currentSW)
                    {
                        // Both names need at least three parts, and the third parts and the
                        // previous value must be numbers within Int16 range, or the index or
                        // Convert.ToInt16 throws.
                        if (curSWsplit[0] == sSoftwarename[0] && curSWsplit[1] == sSoftwarename[1] &&
                            Convert.ToInt16(curSWsplit[2]) >= Convert.ToInt16(Global.VersionDB.SoftwareVersionNamePrevious) &&
                            Convert.ToInt16(curSWsplit[2]) <= Convert.ToInt16(sSoftwarename[2]))
                        {
                            VersionStatus = ConfigPackager.VersionStatus.Ok;
                        }
                        else
                        {
                            VersionStatus = ConfigPackager.VersionStatus.Warning;
                        }
                    }
                    break;
                case ConfigPackager.VersionStatus.Warning:
                    // A Warning becomes Ok only when the names match exactly.
                    if (Global.VersionDB.sSoftwareVersionName != currentSW)
                    {
                        VersionStatus = ConfigPackager.VersionStatus.Warning;
                    }
                    else
                    {
                        VersionStatus = ConfigPackager.VersionStatus.Ok;
                    }
                    break;
                case ConfigPackager.VersionStatus.Error:
                    break;
            }

            UseVersionStatus();
        }

        /// <summary>
        /// Resets the given Main's configuration to its defaults, creating one if it is missing:
        /// all tabs, the overview and groups are shown and the panel width is 250. It then reloads
        /// the configuration and stamps VersionDB with the current time and the dashboard's FileId.
        /// </summary>
        void SetDefaultConfiguration(Main main, bool isShowFrmConfig = false)
        {
            try
            {
                if (main.Configuration == null)
                {
                    main.Configuration = new Configuration();
                }

                main.Configuration.ShowTabsStandart = true;
                main.Configuration.ShowTabsOvewView = true;
                main.Configuration.ShowOvewView = true;
                main.Configuration.ShowGroups = true;
                Global.LeftPanelVisible = true;
                main.Configuration.LeftPanelWidth = 250;
                o.LoadConfiguration();

                Global.VersionDB.ModifiedDate = DateTime.Now.ToString(ConfigPackager.sDateFormat);
                Global.VersionDB.FileId = Global.MainDashboard.FileId;

                // When requested, the version-only dialog is shown, and a version name that
                // differs from currentSW sets Warning. This path can lower the status but does not
                // raise it back to Ok.
                if (isShowFrmConfig)
                {
                    FrmConfig frmconfig = new FrmConfig
                    {
                        form = this,
                        bOnlyVersion = true,
                        ShowInTaskbar = false
                    };
                    frmconfig.ShowDialog(this);

                    if (Global.VersionDB.sSoftwareVersionName != currentSW)
                    {
                        VersionStatus = ConfigPackager.VersionStatus.Warning;
                    }
                }

                UseVersionStatus();
                LeftPanelWidth = 250;
                ToggleControls();
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Applies the dashboard's stored configuration, first creating defaults if none exists.
        /// </summary>
        internal void SetConfiguration()
        {
            try
            {
                if (Global.MainDashboard.Configuration == null)
                {
                    Global.MainDashboard.Configuration = new Configuration
                    {
                        ShowTabsOvewView = true,
                        ShowTabsStandart = true,
                        ShowOvewView = true,
                        ShowGroups = true,
                        LeftPanelWidth = 250
                    };
                }

                o.LoadConfiguration();

                // The panel is docked again only when the requested side differs from
                // c1CommandDock1's current Dock, so the control rebuild in SetPanelDock is skipped
                // when nothing changes.
                if (Global.MainDashboard.Configuration.PanelDock == DashboardEnums.PanelDock.Left && c1CommandDock1.Dock != DockStyle.Left)
                {
                    SetPanelDock(Global.MainDashboard.Configuration.PanelDock);
                }

                if (Global.MainDashboard.Configuration.PanelDock == DashboardEnums.PanelDock.Bottom && c1CommandDock1.Dock != DockStyle.Bottom)
                {
                    SetPanelDock(Global.MainDashboard.Configuration.PanelDock);
                }

                if (Global.MainDashboard.Configuration.PanelDock == DashboardEnums.PanelDock.Left)
                {
                    // Setting the size to 1 first makes the next assignment a real change even
                    // when the size already equals LeftPanelWidth, so size-change handling runs. A
                    // left-docked panel uses LeftPanelWidth as its width; any other dock uses it
                    // as its height.
                    c1CommandDock1.Width = 1;
                    c1CommandDock1.Width = LeftPanelWidth;
                }
                else
                {
                    c1CommandDock1.Height = 1;
                    c1CommandDock1.Height = LeftPanelWidth;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Removes the five docked controls and adds them back in a set order. WinForms docks
        /// controls in reverse order of addition, so the ribbon and status bar, added last, are
        /// laid out before the two docks, and c1DockingTab5 fills what remains. The controls stay
        /// hidden while they are rebuilt and are shown at the end.
        /// </summary>
        internal void SetPanelDock(DashboardEnums.PanelDock panelDock)
        {
            try
            {
                if (panelDock == DashboardEnums.PanelDock.Left)
                {
                    this.Controls.Remove(c1Ribbon1);
                    this.Controls.Remove(c1CommandDock1);
                    this.Controls.Remove(c1CommandDock3);
                    this.Controls.Remove(c1DockingTab5);
                    this.Controls.Remove(c1StatusBar1);
                    c1CommandDock1.Width = LeftPanelWidth;
                    c1CommandDock1.Dock = System.Windows.Forms.DockStyle.Left;
                    c1CommandDock3.Dock = System.Windows.Forms.DockStyle.Right;
                    c1DockingTab5.Dock = DockStyle.Fill;
                    c1DockingTab5.Visible = false;
                    c1CommandDock3.Visible = false;
                    c1CommandDock1.Visible = false;
                    
                    this.Controls.Add(c1DockingTab5);
                    // For Left, dock3 is added before dock1, so dock1 takes the left edge before
                    // dock3 takes the right edge.
                    this.Controls.Add(c1CommandDock3);
                    this.Controls.Add(c1CommandDock1);
                    this.Controls.Add(this.c1Ribbon1);
                    this.Controls.Add(this.c1StatusBar1);
                    
                }

                if (panelDock == DashboardEnums.PanelDock.Bottom)
                {
                    this.Controls.Remove(c1Ribbon1);
                    this.Controls.Remove(c1CommandDock1);
                    this.Controls.Remove(c1CommandDock3);
                    this.Controls.Remove(c1DockingTab5);
                    this.Controls.Remove(c1StatusBar1);
                    c1CommandDock1.Height = LeftPanelWidth;
                    c1CommandDock3.Dock = DockStyle.Right;
                    c1DockingTab5.Dock = DockStyle.Fill;
                    c1CommandDock1.Dock = DockStyle.Bottom;
                    c1DockingTab5.Visible = false;
                    c1CommandDock3.Visible = false;
                    c1CommandDock1.Visible = false;

                    this.Controls.Add(c1DockingTab5);
                    // For Bottom, dock3 is added after dock1, so it takes the right edge at full
                    // height and dock1 spans the bottom of the width that remains.
                    this.Controls.Add(c1CommandDock1);
                    this.Controls.Add(c1CommandDock3);
                    this.Controls.Add(c1Ribbon1);
                    this.Controls.Add(c1StatusBar1);

                }
                // Runs for any dock value, including values that match neither block above. The
                // same resize from 1 forces a real change.
                c1CommandDock1.Height = 1;
                c1CommandDock1.Height = LeftPanelWidth;
                c1DockingTab5.Visible = true;
                // The property dock is shown only in edit mode.
                c1CommandDock3.Visible = Global.IsEditMode;
                c1CommandDock1.Visible = true;
			}
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Moves the selection on the standard tab strip: Home goes to the first tab, and Forward
        /// or Back move one step. At either end the move stops without wrapping; with three tabs
        /// and index 2 selected, Forward changes nothing.
        /// </summary>
        public void StandartPanel_TabChange(DashboardEnums.Moves move)
        {
            int prevTab = c1DockingTab1.SelectedIndex;
            switch (move)
            {
                case DashboardEnums.Moves.Home:
                    c1DockingTab1.SelectedIndex = 0;
                    break;
                case DashboardEnums.Moves.Forward:
                    if (prevTab == c1DockingTab1.TabCount - 1)
                    {
                        return;
                    }

                    prevTab++;
                    c1DockingTab1.SelectedIndex = prevTab;
                    break;
                case DashboardEnums.Moves.Back:
                    if (prevTab == 0)
                    {
                        return;
                    }

                    prevTab--;
                    c1DockingTab1.SelectedIndex = prevTab;
                    break;
                default:
                    break;
            }
        }

        void c1SplitterPanel1_SizeChanged(object sender, EventArgs e)
        {
            // Shows the sender's size as "width,height" on the ribbon label, for example
            // "800,600".
            ribbonLabel4.Text = ((Control)sender).Size.Width.ToString() + "," + ((Control)sender).Size.Height.ToString();
        }

        void c1SplitterPanel2_SizeChanged(object sender, EventArgs e)
        {
            ribbonLabel4.Text = ((Control)sender).Size.Width.ToString() + "," + ((Control)sender).Size.Height.ToString();
        }

        /// <summary>
        /// Compares one property of obj1 and obj2 through reflection and returns false when obj2 is
        /// null. Properties on the exclusion list (selection, values, text, units and parameter
        /// limits) are not compared and count as equal. Values are otherwise compared by their
        /// ToString text. A null value on either side counts as equal. A mismatch writes the type,
        /// property and both values to the console before returning false.
        /// </summary>
        private bool Compare(PropertyInfo p, object obj1, object obj2)
        {
            object val1 = null;
            object val2 = null;
            bool equals = true;

            if (obj2 == null)
            {
                return false;
            }

            if (p.Name != "Selected" && p.Name != "Value" && p.Name != "Value1" && p.Name != "Text" && p.Name != "On" &&
                p.Name != "Key" && p.Name != "UnitCaption" && p.Name != "UnitCaption2"
                && p.Name != "ParameterMax" && p.Name != "ParameterMin" && p.Name != "Parameter2Max" && p.Name != "Parameter2Min")
            {
                // The property is looked up on obj1's type and read from obj2, so obj2 must be an
                // instance that this property can be read from.
                PropertyInfo p2 = obj1.GetType().GetProperty(p.Name, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic);

                val1 = p.GetValue(obj1, null);
                val2 = p2.GetValue(obj2, null);

                // A Width or Height of 0 on obj2 falls back to comparing the Size property of both
                // objects.
                if ((p.Name == "Width" | p.Name == "Height") && val2.ToString() == "0")
                {
                    PropertyInfo p3 = obj1.GetType().GetProperty("Size", BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic);
                    p = obj2.GetType().GetProperty("Size", BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic);
                    val1 = p.GetValue(obj1, null);
                    val2 = p3.GetValue(obj2, null);
                }

                // TraceParams and MonitorParams are compared with Equals instead of by their text.
                if (p.Name == "TraceParams" | p.Name == "MonitorParams")
                {
                    return val1.Equals(val2);
                }

                if (val1 != null && val2 != null)
                {
                    if (val1.ToString() != val2.ToString())
                    {
                        equals = false;
                    }
                    if (!equals)
                    {
                        Console.WriteLine(obj1.GetType().ToString() + "--" + p.Name + " - values: " + val1.ToString() + " -- " + val2.ToString());
                        return equals;
                    }
                }
            }
            return equals;
        }

    }
}
