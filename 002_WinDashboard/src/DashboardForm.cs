/*
 * Hosts the dashboard window: it builds the pages, connects parameter callbacks, opens or creates
 * the current file according to a chosen open action, and finishes startup. On its first Load the
 * form suspends layout, initializes the globals, creates a standard page and an overview page on
 * the main dashboard, and points a second Parameters object at the same callbacks. It then runs
 * LoadVersion, finishes with ContinueLoad and resumes layout. GetVersion decides OpenActions from
 * a file's version data, asking the user through a dialog when the versions do not match.
 * LoadVersion acts on whatever OpenActions holds at that moment, so GetVersion has to run first
 * for a file to be handled.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;

using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using C1.Win.Ribbon;

using HwParameters;
using HwParameters.Controls;
using WinDashboard.Controls;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls;
using WinDashboard.PropertyForms;
using WinDashboard.HelperControls.Enums;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        public int LeftPanelWidth { get; set; }

        WinDashboard.SetControls.Helper o = new WinDashboard.SetControls.Helper();
        WinDashboard.Dashboard.Conditions conditions = new WinDashboard.Dashboard.Conditions();
        internal WinDashboard.Dashboard.Selection s;

        private CellStyle CustomStyle;
        private CellStyle DefaultStyle;

        /// <summary>
        /// Receives copies of the main parameter callbacks in Load, so it reports to the same
        /// dashboard and host handlers as Global.MainParameters.
        /// </summary>
        Parameters _parRemember = new Parameters();
        public Collection<string> RecentDocuments = new Collection<string>();
        private bool isNewAdded = true;
        public WinDashboard.HelperControls.Enums.OpenAction OpenActions;
        WinDashboard.Dashboard.RecentDocuments r;
        string dshFile = "";

        Stopwatch stopWatch = new System.Diagnostics.Stopwatch();

        // user32's LockWindowUpdate, done managed (Mono has no user32): the window's layout is
        // suspended until it is called with 0.
        static Control lockedWindow;
        /// <summary>
        /// Always returns 1. Only one window is tracked: a nonzero call stores that window and
        /// suspends its layout, and a call with 0 resumes only the window stored last, with a
        /// forced layout pass, then clears it.
        /// </summary>
        static int LockWindowUpdate(int hwndLock)
        {
            if (hwndLock != 0)
            {
                // FromHandle gives null for a handle that belongs to no control here, so the
                // null-conditional call below then suspends nothing.
                lockedWindow = Control.FromHandle(new IntPtr(hwndLock));
                lockedWindow?.SuspendLayout();
            }
            else if (lockedWindow != null)
            {
                lockedWindow.ResumeLayout(true);
                lockedWindow = null;
            }
            return 1;
        }

        /// <summary>
        /// The attribute only keeps this field out of binary serialization of the object.
        /// </summary>
        [NonSerialized()]
        private WinDashboard.Dashboard.UndoRedo UnDoObject;

        /// <summary>
        /// Result of the last version check in GetVersion, which UseVersionStatus can read after
        /// LoadVersion runs.
        /// </summary>
        public HwParameters.ConfigPackager.VersionStatus VersionStatus;
        /// <summary>
        /// currentHW and currentSW are the hardware and software versions that GetVersion compares
        /// against the values stored in an opened file.
        /// </summary>
        public int currentHW = 0;
        internal int oldIndex = 0;
        private int rowIndex = 0;
        public string currentSW;
        private string dshDirectory = "";
        public string sOpenConfigFile, sApplicationDataPath;
        public bool isPanelButtonsMinimazed = false;
        /// <summary>
        /// Set by ContinueLoad. Load checks it so the finishing steps run once.
        /// </summary>
        internal bool bIsAllLoaded = false;
        // Mono raises Load again when the window leaves or rejoins the MDI parent (LockUnlockWindow).
        private bool bLoadDone = false;
        internal BackgroundWorker bw = new BackgroundWorker();
        internal BackgroundWorker bwGroup = new BackgroundWorker();
        private long hLockClient = 0;

        private static DashboardForm form;

        /// <summary>
        /// These controls are created and placed by InitializeComponent, which the constructor
        /// calls.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private RibbonButton ribbonButton1;
        private System.Windows.Forms.Timer timer1;
        internal C1DockingTab c1DockingTab2;
        private ImageList imageList1;
        public ToolTip toolTip1;
        internal TreeView treeView1;
        private C1CommandHolder c1CommandHolder1;
        internal ErrorProvider errorProvider1;
        internal C1Ribbon c1Ribbon1;
        private RibbonApplicationMenu ribbonApplicationMenu1;
        private RibbonBottomToolBar ribbonBottomToolBar1;
        private RibbonConfigToolBar ribbonConfigToolBar1;
        private RibbonButton ribbonButton32;
        private RibbonButton ribbonButton31;
        private RibbonButton ribbonButton30;
        private RibbonQat ribbonQat1;
        private RibbonTab ribbonTab1;
        private RibbonGroup ribbonGroup1;
        private RibbonButton ribbonButton38;
        private RibbonButton ribbonButton2;
        private RibbonButton ribbonButton3;
        private RibbonButton ribbonButton29;
        private RibbonGroup ribbonGroup5;
        private RibbonToggleButton ribbonToggleButton8;
        private RibbonToggleButton ribbonToggleButton1;
        private RibbonGroup ribbonGroup4;
        internal RibbonButton ribbonButton6;
        internal RibbonButton ribbonButton7;
        internal RibbonButton ribbonButton8;
        private RibbonToggleButton ribbonToggleButton7;
        private RibbonToggleButton ribbonToggleButton4;
        private RibbonGroup ribbonGroup10;
        private RibbonToggleButton ribbonToggleButton2;
        private RibbonSeparator ribbonSeparator2;
        private RibbonNumericBox ribbonNumericBox1;
        private RibbonSeparator ribbonSeparator1;
        internal RibbonButton ribbonButton41;
        internal RibbonButton ribbonButton40;
        internal RibbonButton ribbonButton39;
        private RibbonButton ribbonButton49;
        private RibbonButton ribbonButton50;
        private RibbonGroup ribbonGroup6;
        private RibbonButton ribbonButton9;
        private RibbonButton ribbonButton10;
        private RibbonButton ribbonButton33;
        private RibbonButton ribbonButton35;
        private RibbonButton ribbonButton46;
        private RibbonButton ribbonButton47;
        private RibbonGroup ribbonGroup7;
        private RibbonButton ribbonButton11;
        private RibbonButton ribbonButton12;
        private RibbonButton ribbonButton13;
        private RibbonButton ribbonButton15;
        private RibbonButton ribbonButton27;
        private RibbonGroup ribbonGroup8;
        private RibbonSplitButton ribbonSplitButton1;
        private RibbonButton ribbonButton42;
        private RibbonButton ribbonButton43;
        private RibbonSplitButton ribbonSplitButton2;
        private RibbonButton ribbonButton44;
        private RibbonButton ribbonButton45;
        private RibbonButton ribbonButton22;
        private RibbonButton ribbonButton20;
        private RibbonGroup ribbonGroup9;
        private RibbonButton ribbonButton23;
        private RibbonButton ribbonButton24;
        private RibbonButton ribbonButton25;
        private RibbonButton ribbonButton26;
        private RibbonButton ribbonButton34;
        private RibbonTopToolBar ribbonTopToolBar1;
        private RibbonButton ribbonButton4;
        private RibbonButton ribbonButton5;
        private RibbonButton ribbonButton14;
        private RibbonButton ribbonButton48;
        private RibbonButton ribbonButton52;
        private RibbonSplitButton ribbonSplitButton3;
        private RibbonButton ribbonButton53;
        private RibbonButton ribbonButton54;
        private RibbonButton ribbonButton55;
        private RibbonButton ribbonButton51;
        private RibbonButton ribbonButton57;
        private RibbonButton ribbonButton56;
        private RibbonButton ribbonButton58;
        private C1StatusBar c1StatusBar1;
        internal RibbonLabel ribbonLabel3;
        private RibbonSeparator ribbonSeparator4;
        internal RibbonLabel ribbonLabel4;
        private RibbonCheckBox ribbonCheckBox1;
        internal RibbonLabel ribbonLabel1;
        private RibbonSeparator ribbonSeparator3;
        private RibbonSplitButton ribbonSplitButton4;
        private RibbonButton ribbonButton17;
        private RibbonButton ribbonButton18;
        private RibbonButton ribbonButton19;
        private RibbonButton ribbonButton21;
        private RibbonButton ribbonButton28;
        private RibbonSplitButton ribbonSplitButton5;
        internal C1CommandDock c1CommandDock1;
        internal C1DockingTab c1DockingTab3;
        internal C1DockingTabPage c1DockingTabPage2;
        internal C1DockingTabPage c1DockingTabPage5;
        private C1CommandDock c1CommandDock3;
        private C1DockingTab c1DockingTab4;
        private C1DockingTabPage c1DockingTabPage4;
        private C1DockingTabPage c1DockingTabPage3;
        private ToolStrip toolStrip1;
        private ToolStripButton toolStripButton3;
        private ToolStripButton toolStripButton5;
        private ToolStripButton toolStripButton4;
        private ToolStripButton toolStripButton1;
        private ToolStripButton toolStripButton2;
        public C1DockingTab c1DockingTab1;
        internal C1DockingTab c1DockingTab5;
        internal C1DockingTabPage c1DockingTabPage1;
        private RibbonButton ribbonButton37;
        private RibbonButton ribbonButton60;
        private RibbonButton ribbonButton61;
        private RibbonButton ribbonButton59;
        private RibbonMenu ribbonMenu1;
        private RibbonButton ribbonButton64;
        private RibbonButton ribbonButton65;
        private RibbonButton ribbonButton66;
        private RibbonButton ribbonButton67;
        internal C1FlexGrid c1FlexGrid1;
        internal RibbonButton ribbonButton36;
        internal RibbonTab ribbonTab3;
        internal RibbonGroup ribbonGroup11;
        internal RibbonGroup ribbonGroup13;
        internal RibbonSplitButton ribbonSplitButton6;
        internal RibbonButton ribbonButton62;
        internal RibbonButton ribbonButton63;
        internal ToolTip toolTip2;
        internal ToolTip toolTip3;
        private RibbonButton ribbonButton68;
        internal WinDashboard.UserControls.UserPropertyGrid userPropertyGrid;
        private RibbonButton ribbonButton69;
        private C1.Win.C1Input.C1Label c1Label1;
        private RibbonToggleButton ribbonToggleButton3;
        private RibbonSplitButton ribbonSplitButton7;
        private RibbonButton ribbonButton70;
        private RibbonButton ribbonButton71;
        private RibbonSeparator ribbonSeparator5;
        private RibbonButton ribbonButton72;
        private RibbonButton ribbonButton73;
        private RibbonButton ribbonButton74;
        private RibbonSeparator ribbonSeparator6;
        private RibbonSeparator ribbonSeparator7;
        internal OpenFileDialog openFileDialog1;
        internal SaveFileDialog saveFileDialog1;
        public HelpProvider helpProvider1;
        private RibbonButton ribbonButton75;
        private RibbonButton ribbonButton76;
        private ToolStripButton toolStripButton6;
        private RibbonButton ribbonButton16;

        /// <summary>
        /// The constructor only builds the controls. All dashboard setup waits for the first Load.
        /// </summary>
        public DashboardForm() => InitializeComponent();

        private void DashboardForm_Load(object sender, System.EventArgs e)
        {
            // Without this guard a repeated Load would initialize the globals again, add a second
            // set of pages and subscribe the handlers twice.
            if (bLoadDone)
                return;
            bLoadDone = true;
            // Layout stays suspended while pages and controls are built, so there is no separate
            // layout pass per change. It resumes when LockWindowUpdate(0) is called near the end.
            LockWindowUpdate(this.Handle.ToInt32());
            WinDashboard.Dashboard.Global.InitGlobal();
            Init();
            InitPropertyPanel();
            // The standard page is created before the overview page, so they are added to the main
            // dashboard in that order.
            CreateInitialPage(Dashboard.Enums.PageType.Standard, Dashboard.Global.MainDashboard, true);
            CreateInitialPage(Dashboard.Enums.PageType.Overview, Dashboard.Global.MainDashboard, true);

            // ParameterUpdated becomes the callback that carries parameter changes to this form.
            Global.MainParameters.ParameterToDashboard = new Parameters.OnParameterSet(ParameterUpdated);

            // This must follow the assignment above, so that _parRemember gets the new
            // ParameterToDashboard handler and not the previous one.
            _parRemember.ParameterToDashboard = Global.MainParameters.ParameterToDashboard;
            _parRemember.ParameterToHost = Global.MainParameters.ParameterToHost;
            _parRemember.ActiveParametersToHost = Global.MainParameters.ActiveParametersToHost;

            InitRecentDocumentList();
            ShowLanguageMenu(false);
            SetPanelButtonsState();

            // The demo notice is shown only in the full program when the demo flag is set. The
            // light version skips it.
            if (!Global.kProgramLightVersion)
                if (WinDashboard.Dashboard.Global.bDemoVersion)
                    MessageBox.Show(Global.sLanguage[2103], Global.sLanguage[1561], MessageBoxButtons.OK, MessageBoxIcon.Exclamation);

            // Opens, creates or copies the dashboard file according to OpenActions, then sets the
            // window title.
            LoadVersion();
            ToggleControls();
            SetLanguageForm();

            // Turns on double buffering, with the form painting everything in WM_PAINT.
            // ResizeRedraw repaints the whole form on every resize. The later calls set the same
            // flags one at a time and also turn off transparent back color and Opaque.
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer, true);
            this.SetStyle(ControlStyles.DoubleBuffer, true);
            this.SetStyle(ControlStyles.AllPaintingInWmPaint, true);
            this.SetStyle(ControlStyles.UserPaint, true);
            this.SetStyle(ControlStyles.SupportsTransparentBackColor, false);
            this.SetStyle(ControlStyles.Opaque, false);
            this.SetStyle(ControlStyles.OptimizedDoubleBuffer, true);
            this.SetStyle(ControlStyles.ResizeRedraw, true);

            // This reaches the PropertyGrid's edit box, which sits at another place in the control
            // tree of each platform's PropertyGrid (Controls[2].Controls[1] on Windows).
            Func<Control, Control> editBox = null;
            // Depth-first search that tests a control before its children and returns the first
            // TextBoxBase found. Select is lazy, so FirstOrDefault stops at the first branch that
            // yields a text box. The delegate is declared as null first so the lambda can call
            // itself. If the tree holds no TextBoxBase the search yields null.
            editBox = c => c is TextBoxBase ? c : c.Controls.Cast<Control>().Select(x => editBox(x)).FirstOrDefault(x => x != null);
            // Key presses in the grid's edit box now reach propertyGrid1_KeyDown, whichever
            // platform-specific nesting the grid uses.
            editBox(userPropertyGrid.propertyGrid1).KeyDown += userPropertyGrid.propertyGrid1_KeyDown;

            // ContinueLoad sets bIsAllLoaded, so the finishing steps run at most once here.
            if (!bIsAllLoaded)
                ContinueLoad();

            // This handler is subscribed only after the pages are created and selected, so the
            // setup above does not raise it.
            c1DockingTab1.SelectedIndexChanging += new SelectedIndexChangingEventHandler(C1DockingTab1_SelectedIndexChanging);
            // Resumes the layout suspended at the start with one forced layout pass.
            LockWindowUpdate(0);
            // Because of the bLoadDone guard this subscription is added once per form. Each
            // CheckDemoVersionState event then calls CheckDongleAvailable(true).
            Global.CheckDemoVersionState += () => CheckDongleAvailable(true);

        }
        /// <summary>
        /// Sets OpenActions and, unless the result is Cancel, Global.CurrentFile. In the light
        /// version it does nothing, so both keep their earlier values.
        /// </summary>
        internal void GetVersion(string fileName)
        {
            if (!Global.kProgramLightVersion)
            {
                // An empty name means no file to open: the action becomes Empty and the main
                // dashboard gets the default configuration.
                if (fileName.Length == 0)
                {
                    OpenActions = WinDashboard.HelperControls.Enums.OpenAction.Empty;
                    this.SetDefaultConfiguration(Dashboard.Global.MainDashboard, false);
                }
                else
                {
                    Dashboard.Global.VersionDB = HwParameters.ConfigPackager.LoadConfigDBFile(fileName);
                    // When no version data can be read from the file, the version is updated and
                    // the user is asked how to proceed, with the file treated as an old one.
                    if (Dashboard.Global.VersionDB is null)
                    {
                        Global.MainParameters.UpdateVersion(true);
                        ShowBeforeOpenFile(true, fileName);
                    }
                    else
                    {
                        // A stored hardware value of 0 is replaced by currentHW before the check,
                        // so such a file is compared as if it were made for the current hardware.
                        if (Dashboard.Global.VersionDB.lHardware == 0)
                            Dashboard.Global.VersionDB.lHardware = currentHW;

                        VersionStatus = HwParameters.ConfigPackager.checkVersions(Dashboard.Global.VersionDB.lHardware, currentHW, Dashboard.Global.VersionDB.sSoftwareVersionName, currentSW, Dashboard.Global.VersionDB.SoftwareVersionNamePrevious);

                        // Only a status of Ok opens the file directly with Show. Any other status
                        // lets the user choose the action in the dialog.
                        if (VersionStatus == HwParameters.ConfigPackager.VersionStatus.Ok)
                            OpenActions = WinDashboard.HelperControls.Enums.OpenAction.Show;
                        else
                            ShowBeforeOpenFile(false, fileName);
                    }
                }

                // For an empty name this sets CurrentFile to the empty string. After Cancel the
                // previous CurrentFile stays.
                if (OpenActions != WinDashboard.HelperControls.Enums.OpenAction.Cancel)
                    Dashboard.Global.CurrentFile = fileName;
            }
        }

        /// <summary>
        /// Shows the dialog modally with this form as owner. OK takes the action picked in the
        /// dialog. Any other result, including closing the dialog, becomes Cancel.
        /// </summary>
        private void ShowBeforeOpenFile(bool bIsOldFile, string fileName)
        {
            FrmBeforeOpenFile dlg = new FrmBeforeOpenFile { isOldFile = bIsOldFile, fileName = fileName };
            dlg.ShowDialog(this);

            if (dlg.DialogResult == System.Windows.Forms.DialogResult.OK)
                OpenActions = dlg.ChooseAction;
            else
                OpenActions = WinDashboard.HelperControls.Enums.OpenAction.Cancel;
        }

        internal void LoadVersion()
        {
            try
            {
                switch (OpenActions)
                {
                    // Empty and Show run the same steps. With Empty, CurrentFile was set to the
                    // empty string by GetVersion.
                    case WinDashboard.HelperControls.Enums.OpenAction.Empty:
                        LoadDashboard(Dashboard.Global.CurrentFile);
                        UseVersionStatus();
                        break;
                    case WinDashboard.HelperControls.Enums.OpenAction.Show:
                        LoadDashboard(Dashboard.Global.CurrentFile);
                        UseVersionStatus();
                        break;
                    case WinDashboard.HelperControls.Enums.OpenAction.Create:
                    case WinDashboard.HelperControls.Enums.OpenAction.NewFLow:
                        CreateNewFile();
                        UseVersionStatus();
                        break;
                    // Here UseVersionStatus runs before the file is loaded, and the controls,
                    // combo boxes and selection are refreshed right away.
                    case WinDashboard.HelperControls.Enums.OpenAction.OpenReadonly:
                        UseVersionStatus();
                        LoadDashboard(Dashboard.Global.CurrentFile);
                        ToggleControls();
                        RefreshControls();
                        userPropertyGrid.FillComboBoxControlsOrGroups(false);
                        s.SelectionPage();
                        break;
                    case WinDashboard.HelperControls.Enums.OpenAction.MakeCopy:
                        // A copy is made only when a file name is set. The wait cursor stays on
                        // until ContinueLoad resets it to the default.
                        if (Dashboard.Global.CurrentFile.Length > 0)
                        {
                            MakeFileCopy();
                            userPropertyGrid.FillComboBoxControlsOrGroups(false);
                        }
                        Cursor = Cursors.WaitCursor;
                        UseVersionStatus();
                        break;
                    case WinDashboard.HelperControls.Enums.OpenAction.Open:
                        OpenFile(true);
                        UseVersionStatus();
                        break;
                    // Nothing is loaded, but the title below is still updated from the current
                    // CurrentFile.
                    case WinDashboard.HelperControls.Enums.OpenAction.Cancel:
                        break;
                }

                // A blank or whitespace CurrentFile gives the language title. Otherwise only the
                // file name, without its directory, follows the resource text. For example, a path
                // ending in plant.dsh gives "<Dashboard> - plant.dsh".
                Text = string.IsNullOrWhiteSpace(Dashboard.Global.CurrentFile) ? Global.sLanguage[1561] : string.Format("{0} - {1}", Properties.Resources.Dashboard, Path.GetFileName(Dashboard.Global.CurrentFile));
            }
            catch (Exception eInstance)
            {
                // Any failure during loading is shown in a message box and not rethrown, so Load
                // goes on with a partly loaded dashboard.
                Global.ErrorMessageBox(eInstance);
            }
        }
        /// <summary>
        /// Finishes startup after the file is loaded. It marks the dashboard as fully loaded,
        /// starts live value updates outside edit mode, and re-enables the ribbon and docking tabs
        /// with default cursors.
        /// </summary>
        internal void ContinueLoad()
        {
            SetLanguageControls();
            SetToolTip();

            if (c1DockingTab1.ShowTabs) c1DockingTab1.ScrollToSelectedTab();

            // Each flag is saved to the current file the first time it is found unset. When both
            // are unset, the file is saved twice in this call.
            if (!Global.MainDashboard.IsTranslated)
            {
                Global.MainDashboard.IsTranslated = true;
                Global.MainDashboard.Save(Global.CurrentFile);
            }

            if (!Global.MainDashboard.IsConditionLoad)
            {
                Global.MainDashboard.IsConditionLoad = true;
                Global.MainDashboard.Save(Global.CurrentFile);
            }

            // The inner check limits these steps to the first completed load, because bIsAllLoaded
            // becomes true a few lines below.
            if (!bIsAllLoaded)
            {
                if (Global.IsEditMode)
                    s.SelectionPage();
                ToggleControls();
            }

            // Value updates start only when the dashboard is not being edited.
            if (!Global.IsEditMode)
                StartUpdateValues();

            bIsAllLoaded = true;
            if (Global.IsEditMode) userPropertyGrid.FillComboBoxControlsOrGroups(false);
            // Re-enabling the ribbon and tabs and resetting both cursors also clears the wait
            // cursor set by the MakeCopy branch in LoadVersion.
            c1Ribbon1.Enabled = true;
            Cursor = Cursors.Default;
            c1Ribbon1.Cursor = Cursors.Default;
            c1DockingTab1.Enabled = true;
            c1DockingTab2.Enabled = true;
        }
    }
}
