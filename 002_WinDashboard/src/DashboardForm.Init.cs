/*
 * Sets up the dashboard window and keeps its chrome in step with global state. Init builds the
 * selection, recent-document and undo helpers around the shared object o, restyles the ribbon
 * theme, seeds ribbon control values and subscribes every event handler. Init has to run before
 * InitRecentDocumentList, because that method uses the helper r that Init creates. The other
 * methods refresh the two active panels, create a page and add it to a dashboard, show or hide
 * edit-only parts from Global.IsEditMode, load the property grid for the selected tab's page, and
 * reapply localized text and ribbon fonts.
 */
using C1.Win.Ribbon;
using HwParameters;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.SetControls;
using C1.Win.C1FlexGrid;
using C1.Win.C1Command;
using Enums = WinDashboard.Dashboard.Enums;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        /// <summary>
        /// The whole setup runs inside one try block. If any step throws, the error box is shown
        /// and every later step is skipped, including the event subscriptions below, so the form
        /// stays only partly initialized.
        /// </summary>
        private void Init() {
            try {
                // The form is registered on o before the three helpers below are constructed from
                // that same o.
                o.CurrentForm = this;
                form = this;
                s = new Dashboard.Selection(o);
                r = new Dashboard.RecentDocuments(o);
                UnDoObject = new Dashboard.UndoRedo(o);

                // Without a current file, dshDirectory keeps its previous value.
                if (Global.CurrentFile.Length > 0) dshDirectory = Path.GetDirectoryName(Global.CurrentFile);
                // The theme is edited in place by path strings and then applied to the ribbon
                // further down. Each cast assumes its path resolves to that property type. A
                // missing path or a different type throws and lands in the catch block.
                var theme = C1.Win.C1Themes.C1ThemeController.GetThemeByName("Office2010Silver", false);
                // SetFont sets the theme fonts and applies the theme once before these color
                // edits. The colors are applied by the later ApplyThemeToControlTree call.
                SetFont();
                var themeHot = theme.Children.GetItemByPath("C1Ribbon365\\Tabs\\Hot\\Background");
                (((C1.Win.C1Themes.BackgroundProp)themeHot).Value) = C1.Win.C1Themes.ThemeBackground.White;
                // The app-menu hover background is read here and copied into the hovered content
                // background on the next line, so both hover states look the same.
                C1.Win.C1Themes.BackgroundProp themeApp = (C1.Win.C1Themes.BackgroundProp)theme.Children.GetItemByPath("C1Ribbon365\\AppMenuItems\\Hot\\Background");
                (((C1.Win.C1Themes.BackgroundProp)theme.Children.GetItemByPath("C1Ribbon365\\Content\\Hot\\Background")).Value) = themeApp.Value;
                (((C1.Win.C1Themes.BackgroundProp)theme.Children.GetItemByPath("C1Ribbon365\\Content\\Pressed\\Background")).Value) = new C1.Win.C1Themes.ThemeSolidBackground(Color.Gold);
                (((C1.Win.C1Themes.BackgroundProp)theme.Children.GetItemByPath("C1Ribbon365\\Content\\HotPressed\\Background")).Value) = new C1.Win.C1Themes.ThemeSolidBackground(Color.Gold);

                // Five text-color properties are collected first and assigned together below. The
                // app button gets white text in its default, hot and pressed states. Hot and
                // pressed tabs get black text.
                C1.Win.C1Themes.ColorProp colorUserText = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\AppButton\\Default\\TextColor");
                C1.Win.C1Themes.ColorProp colorText = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\Tabs\\Hot\\TextColor");
                C1.Win.C1Themes.ColorProp colorHoverText = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\AppButton\\Hot\\TextColor");
                C1.Win.C1Themes.ColorProp colorPressedText = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\AppButton\\Pressed\\TextColor");
                C1.Win.C1Themes.ColorProp colorPressedTextH = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\Tabs\\Pressed\\TextColor");
                var themeSelect = (C1.Win.C1Themes.ColorProp)theme.Children.GetItemByPath("C1Ribbon365\\Tabs\\Pressed\\UnderlineColor");
                // The underline of the pressed tab uses the same blue, ARGB (0,120,215), that the
                // brush set gives the tab, hot tab and app button below.
                themeSelect.Value = Color.FromArgb(0, 120, 215);
                colorPressedTextH.Value = Color.Black;
                colorUserText.Value = Color.White;
                colorPressedText.Value = Color.White;
                colorText.Value = Color.Black;
                colorHoverText.Value = Color.White;

                // The theme is applied only to the ribbon's control tree, so the other controls on
                // the form keep their own styling.
                C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(this.c1Ribbon1, theme);

                // These brush colors are set on the ribbon style directly, after the theme has
                // been applied to the ribbon.
                c1Ribbon1.RibbonStyle.BrushSet.SetColor(StyleBrush.RibbonTab, Color.FromArgb(0, 120, 215));                
                c1Ribbon1.RibbonStyle.BrushSet.SetColor(StyleBrush.RibbonHotTab, Color.FromArgb(0, 120, 215));
                c1Ribbon1.RibbonStyle.BrushSet.SetColor(StyleBrush.RibbonAppButton, Color.FromArgb(0, 120, 215));

                // The UserFunctions instance is local. Its only use here is the MakeFuncNamesList
                // call, and it is not kept afterwards.
                UserFunctions u = new UserFunctions();
                u.MakeFuncNamesList();



                // The property grid gets the same shared object o that the form and its helpers
                // use.
                userPropertyGrid.o = this.o;
                // The numeric box is seeded from Global.RasterPixel. Its ValueChanged handler is
                // attached near the end of Init, after this assignment.
                ribbonNumericBox1.Value = Global.RasterPixel;
                c1DockingTab1.AllowDrop = true;
                c1DockingTab1.CanMoveTabs = true;
                c1DockingTab1.TabsSpacing = 2;
                // Each split button carries a gauge or line type in its Tag. The split buttons'
                // Click handlers are subscribed further down.
                this.ribbonSplitButton1.Tag = Enums.GaugeTypes.HalfRoundLeft;
                this.ribbonSplitButton2.Tag = Enums.GaugeTypes.ScalaHoriz;
                this.ribbonSplitButton3.Tag = Enums.GaugeTypes.GageDialGrey;
                this.ribbonSplitButton4.Tag = Enums.LineTypes.Horiz;
                this.ribbonSplitButton7.Tag = Enums.GaugeTypes.Round;

                // Split buttons 2, 3 and 4 take their captions from ribbonButton44, ribbonButton53
                // and ribbonButton17 respectively.
                this.ribbonSplitButton2.Text = this.ribbonButton44.Text;
                this.ribbonSplitButton3.Text = this.ribbonButton53.Text;
                this.ribbonSplitButton4.Text = this.ribbonButton17.Text;
                // Buttons 49 and 50 start disabled, toggle button 4 starts released, and paste
                // starts disabled through o.
                this.ribbonButton49.Enabled = false;
                this.ribbonButton50.Enabled = false;
                ribbonToggleButton4.Pressed = false;
                c1DockingTab1.ShowTabs = true;
                c1DockingTab2.ShowTabs = true;
                o.PasteButtonEnabled(false);

                // With the TopicId navigator, the keyword string is looked up as a topic id in the
                // help file named by Global.MainParameters.sHelpFile.
                this.helpProvider1.SetHelpKeyword(this, "17100");
                this.helpProvider1.SetHelpNavigator(this, HelpNavigator.TopicId);
                this.helpProvider1.HelpNamespace = Global.MainParameters.sHelpFile;

                // These handlers are subscribed in code. A second call to Init would subscribe
                // them again, and each handler would then run twice per event.
                this.c1Ribbon1.MinimizedChanged += new System.EventHandler(this.C1Ribbon1_MinimizedChanged);                                 
                this.c1DockingTab2.SelectedTabChanged += new System.EventHandler(this.C1DockingTab2_SelectedTabChanged);
                this.c1DockingTab2.Click += new System.EventHandler(this.C1DockingTab2_Click);
                this.c1DockingTabPage2.Click += new System.EventHandler(this.C1DockingTabPage2_Click);
                this.c1DockingTab2.MouseDown += new MouseEventHandler(this.C1DockingTab2_MouseDown);                                                
                this.c1DockingTab1.Click += new System.EventHandler(this.C1DockingTab1_Click);
                this.c1DockingTab1.SelectedTabChanged += new System.EventHandler(this.C1DockingTab1_SelectedTabChanged);
                this.c1DockingTab1.SelectedIndexChanging += new SelectedIndexChangingEventHandler(this.C1DockingTab1_SelectedIndexChanging);
                this.c1DockingTab1.MouseDown += new MouseEventHandler(this.C1DockingTab1_MouseDown);
                this.c1DockingTab3.AutoHidingChanged += new System.EventHandler(this.C1DockingTab3_AutoHidingChanged);
                this.c1DockingTabPage3.TabVisibleChanged += new System.EventHandler(this.C1DockingTabPage3_TabVisibleChanged);
                this.c1DockingTabPage4.TabVisibleChanged += new System.EventHandler(this.C1DockingTabPage4_TabVisibleChanged);
                this.c1DockingTabPage4.SizeChanged += new System.EventHandler(this.C1DockingTabPage4_SizeChanged);
                this.treeView1.BeforeSelect += new TreeViewCancelEventHandler(this.TreeView1_BeforeSelect);
                this.treeView1.AfterSelect += new TreeViewEventHandler(this.TreeView1_AfterSelect);

                // Some handlers are shared. ribbonButton3 and ribbonButton14 both use
                // RibbonButton3_Click. ribbonButton2 and ribbonButton5 both use
                // RibbonButtonOpen_Click. ribbonButton4 and ribbonButton38 both use
                // RibbonButton38_Click. ribbonButton48 uses RibbonButton29_Click.
                this.ribbonButton3.Click += new System.EventHandler(this.RibbonButton3_Click);
                this.ribbonButton2.Click += new System.EventHandler(this.RibbonButtonOpen_Click);
                this.ribbonButton4.Click += new System.EventHandler(this.RibbonButton38_Click);
                this.ribbonButton5.Click += new System.EventHandler(this.RibbonButtonOpen_Click);
                this.ribbonButton6.Click += new System.EventHandler(this.RibbonButton6_Click);
                this.ribbonButton7.Click += new System.EventHandler(this.RibbonButton7_Click);
                this.ribbonButton8.Click += new System.EventHandler(this.RibbonButton8_Click);
                this.ribbonButton9.Click += new System.EventHandler(this.RibbonButton9_Click);
                this.ribbonButton10.Click += new System.EventHandler(this.RibbonButton10_Click);
                this.ribbonButton11.Click += new System.EventHandler(this.RibbonButton11_Click);
                this.ribbonButton12.Click += new System.EventHandler(this.RibbonButton12_Click);
                this.ribbonButton13.Click += new System.EventHandler(this.RibbonButton13_Click);
                this.ribbonButton14.Click += new System.EventHandler(this.RibbonButton3_Click);
                this.ribbonButton15.Click += new System.EventHandler(this.RibbonButton15_Click);                
                this.ribbonButton17.Click += new System.EventHandler(this.RibbonButton17_Click);
                this.ribbonButton18.Click += new System.EventHandler(this.RibbonButton18_Click);
                this.ribbonButton19.Click += new System.EventHandler(this.RibbonButton19_Click);
                this.ribbonButton20.Click += new System.EventHandler(this.RibbonButton20_Click);
                this.ribbonButton21.Click += new System.EventHandler(this.RibbonButton21_Click);
                this.ribbonButton22.Click += new System.EventHandler(this.RibbonButton22_Click);
                this.ribbonButton23.Click += new System.EventHandler(this.RibbonButton23_Click);
                this.ribbonButton24.Click += new System.EventHandler(this.RibbonButton24_Click);
                this.ribbonButton25.Click += new System.EventHandler(this.RibbonButton25_Click);
                this.ribbonButton26.Click += new System.EventHandler(this.RibbonButton26_Click);
                this.ribbonButton27.Click += new System.EventHandler(this.RibbonButton27_Click);
                this.ribbonButton28.Click += new System.EventHandler(this.RibbonButton28_Click);
                this.ribbonButton29.Click += new System.EventHandler(this.RibbonButton29_Click);
                this.ribbonButton30.Click += new System.EventHandler(this.RibbonButton30_Click);
                this.ribbonButton31.Click += new System.EventHandler(this.RibbonButton31_Click);
                this.ribbonButton32.Click += new System.EventHandler(this.RibbonButton32_Click);
                this.ribbonButton33.Click += new System.EventHandler(this.RibbonButton33_Click);
                this.ribbonButton34.Click += new System.EventHandler(this.RibbonButton34_Click);
                this.ribbonButton35.Click += new System.EventHandler(this.RibbonButton35_Click);
                this.ribbonButton36.Click += new System.EventHandler(this.RibbonButton36_Click);
                this.ribbonButton37.Click += new System.EventHandler(this.RibbonButton37_Click);
                this.ribbonButton38.Click += new System.EventHandler(this.RibbonButton38_Click);
                this.ribbonButton40.Click += new System.EventHandler(this.RibbonButton40_Click);
                this.ribbonButton41.Click += new System.EventHandler(this.RibbonButton41_Click);
                this.ribbonButton42.Click += new System.EventHandler(this.RibbonButton42_Click);
                this.ribbonButton43.Click += new System.EventHandler(this.RibbonButton43_Click);
                this.ribbonButton44.Click += new System.EventHandler(this.RibbonButton44_Click);
                this.ribbonButton45.Click += new System.EventHandler(this.RibbonButton45_Click);
                this.ribbonButton46.Click += new System.EventHandler(this.RibbonButton46_Click);
                this.ribbonButton47.Click += new System.EventHandler(this.RibbonButton47_Click);                
                this.ribbonButton48.Click += new System.EventHandler(this.RibbonButton29_Click);
                this.ribbonButton49.Click += new System.EventHandler(this.RibbonButton49_Click);
                this.ribbonButton50.Click += new System.EventHandler(this.RibbonButton50_Click);
                this.ribbonButton51.Click += new System.EventHandler(this.RibbonButton51_Click);
                this.ribbonButton52.Click += new System.EventHandler(this.RibbonButton52_Click);
                this.ribbonButton53.Click += new System.EventHandler(this.RibbonButton53_Click);
                this.ribbonButton54.Click += new System.EventHandler(this.RibbonButton54_Click);
                this.ribbonButton55.Click += new System.EventHandler(this.RibbonButton55_Click);
                this.ribbonButton56.Click += new System.EventHandler(this.RibbonButton56_Click);
                this.ribbonButton57.Click += new System.EventHandler(this.RibbonButton57_Click);
                this.ribbonButton58.Click += new System.EventHandler(this.RibbonButton58_Click);
                this.ribbonButton59.Click += new System.EventHandler(this.RibbonButton59_Click);
                this.ribbonButton60.Click += new System.EventHandler(this.RibbonButton60_Click);
                this.ribbonButton61.Click += new System.EventHandler(this.RibbonButton61_Click);
                this.ribbonButton62.Click += new System.EventHandler(this.RibbonButton62_Click);
                this.ribbonButton63.Click += new System.EventHandler(this.RibbonButton63_Click);
                this.ribbonButton64.Click += new System.EventHandler(this.RibbonButton64_Click);
                this.ribbonButton65.Click += new System.EventHandler(this.RibbonButton65_Click);
                this.ribbonButton66.Click += new System.EventHandler(this.RibbonButton66_Click);
                this.ribbonButton67.Click += new System.EventHandler(this.RibbonButton67_Click);
                this.ribbonButton68.Click += new System.EventHandler(this.RibbonButton68_Click);
                this.ribbonButton69.Click += new System.EventHandler(this.RibbonButton69_Click);
                this.ribbonButton70.Click += new System.EventHandler(this.RibbonButton70_Click);
                this.ribbonButton71.Click += new System.EventHandler(this.RibbonButton71_Click);
                this.ribbonButton72.Click += new System.EventHandler(this.RibbonButton72_Click);
                this.ribbonButton73.Click += new System.EventHandler(this.RibbonButton73_Click);
                this.ribbonButton74.Click += new System.EventHandler(this.RibbonButton74_Click);
                this.ribbonButton75.Click += new System.EventHandler(this.RibbonButton75_Click);
                this.ribbonButton76.Click += new System.EventHandler(this.RibbonButton76_Click);

                this.ribbonSplitButton1.Click += new System.EventHandler(this.RibbonSplitButton1_Click);
                this.ribbonSplitButton2.Click += new System.EventHandler(this.RibbonSplitButton2_Click);
                this.ribbonSplitButton3.Click += new System.EventHandler(this.RibbonSplitButton3_Click);
                this.ribbonSplitButton4.Click += new System.EventHandler(this.RibbonSplitButton4_Click);
                this.ribbonSplitButton6.Click += new System.EventHandler(this.RibbonSplitButton6_Click);
                this.ribbonSplitButton7.Click += new System.EventHandler(this.RibbonSplitButton7_Click);
                this.ribbonToggleButton1.Click += new System.EventHandler(this.RibbonToggleButton1_Click);
                this.ribbonToggleButton2.Click += new System.EventHandler(this.RibbonToggleButton2_Click);
                this.ribbonToggleButton4.Click += new System.EventHandler(this.RibbonToggleButton4_Click);
                this.ribbonToggleButton7.Click += new System.EventHandler(this.RibbonToggleButton7_Click);
                this.ribbonToggleButton8.Click += new System.EventHandler(this.RibbonToggleButton8_Click);
                this.ribbonCheckBox1.CheckedChanged += new System.EventHandler(this.RibbonCheckBox1_CheckedChanged);
                // The numeric box reacts to value changes, key release, loss of focus and the
                // mouse leaving it.
                this.ribbonNumericBox1.ValueChanged += new System.EventHandler(this.RibbonNumericBox1_ValueChanged);
                this.ribbonNumericBox1.KeyUp += new System.Windows.Forms.KeyEventHandler(this.RibbonNumericBox1_KeyUp);
                this.ribbonNumericBox1.LostFocus += new System.EventHandler(this.RibbonNumericBox1_LostFocus);
                this.ribbonNumericBox1.MouseLeave += new System.EventHandler(RibbonNumericBox1_MouseLeave);

                // The grid's drawing, mouse, selection-change and edit events all go to the
                // C1FlexGrid1 handlers.
                this.c1FlexGrid1.OwnerDrawCell += new OwnerDrawCellEventHandler(C1FlexGrid1_OwnerDrawCell);
                this.c1FlexGrid1.MouseDown += new MouseEventHandler(C1FlexGrid1_MouseDown);
                this.c1FlexGrid1.MouseLeave += new EventHandler(C1FlexGrid1_MouseLeave);
                this.c1FlexGrid1.MouseMove += new MouseEventHandler(C1FlexGrid1_MouseMove);
                this.c1FlexGrid1.StartEdit += new RowColEventHandler(C1FlexGrid1_StartEdit);
                this.c1FlexGrid1.BeforeRowColChange += new RangeEventHandler(C1FlexGrid1_BeforeRowColChange);
                this.c1FlexGrid1.RowColChange += new EventHandler(C1FlexGrid1_RowColChange);
                this.c1FlexGrid1.AfterEdit += new RowColEventHandler(C1FlexGrid1_AfterEdit);
                this.c1FlexGrid1.KeyDown += new KeyEventHandler(C1FlexGrid1_KeyDown);
                this.c1FlexGrid1.KeyDownEdit += new KeyEditEventHandler(C1FlexGrid1_KeyDownEdit);
            }
            catch (Exception e) {
                // Init returns normally after reporting the error, so the caller does not learn
                // that setup stopped early.
                Global.ErrorMessageBox(e);
            }
        }

        /// <summary>
        /// This depends on r from Init. A null RecentDocuments is replaced by an empty collection.
        /// The same collection reference is then handed to r, so entries added through either one
        /// are visible through the other. The list is built on the application menu's right pane,
        /// with r.LoadRecentDocument as the callback.
        /// </summary>
        private void InitRecentDocumentList() {                        
            if (this.RecentDocuments == null)
            {
                this.RecentDocuments = new System.Collections.ObjectModel.Collection<string>();
            }
            r.recentDocuments = this.RecentDocuments;
            r.recentDocumentslist = new Dashboard.RecentDocuments.RecentDocumentList(this.c1Ribbon1.ApplicationMenu.RightPaneItems, r.recentDocuments,
                r.LoadRecentDocument);
        }

        /// <summary>
        /// FindActivePanel's result is indexed at 0 and 1, so it must return at least two panels.
        /// With fewer, the index exception is caught and shown. Control.Update only paints regions
        /// that are already invalid, while Refresh invalidates and repaints each panel and its
        /// children.
        /// </summary>
        private void RefreshPanel(bool updateOnly) {
            try {
                o.CurrentForm = this;
                List<UserControls.DBPanel> panels = o.FindActivePanel();

                if (updateOnly) {
                    panels[0].Update();
                    panels[1].Update();
                } else {
                    panels[0].Refresh();
                    panels[1].Refresh();
                }

                // In edit mode, each panel gets its own menu from a separate PanelContextMenuStrip
                // call. Outside edit mode, setting null removes the panel's right-click menu.
                if (Global.IsEditMode) {
                    panels[0].ContextMenuStrip = o.PanelContextMenuStrip();
                    panels[1].ContextMenuStrip = o.PanelContextMenuStrip();
                } else {
                    panels[0].ContextMenuStrip = null;
                    panels[1].ContextMenuStrip = null;
                }
            }
            catch (Exception err) {
                Global.ErrorMessageBox(err);
            }
        }

        /// <summary>
        /// Builds one page of the given type and adds it to main.PageList. Unless isSetVisible is
        /// false, it also draws the page and sets the docking-tab chrome. There is no try block
        /// here, so exceptions reach the caller.
        /// </summary>
        private void CreateInitialPage(Dashboard.Enums.PageType pagetype, Dashboard.Main main, bool isSetVisible = true) {
            Pages p = new Pages {PageType = pagetype};
            // Ownership passes to main, which gets the page in its PageList below. Only a
            // Dashboard page also becomes the global active page.
            p.CreateNew(main, 1);

            if(pagetype == Enums.PageType.Standard) {
                Global.ActivePage = p;
            }

            // For a non-Standard page, Global.ActivePage is still whatever page was active before.
            // A null ActivePage throws here. Each call adds one more subscription to that page's
            // undo object.
            Global.ActivePage.UnDoObject.EnableDisableUndoRedoFeature += new System.EventHandler(this.UnDoObject_EnableDisableUndoRedoFeature);

            // bIsAllLoaded is true only while the page is added and drawn. It is reset to false at
            // the end only if these steps complete without throwing.
            bIsAllLoaded = true;
            main.PageList.Add(p);

            // When isSetVisible is false, the page is still added to main, but nothing is drawn
            // and the tab settings are left unchanged.
            if(isSetVisible == true) {
                main.DrawPages(o, false, p);

                // IsTranslated is set only when no file is loaded. For example, an empty
                // Global.CurrentFile marks main as translated.
                if(Global.CurrentFile.Length == 0) {
                    main.IsTranslated = true;
                }

                // The light version hides the single-tab strips on tabs 1 and 2 and the captions
                // on tabs 3 and 5. The full version shows all four.
                if(Global.kProgramLightVersion) {
                    this.c1DockingTab2.ShowSingleTab = false;
                    this.c1DockingTab1.ShowSingleTab = false;
                    this.c1DockingTab5.ShowCaption = false;
                    this.c1DockingTab3.ShowCaption = false;
                }
                else {
                    this.c1DockingTab2.ShowSingleTab = true;
                    this.c1DockingTab1.ShowSingleTab = true;
                    this.c1DockingTab5.ShowCaption = true;
                    this.c1DockingTab3.ShowCaption = true;
                }
            }

            bIsAllLoaded = false;
        }

        /// <summary>
        /// Copies the global flags onto the UI. The edit-only ribbon tab, its groups, the status
        /// bar and the toolbar follow IsEditMode, as do tab closing and tab moving. The raster
        /// toggle and checkbox follow RasterVisible and RasterActive. The property grid and tree
        /// view are updated last.
        /// </summary>
        private void ToggleControls() {
            this.ribbonTab3.Visible = Global.IsEditMode;
            this.ribbonGroup4.Visible = Global.IsEditMode;
            this.ribbonGroup10.Visible = Global.IsEditMode;
            this.ribbonGroup11.Visible = Global.IsEditMode;
            this.ribbonGroup13.Visible = Global.IsEditMode;
            this.ribbonToggleButton2.Pressed = Global.RasterVisible;
            this.ribbonCheckBox1.Checked = Global.RasterActive;
            this.c1StatusBar1.Visible = Global.IsEditMode;
            this.toolStrip1.Visible = Global.IsEditMode;
            this.c1DockingTab3.CanCloseTabs = Global.IsEditMode;
            this.c1DockingTab1.CanMoveTabs = Global.IsEditMode;
            this.ShowPropertyGrid();
            this.ShowTreeView();
        }

        /// <summary>
        /// Only acts in edit mode. The selected docking tab must be non-null, and its Tag string
        /// must equal some page Id in Global.MainDashboard.PageList. Otherwise FirstOrDefault gives
        /// null and the member accesses below throw, with no catch in this method.
        /// </summary>
        private void InitPropertyPanel() {
            if (Global.IsEditMode) {
                var p = Global.MainDashboard.PageList
                    .Where(n => n.Id == this.c1DockingTab1.SelectedTab.Tag.ToString())
                    .FirstOrDefault();

                // The page becomes the current selection before the combo is filled. The combo
                // text is the page's ControlName, a space, and the localized Page resource.
                s.CurPage = p;
                s.SetSelectionPage();
                this.userPropertyGrid.InitCombo(new WinDashboard.UserControls.ComboxItem {
                    Text = p.ControlName + " " + Properties.Resources.Page,
                    Name = p.Name,
                    Id = p.Id
                });
            }
        }

        /// <summary>
        /// Two tooltips come from the resource file, and five are looked up by index in
        /// Global.sLanguage. A missing index throws, which SetLanguageText catches.
        /// </summary>
        private void SetToolTip() {
            this.ribbonButton30.ToolTip = Properties.Resources.ToolTipHelp;
            this.ribbonButton32.ToolTip = Properties.Resources.ToolTipMinimizeRibbon;
            this.toolStripButton3.ToolTipText = Global.sLanguage[1564];
            this.toolStripButton5.ToolTipText = Global.sLanguage[232];
            this.toolStripButton4.ToolTipText = Global.sLanguage[258];
            this.toolStripButton1.ToolTipText = Global.sLanguage[1753];
            this.toolStripButton2.ToolTipText = Global.sLanguage[1754];
        }
        /// <summary>
        /// Exactly one of the two buttons is visible at a time. ribbonButton32, whose tooltip is
        /// the minimize text, shows while the ribbon is expanded, and ribbonButton31 shows while it
        /// is minimized.
        /// </summary>
        private void C1Ribbon1_MinimizedChanged(object sender, EventArgs e) {
            if (c1Ribbon1.Minimized) {
                ribbonButton32.Visible = false;
                ribbonButton31.Visible = true;
            } else {
                ribbonButton32.Visible = true;
                ribbonButton31.Visible = false;
            }
        }
        /// <summary>
        /// The steps run in a fixed order: font, form text, control text, tooltips. An exception in
        /// one step skips the remaining steps and shows the error box.
        /// </summary>
        public void SetLanguageText() {
            try {
                SetFont();
                SetLanguageForm();
                SetLanguageControls();
                SetToolTip();
            }                
            catch (Exception err) {
                Global.ErrorMessageBox(err);
            }
        }

        /// <summary>
        /// The tab and element fonts are set to Global.DesktopFont. The app button's default and
        /// hot fonts are first set to DesktopFont and then replaced by a bold Font built from that
        /// value. The theme is then applied to the ribbon, which lets SetLanguageText reapply fonts
        /// after Init.
        /// </summary>
        private void SetFont()
        {
            var theme = C1.Win.C1Themes.C1ThemeController.GetThemeByName("Office2010Silver", false);                    
            ((C1.Win.C1Themes.FontProp)theme.Children.GetItemByPath("C1Ribbon365\\Tabs\\Font")).Value = (C1.Win.C1Themes.ThemeFont)Global.DesktopFont;
            var appButtonFont = (C1.Win.C1Themes.FontProp)theme.Children.GetItemByPath("C1Ribbon365\\AppButton\\Font");
            appButtonFont.Value = (C1.Win.C1Themes.ThemeFont)Global.DesktopFont;
            // The plain desktop font assigned on the previous line is the base for this bold copy,
            // so removing that line would change the base font.
            appButtonFont.Value = (C1.Win.C1Themes.ThemeFont)new System.Drawing.Font((System.Drawing.Font)appButtonFont.Value, System.Drawing.FontStyle.Bold);
            var appButtonHotFont = (C1.Win.C1Themes.FontProp)theme.Children.GetItemByPath("C1Ribbon365\\AppButton\\Hot\\Font");
            appButtonHotFont.Value = (C1.Win.C1Themes.ThemeFont)Global.DesktopFont;
            appButtonHotFont.Value = (C1.Win.C1Themes.ThemeFont)new System.Drawing.Font((System.Drawing.Font)appButtonHotFont.Value, System.Drawing.FontStyle.Bold);
            ((C1.Win.C1Themes.FontProp)theme.Children.GetItemByPath("C1Ribbon365\\Elements\\Font")).Value = (C1.Win.C1Themes.ThemeFont)Global.DesktopFont;
            C1.Win.C1Themes.C1ThemeController.ApplyThemeToControlTree(this.c1Ribbon1, theme);
        }
    }
}
