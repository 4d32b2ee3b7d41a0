/*
 * Part of the main PLC editor form. It switches the diagram and toolbars between editing and test
 * mode, fits the info grid to its panel, and handles closing with save prompts and delegate
 * cleanup. It locks and unlocks library shapes and compares editor resource counts with device
 * limits. GetSchemaErrors walks every connector and operator in the diagram and returns a list of
 * IssuesItem entries. It also raises ErrorsWarningsCountChanged with the error and warning totals.
 * The enable-PLC checkbox and the parameter grid read and write PLC parameters by number, and the
 * grid handlers refresh the scheme UI after a change.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Nevron.Diagram;
using Nevron.Diagram.WinForm;
using Nevron.Dom;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;
using C1.Win.C1FlexGrid;
using static PLC.Controls.ControlStyling;
using PLC.Controls;
using static PLC.Models.FunctionsScheme;
using Nevron.Diagram.Filters;
using PLC.Models;
using PLC.Controls.Command;
using PLC.Utils;


namespace PLC
{
    /// <summary>
    /// Objects of this class represent the main (top-level) user interface of this application.
    /// </summary>
    public partial class MainPlcEditor : Form
    {
        /// <summary>
        /// Running a test locks editing: every toolbar except "Test" and "Main Menu" and every
        /// main-menu command except Test, None and File get the inverted flag. Leaving test mode
        /// restores them. debugOrDispayTestActive is passed through to the label toggling, which
        /// decides how test values are shown.
        /// </summary>
        private void ToggleEditMode(bool isTestEcecuted, bool debugOrDispayTestActive)
        {
            Boolean enableState = !isTestEcecuted;

            foreach (NDockingToolbar toolBar in dgmCommBarsManager.Toolbars)
            {
                // Toolbars are matched by their Text caption, so renaming a caption changes which
                // toolbars stay usable during a test.
                if (toolBar.Text != "Test" && toolBar.Text != "Main Menu")
                    toolBar.Enabled = enableState;
            }

            foreach (MainMenuItems item in Enum.GetValues(typeof(MainMenuItems)))
            {
                // Commands are indexed by the enum's integer value, so the MainMenuItems order
                // must match the command order in the "Main Menu" toolbar.
                if (item != MainMenuItems.Test && item != MainMenuItems.None && item != MainMenuItems.File)
                    dgmCommBarsManager.Toolbars["Main Menu"].Commands[(int)item].Enabled = enableState;
            }

            if (isTestEcecuted)
            {
                drwgView.Controller.Tools.DisableAllTools(); //disable(isEnabled=false) all tools
                //allow user zoom in/out 
                drwgView.Controller.Tools.SingleEnableTools(new string[] { NDWFR.ToolMouseWheelScrollAndZoom });
                //show parameter values in diagram
                DrawingView.ToogleTestLabelsVisibility(drwgView, true, debugOrDispayTestActive);
            }
            else
            {
                drwgView.Controller.Tools.EnableAllTools();//reset initial state (when disable all tools) after finish test
                //after DisableAllTools before EnableAllTools, disable not-initially disabled tools again
                string[] toolsNotInitiallyEnabled = { NDWFR.ToolHandle, NDWFR.ToolMove, NDWFR.ToolSelector, NDWFR.ToolContextMenu, NDWFR.ToolKeyboard, NDWFR.ToolInplaceEdit, NDWFR.ToolMouseEventDelegator };
                // This call must come after EnableAllTools, because it works on the state that
                // EnableAllTools has just reset.
                drwgView.Controller.Tools.SingleEnableTools(toolsNotInitiallyEnabled);
                //hide parameter values in diagram
                DrawingView.ToogleTestLabelsVisibility(drwgView, false, debugOrDispayTestActive);
            }
            // Clearing the selection and refreshing every view make the tool and label changes
            // visible at once in both directions.
            drwgView.Selection.DeselectAll();
            drwgView.Document.SmartRefreshAllViews();
        }

        /// <summary>
        /// Fits the grid to its client area. Rows 1 through Count-2 whose first cell is null are
        /// counted as empty, and the count is lowered by that number. If the rest fits on screen,
        /// the grid is padded with rows to fill its height and gets only a horizontal scroll bar.
        /// Example: 10 rows with 3 empty, Fixed 1 and Frozen 0 give 7 rows. At a height of 200 and
        /// a row height of 20, 10 rows fit, so Count becomes 10.
        /// </summary>
        private void flx_Resize(object sender, EventArgs e)
        {
            var grid = (C1FlexGrid)sender;
            int rowCount = 0;
            rowCount = grid.Rows.Count;
            // The first and last rows are never checked, so they are never counted as empty.
            for (int i = 1; i < grid.Rows.Count - 1; i++)
            {
                if (grid.GetData(i, 0) == null)
                    --rowCount;
            }
            // Lowering Rows.Count removes rows from the bottom, so only trailing empty rows are
            // the ones actually dropped.
            grid.Rows.Count = rowCount + grid.Rows.Fixed + grid.Rows.Frozen - 1;
            // The height of a horizontal scroll bar is subtracted only when that bar alone is
            // visible. The comparison uses the display height of row 0 for every row.
            if (grid.Rows.Count <= (grid.ClientSize.Height - (grid.ScrollBarsVisible == ScrollBars.Horizontal ? SystemInformation.HorizontalScrollBarHeight : 0)) / grid.Rows[0].HeightDisplay)
            {
                grid.Rows.Count = grid.ClientSize.Height / grid.Rows[0].HeightDisplay;
                grid.ScrollBars = ScrollBars.Horizontal;
            }
            else grid.ScrollBars = ScrollBars.Both;
        }
        #region --- UI ELEMENT init ---

        void tableLayoutPanel1_Resize(object sender, EventArgs e)
        {
            // The args are null because flx_Resize reads only the sender.
            flx_Resize(flxPLCInfo, null);
        }

        /// <summary>
        /// Clears the static and instance test flags so a later editor does not start in a
        /// ready-to-test or display state. Then it detaches the delegates of each command. The
        /// null-conditional call skips commands that were never created.
        /// </summary>
        private void MainPlcEditor_FormClosed(object sender, FormClosedEventArgs e)
        {
            PLC.Models.DebugModeTest.IsReadyToRunTest = false;
            isTestInDisplayMode = false;
            var commands = new IRemoveDelegates[]
            {
                newExportToDeviceCmd, customOpenCmd, customSaveAsCmd,
                newContextMenuCmd, newDisplayModeCmd, newDebugModeCmd,
                customNewCmd, customPasteCmd, 
                customExitCmd, newSaveCmd 
            };
            foreach (var command in commands)
                command?.ResetDelegates();

            //ReSharper disable once RedundantAssignment
            functionScheme = null;
        }
        #endregion
        #region --- HELP functions ---
        private void SaveChangesConfirmed()
        {
            // A dialog result of Yes is required, so any other choice leaves the document unsaved
            // and the form open. The "zzz" marker in the caption text is replaced by another
            // language string.
            if (drwgView.Document.IsModified && MessageService.NORROLIXMsgBox(Global.sLanguage(1953), MessageService.MsgBoxStyle.SaveCancel, Global.sLanguage(1924).Replace("zzz", Global.sLanguage(2330)), -1) == (int)DialogResult.Yes)
            {
                ((Nevron.Diagram.WinForm.Commands.NDiagramButtonCommand)customSaveAsCmd).Execute();
                // Close raises FormClosing, so ShouldCloseForm still applies its own checks after
                // the save.
                Close();
            }
        }

        /// <summary>
        /// Finds the library group by name, then the master by name, and restyles the first 2D
        /// shape inside it. Locking sets the protection mask and gives the shape the disabled fill,
        /// a transparent 2-pixel stroke and disabled text. Unlocking clears the mask and restores
        /// the normal fill with black text. Nothing changes if either name is not found.
        /// </summary>
        private void ToggleShapeLockInLibrary(string groupName, string shapeModelName, bool toggleLock)
        {
            for (int i = 0; i < libBrowser.Bands.Length; i++)
            {
                NLibraryGroup g = (NLibraryGroup)libBrowser.Bands[i];
                if (g.Name == groupName)
                {
                    NNodeList list = g.Document.Children(NFilters.TypeNMaster);
                    for (int j = 0; j < list.Count; j++)
                    {
                        NMaster model = (NMaster)list[j];
                        if (model.Name == shapeModelName)
                        {
                            // Assumes the master holds at least one 2D shape and that it is a
                            // PlcCompositeShape; otherwise the index or the cast throws.
                            PlcCompositeShape cShape = (PlcCompositeShape)model.Children(NFilters.Shape2D)[0];
                            if (toggleLock)
                            {
                                model.Protection = new NAbilities((AbilitiesMask)0xFFFFFF);
                                cShape.Style.FillStyle = DisabledShapeColor();
                                NStyle.SetStrokeStyle(cShape, new NStrokeStyle(2, Color.Transparent));
                                cShape.Style.TextStyle.FillStyle = DisabledShapeColor();
                            }
                            else //unlock element
                            {
                                model.Protection = new NAbilities((AbilitiesMask)0);
                                // Removes the transparent stroke set while locked.
                                cShape.Style.StrokeStyle = null;
                                cShape.Style.FillStyle = ShapeColor();
                                cShape.Style.TextStyle.FillStyle = new NColorFillStyle(Color.Black);
                            }
                            NLibraryDocument doc = (NLibraryDocument)cShape.Document;
                            // The browser shows the master's icon image, not the live shape, so
                            // the icon is regenerated to show the new style.
                            model.IconImage = doc.MasterImageGenerator.GenerateImage(model, NMaster.DefaultIconImageSize);
                            cShape.Document.SmartRefreshAllViews();
                            g.View.SmartRefresh();
                            // Returns after the first match, so only one master is changed even if
                            // several share the name.
                            return;
                        }
                    }
                }
            }
        }

        private int GetParamNumber(Operator op)
        {
            return EditorPLCInfo.GetParamNumber(op);
        }

        /// <summary>
        /// Every current editor count must be at most the device maximum. Binary counts are
        /// compared against the device value times 16. Example: a device value of 2 allows up to 32
        /// binaries.
        /// </summary>
        private bool IsCompatibleWithDeviceConfig()
        {
            return EditorPLCInfo.CurrConfig.iNoOfParameters <= DevicePLCInfo.MaxConfig.iNoOfParameters
                && EditorPLCInfo.CurrConfig.iNoOfVariables <= DevicePLCInfo.MaxConfig.iNoOfVariables
                && EditorPLCInfo.CurrConfig.iNoOfBinary <= DevicePLCInfo.MaxConfig.iNoOfBinary * 16
                && EditorPLCInfo.CurrConfig.iNoOfTimers <= DevicePLCInfo.MaxConfig.iNoOfTimers
                && EditorPLCInfo.CurrConfig.iNoOfGovernors <= DevicePLCInfo.MaxConfig.iNoOfGovernors
                && EditorPLCInfo.CurrConfig.iCodeSize <= DevicePLCInfo.MaxConfig.iCodeSize
                && EditorPLCInfo.CurrConfig.iStackSize <= DevicePLCInfo.MaxConfig.iStackSize;
        }
        /// <summary>
        /// Returns true only when the app is online (unless ignoreOfflineMode is set), the scheme
        /// has at least one operator, and isSchemeCompletead is set. The checks run in that order,
        /// and the first failure returns false.
        /// </summary>
        private bool CheckDiagramForErrors(bool ignoreOfflineMode = false)
        {
            if (!ignoreOfflineMode && !Global.IsOnlineMode())
                return false;

            if (functionScheme.GetIdsAllOperators().Length == 0)
                return false;

            if (!functionScheme.isSchemeCompletead)
                return false;

            return true;
        }

        private List<IssuesItem> GetSchemaErrors()
        {
            List<IssuesItem> issues = new List<IssuesItem>();

            // A 1D shape in the active layer with neither end attached counts as an unused
            // connector. A connector with only one end attached is not reported here.
            foreach (NShape item in drwgView.Document.ActiveLayer.Children(NFilters.Shape1D))
            {
                if (item.ToShape == null && item.FromShape == null)
                {
                    issues.Add(new IssuesItem(Issues.UnusedConnectors, item.UniqueId, string.Empty));
                }
            }
            // Check the MemoryIsFull
            if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Codesize) >= EditorPLCInfo.MaxConfig.iCodeSize)
                issues.Add(new IssuesItem(Issues.CodeSizeOverflow));
            if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Stacksize) >= EditorPLCInfo.MaxConfig.iStackSize)
                issues.Add(new IssuesItem(Issues.StackSizeOverflow));

            //Check Timers
            if (EditorPLCInfo.MaxConfig.iNoOfTimers > 0)
            {
                // Equal to the maximum adds AllTimersUsed, and above it adds TimersOverflow. When
                // the device supports no timers, any timer adds UnsupportedElements instead.
                if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Timers) == EditorPLCInfo.MaxConfig.iNoOfTimers)
                    issues.Add(new IssuesItem(Issues.AllTimersUsed));
                if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Timers) > EditorPLCInfo.MaxConfig.iNoOfTimers)
                    issues.Add(new IssuesItem(Issues.TimersOverflow));
            }
            else if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Timers) > 0)
            {
                issues.Add(new IssuesItem(Issues.UnsupportedElements));
            }

            //Check Governors
            if (EditorPLCInfo.MaxConfig.iNoOfGovernors > 0)
            {
                // Same scheme as for timers. If the device supports neither timers nor governors
                // and both are used, UnsupportedElements is added twice.
                if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Governors) == EditorPLCInfo.MaxConfig.iNoOfGovernors)
                    issues.Add(new IssuesItem(Issues.AllGovernorsUsed));
                if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Governors) > EditorPLCInfo.MaxConfig.iNoOfGovernors)
                    issues.Add(new IssuesItem(Issues.GovernorsOverflow));
            }
            else if (functionScheme.GetDiagramInfoByItem(Global.StatisticDiagram.Governors) > 0)
            {
                issues.Add(new IssuesItem(Issues.UnsupportedElements));
            }
            //Check Input/Output support
            if (functionScheme.GetAllOperators() != null)
            {
                // The scheme needs at least one input, one output and one operator whose type is
                // not customised.
                if (functionScheme.GetAllOperators().Count(x => x.IsInput) == 0)
                    issues.Add(new IssuesItem(Issues.MustHaveOneInput));
                if (functionScheme.GetAllOperators().Count(x => x.IsOutput) == 0)
                    issues.Add(new IssuesItem(Issues.MustHaveOneOutput));
                if (functionScheme.GetAllOperators().Count(x => !x.Type.IsCustomised()) == 0)
                    issues.Add(new IssuesItem(Issues.MustHaveActionElements));
            }
            // Collects the parameter numbers of configured outputs. Two outputs with the same
            // number are reported once, after the loop.
            List<int> parsWithPossibleDuplicateNumbers = new List<int>();
            foreach (Guid guid in functionScheme.GetIdsAllOperators())
            {
                // A ParamIndex of -1 marks an input or output that has no parameter assigned.
                if (GetOperatorByGuid(guid).ParamIndex == -1 && GetOperatorByGuid(guid).IsInput)
                    issues.Add(new IssuesItem(Issues.UnconfiguredInput, guid, GetOperatorByGuid(guid).Type.ToString()));
                if (GetOperatorByGuid(guid).ParamIndex == -1 && GetOperatorByGuid(guid).IsOutput)
                    issues.Add(new IssuesItem(Issues.UnconfiguredOutput, guid, GetOperatorByGuid(guid).Type.ToString()));
                if (GetOperatorByGuid(guid).Type.IsBasedOnParameter())
                {
                    // A parameter-based operator whose computed parameter number is not in
                    // Global.PlcParameters refers to a parameter that does not exist.
                    if (!Global.PlcParameters.ContainsKey(EditorPLCInfo.GetParamNumber(GetOperatorByGuid(guid))))
                        issues.Add(new IssuesItem(Issues.ParameterNotExist, guid, GetOperatorByGuid(guid).Type.ToString()));
                }
                if (GetOperatorByGuid(guid).ParamIndex >= 0 && GetOperatorByGuid(guid).IsOutput)
                    parsWithPossibleDuplicateNumbers.Add(EditorPLCInfo.GetParamNumber(GetOperatorByGuid(guid)));

                var shape = (drwgView.Document.GetElementFromUniqueId(guid) as PlcCompositeShape);
                // Ports are classified only by whether their name contains "Input" or "Output".
                if (shape.Ports != null)
                {
                    foreach (NPort port in shape.Ports)
                    {
                        Nevron.Dom.NNodeList portPlugs = port.Plugs;
                        if (portPlugs != null && portPlugs.Count > 0)
                        {
                            foreach (NPlug plug in portPlugs)
                            {
                                NShape connector = plug.Shape;
                                // Each plugged connector missing either end adds one entry, so a
                                // port with two loose connectors is reported twice.
                                if (connector.ToShape == null || connector.FromShape == null)
                                {
                                    if (port.Name.Contains("Input"))
                                        issues.Add(new IssuesItem(Issues.UnconnectedInput, guid, GetOperatorByGuid(guid).Type.ToString()));
                                    if (port.Name.Contains("Output"))
                                        issues.Add(new IssuesItem(Issues.UnconnectedOutput, guid, GetOperatorByGuid(guid).Type.ToString()));
                                }
                            }
                        }
                        else
                        {
                            // A port with no plugs at all counts as unconnected.
                            if (port.Name.Contains("Input"))
                                issues.Add(new IssuesItem(Issues.UnconnectedInput, guid, GetOperatorByGuid(guid).Type.ToString()));
                            if (port.Name.Contains("Output"))
                                issues.Add(new IssuesItem(Issues.UnconnectedOutput, guid, GetOperatorByGuid(guid).Type.ToString()));
                        }
                    }

                    if (shape.Ports.ChildrenCount(NFilters.TypeNPort) > 1)
                    {
                        // Slot 0 holds the operator on port "Input0", slot 1 the one on "Input1",
                        // and slot 2 the one on "Output". Each slot holds the shape at the far end
                        // of the connector, and the last plug seen on a port wins.
                        Operator[] ConnectedOperators = new Operator[3] { null, null, null };

                        foreach (NPort port in shape.Ports)
                        {
                            Nevron.Dom.NNodeList portPlugs = port.Plugs;
                            if (portPlugs != null && portPlugs.Count > 0)
                            {
                                foreach (NPlug plug in portPlugs)
                                {
                                    NShape connector = plug.Shape;
                                    if (connector.ToShape != null || connector.FromShape != null)
                                    {
                                        if (port.Name == "Input" + 0)
                                        {
                                            if (connector.ToShape != null && connector.ToShape != shape) ConnectedOperators[0] = GetOperatorByGuid(connector.ToShape.UniqueId);
                                            if (connector.FromShape != null && connector.FromShape != shape) ConnectedOperators[0] = GetOperatorByGuid(connector.FromShape.UniqueId);
                                        }
                                        if (port.Name == "Input" + 1)
                                        {
                                            if (connector.ToShape != null && connector.ToShape != shape) ConnectedOperators[1] = GetOperatorByGuid(connector.ToShape.UniqueId);
                                            if (connector.FromShape != null && connector.FromShape != shape) ConnectedOperators[1] = GetOperatorByGuid(connector.FromShape.UniqueId);
                                        }
                                        if (port.Name == "Output")
                                        {
                                            if (connector.ToShape != null && connector.ToShape != shape) ConnectedOperators[2] = GetOperatorByGuid(connector.ToShape.UniqueId);
                                            if (connector.FromShape != null && connector.FromShape != shape) ConnectedOperators[2] = GetOperatorByGuid(connector.FromShape.UniqueId);
                                        }
                                    }
                                }
                            }
                        }

                        // The operator wired to the output must have a type listed in
                        // AllowedOutputTypes for this shape's operation. The issue is placed on
                        // the connected operator and also records this shape's id.
                        if (ConnectedOperators[2] != null
                            && ConnectedOperators[2].Type.IsForOuput()
                            && !Operator.GetInfo(shape.Operation).AllowedOutputTypes.Contains(ConnectedOperators[2].Type))
                        {
                            issues.Add(new IssuesItem(Issues.WrongConfiguredAfterConnect, ConnectedOperators[2].ShapeiD,
                                GetOperatorByGuid(ConnectedOperators[2].ShapeiD).Type.ToString(), shape.UniqueId, string.Empty));
                        }

                        // For timer operations, the second input must carry the Time constant type
                        // in its ParamIndex.
                        if (shape.Operation.IsForTimer()
                            && ConnectedOperators[1] != null
                            && ConnectedOperators[1].ParamIndex != (int)(Global.CommonInfo.ParameterConstType.Time))
                        {
                            issues.Add(new IssuesItem(Issues.WrongConfiguredConstTime, ConnectedOperators[1].ShapeiD,
                                GetOperatorByGuid(ConnectedOperators[1].ShapeiD).Type.ToString()));
                        }

                        // Comparison checks run only when both inputs are wired and both parameter
                        // numbers exist in Global.PlcParameters.
                        if (shape.Operation.IsForComparison()
                            && ConnectedOperators[0] != null
                            && ConnectedOperators[1] != null
                            && Global.PlcParameters.TryGetValue(GetParamNumber(ConnectedOperators[0]), out PLC.Models.IPlcParameter parameter0)
                            && Global.PlcParameters.TryGetValue(GetParamNumber(ConnectedOperators[1]), out PLC.Models.IPlcParameter parameter1))
                        {
                            // Two parameters must match in min, max and unit.
                            if (ConnectedOperators[1].Type != OperatorType.GetConstant)
                            {
                                if (parameter0.fParMin != parameter1.fParMin
                                   || parameter0.fParMax != parameter1.fParMax
                                   || parameter0.sUnit != parameter1.sUnit)
                                {
                                    issues.Add(new IssuesItem(Issues.WrongConfigured, ConnectedOperators[1].ShapeiD,
                                        GetOperatorByGuid(ConnectedOperators[1].ShapeiD).Type.ToString()));
                                }
                            }
                            else if (parameter0.fParMin > ConnectedOperators[1].ConstValue
                                  || parameter0.fParMax < ConnectedOperators[1].ConstValue
                                  || parameter1.lNumber == 0
                                  || parameter0.sUnit != parameter1.sUnit)
                            {
                                issues.Add(new IssuesItem(Issues.WrongConfigured, ConnectedOperators[1].ShapeiD,
                                    GetOperatorByGuid(ConnectedOperators[1].ShapeiD).Type.ToString()));
                            }
                        }
                    }
                }
            }

            // Example: [5, 7, 5] has 2 distinct values against 3 entries, so the duplicates are
            // [5] and the text "5" is stored.
            if (parsWithPossibleDuplicateNumbers.Distinct().Count() != parsWithPossibleDuplicateNumbers.Count)
            {
                int[] duplicates = parsWithPossibleDuplicateNumbers
                    .GroupBy(x => x)
                    .Where(g => g.Count() > 1)
                    .Select(z => z.Key).ToArray();

                // The issue belongs to no single shape, so it gets a fresh Guid, and Guid.Empty
                // fills the second id.
                issues.Add(new IssuesItem(Issues.ParameterDuplicated, Guid.NewGuid(), string.Empty, Guid.Empty, string.Join(", ", duplicates)));
            }

            //This is to notify the UI of the new error/warnings number just evaluated
            ErrorsWarningsCountChanged?.Invoke(this, new int[2] { issues.Count(x => x.Warning_ErrorsType.IsError()), issues.Count(x => x.Warning_ErrorsType.IsWarning()) });
            // The count event has already fired, with the array ordered as errors first and
            // warnings second.
            return issues;
        }
        /// <summary>
        /// Offers to save when a test has run while documentModeState is set, or when the document
        /// is modified. A negative dialog result keeps the form open. Every path that closes turns
        /// off status bar auto-refresh first.
        /// </summary>
        private bool ShouldCloseForm()
        {
            if ((!IsTestNotExecuted() && documentModeState) || drwgView.Document.IsModified)
            {
                if (ShowSaveConfirmationDialog() < 0)
                    return false;
                else
                    dgrStatusBar.AutoRefresh = false;
            }
            else
                dgrStatusBar.AutoRefresh = false;
            return true;
        }
        private void MainPlcEditor_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Cancel is set whenever ShouldCloseForm refuses, so the same checks apply whichever
            // way the form is closed.
            e.Cancel = !ShouldCloseForm();
        }

        private void chkPlcEnabled_CheckStateChanged(object sender, EventArgs e)
        {
            // Writes 1 for checked and 0 for unchecked to the common parameter that enables PLC
            // code.
            double state = chkPlcEnabled.Checked ? 1 : 0;
            int parameterNo = EditorPLCInfo.commonParamsNumber[(int)(Global.PlcCommonParams.enabledPlcCode)];
            SetParamValue(parameterNo, state);
        }
        protected void SetStatusEnabledPlcCode()
        {
            // Any positive value checks the box. When the state changes, setting Checked raises
            // CheckStateChanged, which writes 1 or 0 back through SetParamValue.
            int parameterNo = EditorPLCInfo.commonParamsNumber[(int)(Global.PlcCommonParams.enabledPlcCode)];
            double devicePlcEnabled = Global.PlcParameters[parameterNo].fValue;
            chkPlcEnabled.Checked = devicePlcEnabled > 0 ? true : false;
        }
        protected bool GetStatusCodeInDevice()
        {
            // Passes the running-code value to MeasurementParamChanged so the UI shows it, then
            // reports a positive value as running.
            int parameterNo = EditorPLCInfo.commonParamsNumber[(int)(Global.PlcCommonParams.plcCodeRunning)];
            double devicePlcCode = Global.PlcParameters[parameterNo].fValue;
            MeasurementParamChanged(parameterNo, devicePlcCode);
            return devicePlcCode > 0 ? true : false;
        }
        #endregion
        #region flxParametersInfo events
        private void flxParametersInfo_BeforeEdit(object sender, RowColEventArgs e)
        {
            // Cells without user data, or marked styleParameterNotUsed, cannot be edited.
            if (flxParametersInfo.GetUserData(e.Row, e.Col) == null)
                e.Cancel = true;
            else
                e.Cancel = flxParametersInfo.GetUserData(e.Row, e.Col).ToString() == styleParameterNotUsed;
        }
        private void flxParametersInfo_CellButtonClick(object sender, RowColEventArgs e)
        {
            ContextMenuStrip contextMenu = new ContextMenuStrip { ShowImageMargin = false };
            ToolStripMenuItem delPar = new ToolStripMenuItem(Global.sLanguage(1578)); //1578  Delete Parameter
            delPar.Click += DeleteParameterMenuItem_Click;
            // The row minus one maps the grid row to an index in ParameterNumbers, assuming a
            // single header row. Example: grid row 3 maps to index 2.
            delPar.Tag = e.Row - 1;
            contextMenu.Items.Add(delPar);
            contextMenu.Show(flxParametersInfo, flxParametersInfo.PointToClient(Cursor.Position));
        }

        private void DeleteParameterMenuItem_Click(object sender, EventArgs e)
        {
            int paramIndex = (int)((ToolStripMenuItem)sender).Tag;
            // Zero marks the slot as having no parameter. The grid is then refilled and the scheme
            // UI refreshed so both show the removal.
            EditorPLCInfo.ParameterNumbers[paramIndex] = 0;
            FillListWithParams();
            functionScheme.RefreshUI();
        }
        #endregion
    }
}
