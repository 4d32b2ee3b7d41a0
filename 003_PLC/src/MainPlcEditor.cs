/*
 * A WinForms editor form hosts a Nevron diagram for building PLC programs, with grids for
 * parameters, versions and errors, and command bar commands for file handling, debug and display
 * tests, and export to a device. The form load handler creates the document, replaces built-in
 * diagram commands with custom ones, and hooks FunctionsScheme callbacks for code generation,
 * captions, errors and test values back into this form before loading data. Many members are
 * virtual with empty or false defaults, so file, checksum and device-sending behaviour can come
 * from a derived form. Commands query the form's state through delegates, so a running debug or
 * display test blocks editing, opening and export. EditorPLCInfo holds what the diagram produces
 * and DevicePLCInfo what the device reports, and the two are compared to judge synchronisation.
 */
using C1.Win.C1FlexGrid;
using static PLC.Global;
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Diagram.WinForm.Commands;
using Nevron.Dom;
using Nevron.UI.WinForm.Controls;
using PLC.Controls;
using PLC.Controls.Command;
using PLC.Models;
using PLC.Properties;
using PLC.Utils;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace PLC
{
    public partial class MainPlcEditor : Form
    {
        private IContainer components = null;
        private TableLayoutPanel mainLayout;
        private Panel fraCommandBar;
        private TableLayoutPanel dgrLayout;
        private Nevron.Diagram.WinForm.NLibraryBrowser libBrowser;
        private NGroupBox fraDashboard;
        private C1FlexGrid flxPLCInfo;
        private GroupBox fraVersions;
        private TableLayoutPanel flxLayoutPanel;
        private C1FlexGrid flxParametersInfo;
        private GroupBox fraParam;
        private TableLayoutPanel diagramLayoutPanel;
        private TableLayoutPanel flxLayoutCommonPanel;
        private C1FlexGrid flexErrors;
        private GroupBox fraErrorList;
        private PLC.Controls.ErrorsGrid flxErrors;
        private C1FlexGrid flxVersions;
        /// <summary>
        /// Set on form load to true when the editor's maximum configuration has a positive stack
        /// size.
        /// </summary>
        private bool DeviceConfigurationInitialized;
        private const string kBranchName = "Diagram_Info";
        private const string styleParameterNotExist = "ParameterNotExist";
        private const string styleParameterNotUsed = "ParameterNotUsed";
        /// <summary>
        /// Its ToString text becomes the error table header in SetLanguageText, and its
        /// AfterChangeValues event is handled once the form has loaded.
        /// </summary>
        private ErrorWarningDetails errorWarningInfo = ErrorWarningDetails.SetDefault();
        private NDrawingView drwgView;
        private PLC.Controls.Command.ExportToDeviceCommand newExportToDeviceCmd;
        private PLC.Controls.Command.CustomPasteCommand customPasteCmd;
        private PLC.Controls.Command.CustomCutCommand customCutCmd;
        private PLC.Controls.Command.DisplayModeCommand newDisplayModeCmd;
        private PLC.Controls.Command.DebugModeCommand newDebugModeCmd;
        private NDrawingDocument drwgDoc;
        private NLibraryDocument libDoc;
        private PLC.Controls.Command.CustomNewDrawingCommand customNewCmd;
        private PLC.Controls.Command.CustomExitCommand customExitCmd;
        private NDiagramCommandBarsManager dgmCommBarsManager;
        private PLC.Controls.Command.CustomOpenCommand customOpenCmd;
        private NDiagramStatusBar dgrStatusBar;
        private PLC.Controls.Command.CustomDeleteCommand customDeleteCmd;
        private PLC.Controls.Command.CustomSaveAsCommand customSaveAsCmd;
        private PLC.Controls.Command.NewContextMenuPropCommand newContextMenuCmd;
        private PLC.Controls.Command.SaveCommand newSaveCmd;
        private PLC.Controls.Command.MarkInvalidElementsCommand markInvalidElementsCmd;
        private PLC.Controls.Command.SubMenuRecentFilesCommand subMenuRecentFilesCmd;
        /// <summary>
        /// Set by the constructor. FileDiagram makes the constructor read file info, and the value
        /// is passed to LoadDataBasedOnOptions on load.
        /// </summary>
        private LoadingMode startChoiceOption;
        /// <summary>
        /// Flipped by MarkCmdRun. It is read by the mark command's checked state and by
        /// functionScheme.IsMarkElements, so both see the same toggle.
        /// </summary>
        private bool markInvalidElementsCmdActive;
        private IDBExtension dBExtension;

        private FunctionsScheme functionScheme = new FunctionsScheme();

        /// <summary>
        /// Sized by RecentFilesCount for NewDrawing, the same count GenerateNewCommand uses to
        /// create recent-file commands, so each ring slot has one menu command id.
        /// </summary>
        protected RingBuffer<string> colRecentFiles = new RingBuffer<string>(PLC.Controls.Command.Extensions.RecentFilesCount(PlcDiagramCommand.NewDrawing));

        public CommonInfo EditorPLCInfo;
        public CommonInfo DevicePLCInfo;
        public LoadedFileInfo PlcCodeFromFile { get; set; }
        public short wPlcSetNumber;
        private GroupBox fraPlcStatus;
        private Label lblPlcCodeStatus;
        private CheckBox chkPlcEnabled;
        private FlowLayoutPanel flxLayoutplStatus;
        private Label lblCodeInDevice;
        private Panel fraLine;
        /// <summary>
        /// Holds the document's IsModified flag across work that touches shapes, such as
        /// relabelling or a test run, so it can be restored afterwards.
        /// </summary>
        private bool documentModeState;
        protected bool isTestInDisplayMode = false;
        /// <summary>
        /// Becomes true after a successful export to the device, and IsDisplayModeTestReadyToStart
        /// requires it.
        /// </summary>
        private bool isProgramSynchronized;
        public List<int> ParamNumberForDisplayTest;
        /// <summary>
        /// When true, the save confirmation offers only Yes and No.
        /// </summary>
        protected bool disableCancelOnClose;
        protected bool isShowGrid;
        protected bool isShowRuler;
        protected bool isMarkErrorsElemens;
        protected bool isShowStatusBar;
        private string currFileName { get; set; } = string.Empty;
        /// <summary>
        /// The getter turns a null or empty backing value into String.Empty. The setter raises
        /// DefaultFileNameChanged on every assignment, including an empty one.
        /// </summary>
        public string DefaultFileName
        {
            get
            {
                if (String.IsNullOrEmpty(currFileName))
                {
                    return String.Empty;
                }
                else
                {
                    return currFileName;
                }
            }
            set
            {
                currFileName = value;
                DefaultFileNameChanged?.Invoke(this, value);
            }
        }

        #region Settings and changes functions
        /// <summary>
        /// Handled by ProcessErrorsWarningsCountChange, which is attached in form load.
        /// </summary>
        public event EventHandler<int[]> ErrorsWarningsCountChanged;

        public event EventHandler<string> DefaultFileNameChanged;

        public delegate void callEventHandler(int paramNumber, double paramValue);
        /// <summary>
        /// Carries a measured parameter number and value. ProcessMeasurementParamChanged handles it
        /// once the form has loaded.
        /// </summary>
        public event callEventHandler MeasurementParamChanged;
        #endregion

        #region Local defined functions

        /// <summary>
        /// Returns -1 when offline, 1 when the device's code and used parameters match the diagram,
        /// and 0 otherwise. Zero code size on the device, an incomplete scheme or an empty
        /// TemporaryPlcCode all give 0.
        /// </summary>
        private int CompareDeviceAndFormsPlcCode()
        {
            if (Global.IsOnlineMode() == false)
            {
                return -1;
            }

            if (DevicePLCInfo.CurrConfig.iCodeSize > 0)
            {
                if (functionScheme.isSchemeCompletead == false)
                {
                    return 0;
                }
                if (functionScheme.TemporaryPlcCode == default || functionScheme.TemporaryPlcCode.Length < 1)
                {
                    return 0;
                }

                // Take trims the device buffer to its reported code size before comparing. For
                // example, with iCodeSize 40 only the first 40 bytes are compared, and
                // TemporaryPlcCode must also be exactly 40 bytes for SequenceEqual to pass.
                if (!DevicePLCInfo.oPLCCode.Take(DevicePLCInfo.CurrConfig.iCodeSize).SequenceEqual(functionScheme.TemporaryPlcCode))
                {
                    return 0;
                }

                // Walks the device's parameter slots by index and skips indices past the editor's
                // list. A slot is checked only if the editor's parameter there is in use: an
                // unknown device number gives 0, and a known editor number that differs from the
                // device's gives 0.
                for (var i = 0; i < DevicePLCInfo.ParameterNumbers.Count; i++)
                {
                    if (EditorPLCInfo.ParameterNumbers.Count > i)
                    {
                        if (functionScheme.IsParameterInUse(EditorPLCInfo.ParameterNumbers[i]) == true)
                        {
                            if (Global.PlcParameters.TryGetValue(DevicePLCInfo.ParameterNumbers[i], out IPlcParameter outPar) == false)
                            {
                                return 0;
                            }

                            if (Global.PlcParameters.TryGetValue(EditorPLCInfo.ParameterNumbers[i], out outPar) == true)
                            {
                                if (DevicePLCInfo.ParameterNumbers[i] != EditorPLCInfo.ParameterNumbers[i])
                                {
                                    return 0;
                                }
                            }
                        }
                    }
                }
                return 1;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Defaults to false and is meant to be overridden.
        /// </summary>
        public virtual bool CheckCommonParams()
        {
            return false;
        }

        public virtual void SetParamValue(int lNumber, double fValue)
        {

        }

        public MainPlcEditor()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Chaining to this() runs InitializeComponent first. For FileDiagram the virtual
        /// GetPlcFileInfo supplies the name and loaded info. The form's own DefaultFileNameChanged
        /// handler is attached only in form load, so this assignment does not yet update the title
        /// or recent files.
        /// </summary>
        public MainPlcEditor(LoadingMode startOption, IDBExtension _dBExtension)
            : this()
        {

            this.startChoiceOption = startOption;
            this.dBExtension = _dBExtension;

            if (startChoiceOption == LoadingMode.FileDiagram)
            {
                DefaultFileName = GetPlcFileInfo(out LoadedFileInfo fileInfo);
                PlcCodeFromFile = fileInfo;
            }

        }

        /// <summary>
        /// The default reports a failed checksum. Recent-file commands receive this method as a
        /// delegate.
        /// </summary>
        public virtual bool CheckSumCodeFromFile(string fileName, ref LoadedFileInfo plcFileInfo)
        {
            return false;
        }

        public virtual void StoreFileDetails(string fileName)
        {

        }

        public virtual string[] GetSystemInfo(string hardWareTyp = "", string softWare = "")
        {
            return Array.Empty<string>();
        }

        /// <summary>
        /// The modified flag is captured first and restored last, so relabelling grids, menus and
        /// shape captions does not leave the document marked as changed.
        /// </summary>
        public virtual void SetLanguageText()
        {
            Form form = this;
            Global.SetFormFont(out form, string.Empty);
            documentModeState = drwgView.Document.IsModified;

            ChangeErrorTableHeader(errorWarningInfo.ToString());

            FillTablesHeaders();
            CommandLocalization.SetLanguage(dgmCommBarsManager);
            LibraryGroups.SetLanguage(libBrowser);
            flxErrors.SetLanguage();
            fraParam.Text = Global.sLanguage(782);
            fraVersions.Text = Global.sLanguage(2407);
            fraDashboard.Text = Global.sLanguage(1561);

            chkPlcEnabled.Text = Global.sLanguage(2353);
            fraPlcStatus.Text = Global.sLanguage(2330) + " " + Global.sLanguage(1213);
            GetStatusCodeInDevice();
            UpdateAllShapeCaptionsByLanguage();
            if (lblCodeInDevice.Visible)
            {
                // Tag must hold an int while the label is visible. A positive value selects the
                // first of the two texts.
                lblCodeInDevice.Text = (int)lblCodeInDevice.Tag > 0 ? Global.sLanguage(2404) : Global.sLanguage(2405);
            }

            drwgView.Document.IsModified = documentModeState;
        }

        protected void ShowRecentFiles()
        {
            // Menu command ids are assumed to be consecutive from SubmenuRecentFile1's, one per ring
            // slot. They must line up with the ids the recent-file commands are created with.
            for (int rFile = 0; rFile < colRecentFiles.MaxIndex; rFile++)
            {
                int commandId = PlcDiagramCommand.SubmenuRecentFile1.ConvertToDiagramCommand() + rFile;
                // An empty slot hides its menu item. A filled slot finds the item's parent submenu
                // under the File entry of the "Main Menu" toolbar, then shows the item with the
                // stored path as its text.
                if (string.IsNullOrEmpty(colRecentFiles[rFile]) == false)
                {
                    NCommandContext context = dgmCommBarsManager.Contexts.ContextFromID(commandId);
                    var subMenu = ((NCommandParent)dgmCommBarsManager.Toolbars["Main Menu"]).Commands[(int)MainMenuItems.File].Commands.GetCommandById(context.ParentContext.Properties.ID);
                    var fileRecentCommand = subMenu?.Commands.GetCommandById(commandId);

                    if (fileRecentCommand != null)
                    {
                        fileRecentCommand.Properties.Visible = true;
                        fileRecentCommand.Properties.Text = colRecentFiles[rFile];
                    }
                }
                else
                {
                    CommandBar.HideMenuItemById(dgmCommBarsManager, commandId);
                }
            }
        }

        protected void UpdateTitelForm()
        {
            // The title template has "zzz" replaced by the PLC word, and " - " plus the file name
            // is appended only when a name is set.
            this.Text = Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)) + " " + (string.IsNullOrEmpty(DefaultFileName) ? string.Empty : " - " + DefaultFileName);
        }

        protected virtual string ChoosePlcFileName()
        {
            return String.Empty;
        }

        /// <summary>
        /// By default no file is chosen: the name is empty and the info is null.
        /// </summary>
        protected virtual string GetPlcFileInfo(out LoadedFileInfo plcFileInfo)
        {

            plcFileInfo = null;
            return String.Empty;
        }

        protected virtual void GetMeasurements()
        {
            if (isTestInDisplayMode == true)
            {
                ShowTestValue();
            }
        }

        /// <summary>
        /// Collects distinct parameter numbers of customised and timer operators. For example, two
        /// timers on parameter 12 and a customised operator on 15 give [12, 15]. The result is
        /// false when no such operator exists.
        /// </summary>
        protected virtual bool PrepareSetForMeasurements()
        {
            ParamNumberForDisplayTest = new List<int>();
            foreach (Operator diagramOperator in functionScheme.GetAllOperators().Where(x => x.Type.IsCustomised() || x.Type.IsForTimer()).ToList())
            {
                var paramNumber = GetParamNumber(diagramOperator);
                if (ParamNumberForDisplayTest.Contains(paramNumber) == false)
                {
                    ParamNumberForDisplayTest.Add(paramNumber);
                }
            }
            return ParamNumberForDisplayTest.Count > 0;
        }

        protected virtual void RunTest()
        {
            // Runs only when DebugModeTest reports ready. The modified flag is saved before the
            // scheme runs its test.
            if (DebugModeTest.IsReadyToRunTest)
            {
                documentModeState = drwgView.Document.IsModified;
                functionScheme.RunTest();
            }
        }

        /// <summary>
        /// Code and parameter count are regenerated from the diagram before the parameter list is
        /// normalised, so export uses current data.
        /// </summary>
        protected virtual void PreparePlcInfoForExport()
        {
            GetPLCData();
            NormalizeParameterList();
        }

        protected virtual bool SendPlcCodeToDecive()
        {
            return false;
        }

        /// <summary>
        /// Enables or disables the status box, library, command bar, drawing and parameter box
        /// together.
        /// </summary>
        protected virtual void SetLimitedFunctionalityMode(bool fullAccess)
        {
            fraPlcStatus.Enabled = fullAccess;
            libBrowser.Enabled = fullAccess;
            fraCommandBar.Enabled = fullAccess;
            drwgView.Enabled = fullAccess;
            fraParam.Enabled = fullAccess;
        }

        /// <summary>
        /// The checks short-circuit in order. The comparison must be 0, meaning the device's code
        /// or parameters differ or are missing. Offline gives -1 and identical code gives 1, and
        /// both block sending.
        /// </summary>
        private bool IsReadyToSendCode()
        {
            return IsCompatibleWithDeviceConfig() && IsTestNotExecuted() && CheckDiagramForErrors(false)
            && CompareDeviceAndFormsPlcCode() == 0;
        }

        /// <summary>
        /// A debug test may start only when no display test is running and the diagram check passes
        /// with its argument false.
        /// </summary>
        private bool IsDebugModeTestReadyToStart()
        {
            return (isTestInDisplayMode == false) && CheckDiagramForErrors(false);
        }

        /// <summary>
        /// A display test needs online mode, parser support, an export since load, no running debug
        /// test and a positive device code status.
        /// </summary>
        private bool IsDisplayModeTestReadyToStart()
        {
            return Global.IsOnlineMode() && Global.IsPlcParserSupported() && isProgramSynchronized == true
                && DebugModeTest.IsExecuted == false && GetStatusCodeInDevice();
        }

        private bool ToogleMarkCommand()
        {
            return markInvalidElementsCmdActive;
        }

        /// <summary>
        /// ShowWarningErrors receives the new state before the flag flips, so it gets true when
        /// marking is being turned on.
        /// </summary>
        private void MarkCmdRun()
        {
            ShowWarningErrors(!markInvalidElementsCmdActive);
            markInvalidElementsCmdActive = !markInvalidElementsCmdActive;
        }

        /// <summary>
        /// Code size comes from the generated code's length, and the parameter count from the
        /// scheme's statistics.
        /// </summary>
        private void GetPLCData()
        {
            EditorPLCInfo.oPLCCode = functionScheme.GetPLCCode();
            EditorPLCInfo.CurrConfig.iCodeSize = EditorPLCInfo.oPLCCode.Length;
            EditorPLCInfo.CurrConfig.iNoOfParameters = functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Parameters);
        }

        /// <summary>
        /// Each command is keyed by a built-in diagram command id, so it takes over New, Paste,
        /// Cut, Delete, Open, Save and Exit. Most are given IsTestNotExecuted so they stay blocked
        /// during a test. The SaveDrawing id maps to the Save As command.
        /// </summary>
        private Dictionary<int, NDiagramCommand> CreateCustomCommands()
        {
            customPasteCmd = new CustomPasteCommand(CheckShapeSettings, IsTestNotExecuted);
            customCutCmd = new CustomCutCommand(IsTestNotExecuted);
            customOpenCmd = new CustomOpenCommand(CommonLoadPlcInfo, GetPlcFileInfo, ShowSaveConfirmationDialog, IsTestNotExecuted);
            customSaveAsCmd = new CustomSaveAsCommand(ChoosePlcFileName, SaveToPlcFile);
            customNewCmd = new CustomNewDrawingCommand(ShowSaveConfirmationDialog, AfterSettingUpNewDiagram, IsTestNotExecuted);
            customDeleteCmd = new CustomDeleteCommand(IsTestNotExecuted);
            customExitCmd = new CustomExitCommand(Close);

            return new Dictionary<int, NDiagramCommand>()
            {
                {PlcDiagramCommand.NewDrawing.ConvertToDiagramCommand(),customNewCmd},
                {PlcDiagramCommand.Paste.ConvertToDiagramCommand(),customPasteCmd},
                {PlcDiagramCommand.Cut.ConvertToDiagramCommand(),customCutCmd},
                {PlcDiagramCommand.Delete.ConvertToDiagramCommand(),customDeleteCmd},
                {PlcDiagramCommand.OpenDrawing.ConvertToDiagramCommand(),customOpenCmd},
                {PlcDiagramCommand.SaveDrawing.ConvertToDiagramCommand(),customSaveAsCmd},
                {PlcDiagramCommand.Exit.ConvertToDiagramCommand(),customExitCmd}
            };
        }

        /// <summary>
        /// After a successful send, the comparison display is refreshed, the program is marked
        /// synchronised and versions are shown.
        /// </summary>
        private void newExportToDeviceCmd_AfterDataSend(object sender, bool e)
        {
            ShowDeviceSchemaCodeComparison();
            isProgramSynchronized = true;
            ShowVersionsInfo(true);
        }

        /// <summary>
        /// The settings variable is rebuilt before each command, so every command receives its own
        /// settings. Enable and checked states are delegates that are evaluated against the form's
        /// current state.
        /// </summary>
        private List<NDiagramCommand> GenerateNewCommand()
        {
            ICommandSettings settings = new CommandSettings(null, PlcDiagramCommand.None, PlcDiagramCommand.None);
            newContextMenuCmd = new NewContextMenuPropCommand(ContextMenuForm, FillListWithParams, settings);
            settings = new CommandSettings(null, PlcDiagramCommand.SaveDrawing, PlcDiagramCommand.Hidden);
            newSaveCmd = new SaveCommand(SaveToPlcFile, GetPlcFileName, settings);
            settings = new CommandSettings(null, PlcDiagramCommand.None, PlcDiagramCommand.None, Resources.Display_Test.ToBitmap());
            newDisplayModeCmd = new DisplayModeCommand(StartOrStopDisplayMode, () => IsDisplayModeTestReadyToStart(), IsDisplayModeTestStarted, settings);
            settings = new CommandSettings(null, PlcDiagramCommand.None, PlcDiagramCommand.None, Resources.Debug_Test.ToBitmap());
            newDebugModeCmd = new DebugModeCommand(StartOrStopDebugMode, () => IsDebugModeTestReadyToStart(), IsDebugModeTestExecuted, settings);
            settings = new CommandSettings(null, PlcDiagramCommand.ToggleArrowheads, PlcDiagramCommand.ToggleArrowheads, Resources.markErrorShapes.ToBitmap());
            markInvalidElementsCmd = new MarkInvalidElementsCommand(MarkCmdRun, () => true, ToogleMarkCommand, settings);
            settings = new CommandSettings(null, PlcDiagramCommand.Exit, PlcDiagramCommand.Cut, null);
            newExportToDeviceCmd = new ExportToDeviceCommand(PreparePlcInfoForExport, IsReadyToSendCode, SendPlcCodeToDecive, settings);
            newExportToDeviceCmd.EnabledChanged += IsSchemaReadyToSend;
            newExportToDeviceCmd.AfterDataSendEvent += newExportToDeviceCmd_AfterDataSend;

            settings = new CommandSettings(null, PlcDiagramCommand.None, PlcDiagramCommand.Hidden);
            var recentFilesCommandList = new List<RecentFileCommand>();
            // rFile is set once to the slot count, and number runs from 0 to count - 1. Ids are
            // consecutive from SubmenuRecentFile1, matching the slots ShowRecentFiles walks. The
            // 1-based "Recent file n" labels are replaced by paths when slots fill.
            for (int rFile = PLC.Controls.Command.Extensions.RecentFilesCount(PlcDiagramCommand.NewDrawing), number = 0; number < rFile; number++)
            {
                settings = new CommandSettings(null, PlcDiagramCommand.None, PlcDiagramCommand.Hidden);
                var recentFileCommand = new RecentFileCommand(CheckSumCodeFromFile, CommonLoadPlcInfo, dgmCommBarsManager, ShowSaveConfirmationDialog, settings,
                PlcDiagramCommand.SubmenuRecentFile1.ConvertToDiagramCommand() + number, "Recent file " + (number + 1), "Recent file " + (number + 1));

                recentFilesCommandList.Add(recentFileCommand);
            }

            settings = new CommandSettings(null, PlcDiagramCommand.Exit, PlcDiagramCommand.Hidden);
            // The recent-files submenu is offered only while the ring buffer holds items.
            subMenuRecentFilesCmd = new SubMenuRecentFilesCommand(() => colRecentFiles.HasItems(), settings);

            List<NDiagramCommand> newCommands = new List<NDiagramCommand>() { newContextMenuCmd, newSaveCmd, newDebugModeCmd, newDisplayModeCmd, newExportToDeviceCmd, markInvalidElementsCmd };
            newCommands.AddRange(recentFilesCommandList.ToArray());
            newCommands.Add(subMenuRecentFilesCmd);

            return newCommands;
        }

        /// <summary>
        /// True only when neither a debug test nor a display test is running.
        /// </summary>
        private bool IsTestNotExecuted()
        {
            return !(this.IsDebugModeTestExecuted() || IsDisplayModeTestStarted());
        }

        private bool IsDebugModeTestExecuted()
        {
            return DebugModeTest.IsExecuted;
        }

        private bool IsDisplayModeTestStarted()
        {
            return isTestInDisplayMode;
        }

        private void IsSchemaReadyToSend(object sender, bool isReady)
        {
        }

        /// <summary>
        /// Returns the current name only when its extension contains "plc". For example, "a.plc" is
        /// returned while "a.xml" gives an empty string. Because the check uses Contains, an
        /// extension such as ".plcx" also passes.
        /// </summary>
        private string GetPlcFileName()
        {
            if (String.IsNullOrEmpty(DefaultFileName) == false && System.IO.Path.GetExtension(DefaultFileName).Contains("plc"))
            {
                return DefaultFileName;
            }
            else
            {
                return string.Empty;
            }
        }

        /// <summary>
        /// IsDataLoaded is false while pasted PLC shapes, except service text, get their text
        /// function and parameter index recomputed. It is set back to true at the end.
        /// </summary>
        private void CheckShapeSettings()
        {
            var selectedShapes = drwgView.Selection.Nodes;
            functionScheme.IsDataLoaded = false;
            for (int i = 0; i < selectedShapes.Count; i++)
            {
                if (selectedShapes[i] is PlcCompositeShape selectedShape && selectedShape.Operation is not OperatorType.ServiceText)
                {
                    selectedShape.FuncGetShapeText = Shapes.FuncShapeText(selectedShape.Operation);
                    var diagramOperator = FunctionsScheme.GetOperatorByGuid(selectedShape.UniqueId);
                    // A constant keeps its index only when its output feeds a timer, or feeds an
                    // operator whose other input exists and has an index. The other input is input
                    // "0", or "1" when "0" is this shape. An unconnected output also gives -1.
                    if (diagramOperator.Type is OperatorType.GetConstant)
                    {
                        var connectedShape = selectedShape.GetConnectedElementByOutput();
                        if (connectedShape == default)
                        {
                            diagramOperator.ParamIndex = -1;
                        }
                        else
                        {
                            if (((PlcCompositeShape)connectedShape).Operation.IsForTimer() == false)
                            {
                                var otherInput = ((PlcCompositeShape)connectedShape).GetConnectedElementByInputIndex("0");
                                if (otherInput == selectedShape)
                                    otherInput = ((PlcCompositeShape)connectedShape).GetConnectedElementByInputIndex("1");

                                if (otherInput == default)
                                {
                                    diagramOperator.ParamIndex = -1;
                                }
                                else if (FunctionsScheme.GetOperatorByGuid(otherInput.UniqueId).ParamIndex == -1)
                                {
                                    diagramOperator.ParamIndex = -1;
                                }
                            }
                        }
                    }
                    // The shape's index is copied from the operator, so both agree even when the
                    // index was left unchanged.
                    selectedShape.ParamIndex = diagramOperator.ParamIndex;
                }
            }
            functionScheme.IsDataLoaded = true;
        }

        /// <summary>
        /// Returns -1 for Cancel, 1 for Yes and 0 for No.
        /// </summary>
        private int ShowSaveConfirmationDialog()
        {
            MessageService.MsgBoxStyle optionType = disableCancelOnClose ? MessageService.MsgBoxStyle.YesNo : MessageService.MsgBoxStyle.YesNoCancel;
            MessageService.MsgBoxResult answer = (MessageService.MsgBoxResult)MessageService.NORROLIXMsgBox(Global.sLanguage(1953), optionType | MessageService.MsgBoxStyle.Question,
                Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)), -1);

            if (answer == MessageService.MsgBoxResult.Cancel) return -1;
            if (answer == MessageService.MsgBoxResult.Yes)
            {
                // Saving goes through the command registered under SaveDrawing's id. If that is not
                // a button command, Yes returns 1 without saving.
                if (dgmCommBarsManager.Commander.Commands.GetCommandFromId(PlcDiagramCommand.SaveDrawing.ConvertToDiagramCommand()) is NDiagramButtonCommand saveCmd)
                {
                    saveCmd.Execute();
                }
                return 1;
            }


            return 0;
        }

        /// <summary>
        /// A fresh document replaces the old one, the configuration and parameter list are reset,
        /// and the empty file name refreshes the title and recent-file menu before defaults load.
        /// </summary>
        private void AfterSettingUpNewDiagram()
        {
            drwgView.Document = new Models.PlcDocument();
            drwgView.Refresh();
            EditorPLCInfo.CurrConfig.ClearConfiguration();
            EditorPLCInfo.ParamListInit();
            DefaultFileName = string.Empty;
            LoadDataByDefault();
        }

        /// <summary>
        /// The document must exist before the command bar and view are initialised. All
        /// FunctionsScheme callbacks and events are wired before InitList, LoadIni and
        /// LoadDataBasedOnOptions, so loading can already report into the grids and captions.
        /// </summary>
        private void MainPlcEditor_FormLoad(object sender, EventArgs e)
        {
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor;

            drwgDoc = new PlcDocument();
            drwgView.Document = drwgDoc;

            drwgView.Document.AutoBoundsMode = Nevron.Diagram.AutoBoundsMode.GrowOnly;

            CommandBar.Initialize(dgmCommBarsManager, CreateCustomCommands(), GenerateNewCommand());
            DrawingView.Initialize(drwgView, AddEventsForDocument);
            LibraryDocument.Initialize(libDoc);
            LibraryBrowser.Initialize(libBrowser);
            dgrStatusBar = StatusBarDiagram.Initialize(dgrStatusBar, drwgView);
            dgmCommBarsManager.StatusBar = dgrStatusBar;

            // The debug test starts out not ready on each form load.
            DebugModeTest.IsReadyToRunTest = false;

            DeviceConfigurationInitialized = EditorPLCInfo.MaxConfig.iStackSize > 0;
            isTestInDisplayMode = false;

            // The errors grid wraps flexErrors and calls back to select a shape by Guid and to
            // fetch a shape's text.
            flxErrors = new PLC.Controls.ErrorsGrid(flexErrors
                , new Action<Guid>(this.SelectElementOnView)
                , new Func<Guid, string>(this.GetTextForShape));

            // One library group is created per operator group key, with the device's version
            // passed in.
            foreach (var key in LibraryGroups.OperatorGroupDictionary.Keys)
            {
                LibraryGroups.CreateGroupForEachElement(libBrowser, key, DevicePLCInfo.iVersion);
            }

            functionScheme?.RemoveAllOperators();
            functionScheme.CreateTextView = AddTextViewForShape;
            functionScheme.ShowSchemeInfo = ShowCurrentInfoInGrid;
            functionScheme.ShowErrorsInfo = this.ShowWarningErrors;
            functionScheme.IsMarkElements = () => this.markInvalidElementsCmdActive;
            functionScheme.ShowInputOutputInfo = this.SetShapeCaption;
            functionScheme.UsedParamNumbers = this.GetParamNumber;
            functionScheme.ShowTestValueAction = ShowTestValue;
            functionScheme.GetPLCCode = () => this.GetPlcCodeFromDiagram();
            functionScheme.SchemeChanged += this.functionScheme_SchemeChanged;
            functionScheme.GetUsedParameterCount = () => GetUsedParameterCount();
            ErrorsWarningsCountChanged += ProcessErrorsWarningsCountChange;
            MeasurementParamChanged += ProcessMeasurementParamChanged;
            DefaultFileNameChanged += ProcessDefaultFileNameChanged;

            errorWarningInfo.AfterChangeValues += ErrorWarningInfo_AfterChangeValues;

            InitList();
            LoadIni();
            ShowRecentFiles();
            LoadDataBasedOnOptions(startChoiceOption);
            SetStatusEnabledPlcCode();
            GetStatusCodeInDevice();

            System.Windows.Forms.Cursor.Current = Cursors.Default;
        }

        private void ProcessMeasurementParamChanged(int paramNumber, double paramValue)
        {
            // Only the second common parameter (plcCodeRunning) is watched. A positive number
            // guards against an unset value of zero.
            if (paramNumber > 0 && paramNumber == EditorPLCInfo.commonParamsNumber[(int)(Global.PlcCommonParams.plcCodeRunning)])
            {
                // The running text shows only for a positive value while online. A zero value
                // during a display test calls StartOrStopDisplayMode to end that test.
                lblPlcCodeStatus.Text = paramValue > 0 && Global.IsOnlineMode() ? Global.sLanguage(2350) : Global.sLanguage(2351);
                if (isTestInDisplayMode && paramValue == 0)
                {
                    StartOrStopDisplayMode();
                }
            }
        }

        /// <summary>
        /// The parameter shadows the property of the same name. Empty names are not added to the
        /// ring, but the menu, title and StoreFileDetails are still updated.
        /// </summary>
        private void ProcessDefaultFileNameChanged(object sender, string currFileName)
        {
            if (string.IsNullOrEmpty(currFileName) is false)
            {
                colRecentFiles.Add(currFileName);
            }
            ShowRecentFiles();
            UpdateTitelForm();
            StoreFileDetails(currFileName);
        }

        /// <summary>
        /// The command must be registered with the commander, since its id is read directly to find
        /// and execute its context.
        /// </summary>
        private void SetDiagramProperty(PlcDiagramCommand command)
        {
            var diagramCommand = this.dgmCommBarsManager.Commander.Commands.GetCommandFromId(command.ConvertToDiagramCommand());
            this.dgmCommBarsManager.Contexts.ContextFromID(diagramCommand.Id).Execute();
        }
        #endregion
    }
}
