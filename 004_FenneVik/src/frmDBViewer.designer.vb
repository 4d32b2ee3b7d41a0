Partial Class frmDBViewer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBViewer))
        dtDockingTab = New C1.Win.C1Command.C1DockingTab()
        dtabRecording = New C1.Win.C1Command.C1DockingTabPage()
        cmdBrowse = New C1.Win.C1Input.C1SplitButton()
        imgList = New System.Windows.Forms.ImageList(components)
        udSelectCurve = New FenneVik.NumericUpDownX()
        lblSystem = New System.Windows.Forms.Label()
        dtPicker = New C1.Win.Calendar.C1DateEdit()
        lblComment = New System.Windows.Forms.Label()
        lblDuration = New System.Windows.Forms.Label()
        lblCurveCount = New System.Windows.Forms.Label()
        lblUnit = New System.Windows.Forms.Label()
        lblRecordingTime = New System.Windows.Forms.Label()
        cmbTimeBaseUnit = New System.Windows.Forms.ComboBox()
        txtComment = New System.Windows.Forms.TextBox()
        txtDisplayStart = New System.Windows.Forms.TextBox()
        lblTimeBase = New System.Windows.Forms.Label()
        lblDSUnit = New System.Windows.Forms.Label()
        txtTimeBase = New System.Windows.Forms.TextBox()
        lblDisplayStart = New System.Windows.Forms.Label()
        lblTBUnit = New System.Windows.Forms.Label()
        dtabInfo = New C1.Win.C1Command.C1DockingTabPage()
        flxInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        dtTabRangeChart = New C1.Win.C1Command.C1DockingTabPage()
        dtTabParameter = New C1.Win.C1Command.C1DockingTabPage()
        flxParams = New C1.Win.C1FlexGrid.C1FlexGrid()
        dtTabMainChart = New C1.Win.C1Command.C1DockingTabPage()
        dtTabViews = New C1.Win.C1Command.C1DockingTabPage()
        flxViews = New C1.Win.C1FlexGrid.C1FlexGrid()
        cmParams = New System.Windows.Forms.ContextMenuStrip(components)
        mnuHideAllCurves = New System.Windows.Forms.ToolStripMenuItem()
        mnuShowAllCurves = New System.Windows.Forms.ToolStripMenuItem()
        mnuHighLight = New System.Windows.Forms.ToolStripMenuItem()
        mnuInverted = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleAllToFit = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleToFit = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleAllToDefault = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleToDefault = New System.Windows.Forms.ToolStripMenuItem()
        mnuColorsDefault = New System.Windows.Forms.ToolStripMenuItem()
        mnuXAxis = New System.Windows.Forms.ToolStripMenuItem()
        mnuMinMaxOrMinRange = New System.Windows.Forms.ToolStripMenuItem()
        mnuColoredParameterNames = New System.Windows.Forms.ToolStripMenuItem()
        mnuShowFilterRow = New System.Windows.Forms.ToolStripMenuItem()
        mnuRetainCurveSettings = New System.Windows.Forms.ToolStripMenuItem()
        mnuCombinedRangeChange = New System.Windows.Forms.ToolStripMenuItem()
        mnuDataMinMax = New System.Windows.Forms.ToolStripMenuItem()
        mnuFindDataMin = New System.Windows.Forms.ToolStripMenuItem()
        MinToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        mnuFindDataMax = New System.Windows.Forms.ToolStripMenuItem()
        MaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        mnuAddVirtualDataSeries = New System.Windows.Forms.ToolStripMenuItem()
        mnuEditVirtualDataSeries = New System.Windows.Forms.ToolStripMenuItem()
        mnuCopyVirtualDataSeries = New System.Windows.Forms.ToolStripMenuItem()
        mnuDeleteVirtualDataSeries = New System.Windows.Forms.ToolStripMenuItem()
        mnuHideAllGroupCurves = New System.Windows.Forms.ToolStripMenuItem()
        mnuShowAllGroupCurves = New System.Windows.Forms.ToolStripMenuItem()
        mnuResetRecordingOffset = New System.Windows.Forms.ToolStripMenuItem()
        mnuResetAllRecordingOffsets = New System.Windows.Forms.ToolStripMenuItem()
        mnuSaveCurveFile = New System.Windows.Forms.ToolStripMenuItem()
        tmrInit = New System.Windows.Forms.Timer(components)
        cmChartMain = New System.Windows.Forms.ContextMenuStrip(components)
        mnuRealDateOrTimeStamp = New System.Windows.Forms.ToolStripMenuItem()
        mnuCopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        mnuPrintCurve = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportData = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportInterval100Ms = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportInterval1S = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportInterval5s = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportInterval10s = New System.Windows.Forms.ToolStripMenuItem()
        mnuExportFullResolution = New System.Windows.Forms.ToolStripMenuItem()
        mnuSaveSection = New System.Windows.Forms.ToolStripMenuItem()
        mnuScaleAllToFit = New System.Windows.Forms.ToolStripMenuItem()
        mnuScaleAllToDefault = New System.Windows.Forms.ToolStripMenuItem()
        mnuBinarySeries = New System.Windows.Forms.ToolStripMenuItem()
        mnuPointsOrLines = New System.Windows.Forms.ToolStripMenuItem()
        mnuStopLines = New System.Windows.Forms.ToolStripMenuItem()
        mnuScaleBreaks = New System.Windows.Forms.ToolStripMenuItem()
        mnuHideDataBand = New System.Windows.Forms.ToolStripMenuItem()
        mnuBackground = New System.Windows.Forms.ToolStripMenuItem()
        mnuUnlock = New System.Windows.Forms.ToolStripMenuItem()
        mnuInsertDataIndicator = New System.Windows.Forms.ToolStripMenuItem()
        mnuAddView = New System.Windows.Forms.ToolStripMenuItem()
        mnuUpdateView = New System.Windows.Forms.ToolStripMenuItem()
        mnuRestoreDefaultLayout = New System.Windows.Forms.ToolStripMenuItem()
        cmGridInfo = New System.Windows.Forms.ContextMenuStrip(components)
        mnuLoadChart = New System.Windows.Forms.ToolStripMenuItem()
        mnuShowFilterInfo = New System.Windows.Forms.ToolStripMenuItem()
        mnuDeleteCurveInfo = New System.Windows.Forms.ToolStripMenuItem()
        mnuOverlayRecordings = New System.Windows.Forms.ToolStripMenuItem()
        tmrZoom = New System.Windows.Forms.Timer(components)
        cmChartRange = New System.Windows.Forms.ContextMenuStrip(components)
        mnuDeleteSection = New System.Windows.Forms.ToolStripMenuItem()
        mnuSaveSectionRange = New System.Windows.Forms.ToolStripMenuItem()
        cmAnnotation = New System.Windows.Forms.ContextMenuStrip(components)
        mnuAddAnnotation = New System.Windows.Forms.ToolStripMenuItem()
        mnuEditAnnotation = New System.Windows.Forms.ToolStripMenuItem()
        mnuDeleteAnnotation = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleToFit2 = New System.Windows.Forms.ToolStripMenuItem()
        mnuCurveScaleToDefault2 = New System.Windows.Forms.ToolStripMenuItem()
        cmChangeName = New System.Windows.Forms.ContextMenuStrip(components)
        mnuChangeName = New System.Windows.Forms.ToolStripMenuItem()
        tmrDateTimePicker = New System.Windows.Forms.Timer(components)
        cmViewsInfo = New System.Windows.Forms.ContextMenuStrip(components)
        mnuShowView = New System.Windows.Forms.ToolStripMenuItem()
        mnuUpdateViewGrid = New System.Windows.Forms.ToolStripMenuItem()
        mnuDeleteView = New System.Windows.Forms.ToolStripMenuItem()
        mnuAddViewGrid = New System.Windows.Forms.ToolStripMenuItem()
        dtDock = New C1.Win.C1Command.C1CommandDock()
        mnuLockLayout = New System.Windows.Forms.ToolStripMenuItem()
        CType(dtDockingTab, System.ComponentModel.ISupportInitialize).BeginInit()
        dtDockingTab.SuspendLayout()
        dtabRecording.SuspendLayout()
        CType(cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(udSelectCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dtPicker, System.ComponentModel.ISupportInitialize).BeginInit()
        dtabInfo.SuspendLayout()
        CType(flxInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        dtTabParameter.SuspendLayout()
        CType(flxParams, System.ComponentModel.ISupportInitialize).BeginInit()
        dtTabViews.SuspendLayout()
        CType(flxViews, System.ComponentModel.ISupportInitialize).BeginInit()
        cmParams.SuspendLayout()
        cmChartMain.SuspendLayout()
        cmGridInfo.SuspendLayout()
        cmChartRange.SuspendLayout()
        cmAnnotation.SuspendLayout()
        cmChangeName.SuspendLayout()
        cmViewsInfo.SuspendLayout()
        CType(dtDock, System.ComponentModel.ISupportInitialize).BeginInit()
        dtDock.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtDockingTab
        '
        dtDockingTab.AllowDrop = True
        dtDockingTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        dtDockingTab.CanAutoHide = True
        dtDockingTab.CanMoveTabs = True
        dtDockingTab.Controls.Add(dtabRecording)
        dtDockingTab.Controls.Add(dtabInfo)
        dtDockingTab.Controls.Add(dtTabRangeChart)
        dtDockingTab.Controls.Add(dtTabParameter)
        dtDockingTab.Controls.Add(dtTabMainChart)
        dtDockingTab.Controls.Add(dtTabViews)
        dtDockingTab.Dock = System.Windows.Forms.DockStyle.Left
        dtDockingTab.DockPreventModifierKey = System.Windows.Forms.Keys.Control
        dtDockingTab.Location = New System.Drawing.Point(0, 0)
        dtDockingTab.Name = "dtDockingTab"
        dtDockingTab.SelectedIndex = 5
        dtDockingTab.ShowCaption = True
        dtDockingTab.ShowSingleTab = False
        dtDockingTab.ShowTabList = True
        dtDockingTab.Size = New System.Drawing.Size(686, 370)
        dtDockingTab.TabIndex = 6
        dtDockingTab.TabTextAlignment = System.Drawing.StringAlignment.Near
        dtDockingTab.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'dtabRecording
        '
        dtabRecording.AllowDrop = True
        dtabRecording.BackColor = System.Drawing.SystemColors.Window
        dtabRecording.CaptionVisible = True
        dtabRecording.Controls.Add(cmdBrowse)
        dtabRecording.Controls.Add(udSelectCurve)
        dtabRecording.Controls.Add(lblSystem)
        dtabRecording.Controls.Add(dtPicker)
        dtabRecording.Controls.Add(lblComment)
        dtabRecording.Controls.Add(lblDuration)
        dtabRecording.Controls.Add(lblCurveCount)
        dtabRecording.Controls.Add(lblUnit)
        dtabRecording.Controls.Add(lblRecordingTime)
        dtabRecording.Controls.Add(cmbTimeBaseUnit)
        dtabRecording.Controls.Add(txtComment)
        dtabRecording.Controls.Add(txtDisplayStart)
        dtabRecording.Controls.Add(lblTimeBase)
        dtabRecording.Controls.Add(lblDSUnit)
        dtabRecording.Controls.Add(txtTimeBase)
        dtabRecording.Controls.Add(lblDisplayStart)
        dtabRecording.Controls.Add(lblTBUnit)
        dtabRecording.Location = New System.Drawing.Point(1, 24)
        dtabRecording.Name = "dtabRecording"
        dtabRecording.Size = New System.Drawing.Size(684, 345)
        dtabRecording.TabBackColor = System.Drawing.Color.White
        dtabRecording.TabBackColorSelected = System.Drawing.Color.White
        dtabRecording.TabIndex = 0
        dtabRecording.Text = "Recording"
        '
        'cmdBrowse
        '
        cmdBrowse.DropDownImageList = imgList
        cmdBrowse.Location = New System.Drawing.Point(9, 32)
        cmdBrowse.Name = "cmdBrowse"
        cmdBrowse.Size = New System.Drawing.Size(114, 28)
        cmdBrowse.TabIndex = 203
        cmdBrowse.Tag = "-1"
        cmdBrowse.Text = "File Open"
        cmdBrowse.UseVisualStyleBackColor = True
        cmdBrowse.UseVisualStyleForeColor = False
        '
        'imgList
        '
        imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        imgList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        imgList.Images.SetKeyName(0, "Hide")
        imgList.Images.SetKeyName(1, "AutoScale")
        imgList.Images.SetKeyName(2, "ArrowDown")
        imgList.Images.SetKeyName(3, "ArrowRight")
        imgList.Images.SetKeyName(4, "XY")
        imgList.Images.SetKeyName(5, "Filter")
        imgList.Images.SetKeyName(6, "Inverted")
        imgList.Images.SetKeyName(7, "Virtual")
        imgList.Images.SetKeyName(8, "VirtualError")
        imgList.Images.SetKeyName(9, "VirtualHide")
        '
        'udSelectCurve
        '
        udSelectCurve.Location = New System.Drawing.Point(137, 32)
        udSelectCurve.Name = "udSelectCurve"
        udSelectCurve.Size = New System.Drawing.Size(51, 20)
        udSelectCurve.TabIndex = 202
        udSelectCurve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        udSelectCurve.Visible = False
        '
        'lblSystem
        '
        lblSystem.AutoSize = True
        lblSystem.BackColor = System.Drawing.Color.White
        lblSystem.Cursor = System.Windows.Forms.Cursors.Default
        lblSystem.ForeColor = System.Drawing.SystemColors.ControlText
        lblSystem.Location = New System.Drawing.Point(6, 87)
        lblSystem.Name = "lblSystem"
        lblSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblSystem.Size = New System.Drawing.Size(41, 13)
        lblSystem.TabIndex = 201
        lblSystem.Text = "System"
        lblSystem.Visible = False
        '
        'dtPicker
        '
        dtPicker.AutoChangePosition = False
        dtPicker.Calendar.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        dtPicker.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        dtPicker.EditFormat.Inherit = CType(414, C1.Win.C1Input.FormatInfoInheritFlags)
        dtPicker.FormatType = CType(kMaxDataMinMax, C1.Win.C1Input.FormatTypeEnum)
        dtPicker.GapHeight = 0
        dtPicker.ImagePadding = New System.Windows.Forms.Padding(0)
        dtPicker.Location = New System.Drawing.Point(9, 127)
        dtPicker.Name = "dtPicker"
        dtPicker.Size = New System.Drawing.Size(133, 18)
        dtPicker.TabIndex = 201
        dtPicker.Tag = "-1"
        dtPicker.Value = New Date(2023, 12, 1, 0, 0, 0, 0)
        dtPicker.Visible = False
        dtPicker.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        dtPicker.WrapDateTimeFields = False
        '
        'lblComment
        '
        lblComment.AutoSize = True
        lblComment.BackColor = System.Drawing.Color.White
        lblComment.Cursor = System.Windows.Forms.Cursors.Default
        lblComment.ForeColor = System.Drawing.SystemColors.ControlText
        lblComment.Location = New System.Drawing.Point(6, 158)
        lblComment.Name = "lblComment"
        lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblComment.Size = New System.Drawing.Size(54, 13)
        lblComment.TabIndex = 199
        lblComment.Text = "Comment:"
        lblComment.Visible = False
        '
        'lblDuration
        '
        lblDuration.AutoSize = True
        lblDuration.BackColor = System.Drawing.Color.White
        lblDuration.Cursor = System.Windows.Forms.Cursors.Default
        lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
        lblDuration.Location = New System.Drawing.Point(207, 67)
        lblDuration.Name = "lblDuration"
        lblDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDuration.Size = New System.Drawing.Size(36, 13)
        lblDuration.TabIndex = 197
        lblDuration.Text = "Dauer"
        lblDuration.Visible = False
        '
        'lblCurveCount
        '
        lblCurveCount.AutoSize = True
        lblCurveCount.BackColor = System.Drawing.Color.White
        lblCurveCount.Cursor = System.Windows.Forms.Cursors.Default
        lblCurveCount.ForeColor = System.Drawing.SystemColors.ControlText
        lblCurveCount.Location = New System.Drawing.Point(194, 36)
        lblCurveCount.Name = "lblCurveCount"
        lblCurveCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCurveCount.Size = New System.Drawing.Size(26, 13)
        lblCurveCount.TabIndex = 185
        lblCurveCount.Text = "of X"
        lblCurveCount.Visible = False
        '
        'lblUnit
        '
        lblUnit.AutoSize = True
        lblUnit.BackColor = System.Drawing.Color.White
        lblUnit.Cursor = System.Windows.Forms.Cursors.Default
        lblUnit.ForeColor = System.Drawing.SystemColors.ControlText
        lblUnit.Location = New System.Drawing.Point(194, 107)
        lblUnit.Name = "lblUnit"
        lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblUnit.Size = New System.Drawing.Size(29, 13)
        lblUnit.TabIndex = 195
        lblUnit.Text = "Unit:"
        lblUnit.Visible = False
        '
        'lblRecordingTime
        '
        lblRecordingTime.AutoSize = True
        lblRecordingTime.BackColor = System.Drawing.Color.White
        lblRecordingTime.Cursor = System.Windows.Forms.Cursors.Default
        lblRecordingTime.ForeColor = System.Drawing.SystemColors.ControlText
        lblRecordingTime.Location = New System.Drawing.Point(6, 67)
        lblRecordingTime.Name = "lblRecordingTime"
        lblRecordingTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblRecordingTime.Size = New System.Drawing.Size(53, 13)
        lblRecordingTime.TabIndex = 186
        lblRecordingTime.Text = "TimeDate"
        lblRecordingTime.Visible = False
        '
        'cmbTimeBaseUnit
        '
        cmbTimeBaseUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbTimeBaseUnit.FormattingEnabled = True
        cmbTimeBaseUnit.Items.AddRange(New Object() {"s", "min", "h"})
        cmbTimeBaseUnit.Location = New System.Drawing.Point(197, 126)
        cmbTimeBaseUnit.Name = "cmbTimeBaseUnit"
        cmbTimeBaseUnit.Size = New System.Drawing.Size(62, 21)
        cmbTimeBaseUnit.TabIndex = 186
        cmbTimeBaseUnit.Tag = "-1"
        cmbTimeBaseUnit.Visible = False
        '
        'txtComment
        '
        txtComment.AllowDrop = True
        txtComment.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtComment.Location = New System.Drawing.Point(9, 185)
        txtComment.Multiline = True
        txtComment.Name = "txtComment"
        txtComment.Size = New System.Drawing.Size(665, 159)
        txtComment.TabIndex = 187
        txtComment.Tag = "-1"
        txtComment.Visible = False
        '
        'txtDisplayStart
        '
        txtDisplayStart.AcceptsReturn = True
        txtDisplayStart.BackColor = System.Drawing.SystemColors.Window
        txtDisplayStart.Cursor = System.Windows.Forms.Cursors.IBeam
        txtDisplayStart.ForeColor = System.Drawing.SystemColors.WindowText
        txtDisplayStart.Location = New System.Drawing.Point(9, 126)
        txtDisplayStart.MaxLength = 0
        txtDisplayStart.Name = "txtDisplayStart"
        txtDisplayStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtDisplayStart.Size = New System.Drawing.Size(58, 20)
        txtDisplayStart.TabIndex = 184
        txtDisplayStart.Tag = "-1"
        txtDisplayStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtDisplayStart.Visible = False
        '
        'lblTimeBase
        '
        lblTimeBase.AutoSize = True
        lblTimeBase.BackColor = System.Drawing.Color.White
        lblTimeBase.Cursor = System.Windows.Forms.Cursors.Default
        lblTimeBase.ForeColor = System.Drawing.SystemColors.ControlText
        lblTimeBase.Location = New System.Drawing.Point(103, 107)
        lblTimeBase.Name = "lblTimeBase"
        lblTimeBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTimeBase.Size = New System.Drawing.Size(57, 13)
        lblTimeBase.TabIndex = 189
        lblTimeBase.Text = "Time Base"
        lblTimeBase.Visible = False
        '
        'lblDSUnit
        '
        lblDSUnit.AutoSize = True
        lblDSUnit.BackColor = System.Drawing.Color.White
        lblDSUnit.Cursor = System.Windows.Forms.Cursors.Default
        lblDSUnit.ForeColor = System.Drawing.SystemColors.ControlText
        lblDSUnit.Location = New System.Drawing.Point(70, 129)
        lblDSUnit.Name = "lblDSUnit"
        lblDSUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDSUnit.Size = New System.Drawing.Size(12, 13)
        lblDSUnit.TabIndex = 192
        lblDSUnit.Text = "s"
        lblDSUnit.Visible = False
        '
        'txtTimeBase
        '
        txtTimeBase.AcceptsReturn = True
        txtTimeBase.BackColor = System.Drawing.SystemColors.Window
        txtTimeBase.Cursor = System.Windows.Forms.Cursors.IBeam
        txtTimeBase.ForeColor = System.Drawing.SystemColors.WindowText
        txtTimeBase.Location = New System.Drawing.Point(105, 126)
        txtTimeBase.MaxLength = 0
        txtTimeBase.Name = "txtTimeBase"
        txtTimeBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtTimeBase.Size = New System.Drawing.Size(58, 20)
        txtTimeBase.TabIndex = 185
        txtTimeBase.Tag = "-1"
        txtTimeBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtTimeBase.Visible = False
        '
        'lblDisplayStart
        '
        lblDisplayStart.AutoSize = True
        lblDisplayStart.BackColor = System.Drawing.Color.White
        lblDisplayStart.Cursor = System.Windows.Forms.Cursors.Default
        lblDisplayStart.ForeColor = System.Drawing.SystemColors.ControlText
        lblDisplayStart.Location = New System.Drawing.Point(6, 107)
        lblDisplayStart.Name = "lblDisplayStart"
        lblDisplayStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblDisplayStart.Size = New System.Drawing.Size(66, 13)
        lblDisplayStart.TabIndex = 191
        lblDisplayStart.Text = "Display Start"
        lblDisplayStart.Visible = False
        '
        'lblTBUnit
        '
        lblTBUnit.AutoSize = True
        lblTBUnit.BackColor = System.Drawing.Color.White
        lblTBUnit.Cursor = System.Windows.Forms.Cursors.Default
        lblTBUnit.ForeColor = System.Drawing.SystemColors.ControlText
        lblTBUnit.Location = New System.Drawing.Point(166, 129)
        lblTBUnit.Name = "lblTBUnit"
        lblTBUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTBUnit.Size = New System.Drawing.Size(12, 13)
        lblTBUnit.TabIndex = 190
        lblTBUnit.Text = "s"
        lblTBUnit.Visible = False
        '
        'dtabInfo
        '
        dtabInfo.AllowDrop = True
        dtabInfo.BackColor = System.Drawing.SystemColors.Window
        dtabInfo.CaptionVisible = True
        dtabInfo.Controls.Add(flxInfo)
        dtabInfo.Location = New System.Drawing.Point(1, 24)
        dtabInfo.Name = "dtabInfo"
        dtabInfo.Size = New System.Drawing.Size(684, 345)
        dtabInfo.TabBackColor = System.Drawing.Color.White
        dtabInfo.TabBackColorSelected = System.Drawing.Color.White
        dtabInfo.TabIndex = 1
        dtabInfo.Text = "Data Base Info"
        dtabInfo.Visible = False
        '
        'flxInfo
        '
        flxInfo.AllowFiltering = True
        flxInfo.AutoGenerateColumns = False
        flxInfo.BackColor = System.Drawing.Color.White
        flxInfo.ColumnInfo = "5,1,0,0,0,-1,Columns:"
        flxInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        flxInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        flxInfo.ColumnPickerInfo.ShowToolButton = False
        flxInfo.Dock = System.Windows.Forms.DockStyle.Fill
        flxInfo.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        flxInfo.IgnoreDiacritics = True
        flxInfo.Location = New System.Drawing.Point(0, 24)
        flxInfo.Name = "flxInfo"
        flxInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        flxInfo.ShowCellLabels = True
        flxInfo.Size = New System.Drawing.Size(684, 321)
        flxInfo.StyleInfo = resources.GetString("flxInfo.StyleInfo")
        flxInfo.TabIndex = 0
        '
        'dtTabRangeChart
        '
        dtTabRangeChart.AllowDrop = True
        dtTabRangeChart.CaptionVisible = True
        dtTabRangeChart.Location = New System.Drawing.Point(1, 24)
        dtTabRangeChart.Name = "dtTabRangeChart"
        dtTabRangeChart.Size = New System.Drawing.Size(684, 345)
        dtTabRangeChart.TabIndex = 4
        dtTabRangeChart.Text = "Overview Chart"
        '
        'dtTabParameter
        '
        dtTabParameter.AllowDrop = True
        dtTabParameter.CaptionVisible = True
        dtTabParameter.Controls.Add(flxParams)
        dtTabParameter.Location = New System.Drawing.Point(1, 24)
        dtTabParameter.Name = "dtTabParameter"
        dtTabParameter.Size = New System.Drawing.Size(684, 345)
        dtTabParameter.TabIndex = 5
        dtTabParameter.Text = "Data Series"
        '
        'flxParams
        '
        flxParams.AutoGenerateColumns = False
        flxParams.BackColor = System.Drawing.Color.White
        flxParams.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        flxParams.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        flxParams.ColumnPickerInfo.ShowColumnMenuItem = False
        flxParams.ColumnPickerInfo.ShowToolButton = False
        flxParams.Dock = System.Windows.Forms.DockStyle.Fill
        flxParams.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        flxParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        flxParams.IgnoreDiacritics = True
        flxParams.Location = New System.Drawing.Point(0, 24)
        flxParams.Name = "flxParams"
        flxParams.Rows.Count = 100
        flxParams.Size = New System.Drawing.Size(684, 321)
        flxParams.StyleInfo = resources.GetString("flxParams.StyleInfo")
        flxParams.TabIndex = 184
        '
        'dtTabMainChart
        '
        dtTabMainChart.AllowDrop = True
        dtTabMainChart.CaptionVisible = True
        dtTabMainChart.Location = New System.Drawing.Point(1, 24)
        dtTabMainChart.Name = "dtTabMainChart"
        dtTabMainChart.Size = New System.Drawing.Size(684, 345)
        dtTabMainChart.TabIndex = 3
        dtTabMainChart.Text = "Main Chart"
        '
        'dtTabViews
        '
        dtTabViews.AllowDrop = True
        dtTabViews.BackColor = System.Drawing.SystemColors.Window
        dtTabViews.CaptionText = "Views"
        dtTabViews.CaptionVisible = True
        dtTabViews.Controls.Add(flxViews)
        dtTabViews.Location = New System.Drawing.Point(1, 24)
        dtTabViews.Name = "dtTabViews"
        dtTabViews.Size = New System.Drawing.Size(684, 345)
        dtTabViews.TabBackColor = System.Drawing.Color.White
        dtTabViews.TabBackColorSelected = System.Drawing.Color.White
        dtTabViews.TabIndex = 2
        dtTabViews.Text = "Views"
        dtTabViews.Visible = False
        '
        'flxViews
        '
        flxViews.AllowFiltering = True
        flxViews.AutoGenerateColumns = False
        flxViews.BackColor = System.Drawing.Color.White
        flxViews.ColumnInfo = "5,1,0,0,0,-1,Columns:"
        flxViews.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        flxViews.ColumnPickerInfo.ShowColumnMenuItem = False
        flxViews.ColumnPickerInfo.ShowToolButton = False
        flxViews.Dock = System.Windows.Forms.DockStyle.Fill
        flxViews.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        flxViews.IgnoreDiacritics = True
        flxViews.Location = New System.Drawing.Point(0, 24)
        flxViews.Name = "flxViews"
        flxViews.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        flxViews.ShowCellLabels = True
        flxViews.Size = New System.Drawing.Size(684, 321)
        flxViews.StyleInfo = resources.GetString("flxViews.StyleInfo")
        flxViews.TabIndex = 1
        '
        'cmParams
        '
        cmParams.ImageScalingSize = New System.Drawing.Size(20, 20)
        cmParams.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuHideAllCurves, mnuShowAllCurves, mnuHighLight, mnuInverted, mnuCurveScaleAllToFit, mnuCurveScaleToFit, mnuCurveScaleAllToDefault, mnuCurveScaleToDefault, mnuColorsDefault, mnuXAxis, mnuMinMaxOrMinRange, mnuColoredParameterNames, mnuShowFilterRow, mnuRetainCurveSettings, mnuCombinedRangeChange, mnuDataMinMax, mnuFindDataMin, mnuFindDataMax, mnuAddVirtualDataSeries, mnuEditVirtualDataSeries, mnuCopyVirtualDataSeries, mnuDeleteVirtualDataSeries, mnuHideAllGroupCurves, mnuShowAllGroupCurves, mnuResetRecordingOffset, mnuResetAllRecordingOffsets, mnuSaveCurveFile})
        cmParams.Name = "ContextMenuCurveOpt"
        cmParams.Size = New System.Drawing.Size(217, 598)
        '
        'mnuHideAllCurves
        '
        mnuHideAllCurves.Name = "mnuHideAllCurves"
        mnuHideAllCurves.Size = New System.Drawing.Size(216, 22)
        mnuHideAllCurves.Text = "Hide all curves"
        '
        'mnuShowAllCurves
        '
        mnuShowAllCurves.Name = "mnuShowAllCurves"
        mnuShowAllCurves.Size = New System.Drawing.Size(216, 22)
        mnuShowAllCurves.Text = "Show all curves"
        '
        'mnuHighLight
        '
        mnuHighLight.Name = "mnuHighLight"
        mnuHighLight.Size = New System.Drawing.Size(216, 22)
        mnuHighLight.Text = "CurveHighLight"
        '
        'mnuInverted
        '
        mnuInverted.Name = "mnuInverted"
        mnuInverted.Size = New System.Drawing.Size(216, 22)
        mnuInverted.Text = "Inverted"
        '
        'mnuCurveScaleAllToFit
        '
        mnuCurveScaleAllToFit.Name = "mnuCurveScaleAllToFit"
        mnuCurveScaleAllToFit.Size = New System.Drawing.Size(216, 22)
        mnuCurveScaleAllToFit.Text = "Scale All Ranges To Fit"
        '
        'mnuCurveScaleToFit
        '
        mnuCurveScaleToFit.Name = "mnuCurveScaleToFit"
        mnuCurveScaleToFit.Size = New System.Drawing.Size(216, 22)
        mnuCurveScaleToFit.Text = "Scale Range To Fit"
        '
        'mnuCurveScaleAllToDefault
        '
        mnuCurveScaleAllToDefault.Name = "mnuCurveScaleAllToDefault"
        mnuCurveScaleAllToDefault.Size = New System.Drawing.Size(216, 22)
        mnuCurveScaleAllToDefault.Text = "Scale All Ranges To Default"
        '
        'mnuCurveScaleToDefault
        '
        mnuCurveScaleToDefault.Name = "mnuCurveScaleToDefault"
        mnuCurveScaleToDefault.Size = New System.Drawing.Size(216, 22)
        mnuCurveScaleToDefault.Text = "Scale Range To Default"
        '
        'mnuColorsDefault
        '
        mnuColorsDefault.Name = "mnuColorsDefault"
        mnuColorsDefault.Size = New System.Drawing.Size(216, 22)
        mnuColorsDefault.Text = "Set Colors to default"
        '
        'mnuXAxis
        '
        mnuXAxis.Name = "mnuXAxis"
        mnuXAxis.Size = New System.Drawing.Size(216, 22)
        mnuXAxis.Text = "Use as X-Axis"
        '
        'mnuMinMaxOrMinRange
        '
        mnuMinMaxOrMinRange.Name = "mnuMinMaxOrMinRange"
        mnuMinMaxOrMinRange.Size = New System.Drawing.Size(216, 22)
        mnuMinMaxOrMinRange.Text = "MinMax or MinRange"
        '
        'mnuColoredParameterNames
        '
        mnuColoredParameterNames.Name = "mnuColoredParameterNames"
        mnuColoredParameterNames.Size = New System.Drawing.Size(216, 22)
        mnuColoredParameterNames.Text = "Colored Parameter Names"
        '
        'mnuShowFilterRow
        '
        mnuShowFilterRow.Name = "mnuShowFilterRow"
        mnuShowFilterRow.Size = New System.Drawing.Size(216, 22)
        mnuShowFilterRow.Text = "Show Filter"
        '
        'mnuRetainCurveSettings
        '
        mnuRetainCurveSettings.Name = "mnuRetainCurveSettings"
        mnuRetainCurveSettings.Size = New System.Drawing.Size(216, 22)
        mnuRetainCurveSettings.Text = "RetainCurveSettings"
        '
        'mnuCombinedRangeChange
        '
        mnuCombinedRangeChange.Name = "mnuCombinedRangeChange"
        mnuCombinedRangeChange.Size = New System.Drawing.Size(216, 22)
        mnuCombinedRangeChange.Text = "Combined Range Change"
        '
        'mnuDataMinMax
        '
        mnuDataMinMax.Name = "mnuDataMinMax"
        mnuDataMinMax.Size = New System.Drawing.Size(216, 22)
        mnuDataMinMax.Text = "Show Data Min/Max"
        '
        'mnuFindDataMin
        '
        mnuFindDataMin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {MinToolStripMenuItem})
        mnuFindDataMin.Name = "mnuFindDataMin"
        mnuFindDataMin.Size = New System.Drawing.Size(216, 22)
        mnuFindDataMin.Text = "Find Data Min"
        '
        'MinToolStripMenuItem
        '
        MinToolStripMenuItem.Name = "MinToolStripMenuItem"
        MinToolStripMenuItem.Size = New System.Drawing.Size(95, 22)
        MinToolStripMenuItem.Text = "Min"
        '
        'mnuFindDataMax
        '
        mnuFindDataMax.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {MaxToolStripMenuItem})
        mnuFindDataMax.Name = "mnuFindDataMax"
        mnuFindDataMax.Size = New System.Drawing.Size(216, 22)
        mnuFindDataMax.Text = "Find Data Max"
        '
        'MaxToolStripMenuItem
        '
        MaxToolStripMenuItem.Name = "MaxToolStripMenuItem"
        MaxToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        MaxToolStripMenuItem.Text = "Max"
        '
        'mnuAddVirtualDataSeries
        '
        mnuAddVirtualDataSeries.Name = "mnuAddVirtualDataSeries"
        mnuAddVirtualDataSeries.Size = New System.Drawing.Size(216, 22)
        mnuAddVirtualDataSeries.Text = "Add Virtual Data Series"
        '
        'mnuEditVirtualDataSeries
        '
        mnuEditVirtualDataSeries.Name = "mnuEditVirtualDataSeries"
        mnuEditVirtualDataSeries.Size = New System.Drawing.Size(216, 22)
        mnuEditVirtualDataSeries.Text = "Edit Virtual Data Series"
        '
        'mnuCopyVirtualDataSeries
        '
        mnuCopyVirtualDataSeries.Name = "mnuCopyVirtualDataSeries"
        mnuCopyVirtualDataSeries.Size = New System.Drawing.Size(216, 22)
        mnuCopyVirtualDataSeries.Text = "Copy Virtual Data Series"
        '
        'mnuDeleteVirtualDataSeries
        '
        mnuDeleteVirtualDataSeries.Name = "mnuDeleteVirtualDataSeries"
        mnuDeleteVirtualDataSeries.Size = New System.Drawing.Size(216, 22)
        mnuDeleteVirtualDataSeries.Text = "Delete Virtual Data Series"
        '
        'mnuHideAllGroupCurves
        '
        mnuHideAllGroupCurves.Name = "mnuHideAllGroupCurves"
        mnuHideAllGroupCurves.Size = New System.Drawing.Size(216, 22)
        mnuHideAllGroupCurves.Text = "Hide all group curves"
        '
        'mnuShowAllGroupCurves
        '
        mnuShowAllGroupCurves.Name = "mnuShowAllGroupCurves"
        mnuShowAllGroupCurves.Size = New System.Drawing.Size(216, 22)
        mnuShowAllGroupCurves.Text = "Show all group curves"
        '
        'mnuResetRecordingOffset
        '
        mnuResetRecordingOffset.Name = "mnuResetRecordingOffset"
        mnuResetRecordingOffset.Size = New System.Drawing.Size(216, 22)
        mnuResetRecordingOffset.Text = "Reset Recording Offset"
        '
        'mnuResetAllRecordingOffsets
        '
        mnuResetAllRecordingOffsets.Name = "mnuResetAllRecordingOffsets"
        mnuResetAllRecordingOffsets.Size = New System.Drawing.Size(216, 22)
        mnuResetAllRecordingOffsets.Text = "Reset all Recording Offset"
        '
        'mnuSaveCurveFile
        '
        mnuSaveCurveFile.Name = "mnuSaveCurveFile"
        mnuSaveCurveFile.Size = New System.Drawing.Size(216, 22)
        mnuSaveCurveFile.Text = "Save Curve Parameters"
        '
        'tmrInit
        '
        tmrInit.Enabled = True
        tmrInit.Interval = 10
        '
        'cmChartMain
        '
        cmChartMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        cmChartMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuRealDateOrTimeStamp, mnuCopyToClipboard, mnuPrintCurve, mnuExportData, mnuSaveSection, mnuScaleAllToFit, mnuScaleAllToDefault, mnuBinarySeries, mnuPointsOrLines, mnuStopLines, mnuScaleBreaks, mnuHideDataBand, mnuBackground, mnuUnlock, mnuInsertDataIndicator, mnuAddView, mnuUpdateView, mnuRestoreDefaultLayout, mnuLockLayout})
        cmChartMain.Name = "ContextMenuCurveOpt"
        cmChartMain.Size = New System.Drawing.Size(231, 444)
        '
        'mnuRealDateOrTimeStamp
        '
        mnuRealDateOrTimeStamp.Name = "mnuRealDateOrTimeStamp"
        mnuRealDateOrTimeStamp.Size = New System.Drawing.Size(230, 22)
        mnuRealDateOrTimeStamp.Text = "Use Real Date for X-Axis"
        '
        'mnuCopyToClipboard
        '
        mnuCopyToClipboard.Name = "mnuCopyToClipboard"
        mnuCopyToClipboard.Size = New System.Drawing.Size(230, 22)
        mnuCopyToClipboard.Text = "Copy to Clipboard"
        '
        'mnuPrintCurve
        '
        mnuPrintCurve.BackColor = System.Drawing.SystemColors.Control
        mnuPrintCurve.Name = "mnuPrintCurve"
        mnuPrintCurve.Size = New System.Drawing.Size(230, 22)
        mnuPrintCurve.Text = "Print Curve"
        '
        'mnuExportData
        '
        mnuExportData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuExportInterval100Ms, mnuExportInterval1S, mnuExportInterval5s, mnuExportInterval10s, mnuExportFullResolution})
        mnuExportData.Name = "mnuExportData"
        mnuExportData.Size = New System.Drawing.Size(230, 22)
        mnuExportData.Text = "Export data series"
        '
        'mnuExportInterval100Ms
        '
        mnuExportInterval100Ms.Name = "mnuExportInterval100Ms"
        mnuExportInterval100Ms.Size = New System.Drawing.Size(153, 22)
        mnuExportInterval100Ms.Text = "Interval 100 ms"
        '
        'mnuExportInterval1S
        '
        mnuExportInterval1S.Name = "mnuExportInterval1S"
        mnuExportInterval1S.Size = New System.Drawing.Size(153, 22)
        mnuExportInterval1S.Text = "Interval 1 s"
        '
        'mnuExportInterval5s
        '
        mnuExportInterval5s.Name = "mnuExportInterval5s"
        mnuExportInterval5s.Size = New System.Drawing.Size(153, 22)
        mnuExportInterval5s.Text = "Interval 5 s"
        '
        'mnuExportInterval10s
        '
        mnuExportInterval10s.Name = "mnuExportInterval10s"
        mnuExportInterval10s.Size = New System.Drawing.Size(153, 22)
        mnuExportInterval10s.Text = "Interval 10 s"
        '
        'mnuExportFullResolution
        '
        mnuExportFullResolution.Name = "mnuExportFullResolution"
        mnuExportFullResolution.Size = New System.Drawing.Size(153, 22)
        mnuExportFullResolution.Text = "Full Resolution"
        '
        'mnuSaveSection
        '
        mnuSaveSection.Name = "mnuSaveSection"
        mnuSaveSection.Size = New System.Drawing.Size(230, 22)
        mnuSaveSection.Text = "Save Section as new Curve"
        '
        'mnuScaleAllToFit
        '
        mnuScaleAllToFit.Name = "mnuScaleAllToFit"
        mnuScaleAllToFit.Size = New System.Drawing.Size(230, 22)
        mnuScaleAllToFit.Text = "Scale All Ranges To Fit"
        '
        'mnuScaleAllToDefault
        '
        mnuScaleAllToDefault.Name = "mnuScaleAllToDefault"
        mnuScaleAllToDefault.Size = New System.Drawing.Size(230, 22)
        mnuScaleAllToDefault.Text = "Scale All Ranges To Default"
        '
        'mnuBinarySeries
        '
        mnuBinarySeries.Name = "mnuBinarySeries"
        mnuBinarySeries.Size = New System.Drawing.Size(230, 22)
        mnuBinarySeries.Text = "Separate area for binary series"
        '
        'mnuPointsOrLines
        '
        mnuPointsOrLines.Name = "mnuPointsOrLines"
        mnuPointsOrLines.Size = New System.Drawing.Size(230, 22)
        mnuPointsOrLines.Text = "PointsOrLines"
        '
        'mnuStopLines
        '
        mnuStopLines.Name = "mnuStopLines"
        mnuStopLines.Size = New System.Drawing.Size(230, 22)
        mnuStopLines.Text = "Show Stop Lines"
        '
        'mnuScaleBreaks
        '
        mnuScaleBreaks.Name = "mnuScaleBreaks"
        mnuScaleBreaks.Size = New System.Drawing.Size(230, 22)
        mnuScaleBreaks.Text = "Show Scale Breaks"
        '
        'mnuHideDataBand
        '
        mnuHideDataBand.Name = "mnuHideDataBand"
        mnuHideDataBand.Size = New System.Drawing.Size(230, 22)
        mnuHideDataBand.Text = "Hide Data Band"
        '
        'mnuBackground
        '
        mnuBackground.Name = "mnuBackground"
        mnuBackground.Size = New System.Drawing.Size(230, 22)
        mnuBackground.Text = "Background"
        '
        'mnuUnlock
        '
        mnuUnlock.Name = "mnuUnlock"
        mnuUnlock.Size = New System.Drawing.Size(230, 22)
        mnuUnlock.Text = "Unlock"
        '
        'mnuInsertDataIndicator
        '
        mnuInsertDataIndicator.Name = "mnuInsertDataIndicator"
        mnuInsertDataIndicator.Size = New System.Drawing.Size(230, 22)
        mnuInsertDataIndicator.Text = "Insert Data Indicator"
        '
        'mnuAddView
        '
        mnuAddView.Name = "mnuAddView"
        mnuAddView.Size = New System.Drawing.Size(230, 22)
        mnuAddView.Text = "Save View as New View"
        '
        'mnuUpdateView
        '
        mnuUpdateView.Name = "mnuUpdateView"
        mnuUpdateView.Size = New System.Drawing.Size(230, 22)
        mnuUpdateView.Text = "Update Current View"
        '
        'mnuRestoreDefaultLayout
        '
        mnuRestoreDefaultLayout.Name = "mnuRestoreDefaultLayout"
        mnuRestoreDefaultLayout.Size = New System.Drawing.Size(230, 22)
        mnuRestoreDefaultLayout.Text = "Restore Default Layout"
        '
        'cmGridInfo
        '
        cmGridInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuLoadChart, mnuShowFilterInfo, mnuDeleteCurveInfo, mnuOverlayRecordings})
        cmGridInfo.Name = "cmInfoGrid"
        cmGridInfo.Size = New System.Drawing.Size(177, 92)
        '
        'mnuLoadChart
        '
        mnuLoadChart.Name = "mnuLoadChart"
        mnuLoadChart.Size = New System.Drawing.Size(176, 22)
        mnuLoadChart.Text = "LoadChart"
        '
        'mnuShowFilterInfo
        '
        mnuShowFilterInfo.Name = "mnuShowFilterInfo"
        mnuShowFilterInfo.Size = New System.Drawing.Size(176, 22)
        mnuShowFilterInfo.Text = "ShowFilter"
        '
        'mnuDeleteCurveInfo
        '
        mnuDeleteCurveInfo.Name = "mnuDeleteCurveInfo"
        mnuDeleteCurveInfo.Size = New System.Drawing.Size(176, 22)
        mnuDeleteCurveInfo.Text = "Delete Curve"
        '
        'mnuOverlayRecordings
        '
        mnuOverlayRecordings.Name = "mnuOverlayRecordings"
        mnuOverlayRecordings.Size = New System.Drawing.Size(176, 22)
        mnuOverlayRecordings.Text = "Overlay Recordings"
        '
        'tmrZoom
        '
        tmrZoom.Interval = 1
        '
        'cmChartRange
        '
        cmChartRange.ImageScalingSize = New System.Drawing.Size(20, 20)
        cmChartRange.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuDeleteSection, mnuSaveSectionRange})
        cmChartRange.Name = "ContextMenuCurveOpt"
        cmChartRange.ShowImageMargin = False
        cmChartRange.Size = New System.Drawing.Size(189, 48)
        '
        'mnuDeleteSection
        '
        mnuDeleteSection.Name = "mnuDeleteSection"
        mnuDeleteSection.Size = New System.Drawing.Size(188, 22)
        mnuDeleteSection.Text = "Delete this Section"
        '
        'mnuSaveSectionRange
        '
        mnuSaveSectionRange.Name = "mnuSaveSectionRange"
        mnuSaveSectionRange.Size = New System.Drawing.Size(188, 22)
        mnuSaveSectionRange.Text = "Save Section as new Curve"
        '
        'cmAnnotation
        '
        cmAnnotation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuAddAnnotation, mnuEditAnnotation, mnuDeleteAnnotation, mnuCurveScaleToFit2, mnuCurveScaleToDefault2})
        cmAnnotation.Name = "cmAnnotation"
        cmAnnotation.Size = New System.Drawing.Size(195, 114)
        '
        'mnuAddAnnotation
        '
        mnuAddAnnotation.Name = "mnuAddAnnotation"
        mnuAddAnnotation.Size = New System.Drawing.Size(194, 22)
        mnuAddAnnotation.Text = "Add Annotation"
        '
        'mnuEditAnnotation
        '
        mnuEditAnnotation.Name = "mnuEditAnnotation"
        mnuEditAnnotation.Size = New System.Drawing.Size(194, 22)
        mnuEditAnnotation.Text = "Edit Annotation"
        '
        'mnuDeleteAnnotation
        '
        mnuDeleteAnnotation.Name = "mnuDeleteAnnotation"
        mnuDeleteAnnotation.Size = New System.Drawing.Size(194, 22)
        mnuDeleteAnnotation.Text = "Delete Annotation"
        '
        'mnuCurveScaleToFit2
        '
        mnuCurveScaleToFit2.Name = "mnuCurveScaleToFit2"
        mnuCurveScaleToFit2.Size = New System.Drawing.Size(194, 22)
        mnuCurveScaleToFit2.Text = "Scale Range To Fit"
        '
        'mnuCurveScaleToDefault2
        '
        mnuCurveScaleToDefault2.Name = "mnuCurveScaleToDefault2"
        mnuCurveScaleToDefault2.Size = New System.Drawing.Size(194, 22)
        mnuCurveScaleToDefault2.Text = "Scale Range To Default"
        '
        'cmChangeName
        '
        cmChangeName.ImageScalingSize = New System.Drawing.Size(20, 20)
        cmChangeName.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuChangeName})
        cmChangeName.Name = "ContextMenuCurveOpt"
        cmChangeName.Size = New System.Drawing.Size(208, 26)
        '
        'mnuChangeName
        '
        mnuChangeName.Name = "mnuChangeName"
        mnuChangeName.Size = New System.Drawing.Size(207, 22)
        mnuChangeName.Text = "Change Parameter Name"
        '
        'tmrDateTimePicker
        '
        tmrDateTimePicker.Interval = 200
        '
        'cmViewsInfo
        '
        cmViewsInfo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mnuShowView, mnuUpdateViewGrid, mnuDeleteView, mnuAddViewGrid})
        cmViewsInfo.Name = "cmInfoGrid"
        cmViewsInfo.Size = New System.Drawing.Size(141, 92)
        '
        'mnuShowView
        '
        mnuShowView.Name = "mnuShowView"
        mnuShowView.Size = New System.Drawing.Size(140, 22)
        mnuShowView.Text = "Show View"
        '
        'mnuUpdateViewGrid
        '
        mnuUpdateViewGrid.Name = "mnuUpdateViewGrid"
        mnuUpdateViewGrid.Size = New System.Drawing.Size(140, 22)
        mnuUpdateViewGrid.Text = "Update View"
        '
        'mnuDeleteView
        '
        mnuDeleteView.Name = "mnuDeleteView"
        mnuDeleteView.Size = New System.Drawing.Size(140, 22)
        mnuDeleteView.Text = "Delete View"
        '
        'mnuAddViewGrid
        '
        mnuAddViewGrid.Name = "mnuAddViewGrid"
        mnuAddViewGrid.Size = New System.Drawing.Size(140, 22)
        mnuAddViewGrid.Text = "Add View"
        '
        'dtDock
        '
        dtDock.AllowDrop = True
        dtDock.Controls.Add(dtDockingTab)
        dtDock.Dock = System.Windows.Forms.DockStyle.Fill
        dtDock.DockingStyle = CType(3, C1.Win.C1Command.DockingStyle)
        dtDock.Id = 1
        dtDock.Location = New System.Drawing.Point(0, 0)
        dtDock.Name = "dtDock"
        dtDock.Size = New System.Drawing.Size(686, 370)
        '
        'mnuLockLayout
        '
        mnuLockLayout.Name = "mnuLockLayout"
        mnuLockLayout.Size = New System.Drawing.Size(230, 22)
        mnuLockLayout.Text = "Lock Layout"
        '
        'frmDBViewer
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 370)
        Me.Controls.Add(dtDock)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDBViewer"
        Me.Text = "Recorder Viewer"
        CType(dtDockingTab, System.ComponentModel.ISupportInitialize).EndInit()
        dtDockingTab.ResumeLayout(False)
        dtabRecording.ResumeLayout(False)
        dtabRecording.PerformLayout()
        CType(cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(udSelectCurve, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dtPicker, System.ComponentModel.ISupportInitialize).EndInit()
        dtabInfo.ResumeLayout(False)
        CType(flxInfo, System.ComponentModel.ISupportInitialize).EndInit()
        dtTabParameter.ResumeLayout(False)
        CType(flxParams, System.ComponentModel.ISupportInitialize).EndInit()
        dtTabViews.ResumeLayout(False)
        CType(flxViews, System.ComponentModel.ISupportInitialize).EndInit()
        cmParams.ResumeLayout(False)
        cmChartMain.ResumeLayout(False)
        cmGridInfo.ResumeLayout(False)
        cmChartRange.ResumeLayout(False)
        cmAnnotation.ResumeLayout(False)
        cmChangeName.ResumeLayout(False)
        cmViewsInfo.ResumeLayout(False)
        CType(dtDock, System.ComponentModel.ISupportInitialize).EndInit()
        dtDock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
