/*
 * Fills and refreshes the editor's side panels: a grid of controller limits beside the diagram's
 * current usage, a grid of parameter slots, a two-row version grid, the error-list header and the
 * label that compares the device code with the diagram. It also syncs the diagram's check-button
 * commands with the stored view flags and builds the two-line caption of each operator shape. At
 * startup, LoadDataBasedOnOptions either resets to defaults or loads controller info. InitList
 * defines the grid layouts that FillTablesHeaders, FillListWithCommonInfo and
 * ShowCurrentInfoInGrid then fill by fixed row and column. Scheme changes and error counts flow in
 * through event handlers that update isProgramSynchronized and the scheme's completeness flag.
 */
using System;
using Nevron.Diagram;
using Nevron.Dom;
using Nevron.Diagram.WinForm.Commands;
using C1.Win.C1FlexGrid;
using PLC.Models;
using PLC.Controls.Command;
using PLC.Utils;
using static PLC.Global;

namespace PLC
{
    public partial class MainPlcEditor
    {
        /// <summary>
        /// Maps the editor command to its diagram command id, looks that command up in the
        /// commander and reads its checked state; the command must be a check-button command, or
        /// the cast throws InvalidCastException.
        /// </summary>
        private bool IsDiagramPropertyChecked(PlcDiagramCommand command)
        {
            NDiagramCommand dgmCommand = dgmCommBarsManager.Commander.Commands.GetCommandFromId(command.ConvertToDiagramCommand());
            var context = dgmCommBarsManager.Contexts.ContextFromID(dgmCommand.Id);

            return ((NDiagramCheckButtonCommand)dgmCommand).Checked;
        }

        /// <summary>
        /// The grid, ruler and status bar are toggled only when their flag is false, and
        /// invalid-element marking only when its flag is true, so the stored flags are applied as
        /// departures from that starting state of the commands.
        /// </summary>
        protected virtual void LoadIni()
        {
            if (!isShowGrid) SetDiagramProperty(PlcDiagramCommand.ToggleGrid);
            if (!isShowRuler) SetDiagramProperty(PlcDiagramCommand.ToggleRulers);
            if (isMarkErrorsElemens) SetDiagramProperty(PlcDiagramCommand.MarkInvalidElements);
            if (!isShowStatusBar) SetDiagramProperty(PlcDiagramCommand.ToggleStatusbar);
        }

        /// <summary>
        /// Reads back the same four commands' check states into the fields LoadIni uses, so a later
        /// LoadIni restores what the user last saw.
        /// </summary>
        protected virtual void SaveIni()
        {
            isShowGrid = IsDiagramPropertyChecked(PlcDiagramCommand.ToggleGrid);
            isShowRuler = IsDiagramPropertyChecked(PlcDiagramCommand.ToggleRulers);
            isMarkErrorsElemens = IsDiagramPropertyChecked(PlcDiagramCommand.MarkInvalidElements);
            isShowStatusBar = IsDiagramPropertyChecked(PlcDiagramCommand.ToggleStatusbar);
        }

        private void functionScheme_SchemeChanged(object sender, EventArgs e)
        {
            // Any scheme edit drops the synchronized state before the comparison runs, so a
            // negative comparison result leaves the program marked unsynchronized.
            isProgramSynchronized = false;
            ShowDeviceSchemaCodeComparison();
        }

        protected void RefreshUI()
        {
            functionScheme.RefreshUI();
        }

        /// <summary>
        /// A negative comparison result hides the label. Zero or positive shows it and keeps the
        /// raw result in Tag. For example, a result of 1 selects text 2404 and marks the program
        /// synchronized, while 0 selects 2405 and marks it unsynchronized. The separator line
        /// follows the label's visibility.
        /// </summary>
        protected void ShowDeviceSchemaCodeComparison()
        {
            int resultOfComparison = CompareDeviceAndFormsPlcCode();
            if (resultOfComparison < 0)
            {
                isProgramSynchronized = false;
                lblCodeInDevice.Visible = false;
            }
            else {
                lblCodeInDevice.Visible = true;
                lblCodeInDevice.Tag = resultOfComparison;
                lblCodeInDevice.Text = resultOfComparison > 0 ? sLanguage(2404) : sLanguage(2405);
                isProgramSynchronized = resultOfComparison > 0;
            }
            fraLine.Visible = lblCodeInDevice.Visible;
        }

        private string GetTextForShape(Guid shapeid)
        {
            // Only the active layer is searched, so a shape on another layer yields an empty
            // string.
            NShape shape = (NShape)drwgView.Document.ActiveLayer.GetChildFromUniqueId(shapeid);
            if (shape != null)
            {
                // Shapes without a text delegate fall back to their diagram name; otherwise the
                // delegate is called with argument 0.
                if (((PlcCompositeShape)shape).FuncGetShapeText == null)
                    return shape.Name;
                return ((PlcCompositeShape)shape).FuncGetShapeText?.Invoke(0);
            }
            else return string.Empty;
        }

        private void ErrorWarningInfo_AfterChangeValues(object sender, string info)
        {
            ChangeErrorTableHeader(info);
        }

        /// <summary>
        /// The array must hold at least two counts; the first and second go to the info panel, and
        /// the scheme counts as complete only when the first count is zero, whatever the second is.
        /// </summary>
        internal void ProcessErrorsWarningsCountChange(object sender, int[] errors)
        {
            errorWarningInfo.UpdateInfo(errors[0], errors[1]);
            functionScheme.isSchemeCompletead = errors[0] == 0;
        }

        internal void ChangeErrorTableHeader(string info)
        {
            fraErrorList.Text = info;
        }

        private void ShowVersionsInfo(bool versFromSystemOrFromFile = true)
        {
            string[] vers;

            // The file path passes the stored versions in reverse order, element 1 first and
            // element 0 second.
            if (versFromSystemOrFromFile)
                vers = GetSystemInfo();
            else
                vers = GetSystemInfo(VersionsFromFile[1], VersionsFromFile[0]);

            // An empty or null version string is replaced by the fallback text 270, so neither row
            // is ever left blank.
            flxVersions.SetData(0, 1, string.IsNullOrEmpty(vers[0]) ? sLanguage(270) : vers[0]);
            flxVersions.SetData(1, 1, string.IsNullOrEmpty(vers[1]) ? sLanguage(270) : vers[1]);
        }

        /// <summary>
        /// Resets the editor to an empty diagram. The modified flag is cleared after the setup
        /// steps, so those steps leave the document unmodified, and test mode is switched off.
        /// </summary>
        private void LoadDataByDefault()
        {
            functionScheme.RemoveAllOperators();
            FillListWithCommonInfo();
            functionScheme.IsDataLoaded = true;
            HideVersionPanel(false);
            ShowVersionsInfo();
            DebugModeTest.IsReadyToRunTest = false;
            drwgView.Document.IsModified = false;
            isTestInDisplayMode = false;
        }

        private void HideVersionPanel(bool hideInfo)
        {
            // Collapsing sets the version row to an absolute height of 0. Showing only switches
            // back to AutoSize, which ignores the stored height, so the row regains its content
            // size.
            if (hideInfo)
            {
                flxLayoutCommonPanel.RowStyles[1].SizeType = System.Windows.Forms.SizeType.Absolute;
                flxLayoutCommonPanel.RowStyles[1].Height = 0;
            }
            else flxLayoutCommonPanel.RowStyles[1].SizeType = System.Windows.Forms.SizeType.AutoSize;
        }

        private void LoadDataBasedOnOptions(LoadingMode startOption)
        {
            switch (startOption)
            {
                case LoadingMode.NewDiagram:
                    LoadDataByDefault();
                    break;
                // A system diagram loads with no file name and no code, and is then treated as
                // already matching the device.
                case LoadingMode.SystemDiagram:
                    CommonLoadPlcInfo(string.Empty, null);
                    isProgramSynchronized = true;
                    break;
                case LoadingMode.FileDiagram:
                    // A file load with no default file name falls back to an empty default
                    // diagram; any other loading mode does nothing.
                    if (DefaultFileName != string.Empty)
                        CommonLoadPlcInfo(DefaultFileName, PlcCodeFromFile);
                    else
                        LoadDataByDefault();
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Sets up the three grids' shapes and behaviour. Row and column counts here must match the
        /// fixed indexes used by FillTablesHeaders, FillListWithCommonInfo and
        /// ShowCurrentInfoInGrid: column 0 labels, column 1 controller limits, column 2 current
        /// diagram usage.
        /// </summary>
        private void InitList()
        {
            flxPLCInfo.Cols.Count = 3;
            flxPLCInfo.Cols.Fixed = 0;
            flxPLCInfo.Rows.Fixed = 1;
            // One header row plus the eight limit rows, 1 to 8.
            flxPLCInfo.Rows.Count = 9;

            flxPLCInfo.AllowSorting = AllowSortingEnum.None;
            flxPLCInfo.ScrollOptions = ScrollFlags.None;
            flxPLCInfo.AllowEditing = false;
            flxPLCInfo.HighLight = HighLightEnum.Never;
            flxPLCInfo.FocusRect = FocusRectEnum.None;
            flxPLCInfo.AllowDragging = AllowDraggingEnum.None;
            flxPLCInfo.SelectionMode = SelectionModeEnum.Cell;


            flxPLCInfo.EditOptions = EditFlags.None;
            flxPLCInfo.ExtendLastCol = true;

            flxPLCInfo.Styles.EmptyArea.BackColor = flxPLCInfo.BackColor;
            flxPLCInfo.Styles.EmptyArea.Border.Width = 0;

            // Column 0 is the fixed slot index and column 1 the editable parameter cell; the 9
            // rows are a minimum that FillListWithParams may raise.
            flxParametersInfo.Cols.Count = 2;
            flxParametersInfo.Cols.Fixed = 1;
            flxParametersInfo.Rows.Fixed = 1;
            flxParametersInfo.Rows.Count = 9;
            flxParametersInfo.Styles["Fixed"].TextAlign = TextAlignEnum.CenterCenter;

            flxParametersInfo.AllowSorting = AllowSortingEnum.None;
            flxParametersInfo.HighLight = HighLightEnum.Never;
            // Buttons are always shown, so the ellipsis combo set on unused or missing parameter
            // cells is visible without selecting the row.
            flxParametersInfo.ShowButtons = ShowButtonsEnum.Always;
            flxParametersInfo.ScrollOptions = ScrollFlags.None;
            flxParametersInfo.FocusRect = FocusRectEnum.None;
            flxParametersInfo.AllowEditing = true;
            flxParametersInfo.AllowDragging = AllowDraggingEnum.None;
            flxParametersInfo.SelectionMode = SelectionModeEnum.Row;


            flxParametersInfo.EditOptions = EditFlags.None;
            flxParametersInfo.ExtendLastCol = true;

            // All three grids paint their empty area in flxPLCInfo's background colour, so the
            // unused space blends into one panel.
            flxParametersInfo.Styles.EmptyArea.BackColor = flxPLCInfo.BackColor;
            flxParametersInfo.Styles.EmptyArea.Border.Width = 0;

            // Two label/value rows with no fixed rows or columns; the value column is
            // right-aligned.
            flxVersions.Cols.Count = 2;
            flxVersions.Cols.Fixed = 0;
            flxVersions.Rows.Fixed = 0;
            flxVersions.Rows.Count = 2;
            flxVersions.AllowSorting = AllowSortingEnum.None;
            flxVersions.ScrollOptions = ScrollFlags.None;
            flxVersions.Cols[1].TextAlign = TextAlignEnum.RightCenter;

            flxVersions.AllowEditing = false;
            flxVersions.HighLight = HighLightEnum.Never;
            flxVersions.FocusRect = FocusRectEnum.None;
            flxVersions.AllowDragging = AllowDraggingEnum.None;
            flxVersions.SelectionMode = SelectionModeEnum.Cell;

            flxVersions.EditOptions = EditFlags.None;
            flxVersions.ExtendLastCol = true;

            flxVersions.Styles.EmptyArea.BackColor = flxPLCInfo.BackColor;
            flxVersions.Styles.EmptyArea.Border.Width = 0;
        }

        /// <summary>
        /// Writes the localized labels into the fixed positions the other fill methods rely on;
        /// rows 1 to 8 of flxPLCInfo line up with the limit values and statistics written later.
        /// </summary>
        private void FillTablesHeaders()
        {
            flxPLCInfo.SetData(0, 0, sLanguage(1641));
            flxPLCInfo.SetData(0, 1, sLanguage(2229));
            flxPLCInfo.SetData(0, 2, sLanguage(2228));
            flxPLCInfo.SetData(1, 0, sLanguage(1824));
            flxPLCInfo.SetData(2, 0, sLanguage(782));
            flxPLCInfo.SetData(3, 0, sLanguage(2230));
            flxPLCInfo.SetData(4, 0, sLanguage(2231));
            flxPLCInfo.SetData(5, 0, sLanguage(2202));
            flxPLCInfo.SetData(6, 0, sLanguage(2232));
            flxPLCInfo.SetData(7, 0, sLanguage(2233));
            flxPLCInfo.SetData(8, 0, sLanguage(2234));

            flxPLCInfo.AutoSizeCols();

            // Parameters
            flxParametersInfo.SetData(0, 0, "  ");
            flxParametersInfo.SetData(0, 1, sLanguage(549));
            flxParametersInfo.AutoSizeCols();

            flxVersions.SetData(0, 0, sLanguage(1189));  // software
            flxVersions.SetData(1, 0, sLanguage(266));   // hardware

            flxVersions.AutoSizeCols();
        }

        /// <summary>
        /// Headers are always written, but the values and the parameter list only when
        /// EditorPLCInfo exists and CanBeConfigured is true; otherwise column 1 keeps its previous
        /// contents.
        /// </summary>
        private void FillListWithCommonInfo()
        {
            FillTablesHeaders();

            if (EditorPLCInfo?.CanBeConfigured == true)
            {
                flxPLCInfo.SetData(1, 1, EditorPLCInfo.iVersion);
                flxPLCInfo.SetData(2, 1, EditorPLCInfo.MaxConfig.iNoOfParameters);
                flxPLCInfo.SetData(3, 1, EditorPLCInfo.MaxConfig.iNoOfVariables);
                // The binary count is multiplied by 16 for display, so a value of 4 shows as 64.
                flxPLCInfo.SetData(4, 1, EditorPLCInfo.MaxConfig.iNoOfBinary * 16);
                flxPLCInfo.SetData(5, 1, EditorPLCInfo.MaxConfig.iNoOfTimers);
                flxPLCInfo.SetData(6, 1, EditorPLCInfo.MaxConfig.iNoOfGovernors);
                flxPLCInfo.SetData(7, 1, EditorPLCInfo.MaxConfig.iCodeSize);
                flxPLCInfo.SetData(8, 1, EditorPLCInfo.MaxConfig.iStackSize);
                // Rows for timers and governors are hidden when the controller allows none;
                // ShowCurrentInfoInGrid checks this visibility before filling them.
                flxPLCInfo.Rows[5].Visible = EditorPLCInfo.MaxConfig.iNoOfTimers > 0;
                flxPLCInfo.Rows[6].Visible = EditorPLCInfo.MaxConfig.iNoOfGovernors > 0;

                FillListWithParams();
            }

            flxPLCInfo.AutoSizeCol(1);
            flxPLCInfo.AutoSizeCol(2);
        }

        /// <summary>
        /// Dereferences EditorPLCInfo without a null check, so it is only reached after
        /// FillListWithCommonInfo has checked it.
        /// </summary>
        private void FillListWithParams()
        {
            // add styles for the parameter cells
            var paramNotExistStyle = flxParametersInfo.Styles.Add(styleParameterNotExist, flxParametersInfo.Styles.Normal);
            // The missing-parameter style is red regular text and the unused-parameter style
            // italic, both derived from the Normal style.
            paramNotExistStyle.Font = new System.Drawing.Font(paramNotExistStyle.Font.Name, paramNotExistStyle.Font.Size, System.Drawing.FontStyle.Regular);
            paramNotExistStyle.ForeColor = System.Drawing.Color.Red;
            var paramNotUsedStyle = flxParametersInfo.Styles.Add(styleParameterNotUsed, flxParametersInfo.Styles.Normal);
            paramNotUsedStyle.Font = new System.Drawing.Font(paramNotExistStyle.Font.Name, paramNotExistStyle.Font.Size, System.Drawing.FontStyle.Italic);

            // fill the table
            CellStyle cs = null;
            flxParametersInfo.BeginInit();
            // Clears data and styles from row 1 downward, keeping the header row.
            flxParametersInfo.Clear(ClearFlags.All, 1, 0, flxParametersInfo.Rows.Count - 1, flxParametersInfo.Cols.Count - 1);
            // One row per slot plus the header, but never fewer than 9; for example 3 slots give 9
            // rows and 20 slots give 21.
            flxParametersInfo.Rows.Count = Math.Max(EditorPLCInfo.MaxConfig.iNoOfParameters + 1, 9);

            flxParametersInfo.Cols[1].AllowEditing = true;

            for (int p = 0; p < EditorPLCInfo.MaxConfig.iNoOfParameters; p++)
            {
                var paramName = " (" + sLanguage(1559) + ") ";

                flxParametersInfo.SetData(p + 1, 0, p);
                // A slot outside the list or holding 0 or less keeps only its index, with an empty
                // parameter cell.
                if (p < EditorPLCInfo.ParameterNumbers.Count && EditorPLCInfo.ParameterNumbers[p] > 0)
                {
                    IPlcParameter plcParameter;
                    // A known parameter takes Normal style when the scheme uses its slot and the
                    // italic style otherwise; an unknown number keeps the placeholder name 1559
                    // and the red style.
                    if (PlcParameters.TryGetValue(EditorPLCInfo.ParameterNumbers[p], out plcParameter))
                    {
                        paramName = plcParameter.sName;
                        if (functionScheme.IsParameterInUse(p))
                            cs = flxParametersInfo.Styles.Normal;
                        else
                            cs = flxParametersInfo.Styles[styleParameterNotUsed];
                    }
                    else
                        cs = flxParametersInfo.Styles[styleParameterNotExist];

                    // The cell reads as the parameter number followed by its name, such as "12 "
                    // plus the name.
                    flxParametersInfo.SetData(p + 1, 1, EditorPLCInfo.ParameterNumbers[p] + " " + paramName);
                    cs.TextAlign = TextAlignEnum.LeftCenter;
                    // Only unused or missing parameters get an ellipsis combo button, and a style
                    // object is stored as the cell's user data.
                    if (cs.Name == styleParameterNotUsed || cs.Name == styleParameterNotExist)
                    {
                        cs.ComboList = "...";
                        flxParametersInfo.SetUserData(p + 1, 1, paramNotUsedStyle);
                    }

                    flxParametersInfo.SetCellStyle(p + 1, 1, cs);
                }
            }

            flxParametersInfo.AutoSizeCol(0);
            flxParametersInfo.AutoSizeCol(1);
            // Pairs with BeginInit above, so the grid repaints once after all rows are filled.
            flxParametersInfo.EndInit();
        }

        /// <summary>
        /// Each handler is detached before it is attached, so calling this again for the same
        /// document does not register duplicate handlers.
        /// </summary>
        private void AddEventsForDocument(NDocument Doc)
        {
            Doc.EventSinkService.NodeInserted -= OnElementAdded;
            Doc.EventSinkService.NodeRemoved -= OnElementRemoved;
            Doc.EventSinkService.NodeBoundsChanged -= OnElementLocationChanged;
            Doc.EventSinkService.Connecting -= OnElementConnecting;
            Doc.EventSinkService.Connected -= OnElementConnected;
            Doc.EventSinkService.Disconnected -= OnElementDisconnected;

            Doc.EventSinkService.NodeBoundsChanged += OnElementLocationChanged;
            Doc.EventSinkService.NodeInserted += OnElementAdded;
            Doc.EventSinkService.NodeRemoved += OnElementRemoved;
            Doc.EventSinkService.Connecting += OnElementConnecting;
            Doc.EventSinkService.Connected += OnElementConnected;
            Doc.EventSinkService.Disconnected += OnElementDisconnected;
        }

        /// <summary>
        /// Writes the test value into the composite shape with the given id, then refreshes all
        /// views so it appears.
        /// </summary>
        private void ShowTestValue(Guid id, string testValue)
        {
            (drwgView.Document.GetElementFromUniqueId(id) as PlcCompositeShape).ShowTestValue(testValue);
            drwgView.Document.SmartRefreshAllViews();
        }

        /// <summary>
        /// Builds the shape's caption as two lines: the operator caption, then a parameter or value
        /// line. Does nothing when the shape has no text primitive.
        /// </summary>
        private void SetShapeCaption(Guid id)
        {
            var op = FunctionsScheme.GetOperatorByGuid(id);
            var shape = drwgView.Document.GetElementFromUniqueId(id) as PlcCompositeShape;

            var textViewId = functionScheme.GetTextViewIdByShapeId(shape.UniqueId);

            NTextPrimitive shapeText = (NTextPrimitive)drwgView.Document.GetElementFromUniqueId(textViewId);
            if (shapeText != null)
            {
                var caption = string.Empty;
                var paramPrefix = string.Empty;
                var param = string.Empty;

                //задаем название функции
                caption = op.Type.GetTextForCaption();

                //Если это оператор GetConstant, то указываем его значение
                if (op.Type == OperatorType.GetConstant)
                {
                    param = sLanguage(550) + " " + op.OperatorValueToString;
                    // A constant is formatted according to the shape fed by its output. Without
                    // such a shape, the plain value text from 550 stays.
                    NShape secondShape = shape.GetConnectedElementByOutput();
                    if (secondShape != null)
                    {
                        // A timer consumer formats the constant with the timer parameter's format
                        // string and unit.
                        if (((PlcCompositeShape)secondShape).Operation.IsForTimer())
                        {
                            if (PlcParameters.TryGetValue(GetParamNumber(op), out IPlcParameter timerParameter))
                                param = sLanguage(550) + ": " + op.ConstValue.ToString(timerParameter.sFormat) + timerParameter.sUnit;
                        }
                        else
                        {
                            IPlcParameter formatParameter;
                            // For other consumers, the operator on the consumer's other input
                            // supplies the format: input 0, or input 1 when input 0 is this
                            // constant. With no partner, the constant's own parameter number is
                            // used.
                            var partnerShape = secondShape.GetConnectedElementByInputIndex("0");
                            if (partnerShape == shape)
                                partnerShape = secondShape.GetConnectedElementByInputIndex("1");

                            if (partnerShape != null)
                            {
                                if (PlcParameters.TryGetValue(GetParamNumber(FunctionsScheme.GetOperatorByGuid(partnerShape.UniqueId)), out formatParameter))
                                {
                                    param = sLanguage(550) + ": " + ValueInParamFormat(formatParameter.lNumber, op.ConstValue, false) + " " + formatParameter.sUnit;
                                }
                            }
                            else
                            {
                                formatParameter = PlcParameters[GetParamNumber(op)];
                                param = sLanguage(550) + ": " + ValueInParamFormat(formatParameter.lNumber, op.ConstValue, false) + " " + formatParameter.sUnit;
                            }
                        }
                    }
                }
                else
                {
                    //Указываем параметр
                    paramPrefix = string.Empty;
                    //в случае, когда параметр не задан
                    if (!PlcParameters.ContainsKey(GetParamNumber(op)))
                    {
                        //но это may не его отсутствие, а его не выбранность
                        if (op.OperatorValueToString != "unconfigured" && !string.IsNullOrEmpty(shapeText.Text) && PlcParameters.ContainsKey(GetParamNumber(op)))
                        {
                            //то из старого названия параметра формиуем параметр в обозначениии
                            param = shapeText.Text.Split('\n')[1].Trim();
                        }
                        else if (op.ParamIndex < 0)
                            param = sLanguage(2235);
                        else
                            param = sLanguage(1559);
                    }
                    else
                        param = $"{PlcParameters[GetParamNumber(op)].lNumber} {PlcParameters[GetParamNumber(op)].sName}";
                }

                // Unconfigured operators always show text 2235, overriding any parameter text
                // built above.
                if (op.OperatorValueToString == "unconfigured")
                {
                    paramPrefix = string.Empty;
                    param = sLanguage(2235);
                }

                // For example, caption C and parameter P give "C:  ", a newline, then " P".
                // UpdateAllViews repaints the change.
                shapeText.Text = caption + ": " + paramPrefix + " " + Environment.NewLine + " " + param;
                drwgView.Document.UpdateAllViews();
            }
        }

        /// <summary>
        /// Fills column 2 with the diagram's current usage, matching the limit rows in column 1;
        /// row 1 is cleared because it has no usage figure.
        /// </summary>
        private void ShowCurrentInfoInGrid()
        {
            flxPLCInfo.SetData(1, 2, string.Empty);
            flxPLCInfo.SetData(2, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Parameters));
            flxPLCInfo.SetData(3, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Variables));
            flxPLCInfo.SetData(4, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Binaries));
            // Hidden timer and governor rows are skipped, so they keep whatever they held before.
            if (flxPLCInfo.Rows[5].Visible)
                flxPLCInfo.SetData(5, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Timers));

            if (flxPLCInfo.Rows[6].Visible)
                flxPLCInfo.SetData(6, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Governors));

            flxPLCInfo.SetData(7, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Codesize));
            flxPLCInfo.SetData(8, 2, functionScheme.GetDiagramInfoByItem(StatisticDiagram.Stacksize));
        }
    }
}
