Partial Class frmGraphOptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdClose = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tabGraphOptions = New C1.Win.C1Command.C1DockingTab
        Me.tpRecorder = New C1.Win.C1Command.C1DockingTabPage
        Me.Panel3 = New FenneVik.UserPanel(components)
        Me.fraRecInfo = New System.Windows.Forms.GroupBox
        Me.cmdRecLoadData2 = New System.Windows.Forms.Button
        Me.udSelectCurve = New System.Windows.Forms.NumericUpDown
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.fraRecInfo2 = New System.Windows.Forms.GroupBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblRecDate = New System.Windows.Forms.Label
        Me.lblRecDateInfo = New System.Windows.Forms.Label
        Me.lblRecTime = New System.Windows.Forms.Label
        Me.lblRecordingTime = New System.Windows.Forms.Label
        Me.lblComment = New System.Windows.Forms.Label
        Me.fraLoadRecord = New System.Windows.Forms.GroupBox
        Me.udRealTimeFactor = New System.Windows.Forms.NumericUpDown
        Me.chkRecAnimation = New System.Windows.Forms.CheckBox
        Me.cmdRecLoadData = New System.Windows.Forms.Button
        Me.txtLoadScanRate = New System.Windows.Forms.TextBox
        Me.lvwRecords = New System.Windows.Forms.ListView
        Me._lvwRecords_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lvwRecords_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lvwRecords_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lvwRecords_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me._lvwRecords_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
        Me.lblRealTime = New System.Windows.Forms.Label
        Me._lblScanRateUnit_0 = New System.Windows.Forms.Label
        Me.lblLoadScanRate = New System.Windows.Forms.Label
        Me.lblSelect = New System.Windows.Forms.Label
        Me.fraFile = New System.Windows.Forms.GroupBox
        Me.cmdRecBrowse = New System.Windows.Forms.Button
        Me.txtRecFileName = New System.Windows.Forms.TextBox
        Me.cmdSaveCurrentData = New System.Windows.Forms.Button
        Me.cmdGetFileInfo = New System.Windows.Forms.Button
        Me.lblCurves = New System.Windows.Forms.Label
        Me.lblRecFileName = New System.Windows.Forms.Label
        Me.lblNoOfCurves = New System.Windows.Forms.Label
        Me.fraOptions = New System.Windows.Forms.GroupBox
        Me.txtIntervallDuration = New System.Windows.Forms.MaskedTextBox
        Me.txtIntervall = New System.Windows.Forms.MaskedTextBox
        Me.txtWindowDuration = New System.Windows.Forms.MaskedTextBox
        Me.dtPickerWindowStart = New System.Windows.Forms.DateTimePicker
        Me.chkRecordingIntervall = New System.Windows.Forms.CheckBox
        Me.chkRecordingWindow = New System.Windows.Forms.CheckBox
        Me.fraRingBuffer = New System.Windows.Forms.GroupBox
        Me.cmbBufferUnit = New System.Windows.Forms.ComboBox
        Me.chkRingRec = New System.Windows.Forms.CheckBox
        Me.txtRecTimeBuffer = New System.Windows.Forms.TextBox
        Me.lblMaxRecTime = New System.Windows.Forms.Label
        Me.lblRecTimeLimit = New System.Windows.Forms.Label
        Me.lblRecScanRate = New System.Windows.Forms.Label
        Me.chkAutoFileName = New System.Windows.Forms.CheckBox
        Me._lblScanRateUnit_2 = New System.Windows.Forms.Label
        Me.chkBinRec = New System.Windows.Forms.CheckBox
        Me.txtRecScanRate = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tpKurven = New C1.Win.C1Command.C1DockingTabPage
        Me.Panel4 = New FenneVik.UserPanel(components)
        Me.fraKurvenfarben = New System.Windows.Forms.GroupBox
        Me.cmdDefaultColor = New System.Windows.Forms.Button
        Me._lblCurveColor_19 = New System.Windows.Forms.Label
        Me._lblColor_19 = New System.Windows.Forms.Label
        Me._lblCurveColor_18 = New System.Windows.Forms.Label
        Me._lblColor_18 = New System.Windows.Forms.Label
        Me._lblCurveColor_17 = New System.Windows.Forms.Label
        Me._lblColor_17 = New System.Windows.Forms.Label
        Me._lblCurveColor_16 = New System.Windows.Forms.Label
        Me._lblColor_16 = New System.Windows.Forms.Label
        Me._lblColor_15 = New System.Windows.Forms.Label
        Me._lblColor_14 = New System.Windows.Forms.Label
        Me._lblColor_13 = New System.Windows.Forms.Label
        Me._lblColor_12 = New System.Windows.Forms.Label
        Me._lblColor_11 = New System.Windows.Forms.Label
        Me._lblColor_10 = New System.Windows.Forms.Label
        Me._lblCurveColor_10 = New System.Windows.Forms.Label
        Me._lblCurveColor_11 = New System.Windows.Forms.Label
        Me._lblCurveColor_12 = New System.Windows.Forms.Label
        Me._lblCurveColor_13 = New System.Windows.Forms.Label
        Me._lblCurveColor_14 = New System.Windows.Forms.Label
        Me._lblCurveColor_15 = New System.Windows.Forms.Label
        Me._lblCurveColor_5 = New System.Windows.Forms.Label
        Me._lblCurveColor_4 = New System.Windows.Forms.Label
        Me._lblCurveColor_3 = New System.Windows.Forms.Label
        Me._lblCurveColor_2 = New System.Windows.Forms.Label
        Me._lblCurveColor_1 = New System.Windows.Forms.Label
        Me._lblCurveColor_0 = New System.Windows.Forms.Label
        Me._lblColor_0 = New System.Windows.Forms.Label
        Me._lblColor_1 = New System.Windows.Forms.Label
        Me._lblColor_2 = New System.Windows.Forms.Label
        Me._lblColor_3 = New System.Windows.Forms.Label
        Me._lblColor_4 = New System.Windows.Forms.Label
        Me._lblColor_5 = New System.Windows.Forms.Label
        Me._lblColor_6 = New System.Windows.Forms.Label
        Me._lblCurveColor_6 = New System.Windows.Forms.Label
        Me._lblColor_7 = New System.Windows.Forms.Label
        Me._lblCurveColor_7 = New System.Windows.Forms.Label
        Me._lblColor_8 = New System.Windows.Forms.Label
        Me._lblCurveColor_8 = New System.Windows.Forms.Label
        Me._lblColor_9 = New System.Windows.Forms.Label
        Me._lblCurveColor_9 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.fraCurvePaint = New System.Windows.Forms.GroupBox
        Me._optCurvePaint_1 = New System.Windows.Forms.RadioButton
        Me._optCurvePaint_0 = New System.Windows.Forms.RadioButton
        Me.fraCurveParams = New System.Windows.Forms.GroupBox
        Me.cmdCurveParamSave = New System.Windows.Forms.Button
        Me.cmdCurveParamLoad = New System.Windows.Forms.Button
        Me.fraParamRange = New System.Windows.Forms.GroupBox
        Me._optParamRange_0 = New System.Windows.Forms.RadioButton
        Me._optParamRange_1 = New System.Windows.Forms.RadioButton
        Me.fraHintergrund = New System.Windows.Forms.GroupBox
        Me._optHintergrund_1 = New System.Windows.Forms.RadioButton
        Me._optHintergrund_0 = New System.Windows.Forms.RadioButton
        Me.fraNoOfCurves = New System.Windows.Forms.GroupBox
        Me.udNoOfCurves = New System.Windows.Forms.NumericUpDown
        Me.fraKurvenPrintFarben = New System.Windows.Forms.GroupBox
        Me.cmdPrintColorCopy = New System.Windows.Forms.Button
        Me.cmdDefaultPrintColor = New System.Windows.Forms.Button
        Me._lblCurvePrintColor_15 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_14 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_13 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_12 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_11 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_10 = New System.Windows.Forms.Label
        Me._lblPrintColor_10 = New System.Windows.Forms.Label
        Me._lblPrintColor_11 = New System.Windows.Forms.Label
        Me._lblPrintColor_12 = New System.Windows.Forms.Label
        Me._lblPrintColor_13 = New System.Windows.Forms.Label
        Me._lblPrintColor_14 = New System.Windows.Forms.Label
        Me._lblPrintColor_15 = New System.Windows.Forms.Label
        Me._lblPrintColor_16 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_16 = New System.Windows.Forms.Label
        Me._lblPrintColor_17 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_17 = New System.Windows.Forms.Label
        Me._lblPrintColor_18 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_18 = New System.Windows.Forms.Label
        Me._lblPrintColor_19 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_19 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_9 = New System.Windows.Forms.Label
        Me._lblPrintColor_9 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_8 = New System.Windows.Forms.Label
        Me._lblPrintColor_8 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_7 = New System.Windows.Forms.Label
        Me._lblPrintColor_7 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_6 = New System.Windows.Forms.Label
        Me._lblPrintColor_6 = New System.Windows.Forms.Label
        Me._lblPrintColor_5 = New System.Windows.Forms.Label
        Me._lblPrintColor_4 = New System.Windows.Forms.Label
        Me._lblPrintColor_3 = New System.Windows.Forms.Label
        Me._lblPrintColor_2 = New System.Windows.Forms.Label
        Me._lblPrintColor_1 = New System.Windows.Forms.Label
        Me._lblPrintColor_0 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_0 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_1 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_2 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_3 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_4 = New System.Windows.Forms.Label
        Me._lblCurvePrintColor_5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.tpAllgemeines = New C1.Win.C1Command.C1DockingTabPage
        Me.Panel5 = New FenneVik.UserPanel(components)
        Me.fraSavePoints = New System.Windows.Forms.GroupBox
        Me.txtSavePoints = New System.Windows.Forms.TextBox
        Me.lblSavePoints = New System.Windows.Forms.Label
        Me.fraCursor = New System.Windows.Forms.GroupBox
        Me._optCrosshair_0 = New System.Windows.Forms.RadioButton
        Me._optCrosshair_1 = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblColor = New LabelArray
        Me.lblCurveColor = New LabelArray
        Me.lblCurvePrintColor = New LabelArray
        Me.lblPrintColor = New LabelArray
        Me.lblScanRateUnit = New LabelArray
        Me.optCrosshair = New RadioButtonArray
        Me.optHintergrund = New RadioButtonArray
        Me.optParamRange = New RadioButtonArray
        Me.optCurvePaint = New RadioButtonArray
        Me.fraGraphOptions = New GroupBoxArray
        Me.lblWindowDuration = New System.Windows.Forms.Label
        Me.lblIntervallDuration = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        CType(Me.tabGraphOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGraphOptions.SuspendLayout()
        Me.tpRecorder.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.fraRecInfo.SuspendLayout()
        CType(Me.udSelectCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraRecInfo2.SuspendLayout()
        Me.fraLoadRecord.SuspendLayout()
        CType(Me.udRealTimeFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFile.SuspendLayout()
        Me.fraOptions.SuspendLayout()
        Me.fraRingBuffer.SuspendLayout()
        Me.tpKurven.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.fraKurvenfarben.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.fraCurvePaint.SuspendLayout()
        Me.fraCurveParams.SuspendLayout()
        Me.fraParamRange.SuspendLayout()
        Me.fraHintergrund.SuspendLayout()
        Me.fraNoOfCurves.SuspendLayout()
        CType(Me.udNoOfCurves, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraKurvenPrintFarben.SuspendLayout()
        Me.tpAllgemeines.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.fraSavePoints.SuspendLayout()
        Me.fraCursor.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(475, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(115, 21)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.tabGraphOptions)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 729)
        Me.Panel1.TabIndex = 1
        '
        'tabGraphOptions
        '
        Me.tabGraphOptions.Controls.Add(Me.tpRecorder)
        Me.tabGraphOptions.Controls.Add(Me.tpKurven)
        Me.tabGraphOptions.Controls.Add(Me.tpAllgemeines)
        Me.tabGraphOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGraphOptions.Location = New System.Drawing.Point(0, 0)
        Me.tabGraphOptions.Name = "tabGraphOptions"
        Me.tabGraphOptions.Size = New System.Drawing.Size(590, 729)
        Me.tabGraphOptions.TabIndex = 115
        Me.tabGraphOptions.TabsCanFocus = False
        Me.tabGraphOptions.TabsShowFocusCues = False
        Me.tabGraphOptions.TabsSpacing = 0
        Me.tabGraphOptions.TabStyle = CType(0, C1.Win.C1Command.TabStyleEnum)
        Me.tabGraphOptions.TabTextAlignment = System.Drawing.StringAlignment.Near
        Me.tabGraphOptions.VisualStyle = CType(8, C1.Win.C1Command.VisualStyle)
        Me.tabGraphOptions.VisualStyleBase = CType(8, C1.Win.C1Command.VisualStyle)
        '
        'tpRecorder
        '
        Me.tpRecorder.CaptionText = "Recorder"
        Me.tpRecorder.Controls.Add(Me.Panel3)
        Me.tpRecorder.Location = New System.Drawing.Point(2, 25)
        Me.tpRecorder.Name = "tpRecorder"
        Me.tpRecorder.Size = New System.Drawing.Size(586, 702)
        Me.tpRecorder.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tpRecorder.TabIndex = 0
        Me.tpRecorder.Text = "Recorder"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.fraRecInfo)
        Me.Panel3.Controls.Add(Me.fraFile)
        Me.Panel3.Controls.Add(Me.fraOptions)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(586, 702)
        Me.Panel3.TabIndex = 0
        '
        'fraRecInfo
        '
        Me.fraRecInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraRecInfo.BackColor = System.Drawing.SystemColors.Control
        Me.fraRecInfo.Controls.Add(Me.cmdRecLoadData2)
        Me.fraRecInfo.Controls.Add(Me.udSelectCurve)
        Me.fraRecInfo.Controls.Add(Me.cmdDelete)
        Me.fraRecInfo.Controls.Add(Me.fraRecInfo2)
        Me.fraRecInfo.Controls.Add(Me.fraLoadRecord)
        Me.fraRecInfo.Controls.Add(Me.lblSelect)
        Me.fraRecInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraRecInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraRecInfo, Nothing)
        Me.fraRecInfo.Location = New System.Drawing.Point(0, 274)
        Me.fraRecInfo.Name = "fraRecInfo"
        Me.fraRecInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRecInfo.Size = New System.Drawing.Size(586, 424)
        Me.fraRecInfo.TabIndex = 41
        Me.fraRecInfo.TabStop = False
        Me.fraRecInfo.Text = "Aufzeichnung-Info"
        '
        'cmdRecLoadData2
        '
        Me.cmdRecLoadData2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecLoadData2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecLoadData2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecLoadData2.Location = New System.Drawing.Point(440, 184)
        Me.cmdRecLoadData2.Name = "cmdRecLoadData2"
        Me.cmdRecLoadData2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecLoadData2.Size = New System.Drawing.Size(113, 21)
        Me.cmdRecLoadData2.TabIndex = 37
        Me.cmdRecLoadData2.Text = "Daten laden"
        Me.cmdRecLoadData2.UseVisualStyleBackColor = False
        Me.cmdRecLoadData2.Visible = False
        '
        'udSelectCurve
        '
        Me.udSelectCurve.Location = New System.Drawing.Point(148, 14)
        Me.udSelectCurve.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.udSelectCurve.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udSelectCurve.Name = "udSelectCurve"
        Me.udSelectCurve.Size = New System.Drawing.Size(81, 20)
        Me.udSelectCurve.TabIndex = 36
        Me.udSelectCurve.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(440, 16)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(121, 21)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'fraRecInfo2
        '
        Me.fraRecInfo2.BackColor = System.Drawing.SystemColors.Control
        Me.fraRecInfo2.Controls.Add(Me.txtDescription)
        Me.fraRecInfo2.Controls.Add(Me.lblRecDate)
        Me.fraRecInfo2.Controls.Add(Me.lblRecDateInfo)
        Me.fraRecInfo2.Controls.Add(Me.lblRecTime)
        Me.fraRecInfo2.Controls.Add(Me.lblRecordingTime)
        Me.fraRecInfo2.Controls.Add(Me.lblComment)
        Me.fraRecInfo2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraRecInfo2, Nothing)
        Me.fraRecInfo2.Location = New System.Drawing.Point(8, 40)
        Me.fraRecInfo2.Name = "fraRecInfo2"
        Me.fraRecInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRecInfo2.Size = New System.Drawing.Size(553, 126)
        Me.fraRecInfo2.TabIndex = 29
        Me.fraRecInfo2.TabStop = False
        Me.fraRecInfo2.Text = "Info"
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescription.Location = New System.Drawing.Point(8, 62)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(537, 54)
        Me.txtDescription.TabIndex = 14
        '
        'lblRecDate
        '
        Me.lblRecDate.AutoSize = True
        Me.lblRecDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecDate, Nothing)
        Me.lblColor.SetIndex(Me.lblRecDate, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecDate, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecDate, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecDate, Nothing)
        Me.lblRecDate.Location = New System.Drawing.Point(304, 40)
        Me.lblRecDate.Name = "lblRecDate"
        Me.lblRecDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecDate.Size = New System.Drawing.Size(13, 13)
        Me.lblRecDate.TabIndex = 34
        Me.lblRecDate.Text = "0"
        Me.lblRecDate.Visible = False
        '
        'lblRecDateInfo
        '
        Me.lblRecDateInfo.AutoSize = True
        Me.lblRecDateInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecDateInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecDateInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecDateInfo, Nothing)
        Me.lblColor.SetIndex(Me.lblRecDateInfo, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecDateInfo, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecDateInfo, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecDateInfo, Nothing)
        Me.lblRecDateInfo.Location = New System.Drawing.Point(14, 19)
        Me.lblRecDateInfo.Name = "lblRecDateInfo"
        Me.lblRecDateInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecDateInfo.Size = New System.Drawing.Size(85, 13)
        Me.lblRecDateInfo.TabIndex = 33
        Me.lblRecDateInfo.Text = "Recording Date:"
        '
        'lblRecTime
        '
        Me.lblRecTime.AutoSize = True
        Me.lblRecTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecTime, Nothing)
        Me.lblColor.SetIndex(Me.lblRecTime, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecTime, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecTime, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecTime, Nothing)
        Me.lblRecTime.Location = New System.Drawing.Point(369, 19)
        Me.lblRecTime.Name = "lblRecTime"
        Me.lblRecTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecTime.Size = New System.Drawing.Size(102, 13)
        Me.lblRecTime.TabIndex = 32
        Me.lblRecTime.Text = "Recording Duration:"
        Me.lblRecTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRecordingTime
        '
        Me.lblRecordingTime.AutoSize = True
        Me.lblRecordingTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecordingTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecordingTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecordingTime, Nothing)
        Me.lblColor.SetIndex(Me.lblRecordingTime, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecordingTime, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecordingTime, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecordingTime, Nothing)
        Me.lblRecordingTime.Location = New System.Drawing.Point(317, 40)
        Me.lblRecordingTime.Name = "lblRecordingTime"
        Me.lblRecordingTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordingTime.Size = New System.Drawing.Size(13, 13)
        Me.lblRecordingTime.TabIndex = 31
        Me.lblRecordingTime.Text = "0"
        Me.lblRecordingTime.Visible = False
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.BackColor = System.Drawing.SystemColors.Control
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblComment, Nothing)
        Me.lblColor.SetIndex(Me.lblComment, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblComment, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblComment, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblComment, Nothing)
        Me.lblComment.Location = New System.Drawing.Point(14, 42)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(54, 13)
        Me.lblComment.TabIndex = 30
        Me.lblComment.Text = "Comment:"
        '
        'fraLoadRecord
        '
        Me.fraLoadRecord.BackColor = System.Drawing.SystemColors.Control
        Me.fraLoadRecord.Controls.Add(Me.udRealTimeFactor)
        Me.fraLoadRecord.Controls.Add(Me.chkRecAnimation)
        Me.fraLoadRecord.Controls.Add(Me.cmdRecLoadData)
        Me.fraLoadRecord.Controls.Add(Me.txtLoadScanRate)
        Me.fraLoadRecord.Controls.Add(Me.lvwRecords)
        Me.fraLoadRecord.Controls.Add(Me.lblRealTime)
        Me.fraLoadRecord.Controls.Add(Me._lblScanRateUnit_0)
        Me.fraLoadRecord.Controls.Add(Me.lblLoadScanRate)
        Me.fraLoadRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraLoadRecord, Nothing)
        Me.fraLoadRecord.Location = New System.Drawing.Point(8, 168)
        Me.fraLoadRecord.Name = "fraLoadRecord"
        Me.fraLoadRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLoadRecord.Size = New System.Drawing.Size(553, 245)
        Me.fraLoadRecord.TabIndex = 22
        Me.fraLoadRecord.TabStop = False
        Me.fraLoadRecord.Text = "Aufzeichnung laden"
        '
        'udRealTimeFactor
        '
        Me.udRealTimeFactor.Location = New System.Drawing.Point(375, 130)
        Me.udRealTimeFactor.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udRealTimeFactor.Name = "udRealTimeFactor"
        Me.udRealTimeFactor.Size = New System.Drawing.Size(81, 20)
        Me.udRealTimeFactor.TabIndex = 37
        Me.udRealTimeFactor.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udRealTimeFactor.Visible = False
        '
        'chkRecAnimation
        '
        Me.chkRecAnimation.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecAnimation.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecAnimation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecAnimation.Location = New System.Drawing.Point(392, 56)
        Me.chkRecAnimation.Name = "chkRecAnimation"
        Me.chkRecAnimation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecAnimation.Size = New System.Drawing.Size(85, 17)
        Me.chkRecAnimation.TabIndex = 23
        Me.chkRecAnimation.Text = "Animation"
        Me.chkRecAnimation.UseVisualStyleBackColor = False
        Me.chkRecAnimation.Visible = False
        '
        'cmdRecLoadData
        '
        Me.cmdRecLoadData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecLoadData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecLoadData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecLoadData.Location = New System.Drawing.Point(432, 16)
        Me.cmdRecLoadData.Name = "cmdRecLoadData"
        Me.cmdRecLoadData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecLoadData.Size = New System.Drawing.Size(113, 21)
        Me.cmdRecLoadData.TabIndex = 16
        Me.cmdRecLoadData.Text = "Daten laden"
        Me.cmdRecLoadData.UseVisualStyleBackColor = False
        '
        'txtLoadScanRate
        '
        Me.txtLoadScanRate.AcceptsReturn = True
        Me.txtLoadScanRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoadScanRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoadScanRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoadScanRate.Location = New System.Drawing.Point(144, 16)
        Me.txtLoadScanRate.MaxLength = 0
        Me.txtLoadScanRate.Name = "txtLoadScanRate"
        Me.txtLoadScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoadScanRate.Size = New System.Drawing.Size(53, 20)
        Me.txtLoadScanRate.TabIndex = 15
        '
        'lvwRecords
        '
        Me.lvwRecords.BackColor = System.Drawing.SystemColors.Window
        Me.lvwRecords.CheckBoxes = True
        Me.lvwRecords.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwRecords_ColumnHeader_1, Me._lvwRecords_ColumnHeader_2, Me._lvwRecords_ColumnHeader_3, Me._lvwRecords_ColumnHeader_4, Me._lvwRecords_ColumnHeader_5})
        Me.lvwRecords.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwRecords.FullRowSelect = True
        Me.lvwRecords.GridLines = True
        Me.lvwRecords.HideSelection = False
        Me.lvwRecords.LabelWrap = False
        Me.lvwRecords.Location = New System.Drawing.Point(8, 44)
        Me.lvwRecords.Name = "lvwRecords"
        Me.lvwRecords.OwnerDraw = True
        Me.lvwRecords.Size = New System.Drawing.Size(537, 192)
        Me.lvwRecords.TabIndex = 116
        Me.lvwRecords.UseCompatibleStateImageBehavior = False
        Me.lvwRecords.View = System.Windows.Forms.View.Details
        '
        '_lvwRecords_ColumnHeader_1
        '
        Me._lvwRecords_ColumnHeader_1.Text = "CurveNum"
        Me._lvwRecords_ColumnHeader_1.Width = 153
        '
        '_lvwRecords_ColumnHeader_2
        '
        Me._lvwRecords_ColumnHeader_2.Text = "ParamNum"
        Me._lvwRecords_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lvwRecords_ColumnHeader_2.Width = 153
        '
        '_lvwRecords_ColumnHeader_3
        '
        Me._lvwRecords_ColumnHeader_3.Text = "ParamName"
        Me._lvwRecords_ColumnHeader_3.Width = 287
        '
        '_lvwRecords_ColumnHeader_4
        '
        Me._lvwRecords_ColumnHeader_4.Text = "ParamX"
        Me._lvwRecords_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lvwRecords_ColumnHeader_4.Width = 153
        '
        '_lvwRecords_ColumnHeader_5
        '
        Me._lvwRecords_ColumnHeader_5.Text = "Leer"
        Me._lvwRecords_ColumnHeader_5.Width = 170
        '
        'lblRealTime
        '
        Me.lblRealTime.AutoSize = True
        Me.lblRealTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRealTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRealTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRealTime, Nothing)
        Me.lblColor.SetIndex(Me.lblRealTime, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRealTime, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRealTime, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRealTime, Nothing)
        Me.lblRealTime.Location = New System.Drawing.Point(392, 84)
        Me.lblRealTime.Name = "lblRealTime"
        Me.lblRealTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRealTime.Size = New System.Drawing.Size(85, 13)
        Me.lblRealTime.TabIndex = 28
        Me.lblRealTime.Text = "RealTimeFactor:"
        Me.lblRealTime.Visible = False
        '
        '_lblScanRateUnit_0
        '
        Me._lblScanRateUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblScanRateUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScanRateUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblScanRateUnit_0, Nothing)
        Me.lblColor.SetIndex(Me._lblScanRateUnit_0, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblScanRateUnit_0, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblScanRateUnit_0, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblScanRateUnit_0, Nothing)
        Me._lblScanRateUnit_0.Location = New System.Drawing.Point(202, 22)
        Me._lblScanRateUnit_0.Name = "_lblScanRateUnit_0"
        Me._lblScanRateUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScanRateUnit_0.Size = New System.Drawing.Size(25, 13)
        Me._lblScanRateUnit_0.TabIndex = 27
        Me._lblScanRateUnit_0.Text = "ms"
        '
        'lblLoadScanRate
        '
        Me.lblLoadScanRate.AutoSize = True
        Me.lblLoadScanRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoadScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoadScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblLoadScanRate, Nothing)
        Me.lblColor.SetIndex(Me.lblLoadScanRate, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblLoadScanRate, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblLoadScanRate, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblLoadScanRate, Nothing)
        Me.lblLoadScanRate.Location = New System.Drawing.Point(14, 22)
        Me.lblLoadScanRate.Name = "lblLoadScanRate"
        Me.lblLoadScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoadScanRate.Size = New System.Drawing.Size(85, 13)
        Me.lblLoadScanRate.TabIndex = 26
        Me.lblLoadScanRate.Text = "Load ScanRate:"
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblSelect, Nothing)
        Me.lblColor.SetIndex(Me.lblSelect, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblSelect, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblSelect, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblSelect, Nothing)
        Me.lblSelect.Location = New System.Drawing.Point(14, 22)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect.Size = New System.Drawing.Size(88, 13)
        Me.lblSelect.TabIndex = 35
        Me.lblSelect.Text = "Select Curve No:"
        '
        'fraFile
        '
        Me.fraFile.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraFile.BackColor = System.Drawing.SystemColors.Control
        Me.fraFile.Controls.Add(Me.cmdRecBrowse)
        Me.fraFile.Controls.Add(Me.txtRecFileName)
        Me.fraFile.Controls.Add(Me.cmdSaveCurrentData)
        Me.fraFile.Controls.Add(Me.cmdGetFileInfo)
        Me.fraFile.Controls.Add(Me.lblCurves)
        Me.fraFile.Controls.Add(Me.lblRecFileName)
        Me.fraFile.Controls.Add(Me.lblNoOfCurves)
        Me.fraFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraFile, Nothing)
        Me.fraFile.Location = New System.Drawing.Point(0, 201)
        Me.fraFile.Name = "fraFile"
        Me.fraFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFile.Size = New System.Drawing.Size(586, 73)
        Me.fraFile.TabIndex = 42
        Me.fraFile.TabStop = False
        Me.fraFile.Text = "Datei"
        '
        'cmdRecBrowse
        '
        Me.cmdRecBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecBrowse.Location = New System.Drawing.Point(440, 16)
        Me.cmdRecBrowse.Name = "cmdRecBrowse"
        Me.cmdRecBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecBrowse.Size = New System.Drawing.Size(121, 21)
        Me.cmdRecBrowse.TabIndex = 8
        Me.cmdRecBrowse.Text = "Browse"
        Me.cmdRecBrowse.UseVisualStyleBackColor = False
        '
        'txtRecFileName
        '
        Me.txtRecFileName.AcceptsReturn = True
        Me.txtRecFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecFileName.Enabled = False
        Me.txtRecFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecFileName.Location = New System.Drawing.Point(148, 16)
        Me.txtRecFileName.MaxLength = 0
        Me.txtRecFileName.Name = "txtRecFileName"
        Me.txtRecFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecFileName.Size = New System.Drawing.Size(283, 20)
        Me.txtRecFileName.TabIndex = 7
        Me.txtRecFileName.TabStop = False
        '
        'cmdSaveCurrentData
        '
        Me.cmdSaveCurrentData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveCurrentData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveCurrentData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveCurrentData.Location = New System.Drawing.Point(276, 44)
        Me.cmdSaveCurrentData.Name = "cmdSaveCurrentData"
        Me.cmdSaveCurrentData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveCurrentData.Size = New System.Drawing.Size(155, 21)
        Me.cmdSaveCurrentData.TabIndex = 10
        Me.cmdSaveCurrentData.Text = "Save Current Data"
        Me.cmdSaveCurrentData.UseVisualStyleBackColor = False
        '
        'cmdGetFileInfo
        '
        Me.cmdGetFileInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGetFileInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetFileInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetFileInfo.Location = New System.Drawing.Point(440, 44)
        Me.cmdGetFileInfo.Name = "cmdGetFileInfo"
        Me.cmdGetFileInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetFileInfo.Size = New System.Drawing.Size(121, 21)
        Me.cmdGetFileInfo.TabIndex = 9
        Me.cmdGetFileInfo.Text = "Get FileInfo >>"
        Me.cmdGetFileInfo.UseVisualStyleBackColor = False
        '
        'lblCurves
        '
        Me.lblCurves.AutoSize = True
        Me.lblCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblCurves, Nothing)
        Me.lblColor.SetIndex(Me.lblCurves, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblCurves, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblCurves, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblCurves, Nothing)
        Me.lblCurves.Location = New System.Drawing.Point(14, 48)
        Me.lblCurves.Name = "lblCurves"
        Me.lblCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurves.Size = New System.Drawing.Size(140, 13)
        Me.lblCurves.TabIndex = 39
        Me.lblCurves.Text = "Anzahl der Aufzeichnungen:"
        '
        'lblRecFileName
        '
        Me.lblRecFileName.AutoSize = True
        Me.lblRecFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecFileName, Nothing)
        Me.lblColor.SetIndex(Me.lblRecFileName, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecFileName, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecFileName, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecFileName, Nothing)
        Me.lblRecFileName.Location = New System.Drawing.Point(14, 23)
        Me.lblRecFileName.Name = "lblRecFileName"
        Me.lblRecFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecFileName.Size = New System.Drawing.Size(52, 13)
        Me.lblRecFileName.TabIndex = 38
        Me.lblRecFileName.Text = "Filename:"
        '
        'lblNoOfCurves
        '
        Me.lblNoOfCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lblNoOfCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoOfCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblNoOfCurves, Nothing)
        Me.lblColor.SetIndex(Me.lblNoOfCurves, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblNoOfCurves, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblNoOfCurves, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblNoOfCurves, Nothing)
        Me.lblNoOfCurves.Location = New System.Drawing.Point(169, 48)
        Me.lblNoOfCurves.Name = "lblNoOfCurves"
        Me.lblNoOfCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoOfCurves.Size = New System.Drawing.Size(53, 17)
        Me.lblNoOfCurves.TabIndex = 37
        '
        'fraOptions
        '
        Me.fraOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptions.Controls.Add(Me.lblIntervallDuration)
        Me.fraOptions.Controls.Add(Me.lblWindowDuration)
        Me.fraOptions.Controls.Add(Me.txtIntervallDuration)
        Me.fraOptions.Controls.Add(Me.txtIntervall)
        Me.fraOptions.Controls.Add(Me.txtWindowDuration)
        Me.fraOptions.Controls.Add(Me.dtPickerWindowStart)
        Me.fraOptions.Controls.Add(Me.chkRecordingIntervall)
        Me.fraOptions.Controls.Add(Me.chkRecordingWindow)
        Me.fraOptions.Controls.Add(Me.fraRingBuffer)
        Me.fraOptions.Controls.Add(Me.lblRecScanRate)
        Me.fraOptions.Controls.Add(Me.chkAutoFileName)
        Me.fraOptions.Controls.Add(Me._lblScanRateUnit_2)
        Me.fraOptions.Controls.Add(Me.chkBinRec)
        Me.fraOptions.Controls.Add(Me.txtRecScanRate)
        Me.fraOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraOptions, Nothing)
        Me.fraOptions.Location = New System.Drawing.Point(0, 0)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(586, 201)
        Me.fraOptions.TabIndex = 40
        Me.fraOptions.TabStop = False
        Me.fraOptions.Text = "Options"
        '
        'txtIntervallDuration
        '
        Me.txtIntervallDuration.Location = New System.Drawing.Point(306, 169)
        Me.txtIntervallDuration.Mask = "00:00:00"
        Me.txtIntervallDuration.Name = "txtIntervallDuration"
        Me.txtIntervallDuration.Size = New System.Drawing.Size(61, 20)
        Me.txtIntervallDuration.TabIndex = 205
        '
        'txtIntervall
        '
        Me.txtIntervall.Location = New System.Drawing.Point(172, 169)
        Me.txtIntervall.Mask = "00:00:00"
        Me.txtIntervall.Name = "txtIntervall"
        Me.txtIntervall.Size = New System.Drawing.Size(61, 20)
        Me.txtIntervall.TabIndex = 204
        '
        'txtWindowDuration
        '
        Me.txtWindowDuration.Location = New System.Drawing.Point(400, 143)
        Me.txtWindowDuration.Mask = "00:00:00"
        Me.txtWindowDuration.Name = "txtWindowDuration"
        Me.txtWindowDuration.Size = New System.Drawing.Size(61, 20)
        Me.txtWindowDuration.TabIndex = 203
        '
        'dtPickerWindowStart
        '
        Me.dtPickerWindowStart.CustomFormat = ""
        Me.dtPickerWindowStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPickerWindowStart.Location = New System.Drawing.Point(172, 143)
        Me.dtPickerWindowStart.Name = "dtPickerWindowStart"
        Me.dtPickerWindowStart.ShowUpDown = True
        Me.dtPickerWindowStart.Size = New System.Drawing.Size(153, 20)
        Me.dtPickerWindowStart.TabIndex = 201
        Me.dtPickerWindowStart.Value = New Date(2022, 9, 29, 11, 10, 0, 0)
        '
        'chkRecordingIntervall
        '
        Me.chkRecordingIntervall.AutoSize = True
        Me.chkRecordingIntervall.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecordingIntervall.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordingIntervall.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecordingIntervall.Location = New System.Drawing.Point(13, 166)
        Me.chkRecordingIntervall.Name = "chkRecordingIntervall"
        Me.chkRecordingIntervall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecordingIntervall.Size = New System.Drawing.Size(132, 17)
        Me.chkRecordingIntervall.TabIndex = 121
        Me.chkRecordingIntervall.Text = "Aufzeichnungsintervall"
        Me.chkRecordingIntervall.UseVisualStyleBackColor = False
        '
        'chkRecordingWindow
        '
        Me.chkRecordingWindow.AutoSize = True
        Me.chkRecordingWindow.BackColor = System.Drawing.SystemColors.Control
        Me.chkRecordingWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRecordingWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRecordingWindow.Location = New System.Drawing.Point(13, 143)
        Me.chkRecordingWindow.Name = "chkRecordingWindow"
        Me.chkRecordingWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecordingWindow.Size = New System.Drawing.Size(128, 17)
        Me.chkRecordingWindow.TabIndex = 120
        Me.chkRecordingWindow.Text = "Aufzeichnungsfenster"
        Me.chkRecordingWindow.UseVisualStyleBackColor = False
        '
        'fraRingBuffer
        '
        Me.fraRingBuffer.BackColor = System.Drawing.SystemColors.Control
        Me.fraRingBuffer.Controls.Add(Me.cmbBufferUnit)
        Me.fraRingBuffer.Controls.Add(Me.chkRingRec)
        Me.fraRingBuffer.Controls.Add(Me.txtRecTimeBuffer)
        Me.fraRingBuffer.Controls.Add(Me.lblMaxRecTime)
        Me.fraRingBuffer.Controls.Add(Me.lblRecTimeLimit)
        Me.fraRingBuffer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraRingBuffer, Nothing)
        Me.fraRingBuffer.Location = New System.Drawing.Point(1, 40)
        Me.fraRingBuffer.Name = "fraRingBuffer"
        Me.fraRingBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRingBuffer.Size = New System.Drawing.Size(557, 49)
        Me.fraRingBuffer.TabIndex = 119
        Me.fraRingBuffer.TabStop = False
        Me.fraRingBuffer.Text = "        "
        '
        'cmbBufferUnit
        '
        Me.cmbBufferUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBufferUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBufferUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBufferUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBufferUnit.Location = New System.Drawing.Point(200, 18)
        Me.cmbBufferUnit.Name = "cmbBufferUnit"
        Me.cmbBufferUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBufferUnit.Size = New System.Drawing.Size(81, 21)
        Me.cmbBufferUnit.TabIndex = 4
        '
        'chkRingRec
        '
        Me.chkRingRec.AutoSize = True
        Me.chkRingRec.BackColor = System.Drawing.SystemColors.Control
        Me.chkRingRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRingRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRingRec.Location = New System.Drawing.Point(12, 0)
        Me.chkRingRec.Name = "chkRingRec"
        Me.chkRingRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRingRec.Size = New System.Drawing.Size(101, 17)
        Me.chkRingRec.TabIndex = 2
        Me.chkRingRec.Text = "Ringpuffer activ"
        Me.chkRingRec.UseVisualStyleBackColor = False
        '
        'txtRecTimeBuffer
        '
        Me.txtRecTimeBuffer.AcceptsReturn = True
        Me.txtRecTimeBuffer.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecTimeBuffer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecTimeBuffer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecTimeBuffer.Location = New System.Drawing.Point(140, 18)
        Me.txtRecTimeBuffer.MaxLength = 5
        Me.txtRecTimeBuffer.Name = "txtRecTimeBuffer"
        Me.txtRecTimeBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecTimeBuffer.Size = New System.Drawing.Size(53, 20)
        Me.txtRecTimeBuffer.TabIndex = 3
        Me.txtRecTimeBuffer.Text = "000"
        Me.txtRecTimeBuffer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaxRecTime
        '
        Me.lblMaxRecTime.AutoSize = True
        Me.lblMaxRecTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxRecTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxRecTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblMaxRecTime, Nothing)
        Me.lblColor.SetIndex(Me.lblMaxRecTime, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblMaxRecTime, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblMaxRecTime, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblMaxRecTime, Nothing)
        Me.lblMaxRecTime.Location = New System.Drawing.Point(16, 24)
        Me.lblMaxRecTime.Name = "lblMaxRecTime"
        Me.lblMaxRecTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxRecTime.Size = New System.Drawing.Size(115, 13)
        Me.lblMaxRecTime.TabIndex = 115
        Me.lblMaxRecTime.Text = "Aufzeichnungsumfang:"
        '
        'lblRecTimeLimit
        '
        Me.lblRecTimeLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecTimeLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecTimeLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecTimeLimit, Nothing)
        Me.lblColor.SetIndex(Me.lblRecTimeLimit, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecTimeLimit, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecTimeLimit, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecTimeLimit, Nothing)
        Me.lblRecTimeLimit.Location = New System.Drawing.Point(438, 24)
        Me.lblRecTimeLimit.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblRecTimeLimit.Name = "lblRecTimeLimit"
        Me.lblRecTimeLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecTimeLimit.Size = New System.Drawing.Size(101, 13)
        Me.lblRecTimeLimit.TabIndex = 114
        Me.lblRecTimeLimit.Text = "( Max. 20000000 s )"
        Me.lblRecTimeLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRecScanRate
        '
        Me.lblRecScanRate.AutoSize = True
        Me.lblRecScanRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblRecScanRate, Nothing)
        Me.lblColor.SetIndex(Me.lblRecScanRate, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblRecScanRate, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblRecScanRate, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblRecScanRate, Nothing)
        Me.lblRecScanRate.Location = New System.Drawing.Point(7, 18)
        Me.lblRecScanRate.Name = "lblRecScanRate"
        Me.lblRecScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecScanRate.Size = New System.Drawing.Size(61, 13)
        Me.lblRecScanRate.TabIndex = 117
        Me.lblRecScanRate.Text = "Scan Rate:"
        '
        'chkAutoFileName
        '
        Me.chkAutoFileName.AutoSize = True
        Me.chkAutoFileName.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoFileName.Location = New System.Drawing.Point(13, 97)
        Me.chkAutoFileName.Name = "chkAutoFileName"
        Me.chkAutoFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoFileName.Size = New System.Drawing.Size(244, 17)
        Me.chkAutoFileName.TabIndex = 115
        Me.chkAutoFileName.Text = "Recorder-Datei nummer automatisch erweitern"
        Me.chkAutoFileName.UseVisualStyleBackColor = False
        '
        '_lblScanRateUnit_2
        '
        Me._lblScanRateUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblScanRateUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblScanRateUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblScanRateUnit_2, Nothing)
        Me.lblColor.SetIndex(Me._lblScanRateUnit_2, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblScanRateUnit_2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblScanRateUnit_2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblScanRateUnit_2, Nothing)
        Me._lblScanRateUnit_2.Location = New System.Drawing.Point(197, 19)
        Me._lblScanRateUnit_2.Name = "_lblScanRateUnit_2"
        Me._lblScanRateUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblScanRateUnit_2.Size = New System.Drawing.Size(25, 13)
        Me._lblScanRateUnit_2.TabIndex = 118
        Me._lblScanRateUnit_2.Text = "ms"
        '
        'chkBinRec
        '
        Me.chkBinRec.AutoSize = True
        Me.chkBinRec.BackColor = System.Drawing.SystemColors.Control
        Me.chkBinRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBinRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBinRec.Location = New System.Drawing.Point(13, 120)
        Me.chkBinRec.Name = "chkBinRec"
        Me.chkBinRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBinRec.Size = New System.Drawing.Size(162, 17)
        Me.chkBinRec.TabIndex = 116
        Me.chkBinRec.Text = "Verschlüsselte Aufzeichnung"
        Me.chkBinRec.UseVisualStyleBackColor = False
        '
        'txtRecScanRate
        '
        Me.txtRecScanRate.AcceptsReturn = True
        Me.txtRecScanRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecScanRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecScanRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecScanRate.Location = New System.Drawing.Point(141, 13)
        Me.txtRecScanRate.MaxLength = 0
        Me.txtRecScanRate.Name = "txtRecScanRate"
        Me.txtRecScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecScanRate.Size = New System.Drawing.Size(53, 20)
        Me.txtRecScanRate.TabIndex = 114
        Me.txtRecScanRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.lblCurveColor.SetIndex(Me.Label2, Nothing)
        Me.lblColor.SetIndex(Me.Label2, Nothing)
        Me.lblPrintColor.SetIndex(Me.Label2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.Label2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.Label2, Nothing)
        Me.Label2.Location = New System.Drawing.Point(-3, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 114
        '
        'tpKurven
        '
        Me.tpKurven.CaptionText = "Kurven"
        Me.tpKurven.Controls.Add(Me.Panel4)
        Me.tpKurven.Location = New System.Drawing.Point(2, 25)
        Me.tpKurven.Name = "tpKurven"
        Me.tpKurven.Size = New System.Drawing.Size(586, 702)
        Me.tpKurven.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tpKurven.TabIndex = 1
        Me.tpKurven.Text = "Kurven"
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.fraKurvenfarben)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.fraKurvenPrintFarben)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(586, 702)
        Me.Panel4.TabIndex = 0
        '
        'fraKurvenfarben
        '
        Me.fraKurvenfarben.BackColor = System.Drawing.SystemColors.Control
        Me.fraKurvenfarben.Controls.Add(Me.cmdDefaultColor)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_19)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_19)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_18)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_18)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_17)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_17)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_16)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_16)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_15)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_14)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_13)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_12)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_11)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_10)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_10)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_11)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_12)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_13)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_14)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_15)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_5)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_4)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_3)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_2)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_1)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_0)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_0)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_1)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_2)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_3)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_4)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_5)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_6)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_6)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_7)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_7)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_8)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_8)
        Me.fraKurvenfarben.Controls.Add(Me._lblColor_9)
        Me.fraKurvenfarben.Controls.Add(Me._lblCurveColor_9)
        Me.fraKurvenfarben.Dock = System.Windows.Forms.DockStyle.Left
        Me.fraKurvenfarben.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraKurvenfarben, Nothing)
        Me.fraKurvenfarben.Location = New System.Drawing.Point(404, 0)
        Me.fraKurvenfarben.Name = "fraKurvenfarben"
        Me.fraKurvenfarben.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKurvenfarben.Size = New System.Drawing.Size(182, 702)
        Me.fraKurvenfarben.TabIndex = 112
        Me.fraKurvenfarben.TabStop = False
        Me.fraKurvenfarben.Text = "Kurvenfarben"
        '
        'cmdDefaultColor
        '
        Me.cmdDefaultColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaultColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefaultColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefaultColor.Location = New System.Drawing.Point(40, 424)
        Me.cmdDefaultColor.Name = "cmdDefaultColor"
        Me.cmdDefaultColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefaultColor.Size = New System.Drawing.Size(97, 25)
        Me.cmdDefaultColor.TabIndex = 72
        Me.cmdDefaultColor.Text = "Default"
        Me.cmdDefaultColor.UseVisualStyleBackColor = False
        '
        '_lblCurveColor_19
        '
        Me._lblCurveColor_19.AutoSize = True
        Me._lblCurveColor_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_19, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_19, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_19, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_19, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_19, Nothing)
        Me._lblCurveColor_19.Location = New System.Drawing.Point(20, 404)
        Me._lblCurveColor_19.Name = "_lblCurveColor_19"
        Me._lblCurveColor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_19.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_19.TabIndex = 136
        Me._lblCurveColor_19.Text = "Kurve 20:"
        '
        '_lblColor_19
        '
        Me._lblColor_19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_19, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_19, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_19, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_19, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_19, Nothing)
        Me._lblColor_19.Location = New System.Drawing.Point(84, 404)
        Me._lblColor_19.Name = "_lblColor_19"
        Me._lblColor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_19.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_19.TabIndex = 135
        '
        '_lblCurveColor_18
        '
        Me._lblCurveColor_18.AutoSize = True
        Me._lblCurveColor_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_18, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_18, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_18, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_18, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_18, Nothing)
        Me._lblCurveColor_18.Location = New System.Drawing.Point(20, 384)
        Me._lblCurveColor_18.Name = "_lblCurveColor_18"
        Me._lblCurveColor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_18.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_18.TabIndex = 134
        Me._lblCurveColor_18.Text = "Kurve 19:"
        '
        '_lblColor_18
        '
        Me._lblColor_18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_18, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_18, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_18, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_18, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_18, Nothing)
        Me._lblColor_18.Location = New System.Drawing.Point(84, 384)
        Me._lblColor_18.Name = "_lblColor_18"
        Me._lblColor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_18.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_18.TabIndex = 133
        '
        '_lblCurveColor_17
        '
        Me._lblCurveColor_17.AutoSize = True
        Me._lblCurveColor_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_17, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_17, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_17, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_17, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_17, Nothing)
        Me._lblCurveColor_17.Location = New System.Drawing.Point(20, 364)
        Me._lblCurveColor_17.Name = "_lblCurveColor_17"
        Me._lblCurveColor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_17.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_17.TabIndex = 132
        Me._lblCurveColor_17.Text = "Kurve 18:"
        '
        '_lblColor_17
        '
        Me._lblColor_17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_17, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_17, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_17, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_17, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_17, Nothing)
        Me._lblColor_17.Location = New System.Drawing.Point(84, 364)
        Me._lblColor_17.Name = "_lblColor_17"
        Me._lblColor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_17.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_17.TabIndex = 131
        '
        '_lblCurveColor_16
        '
        Me._lblCurveColor_16.AutoSize = True
        Me._lblCurveColor_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_16, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_16, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_16, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_16, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_16, Nothing)
        Me._lblCurveColor_16.Location = New System.Drawing.Point(20, 344)
        Me._lblCurveColor_16.Name = "_lblCurveColor_16"
        Me._lblCurveColor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_16.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_16.TabIndex = 130
        Me._lblCurveColor_16.Text = "Kurve 17:"
        '
        '_lblColor_16
        '
        Me._lblColor_16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_16, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_16, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_16, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_16, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_16, Nothing)
        Me._lblColor_16.Location = New System.Drawing.Point(84, 344)
        Me._lblColor_16.Name = "_lblColor_16"
        Me._lblColor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_16.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_16.TabIndex = 129
        '
        '_lblColor_15
        '
        Me._lblColor_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_15, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_15, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_15, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_15, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_15, Nothing)
        Me._lblColor_15.Location = New System.Drawing.Point(84, 324)
        Me._lblColor_15.Name = "_lblColor_15"
        Me._lblColor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_15.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_15.TabIndex = 128
        '
        '_lblColor_14
        '
        Me._lblColor_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_14, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_14, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_14, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_14, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_14, Nothing)
        Me._lblColor_14.Location = New System.Drawing.Point(84, 304)
        Me._lblColor_14.Name = "_lblColor_14"
        Me._lblColor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_14.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_14.TabIndex = 127
        '
        '_lblColor_13
        '
        Me._lblColor_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_13, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_13, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_13, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_13, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_13, Nothing)
        Me._lblColor_13.Location = New System.Drawing.Point(84, 284)
        Me._lblColor_13.Name = "_lblColor_13"
        Me._lblColor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_13.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_13.TabIndex = 126
        '
        '_lblColor_12
        '
        Me._lblColor_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_12, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_12, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_12, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_12, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_12, Nothing)
        Me._lblColor_12.Location = New System.Drawing.Point(84, 264)
        Me._lblColor_12.Name = "_lblColor_12"
        Me._lblColor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_12.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_12.TabIndex = 125
        '
        '_lblColor_11
        '
        Me._lblColor_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_11, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_11, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_11, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_11, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_11, Nothing)
        Me._lblColor_11.Location = New System.Drawing.Point(84, 244)
        Me._lblColor_11.Name = "_lblColor_11"
        Me._lblColor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_11.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_11.TabIndex = 124
        '
        '_lblColor_10
        '
        Me._lblColor_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_10, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_10, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_10, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_10, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_10, Nothing)
        Me._lblColor_10.Location = New System.Drawing.Point(84, 224)
        Me._lblColor_10.Name = "_lblColor_10"
        Me._lblColor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_10.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_10.TabIndex = 123
        '
        '_lblCurveColor_10
        '
        Me._lblCurveColor_10.AutoSize = True
        Me._lblCurveColor_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_10, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_10, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_10, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_10, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_10, Nothing)
        Me._lblCurveColor_10.Location = New System.Drawing.Point(20, 224)
        Me._lblCurveColor_10.Name = "_lblCurveColor_10"
        Me._lblCurveColor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_10.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_10.TabIndex = 122
        Me._lblCurveColor_10.Text = "Kurve 11:"
        '
        '_lblCurveColor_11
        '
        Me._lblCurveColor_11.AutoSize = True
        Me._lblCurveColor_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_11, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_11, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_11, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_11, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_11, Nothing)
        Me._lblCurveColor_11.Location = New System.Drawing.Point(20, 244)
        Me._lblCurveColor_11.Name = "_lblCurveColor_11"
        Me._lblCurveColor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_11.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_11.TabIndex = 121
        Me._lblCurveColor_11.Text = "Kurve 12:"
        '
        '_lblCurveColor_12
        '
        Me._lblCurveColor_12.AutoSize = True
        Me._lblCurveColor_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_12, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_12, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_12, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_12, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_12, Nothing)
        Me._lblCurveColor_12.Location = New System.Drawing.Point(20, 264)
        Me._lblCurveColor_12.Name = "_lblCurveColor_12"
        Me._lblCurveColor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_12.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_12.TabIndex = 120
        Me._lblCurveColor_12.Text = "Kurve 13:"
        '
        '_lblCurveColor_13
        '
        Me._lblCurveColor_13.AutoSize = True
        Me._lblCurveColor_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_13, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_13, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_13, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_13, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_13, Nothing)
        Me._lblCurveColor_13.Location = New System.Drawing.Point(20, 284)
        Me._lblCurveColor_13.Name = "_lblCurveColor_13"
        Me._lblCurveColor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_13.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_13.TabIndex = 119
        Me._lblCurveColor_13.Text = "Kurve 14:"
        '
        '_lblCurveColor_14
        '
        Me._lblCurveColor_14.AutoSize = True
        Me._lblCurveColor_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_14, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_14, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_14, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_14, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_14, Nothing)
        Me._lblCurveColor_14.Location = New System.Drawing.Point(20, 304)
        Me._lblCurveColor_14.Name = "_lblCurveColor_14"
        Me._lblCurveColor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_14.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_14.TabIndex = 118
        Me._lblCurveColor_14.Text = "Kurve 15:"
        '
        '_lblCurveColor_15
        '
        Me._lblCurveColor_15.AutoSize = True
        Me._lblCurveColor_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_15, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_15, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_15, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_15, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_15, Nothing)
        Me._lblCurveColor_15.Location = New System.Drawing.Point(20, 324)
        Me._lblCurveColor_15.Name = "_lblCurveColor_15"
        Me._lblCurveColor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_15.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_15.TabIndex = 117
        Me._lblCurveColor_15.Text = "Kurve 16:"
        '
        '_lblCurveColor_5
        '
        Me._lblCurveColor_5.AutoSize = True
        Me._lblCurveColor_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_5, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_5, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_5, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_5, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_5, Nothing)
        Me._lblCurveColor_5.Location = New System.Drawing.Point(20, 124)
        Me._lblCurveColor_5.Name = "_lblCurveColor_5"
        Me._lblCurveColor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_5.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_5.TabIndex = 92
        Me._lblCurveColor_5.Text = "Kurve 6:"
        '
        '_lblCurveColor_4
        '
        Me._lblCurveColor_4.AutoSize = True
        Me._lblCurveColor_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_4, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_4, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_4, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_4, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_4, Nothing)
        Me._lblCurveColor_4.Location = New System.Drawing.Point(20, 104)
        Me._lblCurveColor_4.Name = "_lblCurveColor_4"
        Me._lblCurveColor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_4.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_4.TabIndex = 91
        Me._lblCurveColor_4.Text = "Kurve 5:"
        '
        '_lblCurveColor_3
        '
        Me._lblCurveColor_3.AutoSize = True
        Me._lblCurveColor_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_3, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_3, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_3, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_3, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_3, Nothing)
        Me._lblCurveColor_3.Location = New System.Drawing.Point(20, 84)
        Me._lblCurveColor_3.Name = "_lblCurveColor_3"
        Me._lblCurveColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_3.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_3.TabIndex = 90
        Me._lblCurveColor_3.Text = "Kurve 4:"
        '
        '_lblCurveColor_2
        '
        Me._lblCurveColor_2.AutoSize = True
        Me._lblCurveColor_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_2, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_2, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_2, Nothing)
        Me._lblCurveColor_2.Location = New System.Drawing.Point(20, 64)
        Me._lblCurveColor_2.Name = "_lblCurveColor_2"
        Me._lblCurveColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_2.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_2.TabIndex = 89
        Me._lblCurveColor_2.Text = "Kurve 3:"
        '
        '_lblCurveColor_1
        '
        Me._lblCurveColor_1.AutoSize = True
        Me._lblCurveColor_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_1, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_1, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_1, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_1, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_1, Nothing)
        Me._lblCurveColor_1.Location = New System.Drawing.Point(20, 44)
        Me._lblCurveColor_1.Name = "_lblCurveColor_1"
        Me._lblCurveColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_1.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_1.TabIndex = 88
        Me._lblCurveColor_1.Text = "Kurve 2:"
        '
        '_lblCurveColor_0
        '
        Me._lblCurveColor_0.AutoSize = True
        Me._lblCurveColor_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_0, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_0, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_0, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_0, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_0, Nothing)
        Me._lblCurveColor_0.Location = New System.Drawing.Point(20, 24)
        Me._lblCurveColor_0.Name = "_lblCurveColor_0"
        Me._lblCurveColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_0.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_0.TabIndex = 87
        Me._lblCurveColor_0.Text = "Kurve 1:"
        '
        '_lblColor_0
        '
        Me._lblColor_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_0, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_0, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_0, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_0, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_0, Nothing)
        Me._lblColor_0.Location = New System.Drawing.Point(84, 24)
        Me._lblColor_0.Name = "_lblColor_0"
        Me._lblColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_0.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_0.TabIndex = 86
        '
        '_lblColor_1
        '
        Me._lblColor_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_1, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_1, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_1, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_1, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_1, Nothing)
        Me._lblColor_1.Location = New System.Drawing.Point(84, 44)
        Me._lblColor_1.Name = "_lblColor_1"
        Me._lblColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_1.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_1.TabIndex = 85
        '
        '_lblColor_2
        '
        Me._lblColor_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_2, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_2, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_2, Nothing)
        Me._lblColor_2.Location = New System.Drawing.Point(84, 64)
        Me._lblColor_2.Name = "_lblColor_2"
        Me._lblColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_2.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_2.TabIndex = 84
        '
        '_lblColor_3
        '
        Me._lblColor_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_3, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_3, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_3, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_3, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_3, Nothing)
        Me._lblColor_3.Location = New System.Drawing.Point(84, 84)
        Me._lblColor_3.Name = "_lblColor_3"
        Me._lblColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_3.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_3.TabIndex = 83
        '
        '_lblColor_4
        '
        Me._lblColor_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_4, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_4, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_4, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_4, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_4, Nothing)
        Me._lblColor_4.Location = New System.Drawing.Point(84, 104)
        Me._lblColor_4.Name = "_lblColor_4"
        Me._lblColor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_4.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_4.TabIndex = 82
        '
        '_lblColor_5
        '
        Me._lblColor_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_5, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_5, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_5, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_5, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_5, Nothing)
        Me._lblColor_5.Location = New System.Drawing.Point(84, 124)
        Me._lblColor_5.Name = "_lblColor_5"
        Me._lblColor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_5.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_5.TabIndex = 81
        '
        '_lblColor_6
        '
        Me._lblColor_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_6, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_6, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_6, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_6, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_6, Nothing)
        Me._lblColor_6.Location = New System.Drawing.Point(84, 144)
        Me._lblColor_6.Name = "_lblColor_6"
        Me._lblColor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_6.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_6.TabIndex = 80
        '
        '_lblCurveColor_6
        '
        Me._lblCurveColor_6.AutoSize = True
        Me._lblCurveColor_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_6, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_6, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_6, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_6, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_6, Nothing)
        Me._lblCurveColor_6.Location = New System.Drawing.Point(20, 144)
        Me._lblCurveColor_6.Name = "_lblCurveColor_6"
        Me._lblCurveColor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_6.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_6.TabIndex = 79
        Me._lblCurveColor_6.Text = "Kurve 7:"
        '
        '_lblColor_7
        '
        Me._lblColor_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_7, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_7, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_7, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_7, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_7, Nothing)
        Me._lblColor_7.Location = New System.Drawing.Point(84, 164)
        Me._lblColor_7.Name = "_lblColor_7"
        Me._lblColor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_7.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_7.TabIndex = 78
        '
        '_lblCurveColor_7
        '
        Me._lblCurveColor_7.AutoSize = True
        Me._lblCurveColor_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_7, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_7, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_7, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_7, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_7, Nothing)
        Me._lblCurveColor_7.Location = New System.Drawing.Point(20, 164)
        Me._lblCurveColor_7.Name = "_lblCurveColor_7"
        Me._lblCurveColor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_7.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_7.TabIndex = 77
        Me._lblCurveColor_7.Text = "Kurve 8:"
        '
        '_lblColor_8
        '
        Me._lblColor_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_8, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_8, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_8, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_8, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_8, Nothing)
        Me._lblColor_8.Location = New System.Drawing.Point(84, 184)
        Me._lblColor_8.Name = "_lblColor_8"
        Me._lblColor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_8.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_8.TabIndex = 76
        '
        '_lblCurveColor_8
        '
        Me._lblCurveColor_8.AutoSize = True
        Me._lblCurveColor_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_8, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_8, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_8, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_8, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_8, Nothing)
        Me._lblCurveColor_8.Location = New System.Drawing.Point(20, 184)
        Me._lblCurveColor_8.Name = "_lblCurveColor_8"
        Me._lblCurveColor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_8.Size = New System.Drawing.Size(47, 13)
        Me._lblCurveColor_8.TabIndex = 75
        Me._lblCurveColor_8.Text = "Kurve 9:"
        '
        '_lblColor_9
        '
        Me._lblColor_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblColor_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblColor_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblColor_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblColor_9, Nothing)
        Me.lblColor.SetIndex(Me._lblColor_9, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblColor_9, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblColor_9, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblColor_9, Nothing)
        Me._lblColor_9.Location = New System.Drawing.Point(84, 204)
        Me._lblColor_9.Name = "_lblColor_9"
        Me._lblColor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblColor_9.Size = New System.Drawing.Size(87, 13)
        Me._lblColor_9.TabIndex = 74
        '
        '_lblCurveColor_9
        '
        Me._lblCurveColor_9.AutoSize = True
        Me._lblCurveColor_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurveColor_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurveColor_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurveColor_9, Nothing)
        Me.lblColor.SetIndex(Me._lblCurveColor_9, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurveColor_9, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurveColor_9, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurveColor_9, Nothing)
        Me._lblCurveColor_9.Location = New System.Drawing.Point(20, 204)
        Me._lblCurveColor_9.Name = "_lblCurveColor_9"
        Me._lblCurveColor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurveColor_9.Size = New System.Drawing.Size(53, 13)
        Me._lblCurveColor_9.TabIndex = 73
        Me._lblCurveColor_9.Text = "Kurve 10:"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.fraCurvePaint)
        Me.Panel6.Controls.Add(Me.fraCurveParams)
        Me.Panel6.Controls.Add(Me.fraParamRange)
        Me.Panel6.Controls.Add(Me.fraHintergrund)
        Me.Panel6.Controls.Add(Me.fraNoOfCurves)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(182, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(222, 702)
        Me.Panel6.TabIndex = 117
        '
        'fraCurvePaint
        '
        Me.fraCurvePaint.BackColor = System.Drawing.SystemColors.Control
        Me.fraCurvePaint.Controls.Add(Me._optCurvePaint_1)
        Me.fraCurvePaint.Controls.Add(Me._optCurvePaint_0)
        Me.fraCurvePaint.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraCurvePaint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraCurvePaint, Nothing)
        Me.fraCurvePaint.Location = New System.Drawing.Point(0, 293)
        Me.fraCurvePaint.Name = "fraCurvePaint"
        Me.fraCurvePaint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCurvePaint.Size = New System.Drawing.Size(222, 66)
        Me.fraCurvePaint.TabIndex = 113
        Me.fraCurvePaint.TabStop = False
        Me.fraCurvePaint.Text = "Darstellung"
        '
        '_optCurvePaint_1
        '
        Me._optCurvePaint_1.BackColor = System.Drawing.SystemColors.Control
        Me._optCurvePaint_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCurvePaint_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optCurvePaint_1, Nothing)
        Me.optCurvePaint.SetIndex(Me._optCurvePaint_1, Nothing)
        Me.optHintergrund.SetIndex(Me._optCurvePaint_1, Nothing)
        Me.optCrosshair.SetIndex(Me._optCurvePaint_1, Nothing)
        Me._optCurvePaint_1.Location = New System.Drawing.Point(12, 39)
        Me._optCurvePaint_1.Name = "_optCurvePaint_1"
        Me._optCurvePaint_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCurvePaint_1.Size = New System.Drawing.Size(161, 21)
        Me._optCurvePaint_1.TabIndex = 95
        Me._optCurvePaint_1.TabStop = True
        Me._optCurvePaint_1.Text = "Punkte einzeln"
        Me._optCurvePaint_1.UseVisualStyleBackColor = False
        '
        '_optCurvePaint_0
        '
        Me._optCurvePaint_0.BackColor = System.Drawing.SystemColors.Control
        Me._optCurvePaint_0.Checked = True
        Me._optCurvePaint_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCurvePaint_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optCurvePaint_0, Nothing)
        Me.optCurvePaint.SetIndex(Me._optCurvePaint_0, Nothing)
        Me.optHintergrund.SetIndex(Me._optCurvePaint_0, Nothing)
        Me.optCrosshair.SetIndex(Me._optCurvePaint_0, Nothing)
        Me._optCurvePaint_0.Location = New System.Drawing.Point(12, 18)
        Me._optCurvePaint_0.Name = "_optCurvePaint_0"
        Me._optCurvePaint_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCurvePaint_0.Size = New System.Drawing.Size(161, 21)
        Me._optCurvePaint_0.TabIndex = 94
        Me._optCurvePaint_0.TabStop = True
        Me._optCurvePaint_0.Text = "Punkte verbinden"
        Me._optCurvePaint_0.UseVisualStyleBackColor = False
        '
        'fraCurveParams
        '
        Me.fraCurveParams.BackColor = System.Drawing.SystemColors.Control
        Me.fraCurveParams.Controls.Add(Me.cmdCurveParamSave)
        Me.fraCurveParams.Controls.Add(Me.cmdCurveParamLoad)
        Me.fraCurveParams.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraCurveParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraCurveParams, Nothing)
        Me.fraCurveParams.Location = New System.Drawing.Point(0, 204)
        Me.fraCurveParams.Name = "fraCurveParams"
        Me.fraCurveParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCurveParams.Size = New System.Drawing.Size(222, 89)
        Me.fraCurveParams.TabIndex = 115
        Me.fraCurveParams.TabStop = False
        Me.fraCurveParams.Text = "Kurvenparameter"
        '
        'cmdCurveParamSave
        '
        Me.cmdCurveParamSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurveParamSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurveParamSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurveParamSave.Location = New System.Drawing.Point(28, 55)
        Me.cmdCurveParamSave.Name = "cmdCurveParamSave"
        Me.cmdCurveParamSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurveParamSave.Size = New System.Drawing.Size(129, 21)
        Me.cmdCurveParamSave.TabIndex = 101
        Me.cmdCurveParamSave.Text = "Speichern"
        Me.cmdCurveParamSave.UseVisualStyleBackColor = False
        '
        'cmdCurveParamLoad
        '
        Me.cmdCurveParamLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurveParamLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurveParamLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurveParamLoad.Location = New System.Drawing.Point(28, 24)
        Me.cmdCurveParamLoad.Name = "cmdCurveParamLoad"
        Me.cmdCurveParamLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurveParamLoad.Size = New System.Drawing.Size(129, 21)
        Me.cmdCurveParamLoad.TabIndex = 100
        Me.cmdCurveParamLoad.Text = "Laden"
        Me.cmdCurveParamLoad.UseVisualStyleBackColor = False
        '
        'fraParamRange
        '
        Me.fraParamRange.BackColor = System.Drawing.SystemColors.Control
        Me.fraParamRange.Controls.Add(Me._optParamRange_0)
        Me.fraParamRange.Controls.Add(Me._optParamRange_1)
        Me.fraParamRange.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraParamRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraParamRange, Nothing)
        Me.fraParamRange.Location = New System.Drawing.Point(0, 123)
        Me.fraParamRange.Name = "fraParamRange"
        Me.fraParamRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraParamRange.Size = New System.Drawing.Size(222, 81)
        Me.fraParamRange.TabIndex = 116
        Me.fraParamRange.TabStop = False
        Me.fraParamRange.Text = "Parameter Range"
        '
        '_optParamRange_0
        '
        Me._optParamRange_0.BackColor = System.Drawing.SystemColors.Control
        Me._optParamRange_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParamRange_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optParamRange_0, Nothing)
        Me.optCurvePaint.SetIndex(Me._optParamRange_0, Nothing)
        Me.optHintergrund.SetIndex(Me._optParamRange_0, Nothing)
        Me.optCrosshair.SetIndex(Me._optParamRange_0, Nothing)
        Me._optParamRange_0.Location = New System.Drawing.Point(6, 18)
        Me._optParamRange_0.Name = "_optParamRange_0"
        Me._optParamRange_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParamRange_0.Size = New System.Drawing.Size(157, 35)
        Me._optParamRange_0.TabIndex = 104
        Me._optParamRange_0.TabStop = True
        Me._optParamRange_0.Text = "minimum and maximum value"
        Me._optParamRange_0.UseVisualStyleBackColor = False
        '
        '_optParamRange_1
        '
        Me._optParamRange_1.BackColor = System.Drawing.SystemColors.Control
        Me._optParamRange_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optParamRange_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optParamRange_1, Nothing)
        Me.optCurvePaint.SetIndex(Me._optParamRange_1, Nothing)
        Me.optHintergrund.SetIndex(Me._optParamRange_1, Nothing)
        Me.optCrosshair.SetIndex(Me._optParamRange_1, Nothing)
        Me._optParamRange_1.Location = New System.Drawing.Point(6, 54)
        Me._optParamRange_1.Name = "_optParamRange_1"
        Me._optParamRange_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optParamRange_1.Size = New System.Drawing.Size(157, 17)
        Me._optParamRange_1.TabIndex = 103
        Me._optParamRange_1.TabStop = True
        Me._optParamRange_1.Text = "minimum value and offset"
        Me._optParamRange_1.UseVisualStyleBackColor = False
        '
        'fraHintergrund
        '
        Me.fraHintergrund.BackColor = System.Drawing.SystemColors.Control
        Me.fraHintergrund.Controls.Add(Me._optHintergrund_1)
        Me.fraHintergrund.Controls.Add(Me._optHintergrund_0)
        Me.fraHintergrund.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraHintergrund.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraHintergrund, Nothing)
        Me.fraHintergrund.Location = New System.Drawing.Point(0, 57)
        Me.fraHintergrund.Name = "fraHintergrund"
        Me.fraHintergrund.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHintergrund.Size = New System.Drawing.Size(222, 66)
        Me.fraHintergrund.TabIndex = 111
        Me.fraHintergrund.TabStop = False
        Me.fraHintergrund.Text = "Hintergrundfarbe"
        '
        '_optHintergrund_1
        '
        Me._optHintergrund_1.BackColor = System.Drawing.SystemColors.Control
        Me._optHintergrund_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHintergrund_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optHintergrund_1, Nothing)
        Me.optCurvePaint.SetIndex(Me._optHintergrund_1, Nothing)
        Me.optHintergrund.SetIndex(Me._optHintergrund_1, Nothing)
        Me.optCrosshair.SetIndex(Me._optHintergrund_1, Nothing)
        Me._optHintergrund_1.Location = New System.Drawing.Point(6, 39)
        Me._optHintergrund_1.Name = "_optHintergrund_1"
        Me._optHintergrund_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHintergrund_1.Size = New System.Drawing.Size(165, 17)
        Me._optHintergrund_1.TabIndex = 70
        Me._optHintergrund_1.TabStop = True
        Me._optHintergrund_1.Text = "dunkel"
        Me._optHintergrund_1.UseVisualStyleBackColor = False
        '
        '_optHintergrund_0
        '
        Me._optHintergrund_0.BackColor = System.Drawing.SystemColors.Control
        Me._optHintergrund_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHintergrund_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optHintergrund_0, Nothing)
        Me.optCurvePaint.SetIndex(Me._optHintergrund_0, Nothing)
        Me.optHintergrund.SetIndex(Me._optHintergrund_0, Nothing)
        Me.optCrosshair.SetIndex(Me._optHintergrund_0, Nothing)
        Me._optHintergrund_0.Location = New System.Drawing.Point(6, 18)
        Me._optHintergrund_0.Name = "_optHintergrund_0"
        Me._optHintergrund_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHintergrund_0.Size = New System.Drawing.Size(169, 17)
        Me._optHintergrund_0.TabIndex = 69
        Me._optHintergrund_0.TabStop = True
        Me._optHintergrund_0.Text = "hell"
        Me._optHintergrund_0.UseVisualStyleBackColor = False
        '
        'fraNoOfCurves
        '
        Me.fraNoOfCurves.BackColor = System.Drawing.SystemColors.Control
        Me.fraNoOfCurves.Controls.Add(Me.udNoOfCurves)
        Me.fraNoOfCurves.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraNoOfCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraNoOfCurves, Nothing)
        Me.fraNoOfCurves.Location = New System.Drawing.Point(0, 0)
        Me.fraNoOfCurves.Name = "fraNoOfCurves"
        Me.fraNoOfCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNoOfCurves.Size = New System.Drawing.Size(222, 57)
        Me.fraNoOfCurves.TabIndex = 114
        Me.fraNoOfCurves.TabStop = False
        Me.fraNoOfCurves.Text = "Number of Curves"
        '
        'udNoOfCurves
        '
        Me.udNoOfCurves.Location = New System.Drawing.Point(15, 23)
        Me.udNoOfCurves.Name = "udNoOfCurves"
        Me.udNoOfCurves.Size = New System.Drawing.Size(65, 20)
        Me.udNoOfCurves.TabIndex = 99
        '
        'fraKurvenPrintFarben
        '
        Me.fraKurvenPrintFarben.BackColor = System.Drawing.SystemColors.Control
        Me.fraKurvenPrintFarben.Controls.Add(Me.cmdPrintColorCopy)
        Me.fraKurvenPrintFarben.Controls.Add(Me.cmdDefaultPrintColor)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_15)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_14)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_13)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_12)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_11)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_10)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_10)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_11)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_12)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_13)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_14)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_15)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_16)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_16)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_17)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_17)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_18)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_18)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_19)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_19)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_9)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_9)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_8)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_8)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_7)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_7)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_6)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_6)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_5)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_4)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_3)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_2)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_1)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblPrintColor_0)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_0)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_1)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_2)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_3)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_4)
        Me.fraKurvenPrintFarben.Controls.Add(Me._lblCurvePrintColor_5)
        Me.fraKurvenPrintFarben.Dock = System.Windows.Forms.DockStyle.Left
        Me.fraKurvenPrintFarben.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraKurvenPrintFarben, Nothing)
        Me.fraKurvenPrintFarben.Location = New System.Drawing.Point(0, 0)
        Me.fraKurvenPrintFarben.Name = "fraKurvenPrintFarben"
        Me.fraKurvenPrintFarben.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKurvenPrintFarben.Size = New System.Drawing.Size(182, 702)
        Me.fraKurvenPrintFarben.TabIndex = 110
        Me.fraKurvenPrintFarben.TabStop = False
        Me.fraKurvenPrintFarben.Text = "Kurvenfarben"
        '
        'cmdPrintColorCopy
        '
        Me.cmdPrintColorCopy.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrintColorCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintColorCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintColorCopy.Location = New System.Drawing.Point(23, 455)
        Me.cmdPrintColorCopy.Name = "cmdPrintColorCopy"
        Me.cmdPrintColorCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintColorCopy.Size = New System.Drawing.Size(148, 25)
        Me.cmdPrintColorCopy.TabIndex = 157
        Me.cmdPrintColorCopy.Text = "Copy Colors"
        Me.cmdPrintColorCopy.UseVisualStyleBackColor = False
        '
        'cmdDefaultPrintColor
        '
        Me.cmdDefaultPrintColor.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaultPrintColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefaultPrintColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefaultPrintColor.Location = New System.Drawing.Point(48, 424)
        Me.cmdDefaultPrintColor.Name = "cmdDefaultPrintColor"
        Me.cmdDefaultPrintColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefaultPrintColor.Size = New System.Drawing.Size(97, 25)
        Me.cmdDefaultPrintColor.TabIndex = 47
        Me.cmdDefaultPrintColor.Text = "Default"
        Me.cmdDefaultPrintColor.UseVisualStyleBackColor = False
        '
        '_lblCurvePrintColor_15
        '
        Me._lblCurvePrintColor_15.AutoSize = True
        Me._lblCurvePrintColor_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_15, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_15, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_15, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_15, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_15, Nothing)
        Me._lblCurvePrintColor_15.Location = New System.Drawing.Point(20, 324)
        Me._lblCurvePrintColor_15.Name = "_lblCurvePrintColor_15"
        Me._lblCurvePrintColor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_15.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_15.TabIndex = 156
        Me._lblCurvePrintColor_15.Text = "Kurve 16:"
        '
        '_lblCurvePrintColor_14
        '
        Me._lblCurvePrintColor_14.AutoSize = True
        Me._lblCurvePrintColor_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_14, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_14, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_14, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_14, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_14, Nothing)
        Me._lblCurvePrintColor_14.Location = New System.Drawing.Point(20, 304)
        Me._lblCurvePrintColor_14.Name = "_lblCurvePrintColor_14"
        Me._lblCurvePrintColor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_14.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_14.TabIndex = 155
        Me._lblCurvePrintColor_14.Text = "Kurve 15:"
        '
        '_lblCurvePrintColor_13
        '
        Me._lblCurvePrintColor_13.AutoSize = True
        Me._lblCurvePrintColor_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_13, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_13, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_13, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_13, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_13, Nothing)
        Me._lblCurvePrintColor_13.Location = New System.Drawing.Point(20, 284)
        Me._lblCurvePrintColor_13.Name = "_lblCurvePrintColor_13"
        Me._lblCurvePrintColor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_13.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_13.TabIndex = 154
        Me._lblCurvePrintColor_13.Text = "Kurve 14:"
        '
        '_lblCurvePrintColor_12
        '
        Me._lblCurvePrintColor_12.AutoSize = True
        Me._lblCurvePrintColor_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_12, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_12, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_12, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_12, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_12, Nothing)
        Me._lblCurvePrintColor_12.Location = New System.Drawing.Point(20, 264)
        Me._lblCurvePrintColor_12.Name = "_lblCurvePrintColor_12"
        Me._lblCurvePrintColor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_12.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_12.TabIndex = 153
        Me._lblCurvePrintColor_12.Text = "Kurve 13:"
        '
        '_lblCurvePrintColor_11
        '
        Me._lblCurvePrintColor_11.AutoSize = True
        Me._lblCurvePrintColor_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_11, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_11, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_11, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_11, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_11, Nothing)
        Me._lblCurvePrintColor_11.Location = New System.Drawing.Point(20, 244)
        Me._lblCurvePrintColor_11.Name = "_lblCurvePrintColor_11"
        Me._lblCurvePrintColor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_11.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_11.TabIndex = 152
        Me._lblCurvePrintColor_11.Text = "Kurve 12:"
        '
        '_lblCurvePrintColor_10
        '
        Me._lblCurvePrintColor_10.AutoSize = True
        Me._lblCurvePrintColor_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_10, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_10, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_10, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_10, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_10, Nothing)
        Me._lblCurvePrintColor_10.Location = New System.Drawing.Point(20, 224)
        Me._lblCurvePrintColor_10.Name = "_lblCurvePrintColor_10"
        Me._lblCurvePrintColor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_10.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_10.TabIndex = 151
        Me._lblCurvePrintColor_10.Text = "Kurve 11:"
        '
        '_lblPrintColor_10
        '
        Me._lblPrintColor_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_10, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_10, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_10, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_10, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_10, Nothing)
        Me._lblPrintColor_10.Location = New System.Drawing.Point(84, 224)
        Me._lblPrintColor_10.Name = "_lblPrintColor_10"
        Me._lblPrintColor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_10.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_10.TabIndex = 150
        '
        '_lblPrintColor_11
        '
        Me._lblPrintColor_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_11, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_11, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_11, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_11, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_11, Nothing)
        Me._lblPrintColor_11.Location = New System.Drawing.Point(84, 244)
        Me._lblPrintColor_11.Name = "_lblPrintColor_11"
        Me._lblPrintColor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_11.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_11.TabIndex = 149
        '
        '_lblPrintColor_12
        '
        Me._lblPrintColor_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_12, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_12, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_12, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_12, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_12, Nothing)
        Me._lblPrintColor_12.Location = New System.Drawing.Point(84, 264)
        Me._lblPrintColor_12.Name = "_lblPrintColor_12"
        Me._lblPrintColor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_12.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_12.TabIndex = 148
        '
        '_lblPrintColor_13
        '
        Me._lblPrintColor_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_13, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_13, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_13, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_13, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_13, Nothing)
        Me._lblPrintColor_13.Location = New System.Drawing.Point(84, 284)
        Me._lblPrintColor_13.Name = "_lblPrintColor_13"
        Me._lblPrintColor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_13.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_13.TabIndex = 147
        '
        '_lblPrintColor_14
        '
        Me._lblPrintColor_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_14, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_14, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_14, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_14, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_14, Nothing)
        Me._lblPrintColor_14.Location = New System.Drawing.Point(84, 304)
        Me._lblPrintColor_14.Name = "_lblPrintColor_14"
        Me._lblPrintColor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_14.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_14.TabIndex = 146
        '
        '_lblPrintColor_15
        '
        Me._lblPrintColor_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_15, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_15, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_15, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_15, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_15, Nothing)
        Me._lblPrintColor_15.Location = New System.Drawing.Point(84, 324)
        Me._lblPrintColor_15.Name = "_lblPrintColor_15"
        Me._lblPrintColor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_15.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_15.TabIndex = 145
        '
        '_lblPrintColor_16
        '
        Me._lblPrintColor_16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_16, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_16, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_16, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_16, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_16, Nothing)
        Me._lblPrintColor_16.Location = New System.Drawing.Point(84, 344)
        Me._lblPrintColor_16.Name = "_lblPrintColor_16"
        Me._lblPrintColor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_16.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_16.TabIndex = 144
        '
        '_lblCurvePrintColor_16
        '
        Me._lblCurvePrintColor_16.AutoSize = True
        Me._lblCurvePrintColor_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_16, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_16, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_16, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_16, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_16, Nothing)
        Me._lblCurvePrintColor_16.Location = New System.Drawing.Point(20, 346)
        Me._lblCurvePrintColor_16.Name = "_lblCurvePrintColor_16"
        Me._lblCurvePrintColor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_16.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_16.TabIndex = 143
        Me._lblCurvePrintColor_16.Text = "Kurve 17:"
        '
        '_lblPrintColor_17
        '
        Me._lblPrintColor_17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_17, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_17, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_17, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_17, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_17, Nothing)
        Me._lblPrintColor_17.Location = New System.Drawing.Point(84, 364)
        Me._lblPrintColor_17.Name = "_lblPrintColor_17"
        Me._lblPrintColor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_17.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_17.TabIndex = 142
        '
        '_lblCurvePrintColor_17
        '
        Me._lblCurvePrintColor_17.AutoSize = True
        Me._lblCurvePrintColor_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_17, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_17, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_17, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_17, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_17, Nothing)
        Me._lblCurvePrintColor_17.Location = New System.Drawing.Point(20, 364)
        Me._lblCurvePrintColor_17.Name = "_lblCurvePrintColor_17"
        Me._lblCurvePrintColor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_17.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_17.TabIndex = 141
        Me._lblCurvePrintColor_17.Text = "Kurve 18:"
        '
        '_lblPrintColor_18
        '
        Me._lblPrintColor_18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_18, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_18, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_18, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_18, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_18, Nothing)
        Me._lblPrintColor_18.Location = New System.Drawing.Point(84, 384)
        Me._lblPrintColor_18.Name = "_lblPrintColor_18"
        Me._lblPrintColor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_18.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_18.TabIndex = 140
        '
        '_lblCurvePrintColor_18
        '
        Me._lblCurvePrintColor_18.AutoSize = True
        Me._lblCurvePrintColor_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_18, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_18, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_18, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_18, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_18, Nothing)
        Me._lblCurvePrintColor_18.Location = New System.Drawing.Point(20, 384)
        Me._lblCurvePrintColor_18.Name = "_lblCurvePrintColor_18"
        Me._lblCurvePrintColor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_18.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_18.TabIndex = 139
        Me._lblCurvePrintColor_18.Text = "Kurve 19:"
        '
        '_lblPrintColor_19
        '
        Me._lblPrintColor_19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_19, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_19, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_19, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_19, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_19, Nothing)
        Me._lblPrintColor_19.Location = New System.Drawing.Point(84, 404)
        Me._lblPrintColor_19.Name = "_lblPrintColor_19"
        Me._lblPrintColor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_19.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_19.TabIndex = 138
        '
        '_lblCurvePrintColor_19
        '
        Me._lblCurvePrintColor_19.AutoSize = True
        Me._lblCurvePrintColor_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_19, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_19, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_19, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_19, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_19, Nothing)
        Me._lblCurvePrintColor_19.Location = New System.Drawing.Point(20, 404)
        Me._lblCurvePrintColor_19.Name = "_lblCurvePrintColor_19"
        Me._lblCurvePrintColor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_19.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_19.TabIndex = 137
        Me._lblCurvePrintColor_19.Text = "Kurve 20:"
        '
        '_lblCurvePrintColor_9
        '
        Me._lblCurvePrintColor_9.AutoSize = True
        Me._lblCurvePrintColor_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_9, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_9, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_9, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_9, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_9, Nothing)
        Me._lblCurvePrintColor_9.Location = New System.Drawing.Point(20, 204)
        Me._lblCurvePrintColor_9.Name = "_lblCurvePrintColor_9"
        Me._lblCurvePrintColor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_9.Size = New System.Drawing.Size(53, 13)
        Me._lblCurvePrintColor_9.TabIndex = 67
        Me._lblCurvePrintColor_9.Text = "Kurve 10:"
        '
        '_lblPrintColor_9
        '
        Me._lblPrintColor_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_9, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_9, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_9, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_9, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_9, Nothing)
        Me._lblPrintColor_9.Location = New System.Drawing.Point(84, 204)
        Me._lblPrintColor_9.Name = "_lblPrintColor_9"
        Me._lblPrintColor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_9.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_9.TabIndex = 66
        '
        '_lblCurvePrintColor_8
        '
        Me._lblCurvePrintColor_8.AutoSize = True
        Me._lblCurvePrintColor_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_8, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_8, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_8, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_8, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_8, Nothing)
        Me._lblCurvePrintColor_8.Location = New System.Drawing.Point(20, 184)
        Me._lblCurvePrintColor_8.Name = "_lblCurvePrintColor_8"
        Me._lblCurvePrintColor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_8.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_8.TabIndex = 65
        Me._lblCurvePrintColor_8.Text = "Kurve 9:"
        '
        '_lblPrintColor_8
        '
        Me._lblPrintColor_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_8, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_8, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_8, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_8, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_8, Nothing)
        Me._lblPrintColor_8.Location = New System.Drawing.Point(84, 184)
        Me._lblPrintColor_8.Name = "_lblPrintColor_8"
        Me._lblPrintColor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_8.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_8.TabIndex = 64
        '
        '_lblCurvePrintColor_7
        '
        Me._lblCurvePrintColor_7.AutoSize = True
        Me._lblCurvePrintColor_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_7, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_7, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_7, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_7, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_7, Nothing)
        Me._lblCurvePrintColor_7.Location = New System.Drawing.Point(20, 164)
        Me._lblCurvePrintColor_7.Name = "_lblCurvePrintColor_7"
        Me._lblCurvePrintColor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_7.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_7.TabIndex = 63
        Me._lblCurvePrintColor_7.Text = "Kurve 8:"
        '
        '_lblPrintColor_7
        '
        Me._lblPrintColor_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_7, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_7, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_7, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_7, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_7, Nothing)
        Me._lblPrintColor_7.Location = New System.Drawing.Point(84, 164)
        Me._lblPrintColor_7.Name = "_lblPrintColor_7"
        Me._lblPrintColor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_7.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_7.TabIndex = 62
        '
        '_lblCurvePrintColor_6
        '
        Me._lblCurvePrintColor_6.AutoSize = True
        Me._lblCurvePrintColor_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_6, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_6, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_6, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_6, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_6, Nothing)
        Me._lblCurvePrintColor_6.Location = New System.Drawing.Point(20, 146)
        Me._lblCurvePrintColor_6.Name = "_lblCurvePrintColor_6"
        Me._lblCurvePrintColor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_6.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_6.TabIndex = 61
        Me._lblCurvePrintColor_6.Text = "Kurve 7:"
        '
        '_lblPrintColor_6
        '
        Me._lblPrintColor_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_6, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_6, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_6, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_6, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_6, Nothing)
        Me._lblPrintColor_6.Location = New System.Drawing.Point(84, 144)
        Me._lblPrintColor_6.Name = "_lblPrintColor_6"
        Me._lblPrintColor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_6.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_6.TabIndex = 60
        '
        '_lblPrintColor_5
        '
        Me._lblPrintColor_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_5, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_5, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_5, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_5, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_5, Nothing)
        Me._lblPrintColor_5.Location = New System.Drawing.Point(84, 124)
        Me._lblPrintColor_5.Name = "_lblPrintColor_5"
        Me._lblPrintColor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_5.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_5.TabIndex = 59
        '
        '_lblPrintColor_4
        '
        Me._lblPrintColor_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_4, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_4, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_4, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_4, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_4, Nothing)
        Me._lblPrintColor_4.Location = New System.Drawing.Point(84, 104)
        Me._lblPrintColor_4.Name = "_lblPrintColor_4"
        Me._lblPrintColor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_4.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_4.TabIndex = 58
        '
        '_lblPrintColor_3
        '
        Me._lblPrintColor_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_3, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_3, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_3, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_3, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_3, Nothing)
        Me._lblPrintColor_3.Location = New System.Drawing.Point(84, 84)
        Me._lblPrintColor_3.Name = "_lblPrintColor_3"
        Me._lblPrintColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_3.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_3.TabIndex = 57
        '
        '_lblPrintColor_2
        '
        Me._lblPrintColor_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_2, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_2, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_2, Nothing)
        Me._lblPrintColor_2.Location = New System.Drawing.Point(84, 64)
        Me._lblPrintColor_2.Name = "_lblPrintColor_2"
        Me._lblPrintColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_2.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_2.TabIndex = 56
        '
        '_lblPrintColor_1
        '
        Me._lblPrintColor_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_1, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_1, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_1, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_1, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_1, Nothing)
        Me._lblPrintColor_1.Location = New System.Drawing.Point(84, 44)
        Me._lblPrintColor_1.Name = "_lblPrintColor_1"
        Me._lblPrintColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_1.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_1.TabIndex = 55
        '
        '_lblPrintColor_0
        '
        Me._lblPrintColor_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._lblPrintColor_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblPrintColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPrintColor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCurveColor.SetIndex(Me._lblPrintColor_0, Nothing)
        Me.lblColor.SetIndex(Me._lblPrintColor_0, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblPrintColor_0, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblPrintColor_0, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblPrintColor_0, Nothing)
        Me._lblPrintColor_0.Location = New System.Drawing.Point(84, 24)
        Me._lblPrintColor_0.Name = "_lblPrintColor_0"
        Me._lblPrintColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPrintColor_0.Size = New System.Drawing.Size(87, 13)
        Me._lblPrintColor_0.TabIndex = 54
        '
        '_lblCurvePrintColor_0
        '
        Me._lblCurvePrintColor_0.AutoSize = True
        Me._lblCurvePrintColor_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_0, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_0, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_0, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_0, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_0, Nothing)
        Me._lblCurvePrintColor_0.Location = New System.Drawing.Point(20, 24)
        Me._lblCurvePrintColor_0.Name = "_lblCurvePrintColor_0"
        Me._lblCurvePrintColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_0.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_0.TabIndex = 53
        Me._lblCurvePrintColor_0.Text = "Kurve 1:"
        '
        '_lblCurvePrintColor_1
        '
        Me._lblCurvePrintColor_1.AutoSize = True
        Me._lblCurvePrintColor_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_1, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_1, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_1, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_1, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_1, Nothing)
        Me._lblCurvePrintColor_1.Location = New System.Drawing.Point(20, 44)
        Me._lblCurvePrintColor_1.Name = "_lblCurvePrintColor_1"
        Me._lblCurvePrintColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_1.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_1.TabIndex = 52
        Me._lblCurvePrintColor_1.Text = "Kurve 2:"
        '
        '_lblCurvePrintColor_2
        '
        Me._lblCurvePrintColor_2.AutoSize = True
        Me._lblCurvePrintColor_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_2, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_2, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_2, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_2, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_2, Nothing)
        Me._lblCurvePrintColor_2.Location = New System.Drawing.Point(20, 64)
        Me._lblCurvePrintColor_2.Name = "_lblCurvePrintColor_2"
        Me._lblCurvePrintColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_2.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_2.TabIndex = 51
        Me._lblCurvePrintColor_2.Text = "Kurve 3:"
        '
        '_lblCurvePrintColor_3
        '
        Me._lblCurvePrintColor_3.AutoSize = True
        Me._lblCurvePrintColor_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_3, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_3, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_3, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_3, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_3, Nothing)
        Me._lblCurvePrintColor_3.Location = New System.Drawing.Point(20, 84)
        Me._lblCurvePrintColor_3.Name = "_lblCurvePrintColor_3"
        Me._lblCurvePrintColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_3.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_3.TabIndex = 50
        Me._lblCurvePrintColor_3.Text = "Kurve 4:"
        '
        '_lblCurvePrintColor_4
        '
        Me._lblCurvePrintColor_4.AutoSize = True
        Me._lblCurvePrintColor_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_4, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_4, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_4, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_4, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_4, Nothing)
        Me._lblCurvePrintColor_4.Location = New System.Drawing.Point(20, 104)
        Me._lblCurvePrintColor_4.Name = "_lblCurvePrintColor_4"
        Me._lblCurvePrintColor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_4.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_4.TabIndex = 49
        Me._lblCurvePrintColor_4.Text = "Kurve 5:"
        '
        '_lblCurvePrintColor_5
        '
        Me._lblCurvePrintColor_5.AutoSize = True
        Me._lblCurvePrintColor_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurvePrintColor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurvePrintColor_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me._lblCurvePrintColor_5, Nothing)
        Me.lblColor.SetIndex(Me._lblCurvePrintColor_5, Nothing)
        Me.lblPrintColor.SetIndex(Me._lblCurvePrintColor_5, Nothing)
        Me.lblScanRateUnit.SetIndex(Me._lblCurvePrintColor_5, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me._lblCurvePrintColor_5, Nothing)
        Me._lblCurvePrintColor_5.Location = New System.Drawing.Point(20, 124)
        Me._lblCurvePrintColor_5.Name = "_lblCurvePrintColor_5"
        Me._lblCurvePrintColor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurvePrintColor_5.Size = New System.Drawing.Size(47, 13)
        Me._lblCurvePrintColor_5.TabIndex = 48
        Me._lblCurvePrintColor_5.Text = "Kurve 6:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.lblCurveColor.SetIndex(Me.Label3, Nothing)
        Me.lblColor.SetIndex(Me.Label3, Nothing)
        Me.lblPrintColor.SetIndex(Me.Label3, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.Label3, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.Label3, Nothing)
        Me.Label3.Location = New System.Drawing.Point(3, 442)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "Label3"
        '
        'tpAllgemeines
        '
        Me.tpAllgemeines.CaptionText = "Allgemeines"
        Me.tpAllgemeines.Controls.Add(Me.Panel5)
        Me.tpAllgemeines.Location = New System.Drawing.Point(2, 25)
        Me.tpAllgemeines.Name = "tpAllgemeines"
        Me.tpAllgemeines.Size = New System.Drawing.Size(586, 702)
        Me.tpAllgemeines.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tpAllgemeines.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tpAllgemeines.TabIndex = 2
        Me.tpAllgemeines.Text = "Allgemeines"
        '
        'Panel5
        '
        Me.Panel5.AutoScroll = True
        Me.Panel5.Controls.Add(Me.fraSavePoints)
        Me.Panel5.Controls.Add(Me.fraCursor)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(586, 702)
        Me.Panel5.TabIndex = 0
        '
        'fraSavePoints
        '
        Me.fraSavePoints.BackColor = System.Drawing.SystemColors.Control
        Me.fraSavePoints.Controls.Add(Me.txtSavePoints)
        Me.fraSavePoints.Controls.Add(Me.lblSavePoints)
        Me.fraSavePoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraSavePoints, Nothing)
        Me.fraSavePoints.Location = New System.Drawing.Point(3, 3)
        Me.fraSavePoints.Name = "fraSavePoints"
        Me.fraSavePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSavePoints.Size = New System.Drawing.Size(298, 49)
        Me.fraSavePoints.TabIndex = 113
        Me.fraSavePoints.TabStop = False
        Me.fraSavePoints.Text = "Memory Buffer Size"
        '
        'txtSavePoints
        '
        Me.txtSavePoints.AcceptsReturn = True
        Me.txtSavePoints.BackColor = System.Drawing.SystemColors.Window
        Me.txtSavePoints.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSavePoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSavePoints.Location = New System.Drawing.Point(184, 20)
        Me.txtSavePoints.MaxLength = 0
        Me.txtSavePoints.Name = "txtSavePoints"
        Me.txtSavePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSavePoints.Size = New System.Drawing.Size(89, 20)
        Me.txtSavePoints.TabIndex = 110
        '
        'lblSavePoints
        '
        Me.lblSavePoints.AutoSize = True
        Me.lblSavePoints.BackColor = System.Drawing.SystemColors.Control
        Me.lblSavePoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSavePoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblSavePoints, Nothing)
        Me.lblColor.SetIndex(Me.lblSavePoints, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblSavePoints, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblSavePoints, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblSavePoints, Nothing)
        Me.lblSavePoints.Location = New System.Drawing.Point(12, 24)
        Me.lblSavePoints.Name = "lblSavePoints"
        Me.lblSavePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSavePoints.Size = New System.Drawing.Size(67, 13)
        Me.lblSavePoints.TabIndex = 111
        Me.lblSavePoints.Text = "Save Points:"
        '
        'fraCursor
        '
        Me.fraCursor.BackColor = System.Drawing.SystemColors.Control
        Me.fraCursor.Controls.Add(Me._optCrosshair_0)
        Me.fraCursor.Controls.Add(Me._optCrosshair_1)
        Me.fraCursor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraphOptions.SetIndex(Me.fraCursor, Nothing)
        Me.fraCursor.Location = New System.Drawing.Point(3, 59)
        Me.fraCursor.Name = "fraCursor"
        Me.fraCursor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCursor.Size = New System.Drawing.Size(298, 73)
        Me.fraCursor.TabIndex = 112
        Me.fraCursor.TabStop = False
        Me.fraCursor.Text = "y-Wert in Fadenkreuz"
        '
        '_optCrosshair_0
        '
        Me._optCrosshair_0.BackColor = System.Drawing.SystemColors.Control
        Me._optCrosshair_0.Checked = True
        Me._optCrosshair_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCrosshair_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optCrosshair_0, Nothing)
        Me.optCurvePaint.SetIndex(Me._optCrosshair_0, Nothing)
        Me.optHintergrund.SetIndex(Me._optCrosshair_0, Nothing)
        Me.optCrosshair.SetIndex(Me._optCrosshair_0, Nothing)
        Me._optCrosshair_0.Location = New System.Drawing.Point(16, 20)
        Me._optCrosshair_0.Name = "_optCrosshair_0"
        Me._optCrosshair_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCrosshair_0.Size = New System.Drawing.Size(276, 25)
        Me._optCrosshair_0.TabIndex = 108
        Me._optCrosshair_0.TabStop = True
        Me._optCrosshair_0.Text = "Aktuell"
        Me._optCrosshair_0.UseVisualStyleBackColor = False
        '
        '_optCrosshair_1
        '
        Me._optCrosshair_1.BackColor = System.Drawing.SystemColors.Control
        Me._optCrosshair_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCrosshair_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optParamRange.SetIndex(Me._optCrosshair_1, Nothing)
        Me.optCurvePaint.SetIndex(Me._optCrosshair_1, Nothing)
        Me.optHintergrund.SetIndex(Me._optCrosshair_1, Nothing)
        Me.optCrosshair.SetIndex(Me._optCrosshair_1, Nothing)
        Me._optCrosshair_1.Location = New System.Drawing.Point(16, 43)
        Me._optCrosshair_1.Name = "_optCrosshair_1"
        Me._optCrosshair_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCrosshair_1.Size = New System.Drawing.Size(276, 25)
        Me._optCrosshair_1.TabIndex = 107
        Me._optCrosshair_1.TabStop = True
        Me._optCrosshair_1.Text = "Mittelpunkt"
        Me._optCrosshair_1.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 729)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(590, 27)
        Me.Panel2.TabIndex = 2
        '
        'lblWindowDuration
        '
        Me.lblWindowDuration.AutoSize = True
        Me.lblWindowDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblWindowDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWindowDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblWindowDuration, Nothing)
        Me.lblColor.SetIndex(Me.lblWindowDuration, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblWindowDuration, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblWindowDuration, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblWindowDuration, Nothing)
        Me.lblWindowDuration.Location = New System.Drawing.Point(331, 146)
        Me.lblWindowDuration.Name = "lblWindowDuration"
        Me.lblWindowDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWindowDuration.Size = New System.Drawing.Size(50, 13)
        Me.lblWindowDuration.TabIndex = 206
        Me.lblWindowDuration.Text = "Duration:"
        Me.lblWindowDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIntervallDuration
        '
        Me.lblIntervallDuration.AutoSize = True
        Me.lblIntervallDuration.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntervallDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIntervallDuration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurveColor.SetIndex(Me.lblIntervallDuration, Nothing)
        Me.lblColor.SetIndex(Me.lblIntervallDuration, Nothing)
        Me.lblPrintColor.SetIndex(Me.lblIntervallDuration, Nothing)
        Me.lblScanRateUnit.SetIndex(Me.lblIntervallDuration, Nothing)
        Me.lblCurvePrintColor.SetIndex(Me.lblIntervallDuration, Nothing)
        Me.lblIntervallDuration.Location = New System.Drawing.Point(239, 172)
        Me.lblIntervallDuration.Name = "lblIntervallDuration"
        Me.lblIntervallDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIntervallDuration.Size = New System.Drawing.Size(50, 13)
        Me.lblIntervallDuration.TabIndex = 207
        Me.lblIntervallDuration.Text = "Duration:"
        Me.lblIntervallDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmGraphOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(590, 756)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "20000")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(114, 149)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGraphOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Optionen"
        Me.Panel1.ResumeLayout(False)
        CType(Me.tabGraphOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGraphOptions.ResumeLayout(False)
        Me.tpRecorder.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.fraRecInfo.ResumeLayout(False)
        Me.fraRecInfo.PerformLayout()
        CType(Me.udSelectCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraRecInfo2.ResumeLayout(False)
        Me.fraRecInfo2.PerformLayout()
        Me.fraLoadRecord.ResumeLayout(False)
        Me.fraLoadRecord.PerformLayout()
        CType(Me.udRealTimeFactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFile.ResumeLayout(False)
        Me.fraFile.PerformLayout()
        Me.fraOptions.ResumeLayout(False)
        Me.fraOptions.PerformLayout()
        Me.fraRingBuffer.ResumeLayout(False)
        Me.fraRingBuffer.PerformLayout()
        Me.tpKurven.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.fraKurvenfarben.ResumeLayout(False)
        Me.fraKurvenfarben.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.fraCurvePaint.ResumeLayout(False)
        Me.fraCurveParams.ResumeLayout(False)
        Me.fraParamRange.ResumeLayout(False)
        Me.fraHintergrund.ResumeLayout(False)
        Me.fraNoOfCurves.ResumeLayout(False)
        CType(Me.udNoOfCurves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraKurvenPrintFarben.ResumeLayout(False)
        Me.fraKurvenPrintFarben.PerformLayout()
        Me.tpAllgemeines.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.fraSavePoints.ResumeLayout(False)
        Me.fraSavePoints.PerformLayout()
        Me.fraCursor.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
