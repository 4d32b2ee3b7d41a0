/*
 * Loads, creates, copies and saves dashboard files, manages pages and their tabs, and handles the
 * ribbon's insert, raster, language and help buttons. Opening a file unpacks the archive into a
 * fresh temp folder, loads the layout entry that has the same name as the archive, applies an
 * optional config.ini, and passes the result to ShowMain, which makes it Global.MainDashboard and
 * redraws the pages. State is shared through Global (MainDashboard, ActivePage, CurrentFile,
 * TempFolder) and the form fields dshFile, dshDirectory and bIsAllLoaded; the tab handlers do
 * nothing while bIsAllLoaded is false. Tabs are matched to pages by Tag equal to the page Id, and
 * ShowTabPage builds a page's controls the first time its tab is shown. Each insert button creates
 * one element through a SetControls class and then refreshes the panel.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Command;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.HelperControls.Enums;
using WinDashboard.SetControls;

namespace WinDashboard
{
    /// <summary>
    /// The dashboard window's file jobs (new, open, save as, copy, reload), page jobs (add, rename,
    /// delete), the insert buttons of the ribbon and the tab handlers that Init wires.
    /// </summary>
    public partial class DashboardForm : BasicForm
    {
        internal Helper Helper => o;

        #region Files

        /// <summary>A fresh folder for the files of the open dashboard (layout, config.ini, pictures).</summary>
        private static string NewTempFolder()
        {
            // A new Guid per call gives each opened or new dashboard its own folder under
            // %TEMP%\WinDashboard, so files from an earlier dashboard are not mixed in.
            string sFolder = Path.Combine(Path.GetTempPath(), "WinDashboard", Guid.NewGuid().ToString());
            Directory.CreateDirectory(sFolder);
            return sFolder;
        }

        /// <summary>Unpacks the .dsh archive and shows its dashboard; an empty name gives a new dashboard.</summary>
        internal void LoadDashboard(string fileName)
        {
            // A missing or empty name does not raise an error; it falls back to a new, empty
            // dashboard.
            if (string.IsNullOrEmpty(fileName) || !File.Exists(fileName))
            {
                CreateNewFile();
                return;
            }

            // The temp folder is replaced before extraction, so pictures and config files of the
            // previous dashboard are no longer reachable through Global.TempFolder.
            Global.TempFolder = NewTempFolder();
            var zip = new C1.Zip.C1ZipFile();
            try
            {
                // Existing hidden, read-only or system files of the same name in the target folder
                // are overwritten.
                zip.Open(fileName);
                zip.OverwriteHidden = true;
                zip.OverwriteReadOnly = true;
                zip.OverwriteSystem = true;
                // Only the file name of each entry is kept, with backslashes turned into slashes
                // first, so every entry lands flat in TempFolder and entries with the same name in
                // different folders overwrite each other.
                foreach (C1.Zip.C1ZipEntry entry in zip.Entries)
                    entry.Extract(Path.Combine(Global.TempFolder, Path.GetFileName(entry.FileName.Replace('\\', '/'))));
            }
            finally
            {
                // The archive is closed even when opening or extracting throws; the exception
                // still reaches the caller.
                zip.Close();
            }

            // The layout entry must have the same file name as the archive, for example
            // C:\Work\plant.dsh is expected to contain plant.dsh, which is extracted to
            // TempFolder\plant.dsh. SaveAsFile depends on the same rule.
            string sLayout = Path.Combine(Global.TempFolder, Path.GetFileName(fileName));
            // The layout is read through the currently shown dashboard's Load method. A missing
            // entry or a null result is treated as an unreadable file.
            Main main = File.Exists(sLayout) ? Global.MainDashboard.Load(sLayout) : null;
            if (main == null)
            {
                // On failure the file name is shown with the error caption, and an empty dashboard
                // replaces whatever was shown before.
                MessageBox.Show(fileName, Global.sLanguage[7], MessageBoxButtons.OK, MessageBoxIcon.Error);
                CreateNewFile();
                return;
            }

            // config.ini is optional, and Global.VersionDB is replaced only when it loads to a
            // non-null value.
            string sConfig = Path.Combine(Global.TempFolder, "config.ini");
            if (File.Exists(sConfig))
            {
                var versionDB = ConfigPackager.LoadConfigFile(sConfig);
                if (versionDB != null)
                    Global.VersionDB = versionDB;
            }

            // CurrentFile, dshFile and dshDirectory are set only after ShowMain, so they still
            // name the previous file while the pages are drawn.
            ShowMain(main);
            Global.CurrentFile = fileName;
            dshFile = Path.GetFileName(fileName);
            dshDirectory = Path.GetDirectoryName(fileName);
            // Both r and its list may be null; the recent-files list is then left unchanged.
            r?.recentDocumentslist?.Update(fileName);
        }

        /// <summary>Makes main the shown dashboard: pages, groups and layout.</summary>
        private void ShowMain(Main main)
        {
            // Every page gets a fresh undo history and host list and is marked unloaded, so
            // ShowTabPage rebuilds its controls on first show. Calling this again for the same
            // Main, as ReloadDashboard does, drops the undo history.
            if (main.parametersFromFile == null)
                main.parametersFromFile = new Dictionary<int, Parameter>();
            foreach (var pg in main.PageList)
            {
                pg.UnDoObject = new UndoRedo(o);
                pg.UnDoObject.EnableDisableUndoRedoFeature += UnDoObject_EnableDisableUndoRedoFeature;
                pg.HostContols = new Collection<object>();
                pg.IsLoaded = false;
            }
            // Selections of the previous dashboard are cleared before it is replaced.
            Global.SelectedControls.Clear();
            Global.MainDashboard = main;
            // The first Standard page is preferred, then any first page. With an empty PageList,
            // ActivePage becomes null.
            Global.ActivePage = main.PageList.FirstOrDefault(x => x.PageType == PageType.Standard) ?? main.PageList.FirstOrDefault();
            // The second argument is true when the dashboard has no groups at all.
            InitGroup(main, main.TabGroups == null || main.TabGroups.Count == 0);
            // bIsAllLoaded is raised only while DrawPages runs, so the tab handlers that check it
            // act on the tabs being drawn. Its previous value is restored afterwards. DeletePage
            // and RibbonButton6_Click use the same pattern.
            bool bLoaded = bIsAllLoaded;
            bIsAllLoaded = true;
            main.DrawPages(o);
            bIsAllLoaded = bLoaded;
            SetConfiguration();
        }

        /// <summary>A new, empty dashboard (one page, one overview page, the default group).</summary>
        internal void CreateNewFile()
        {
            Global.TempFolder = NewTempFolder();
            // FileId and CurrentFile are cleared so that a later SaveAsFile assigns a new identity
            // and AskSave shows an empty name in its prompt.
            Global.CurrentFile = "";
            Global.FileId = null;
            dshFile = "";
            // Parameters collected for pages of the previous dashboard are discarded.
            Global.MainParameters.ActivePageParameters.Clear();
            Main main = CreateEmptyMain();
            ShowMain(main);
            // Inserts a null entry into the active page's undo history once the new dashboard is
            // shown; nothing happens when there is no active page or undo object.
            Global.ActivePage?.UnDoObject?.InsertObjectforUndoRedo(null);
        }

        /// <summary>A dashboard as a new file starts: a page, an overview page, the default group, the default layout.</summary>
        internal Main CreateEmptyMain()
        {
            // Both pages are created with number 1 because each PageType is counted separately.
            // RibbonButton6_Click numbers new Standard pages from the count of existing ones.
            var main = new Main { IsTranslated = true, IsConditionLoad = true };
            var page = new Pages { PageType = PageType.Standard };
            page.CreateNew(main, 1);
            main.PageList.Add(page);
            var overview = new Pages { PageType = PageType.Overview };
            overview.CreateNew(main, 1);
            main.PageList.Add(overview);
            main.Configuration = new Configuration();
            return main;
        }

        /// <summary>Asks for a .dsh file and opens it (bAskSave: the open dashboard may be saved first).</summary>
        internal void OpenFile(bool bAskSave)
        {
            // Cancelling the save prompt stops the open before any dialog is shown.
            if (bAskSave && !AskSave())
                return;
            if (OpenFileDialog(Properties.Resources.DefaultExtDsh, Properties.Resources.DashboardOpen, Properties.Resources.DshFilter) != DialogResult.OK)
                return;
            OpenDashboardFile(openFileDialog1.FileName);
        }

        /// <summary>Opens a recently used file.</summary>
        internal void OpenRecentFile(string fileName)
        {
            if (!AskSave())
                return;
            OpenDashboardFile(fileName);
        }

        private void OpenDashboardFile(string fileName)
        {
            Cursor = Cursors.WaitCursor;
            try
            {
                // The OpenActions value read after GetVersion decides the path: cancel, open a
                // copy, or load the file, which is marked read-only when OpenActions is
                // OpenReadonly.
                GetVersion(fileName);
                if (OpenActions == OpenAction.Cancel)
                    return;
                if (OpenActions == OpenAction.MakeCopy)
                {
                    // MakeFileCopy reads its source from Global.CurrentFile, so it has to be set
                    // first.
                    Global.CurrentFile = fileName;
                    MakeFileCopy();
                }
                else
                {
                    LoadDashboard(fileName);
                    if (OpenActions == OpenAction.OpenReadonly)
                        VersionStatus = ConfigPackager.VersionStatus.OpenReadonly;
                }
                UseVersionStatus();
                ToggleControls();
                // The title is built from a resource string here, while the new-file button and
                // SetLanguageForm use sLanguage[1561].
                Text = string.Format("{0} - {1}", Properties.Resources.Dashboard, Path.GetFileName(Global.CurrentFile));
                // Value updates are started only outside edit mode.
                if (!Global.IsEditMode)
                    StartUpdateValues();
            }
            catch (Exception ex)
            {
                // Any error, including one from loading or copying, is reported and the wait
                // cursor is still reset.
                Global.ErrorMessageBox(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        /// <summary>False when the user cancels the save prompt for a changed dashboard.</summary>
        private bool AskSave()
        {
            // No prompt is shown for the light version, for a read-only file, or when CompareDsh
            // reports no changes; each of these counts as allowed to continue.
            if (Global.kProgramLightVersion || VersionStatus == ConfigPackager.VersionStatus.OpenReadonly || IsEqualFiles())
                return true;
            // The text "xxx" in the prompt is replaced with the current file path. A missing
            // language string becomes an empty prompt instead of throwing.
            var result = MessageBox.Show((Global.sLanguage[1645] ?? "").Replace("xxx", Global.CurrentFile), Global.sLanguage[172],
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
            if (result == DialogResult.Cancel)
                return false;
            // Yes saves and then continues, No continues without saving, and only Cancel returns
            // false.
            if (result == DialogResult.Yes)
                SaveFile();
            return true;
        }

        /// <summary>Opens the current file as a copy under a new name (the original stays untouched).</summary>
        internal void MakeFileCopy()
        {
            string sSource = Global.CurrentFile;
            string sCopy = Functions.MakeCopyName(sSource);
            // The source is loaded first so its content is shown. It then gets a new FileId, so
            // the copy is saved as a separate dashboard under the name from MakeCopyName, and that
            // copy becomes the current file.
            LoadDashboard(sSource);
            Global.MainDashboard.FileId = Guid.NewGuid().ToString();
            SaveAsFile(sCopy);
        }

        /// <summary>Saves the dashboard under fileName, which becomes the current file.</summary>
        internal void SaveAsFile(string fileName)
        {
            // An empty name does nothing and returns no error.
            if (string.IsNullOrEmpty(fileName))
                return;
            // The old layout path is computed before CurrentFile changes, because it is derived
            // from the current file's name.
            string sOldLayout = Path.Combine(Global.TempFolder, Path.GetFileName(Global.CurrentFile ?? ""));
            // An existing FileId is kept, so Save As keeps the dashboard's identity. Only a
            // dashboard without one receives a new Guid.
            Global.MainDashboard.FileId = Global.MainDashboard.FileId ?? Guid.NewGuid().ToString();
            Global.CurrentFile = fileName;
            SaveFile();
            // After a rename the old layout copy in TempFolder is deleted, so only the entry named
            // after the new file remains. For example, saving a.dsh as b.dsh deletes
            // TempFolder\a.dsh after SaveFile has run.
            if (!string.IsNullOrEmpty(dshFile) && dshFile != Path.GetFileName(fileName) && File.Exists(sOldLayout))
                File.Delete(sOldLayout);
            dshFile = Path.GetFileName(fileName);
            dshDirectory = Path.GetDirectoryName(fileName);
            r?.recentDocumentslist?.Update(fileName);
        }

        /// <summary>True when the dashboard equals its file (nothing to save).</summary>
        internal bool IsEqualFiles()
        {
            return CompareDsh();
        }

        /// <summary>Loads the current file again (the host calls it after the connection or version changed).</summary>
        public void ReloadDashboard()
        {
            try
            {
                // Without a file on disk the dashboard held in memory is shown again through
                // ShowMain, which resets undo histories and forces every page to be rebuilt.
                if (!string.IsNullOrEmpty(Global.CurrentFile) && File.Exists(Global.CurrentFile))
                    LoadDashboard(Global.CurrentFile);
                else
                    ShowMain(Global.MainDashboard);
                ToggleControls();
                if (!Global.IsEditMode)
                    StartUpdateValues();
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        internal DialogResult SaveFileDialog(string sExt, string sTitle, string sFilter, string sFileName)
        {
            saveFileDialog1.DefaultExt = sExt;
            saveFileDialog1.Title = sTitle;
            saveFileDialog1.Filter = sFilter;
            saveFileDialog1.FileName = sFileName;
            // The default extension is appended when the user types none, and choosing an existing
            // file asks before overwriting it.
            saveFileDialog1.AddExtension = true;
            saveFileDialog1.OverwritePrompt = true;
            return saveFileDialog1.ShowDialog(this);
        }

        internal DialogResult OpenFileDialog(string sExt, string sTitle, string sFilter)
        {
            openFileDialog1.DefaultExt = sExt;
            openFileDialog1.Title = sTitle;
            openFileDialog1.Filter = sFilter;
            // The file name is cleared so the previous choice is not preselected, and only an
            // existing file can be confirmed.
            openFileDialog1.FileName = "";
            openFileDialog1.CheckFileExists = true;
            return openFileDialog1.ShowDialog(this);
        }

        private void RibbonButton38_Click(object sender, EventArgs e)
        {
            // New dashboard
            if (!AskSave())
                return;
            // UpdateVersion is an optional callback and is skipped when it is not set.
            Global.MainParameters.UpdateVersion?.Invoke(true);
            // The version status is reset before the new file is created, so UseVersionStatus no
            // longer applies a read-only state left from the previous file.
            VersionStatus = ConfigPackager.VersionStatus.Ok;
            CreateNewFile();
            UseVersionStatus();
            ToggleControls();
            Text = Global.sLanguage[1561];
        }

        private void RibbonButtonOpen_Click(object sender, EventArgs e)
        {
            OpenFile(true);
        }

        #endregion

        #region Pages

        /// <summary>The page, rename and delete buttons act on a selected page.</summary>
        internal void SetPageButtonsEnabled(bool enabled)
        {
            ribbonButton7.Enabled = enabled;
            ribbonButton8.Enabled = enabled;
            ribbonButton36.Enabled = enabled;
        }

        /// <summary>Inserting elements needs a page: without one the insert tab and the page buttons are off.</summary>
        internal void SetEnabledRibbonTabs(bool enabled)
        {
            // Every group of ribbonTab3 is switched together with the page buttons and
            // ribbonButton69.
            foreach (var g in ribbonTab3.Groups)
                g.Enabled = enabled;
            SetPageButtonsEnabled(enabled);
            ribbonButton69.Enabled = enabled;
        }

        /// <summary>The page of the shown Standard tab becomes the selected page (and its properties are shown when bShow).</summary>
        internal void SetSelectionPagebyTab(bool bShow)
        {
            var tab = c1DockingTab1.SelectedTab;
            // Tabs without a Tag, or whose Tag matches no page Id, leave the selection unchanged.
            if (tab?.Tag == null)
                return;
            var page = Global.MainDashboard.PageList.FirstOrDefault(x => x.Id == tab.Tag.ToString());
            if (page == null)
                return;
            // PrevPage takes the old CurPage before it is replaced. StandardPanelListIndex 0 marks
            // c1DockingTab1; ShowTabPage sets 1 for c1DockingTab2.
            s.PrevPage = s.CurPage;
            s.CurPage = page;
            // The tab's first control is taken as its panel; an empty tab gives null.
            s.CurControl = tab.Controls.Count > 0 ? tab.Controls[0] : null;
            Global.StandardPanelListIndex = 0;
            s.ChangePageSelection(true);
            // The page's properties are shown only when asked for and only in edit mode.
            if (bShow && Global.IsEditMode)
                s.SelectionPage();
        }

        /// <summary>Removes the page (after asking) with its tab and its parameters.</summary>
        internal void DeletePage(Pages page)
        {
            if (page == null)
                return;
            if (MessageBox.Show(Global.sLanguage[1644], Global.sLanguage[847], MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes)
                return;
            // The selection is removed before the page is removed, and the page's collected
            // parameters are dropped by its Id.
            s.RemoveSelection();
            Global.MainParameters.ActivePageParameters.TryRemove(page.Id, out _);
            Global.MainDashboard.PageList.Remove(page);
            userPropertyGrid.FillComboBoxControlsOrGroups(false);
            // If the deleted page was active, another page of the same PageType takes its place;
            // otherwise the first page, or null when none is left.
            if (Global.ActivePage == page)
                Global.ActivePage = Global.MainDashboard.PageList.FirstOrDefault(x => x.PageType == page.PageType) ?? Global.MainDashboard.PageList.FirstOrDefault();
            bool bLoaded = bIsAllLoaded;
            bIsAllLoaded = true;
            Global.MainDashboard.DrawPages(o);
            bIsAllLoaded = bLoaded;
            RefreshPanel(true);
        }

        private void RibbonButton6_Click(object sender, EventArgs e)
        {
            // New page in the group of the grid's selected row
            var page = new Pages { PageType = PageType.Standard };
            // Numbering uses the count of Standard pages plus one, so with two Standard pages the
            // new one gets 3. Overview pages do not count.
            page.CreateNew(Global.MainDashboard, Global.MainDashboard.PageList.Count(x => x.PageType == PageType.Standard) + 1);
            if (Global.MainDashboard.TabGroups.Count > 0)
            {
                // The page joins the group of the selected grid row. When that row is not a valid
                // group index it joins the first group, and it joins none when there are no
                // groups.
                int row = c1FlexGrid1.RowSel;
                page.GroupName = row >= 0 && row < Global.MainDashboard.TabGroups.Count ? Global.MainDashboard.TabGroups[row].ControlName : Global.MainDashboard.TabGroups[0].ControlName;
            }
            // The undo object is attached before the page is drawn, as ShowMain does for loaded
            // pages.
            page.UnDoObject = new UndoRedo(o);
            page.UnDoObject.EnableDisableUndoRedoFeature += UnDoObject_EnableDisableUndoRedoFeature;
            Global.MainDashboard.PageList.Add(page);
            bool bLoaded = bIsAllLoaded;
            bIsAllLoaded = true;
            // DrawPages receives the new page, which is then made the active and current page.
            Global.MainDashboard.DrawPages(o, false, page);
            bIsAllLoaded = bLoaded;
            Global.ActivePage = page;
            s.CurPage = page;
            s.ChangePageSelection(true);
        }

        private void RibbonButton7_Click(object sender, EventArgs e)
        {
            // Rename page: the page's properties (name and captions) are edited in the property grid
            SetSelectionPagebyTab(true);
            ShowPropertyGrid();
        }

        private void RibbonButton8_Click(object sender, EventArgs e)
        {
            // Delete page
            var tab = c1DockingTab1.SelectedTab;
            if (tab?.Tag != null)
                DeletePage(Global.MainDashboard.PageList.FirstOrDefault(x => x.Id == tab.Tag.ToString()));
        }

        /// <summary>"Add new Tab" link of the empty area.</summary>
        internal void LinkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            RibbonButton6_Click(sender, e);
        }

        private void C1DockingTab1_Click(object sender, EventArgs e)
        {
            // A click on a tab selects its page for the property grid only in edit mode and only
            // after loading is complete.
            if (bIsAllLoaded && Global.IsEditMode)
                SetSelectionPagebyTab(true);
        }

        /// <summary>Another Standard tab: its page becomes active, its elements are built on first show.</summary>
        private void C1DockingTab1_SelectedTabChanged(object sender, EventArgs e)
        {
            if (!bIsAllLoaded)
                return;
            ShowTabPage(c1DockingTab1.SelectedTab, 0);
        }

        private void C1DockingTab1_SelectedIndexChanging(object sender, SelectedIndexChangingEventArgs e)
        {
            // The element selection is cleared before the tab changes, so it does not carry over
            // to the next page.
            if (bIsAllLoaded && Global.IsEditMode)
                s.RemoveSelection();
        }

        private void C1DockingTab2_Click(object sender, EventArgs e)
        {
            if (bIsAllLoaded && Global.IsEditMode && c1DockingTab2.SelectedTab?.Tag != null)
            {
                var page = Global.MainDashboard.PageList.FirstOrDefault(x => x.Id == c1DockingTab2.SelectedTab.Tag.ToString());
                if (page != null)
                {
                    s.CurPage = page;
                    // The tab's first control is used directly, so an Overview tab with a Tag must
                    // hold its panel.
                    s.CurControl = c1DockingTab2.SelectedTab.Controls[0];
                    s.SelectionPage();
                }
            }
        }

        private void C1DockingTab2_SelectedTabChanged(object sender, EventArgs e)
        {
            if (!bIsAllLoaded)
                return;
            ShowTabPage(c1DockingTab2.SelectedTab, 1);
        }

        private void C1DockingTabPage2_Click(object sender, EventArgs e)
        {
            C1DockingTab2_Click(sender, e);
        }

        private void ShowTabPage(C1DockingTabPage tab, int wPanelListIndex)
        {
            // Tabs without a Tag or without a panel are ignored.
            if (tab?.Tag == null || tab.Controls.Count == 0)
                return;
            var page = Global.MainDashboard.PageList.FirstOrDefault(x => x.Id == tab.Tag.ToString());
            if (page == null)
                return;
            // The first control must be a DBPanel, or the cast throws.
            var panel = (UserControls.DBPanel)tab.Controls[0];
            if (!page.IsLoaded)
            {
                // IsLoaded is set before rendering, so each page's controls are built only on its
                // first show; the panel is cleared first so nothing is duplicated.
                page.IsLoaded = true;
                panel.Controls.Clear();
                Global.MainDashboard.RenderPageControls(o, page, panel);
            }
            // The selection on the previous page is removed before the current page changes.
            s.RemoveSelection();
            Global.StandardPanelListIndex = wPanelListIndex;
            s.PrevPage = s.CurPage;
            s.CurPage = page;
            s.CurControl = panel;
            s.ChangePageSelection(true);
            // Edit mode shows the page's selection; otherwise conditions are applied to the panel
            // each time the tab is shown.
            if (Global.IsEditMode)
                s.SelectionPage();
            else
                new Conditions().SetConditions(panel, page, 0);
            // The undo and redo buttons are updated for the shown page by calling the same handler
            // its undo object raises.
            UnDoObject_EnableDisableUndoRedoFeature(page.UnDoObject, EventArgs.Empty);
        }

        #endregion

        #region Insert elements

        private void RibbonButton9_Click(object sender, EventArgs e)
        {
            new SetControls.Label().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton10_Click(object sender, EventArgs e)
        {
            new SetControls.Textbox().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton33_Click(object sender, EventArgs e)
        {
            new SetControls.NumericUpDown().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton35_Click(object sender, EventArgs e)
        {
            new SetControls.Button().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton46_Click(object sender, EventArgs e)
        {
            new SetControls.LTLcontainer().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton47_Click(object sender, EventArgs e)
        {
            new SetControls.LNLcontainer().Create(o);
            RefreshPanel(true);
        }

        private void CreateLine(LineTypes lineType, RibbonButtonRef source)
        {
            new SetControls.Line().Create(o, lineType);
            RefreshPanel(true);
            // A null button, as in the default struct, leaves the split button as it is. A given
            // button makes the split button remember that line type in its Tag and copy the
            // button's text and images.
            if (source.Button != null)
            {
                ribbonSplitButton4.Tag = lineType;
                ribbonSplitButton4.Text = source.Button.Text;
                ribbonSplitButton4.LargeImage = source.Button.LargeImage;
                ribbonSplitButton4.SmallImage = source.Button.SmallImage;
            }
        }

        /// <summary>
        /// Wraps one ribbon button so callers can pass default when the split button should keep
        /// its look.
        /// </summary>
        private struct RibbonButtonRef
        {
            internal C1.Win.Ribbon.RibbonButton Button;
        }

        private void RibbonButton11_Click(object sender, EventArgs e) => CreateLine(LineTypes.Horiz, default(RibbonButtonRef));

        private void RibbonButton12_Click(object sender, EventArgs e) => CreateLine(LineTypes.Vert, default(RibbonButtonRef));

        private void RibbonButton17_Click(object sender, EventArgs e) => CreateLine(LineTypes.Horiz, new RibbonButtonRef { Button = ribbonButton17 });

        private void RibbonButton18_Click(object sender, EventArgs e) => CreateLine(LineTypes.Vert, new RibbonButtonRef { Button = ribbonButton18 });

        private void RibbonButton19_Click(object sender, EventArgs e) => CreateLine(LineTypes.Other, new RibbonButtonRef { Button = ribbonButton19 });

        private void RibbonSplitButton4_Click(object sender, EventArgs e)
        {
            // The split button repeats the last remembered line type and falls back to Horiz while
            // its Tag holds no LineTypes.
            CreateLine(ribbonSplitButton4.Tag is LineTypes t ? t : LineTypes.Horiz, default(RibbonButtonRef));
        }

        private void RibbonButton13_Click(object sender, EventArgs e)
        {
            new SetControls.Rectangle().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton15_Click(object sender, EventArgs e)
        {
            new SetControls.Circle().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton68_Click(object sender, EventArgs e)
        {
            new SetControls.Rhombus().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton27_Click(object sender, EventArgs e)
        {
            // Picture: the file is copied into the dashboard's folder so it is saved with it
            if (OpenFileDialog("", Properties.Resources.Image, "Image (*.bmp;*.jpg;*.jpeg;*.png;*.gif)|*.bmp;*.jpg;*.jpeg;*.png;*.gif") != DialogResult.OK)
                return;
            string sFile = openFileDialog1.FileName;
            // When the temp folder exists, the picture is copied into it, replacing a file of the
            // same name, unless the chosen file already is that target. The full paths are
            // compared ordinally.
            if (Directory.Exists(Global.TempFolder))
            {
                string sTarget = Path.Combine(Global.TempFolder, Path.GetFileName(sFile));
                if (!string.Equals(Path.GetFullPath(sTarget), Path.GetFullPath(sFile), StringComparison.Ordinal))
                    File.Copy(sFile, sTarget, true);
                // The element then points to the copy; without a temp folder it keeps the original
                // path.
                sFile = sTarget;
            }
            new SetControls.Image().Create(o, sFile);
            RefreshPanel(true);
        }

        private void CreateRoundGauge(GaugeTypes gaugeType, C1.Win.Ribbon.RibbonButton source)
        {
            new SetControls.Gauge1().Create(o, gaugeType);
            RefreshPanel(true);
            // As in CreateLine, a null source keeps the split button unchanged and a given button
            // becomes its remembered gauge type.
            if (source != null)
            {
                ribbonSplitButton7.Tag = gaugeType;
                ribbonSplitButton7.Text = source.Text;
                ribbonSplitButton7.LargeImage = source.LargeImage;
                ribbonSplitButton7.SmallImage = source.SmallImage;
            }
        }

        private void RibbonButton70_Click(object sender, EventArgs e) => CreateRoundGauge(GaugeTypes.Round, ribbonButton70);

        private void RibbonButton71_Click(object sender, EventArgs e) => CreateRoundGauge(GaugeTypes.RoundAS, ribbonButton71);

        private void RibbonSplitButton7_Click(object sender, EventArgs e)
        {
            // The split button repeats the last remembered gauge type, falling back to Round.
            CreateRoundGauge(ribbonSplitButton7.Tag is GaugeTypes t ? t : GaugeTypes.Round, null);
        }

        private void RibbonButton42_Click(object sender, EventArgs e)
        {
            new SetControls.Gauge2().Create(o, GaugeTypes.HalfRoundLeft);
            RefreshPanel(true);
            // This button always becomes the default of ribbonSplitButton1, with type
            // HalfRoundLeft.
            ribbonSplitButton1.Tag = GaugeTypes.HalfRoundLeft;
            ribbonSplitButton1.Text = ribbonButton42.Text;
            ribbonSplitButton1.LargeImage = ribbonButton42.LargeImage;
            ribbonSplitButton1.SmallImage = ribbonButton42.SmallImage;
        }

        private void RibbonButton22_Click(object sender, EventArgs e)
        {
            new SetControls.Gauge6().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton20_Click(object sender, EventArgs e)
        {
            new SetControls.BulbImage().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton23_Click(object sender, EventArgs e)
        {
            new SetControls.Checkbox().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton24_Click(object sender, EventArgs e)
        {
            new SetControls.Combobox().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton25_Click(object sender, EventArgs e)
        {
            new SetControls.Listbox().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton26_Click(object sender, EventArgs e)
        {
            new SetControls.OnOff().Create(o);
            RefreshPanel(true);
        }

        private void RibbonButton34_Click(object sender, EventArgs e)
        {
            new SetControls.FlowLayoutPanel().Create(o);
            RefreshPanel(true);
        }

        #endregion

        #region Raster, language, help

        /// <summary>Raster on/off.</summary>
        private void RibbonToggleButton2_Click(object sender, EventArgs e)
        {
            Global.RasterActive = ribbonToggleButton2.Pressed;
            RefreshPanel(true);
        }

        /// <summary>Raster visible.</summary>
        private void RibbonCheckBox1_CheckedChanged(object sender, EventArgs e)
        {
            Global.RasterVisible = ribbonCheckBox1.Checked;
            RefreshPanel(true);
        }

        /// <summary>Raster width in pixels.</summary>
        private void RibbonNumericBox1_ValueChanged(object sender, EventArgs e)
        {
            // Values of zero or below are ignored, so the raster keeps its last positive width.
            int wValue = (int)ribbonNumericBox1.Value;
            if (wValue > 0)
            {
                Global.RasterPixel = wValue;
                RefreshPanel(true);
            }
        }

        private void RibbonNumericBox1_KeyUp(object sender, KeyEventArgs e)
        {
            // Enter and loss of focus run the same check and apply the current value again.
            if (e.KeyCode == Keys.Enter)
                RibbonNumericBox1_ValueChanged(sender, e);
        }

        private void RibbonNumericBox1_LostFocus(object sender, EventArgs e)
        {
            RibbonNumericBox1_ValueChanged(sender, e);
        }

        /// <summary>The language file menu entries are shown only for the full editor.</summary>
        private void ShowLanguageMenu(bool bVisible)
        {
            ribbonButton21.Visible = bVisible;
            ribbonMenu1.Visible = bVisible;
            ribbonButton28.Visible = bVisible;
        }

        private void RibbonButton21_Click(object sender, EventArgs e)
        {
            // Export all texts to a language file
            if (SaveFileDialog("xlsx", ribbonButton21.Text, "Excel (*.xlsx)|*.xlsx", "") == DialogResult.OK)
                Language.ExportAll(saveFileDialog1.FileName);
        }

        private void ExportNewLanguage(string sLanguage)
        {
            // The language name is both the dialog title and the language passed to ExportNew.
            if (SaveFileDialog("xlsx", sLanguage, "Excel (*.xlsx)|*.xlsx", "") == DialogResult.OK)
                Language.ExportNew(saveFileDialog1.FileName, sLanguage);
        }

        private void RibbonButton64_Click(object sender, EventArgs e) => ExportNewLanguage("Chinese");

        private void RibbonButton65_Click(object sender, EventArgs e) => ExportNewLanguage("German");

        private void RibbonButton66_Click(object sender, EventArgs e) => ExportNewLanguage("French");

        private void RibbonButton67_Click(object sender, EventArgs e) => ExportNewLanguage("Russian");

        private void RibbonButton28_Click(object sender, EventArgs e)
        {
            // Import a language file
            if (OpenFileDialog("xlsx", ribbonButton28.Text, "Excel (*.xlsx)|*.xlsx") == DialogResult.OK)
                Language.Import(openFileDialog1.FileName);
        }

        private void RibbonButton30_Click(object sender, EventArgs e)
        {
            // Help
            if (!string.IsNullOrEmpty(Global.MainParameters.sHelpFile))
                Help.ShowHelp(this, Global.MainParameters.sHelpFile, HelpNavigator.TopicId, "17100");
        }

        private void RibbonButton31_Click(object sender, EventArgs e)
        {
            c1Ribbon1.Minimized = false;
        }

        private void RibbonButton32_Click(object sender, EventArgs e)
        {
            c1Ribbon1.Minimized = true;
        }

        #endregion

        /// <summary>True when the element's parameter is missing on the control unit (listed in the check tree).</summary>
        private bool IsParameterMissing(Parameter p)
        {
            // A null parameter counts as missing, as does a number that MainParameters does not
            // report as existing.
            return p == null || !Global.MainParameters.NumberExist(p.lNumber);
        }
    }
}
