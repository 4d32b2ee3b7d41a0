Partial Class frmDataLogger
    Inherits HwParameters.BasicForm

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataLogger))
        Me.fraInfo = New System.Windows.Forms.GroupBox()
        Me.fraDirectory = New System.Windows.Forms.GroupBox()
        Me.tabPathToFile = New C1.Win.C1Command.C1DockingTab()
        Me.tabBaseRecord = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblPathToFile = New System.Windows.Forms.Label()
        Me.lblFilenamePattern = New System.Windows.Forms.Label()
        Me.cmdFileNameEdit = New System.Windows.Forms.Button()
        Me.lblExportPath = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.tabSnapshotRecord = New C1.Win.C1Command.C1DockingTabPage()
        Me.FlxMemoryInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxDeviceInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdClearConf = New System.Windows.Forms.Button()
        Me.fraConfInfo = New System.Windows.Forms.GroupBox()
        Me.cmdComments = New System.Windows.Forms.Button()
        Me.chkEdit = New C1.Win.C1Input.C1CheckBox()
        Me.tabRecAdditions = New C1.Win.C1Command.C1DockingTab()
        Me.tabParameters = New C1.Win.C1Command.C1DockingTabPage()
        Me.FlxParameterinfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabConditions = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.txtDuration = New System.Windows.Forms.TextBox()
        Me.flxResultConditions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlxConditions = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabEventsInRec = New C1.Win.C1Command.C1DockingTabPage()
        Me.flxEventsInRecord = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkWriteEvents = New System.Windows.Forms.CheckBox()
        Me.tabSnapShots = New C1.Win.C1Command.C1DockingTabPage()
        Me.fraSnapshotsConf = New System.Windows.Forms.GroupBox()
        Me.flxSnapShotsConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraSnapshotsInfo = New System.Windows.Forms.GroupBox()
        Me.grbRecOrDatabase = New System.Windows.Forms.GroupBox()
        Me._optDataBase = New System.Windows.Forms.RadioButton()
        Me._optRec = New System.Windows.Forms.RadioButton()
        Me.flxSnapShotsInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdDownloadLast = New System.Windows.Forms.Button()
        Me.cmdDownLoadAll = New System.Windows.Forms.Button()
        Me.tabRecSettings = New C1.Win.C1Command.C1DockingTabPage()
        Me.flwPanelInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.fraComment = New System.Windows.Forms.GroupBox()
        Me.cmdGetComment = New System.Windows.Forms.Button()
        Me.cmdMakeIdCurrent = New System.Windows.Forms.Button()
        Me.lblCurrentId = New System.Windows.Forms.Label()
        Me.cmbCollOfComments = New System.Windows.Forms.ComboBox()
        Me.txtCurrentComment = New System.Windows.Forms.TextBox()
        Me.fraInformationOfRecord = New System.Windows.Forms.GroupBox()
        Me.fraSystemRecordInfo = New System.Windows.Forms.GroupBox()
        Me.flxRecordSysInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraMain = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdGetSample = New System.Windows.Forms.Button()
        Me.cmdRestart = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.fraEdit = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdEditExport = New System.Windows.Forms.Button()
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.cmdClearEditConf = New System.Windows.Forms.Button()
        Me.FlxRecordInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdReadFile = New System.Windows.Forms.Button()
        Me.tabRecords = New C1.Win.C1Command.C1DockingTabPage()
        Me.tabEvents = New C1.Win.C1Command.C1DockingTabPage()
        Me.tmrGetEntryCount = New System.Windows.Forms.Timer(Me.components)
        Me.tabMain = New C1.Win.C1Command.C1DockingTab()
        Me.tabRecord = New C1.Win.C1Command.C1DockingTabPage()
        Me.tabRecordPriority = New C1.Win.C1Command.C1DockingTabPage()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLblInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.fraInfo.SuspendLayout()
        Me.fraDirectory.SuspendLayout()
        CType(Me.tabPathToFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPathToFile.SuspendLayout()
        Me.tabBaseRecord.SuspendLayout()
        CType(Me.FlxMemoryInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxDeviceInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraConfInfo.SuspendLayout()
        CType(Me.chkEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabRecAdditions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRecAdditions.SuspendLayout()
        Me.tabParameters.SuspendLayout()
        CType(Me.FlxParameterinfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabConditions.SuspendLayout()
        CType(Me.flxResultConditions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxConditions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEventsInRec.SuspendLayout()
        CType(Me.flxEventsInRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSnapShots.SuspendLayout()
        Me.fraSnapshotsConf.SuspendLayout()
        CType(Me.flxSnapShotsConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSnapshotsInfo.SuspendLayout()
        Me.grbRecOrDatabase.SuspendLayout()
        CType(Me.flxSnapShotsInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRecSettings.SuspendLayout()
        Me.flwPanelInfo.SuspendLayout()
        Me.fraComment.SuspendLayout()
        Me.fraInformationOfRecord.SuspendLayout()
        Me.fraSystemRecordInfo.SuspendLayout()
        CType(Me.flxRecordSysInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMain.SuspendLayout()
        Me.fraEdit.SuspendLayout()
        CType(Me.FlxRecordInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabRecord.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraInfo
        '
        Me.fraInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraInfo.Controls.Add(Me.fraDirectory)
        Me.fraInfo.Controls.Add(Me.FlxMemoryInfo)
        Me.fraInfo.Controls.Add(Me.flxDeviceInfo)
        Me.fraInfo.Location = New System.Drawing.Point(6, 7)
        Me.fraInfo.Name = "fraInfo"
        Me.fraInfo.Size = New System.Drawing.Size(968, 157)
        Me.fraInfo.TabIndex = 11
        Me.fraInfo.TabStop = False
        Me.fraInfo.Text = "Info of Device"
        '
        'fraDirectory
        '
        Me.fraDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDirectory.Controls.Add(Me.tabPathToFile)
        Me.fraDirectory.Location = New System.Drawing.Point(370, 10)
        Me.fraDirectory.Name = "fraDirectory"
        Me.fraDirectory.Size = New System.Drawing.Size(595, 100)
        Me.fraDirectory.TabIndex = 24
        Me.fraDirectory.TabStop = False
        Me.fraDirectory.Text = "Path to Export"
        '
        'tabPathToFile
        '
        Me.tabPathToFile.Controls.Add(Me.tabBaseRecord)
        Me.tabPathToFile.Controls.Add(Me.tabSnapshotRecord)
        Me.tabPathToFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPathToFile.Indent = 0
        Me.tabPathToFile.Location = New System.Drawing.Point(3, 16)
        Me.tabPathToFile.Name = "tabPathToFile"
        Me.tabPathToFile.Size = New System.Drawing.Size(589, 81)
        Me.tabPathToFile.TabIndex = 25
        Me.tabPathToFile.TabsSpacing = 1
        Me.tabPathToFile.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabBaseRecord
        '
        Me.tabBaseRecord.Controls.Add(Me.lblPathToFile)
        Me.tabBaseRecord.Controls.Add(Me.lblFilenamePattern)
        Me.tabBaseRecord.Controls.Add(Me.cmdFileNameEdit)
        Me.tabBaseRecord.Controls.Add(Me.lblExportPath)
        Me.tabBaseRecord.Controls.Add(Me.lblFileName)
        Me.tabBaseRecord.Controls.Add(Me.cmdBrowse)
        Me.tabBaseRecord.Location = New System.Drawing.Point(1, 24)
        Me.tabBaseRecord.Name = "tabBaseRecord"
        Me.tabBaseRecord.Size = New System.Drawing.Size(587, 56)
        Me.tabBaseRecord.TabIndex = 0
        Me.tabBaseRecord.Text = "Base"
        '
        'lblPathToFile
        '
        Me.lblPathToFile.AutoSize = True
        Me.lblPathToFile.Location = New System.Drawing.Point(7, 11)
        Me.lblPathToFile.Name = "lblPathToFile"
        Me.lblPathToFile.Size = New System.Drawing.Size(60, 13)
        Me.lblPathToFile.TabIndex = 5
        Me.lblPathToFile.Text = "Path to File"
        '
        'lblFilenamePattern
        '
        Me.lblFilenamePattern.AutoSize = True
        Me.lblFilenamePattern.Location = New System.Drawing.Point(4, 36)
        Me.lblFilenamePattern.Name = "lblFilenamePattern"
        Me.lblFilenamePattern.Size = New System.Drawing.Size(85, 13)
        Me.lblFilenamePattern.TabIndex = 4
        Me.lblFilenamePattern.Text = "Filename pattern"
        '
        'cmdFileNameEdit
        '
        Me.cmdFileNameEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFileNameEdit.Location = New System.Drawing.Point(445, 32)
        Me.cmdFileNameEdit.Name = "cmdFileNameEdit"
        Me.cmdFileNameEdit.Size = New System.Drawing.Size(135, 21)
        Me.cmdFileNameEdit.TabIndex = 2
        Me.cmdFileNameEdit.Text = "Change File name"
        Me.cmdFileNameEdit.UseVisualStyleBackColor = True
        '
        'lblExportPath
        '
        Me.lblExportPath.AutoEllipsis = True
        Me.lblExportPath.Location = New System.Drawing.Point(141, 11)
        Me.lblExportPath.Name = "lblExportPath"
        Me.lblExportPath.Size = New System.Drawing.Size(285, 18)
        Me.lblExportPath.TabIndex = 1
        '
        'lblFileName
        '
        Me.lblFileName.AutoEllipsis = True
        Me.lblFileName.Location = New System.Drawing.Point(141, 36)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(288, 18)
        Me.lblFileName.TabIndex = 3
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.Location = New System.Drawing.Point(444, 4)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(135, 21)
        Me.cmdBrowse.TabIndex = 0
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'tabSnapshotRecord
        '
        Me.tabSnapshotRecord.Location = New System.Drawing.Point(1, 24)
        Me.tabSnapshotRecord.Name = "tabSnapshotRecord"
        Me.tabSnapshotRecord.Size = New System.Drawing.Size(587, 56)
        Me.tabSnapshotRecord.TabIndex = 1
        Me.tabSnapshotRecord.Text = "Snapshot"
        '
        'FlxMemoryInfo
        '
        Me.FlxMemoryInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlxMemoryInfo.ColumnInfo = "5,1,0,0,0,95,Columns:"
        Me.FlxMemoryInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.FlxMemoryInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxMemoryInfo.ColumnPickerInfo.ShowToolButton = False
        Me.FlxMemoryInfo.Location = New System.Drawing.Point(370, 111)
        Me.FlxMemoryInfo.Name = "FlxMemoryInfo"
        Me.FlxMemoryInfo.Rows.Count = 1
        Me.FlxMemoryInfo.Rows.DefaultSize = 19
        Me.FlxMemoryInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxMemoryInfo.Size = New System.Drawing.Size(595, 21)
        Me.FlxMemoryInfo.TabIndex = 17
        Me.FlxMemoryInfo.Visible = False
        '
        'flxDeviceInfo
        '
        Me.flxDeviceInfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxDeviceInfo.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.flxDeviceInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxDeviceInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxDeviceInfo.ColumnPickerInfo.ShowToolButton = False
        Me.flxDeviceInfo.Location = New System.Drawing.Point(6, 17)
        Me.flxDeviceInfo.Name = "flxDeviceInfo"
        Me.flxDeviceInfo.Rows.Count = 7
        Me.flxDeviceInfo.Rows.DefaultSize = 19
        Me.flxDeviceInfo.Rows.Fixed = 0
        Me.flxDeviceInfo.Rows.GlyphRow = 0
        Me.flxDeviceInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxDeviceInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.flxDeviceInfo.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxDeviceInfo.Size = New System.Drawing.Size(355, 133)
        Me.flxDeviceInfo.TabIndex = 5
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(883, 621)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(91, 21)
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdClearConf
        '
        Me.cmdClearConf.Location = New System.Drawing.Point(325, 3)
        Me.cmdClearConf.Name = "cmdClearConf"
        Me.cmdClearConf.Size = New System.Drawing.Size(155, 21)
        Me.cmdClearConf.TabIndex = 14
        Me.cmdClearConf.Text = "Clear Configuration"
        Me.cmdClearConf.UseVisualStyleBackColor = True
        '
        'fraConfInfo
        '
        Me.fraConfInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraConfInfo.Controls.Add(Me.cmdComments)
        Me.fraConfInfo.Controls.Add(Me.chkEdit)
        Me.fraConfInfo.Controls.Add(Me.tabRecAdditions)
        Me.fraConfInfo.Controls.Add(Me.fraMain)
        Me.fraConfInfo.Controls.Add(Me.fraEdit)
        Me.fraConfInfo.Controls.Add(Me.FlxRecordInfo)
        Me.fraConfInfo.Location = New System.Drawing.Point(6, 164)
        Me.fraConfInfo.Name = "fraConfInfo"
        Me.fraConfInfo.Size = New System.Drawing.Size(970, 423)
        Me.fraConfInfo.TabIndex = 16
        Me.fraConfInfo.TabStop = False
        Me.fraConfInfo.Text = "Configuration Info"
        '
        'cmdComments
        '
        Me.cmdComments.Location = New System.Drawing.Point(804, 16)
        Me.cmdComments.Name = "cmdComments"
        Me.cmdComments.Size = New System.Drawing.Size(155, 21)
        Me.cmdComments.TabIndex = 29
        Me.cmdComments.Text = "Comments Settings"
        Me.cmdComments.UseVisualStyleBackColor = True
        '
        'chkEdit
        '
        Me.chkEdit.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkEdit.AutoCheck = False
        Me.chkEdit.BackColor = System.Drawing.SystemColors.Control
        Me.chkEdit.BorderColor = System.Drawing.Color.Empty
        Me.chkEdit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEdit.Location = New System.Drawing.Point(9, 16)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Size = New System.Drawing.Size(135, 21)
        Me.chkEdit.TabIndex = 22
        Me.chkEdit.Text = "Edit Configuration"
        Me.chkEdit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkEdit.UseVisualStyleBackColor = True
        Me.chkEdit.Value = False
        '
        'tabRecAdditions
        '
        Me.tabRecAdditions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabRecAdditions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tabRecAdditions.Controls.Add(Me.tabParameters)
        Me.tabRecAdditions.Controls.Add(Me.tabConditions)
        Me.tabRecAdditions.Controls.Add(Me.tabEventsInRec)
        Me.tabRecAdditions.Controls.Add(Me.tabSnapShots)
        Me.tabRecAdditions.Controls.Add(Me.tabRecSettings)
        Me.tabRecAdditions.Location = New System.Drawing.Point(6, 184)
        Me.tabRecAdditions.Name = "tabRecAdditions"
        Me.tabRecAdditions.Size = New System.Drawing.Size(958, 237)
        Me.tabRecAdditions.TabIndex = 17
        Me.tabRecAdditions.TabsCanFocus = False
        Me.tabRecAdditions.TabsSpacing = 0
        Me.tabRecAdditions.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabParameters
        '
        Me.tabParameters.Controls.Add(Me.FlxParameterinfo)
        Me.tabParameters.Location = New System.Drawing.Point(0, 24)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Size = New System.Drawing.Size(958, 213)
        Me.tabParameters.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabParameters.TabIndex = 0
        Me.tabParameters.Text = "Parameters"
        '
        'FlxParameterinfo
        '
        Me.FlxParameterinfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlxParameterinfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxParameterinfo.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxParameterinfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.FlxParameterinfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxParameterinfo.ColumnPickerInfo.ShowToolButton = False
        Me.FlxParameterinfo.Location = New System.Drawing.Point(3, 0)
        Me.FlxParameterinfo.Name = "FlxParameterinfo"
        Me.FlxParameterinfo.Rows.Count = 11
        Me.FlxParameterinfo.Rows.DefaultSize = 19
        Me.FlxParameterinfo.Rows.Fixed = 0
        Me.FlxParameterinfo.Rows.GlyphRow = 0
        Me.FlxParameterinfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxParameterinfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.FlxParameterinfo.Size = New System.Drawing.Size(950, 211)
        Me.FlxParameterinfo.TabIndex = 2
        '
        'tabConditions
        '
        Me.tabConditions.Controls.Add(Me.lblDuration)
        Me.tabConditions.Controls.Add(Me.txtDuration)
        Me.tabConditions.Controls.Add(Me.flxResultConditions)
        Me.tabConditions.Controls.Add(Me.FlxConditions)
        Me.tabConditions.Location = New System.Drawing.Point(0, 24)
        Me.tabConditions.Name = "tabConditions"
        Me.tabConditions.Size = New System.Drawing.Size(958, 213)
        Me.tabConditions.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabConditions.TabIndex = 1
        Me.tabConditions.Text = "Conditions"
        '
        'lblDuration
        '
        Me.lblDuration.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDuration.Location = New System.Drawing.Point(781, 190)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(100, 20)
        Me.lblDuration.TabIndex = 5
        Me.lblDuration.Text = "Duration, s"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDuration
        '
        Me.txtDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDuration.Location = New System.Drawing.Point(888, 190)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(63, 20)
        Me.txtDuration.TabIndex = 4
        '
        'flxResultConditions
        '
        Me.flxResultConditions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxResultConditions.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxResultConditions.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.flxResultConditions.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxResultConditions.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxResultConditions.ColumnPickerInfo.ShowToolButton = False
        Me.flxResultConditions.Location = New System.Drawing.Point(3, 171)
        Me.flxResultConditions.Name = "flxResultConditions"
        Me.flxResultConditions.Rows.Count = 2
        Me.flxResultConditions.Rows.DefaultSize = 19
        Me.flxResultConditions.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.flxResultConditions.Size = New System.Drawing.Size(950, 40)
        Me.flxResultConditions.TabIndex = 0
        '
        'FlxConditions
        '
        Me.FlxConditions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlxConditions.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxConditions.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxConditions.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.FlxConditions.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxConditions.ColumnPickerInfo.ShowToolButton = False
        Me.FlxConditions.Location = New System.Drawing.Point(3, 0)
        Me.FlxConditions.Name = "FlxConditions"
        Me.FlxConditions.Rows.Count = 9
        Me.FlxConditions.Rows.DefaultSize = 19
        Me.FlxConditions.Rows.Fixed = 0
        Me.FlxConditions.Rows.GlyphRow = 0
        Me.FlxConditions.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxConditions.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.FlxConditions.Size = New System.Drawing.Size(950, 173)
        Me.FlxConditions.TabIndex = 3
        '
        'tabEventsInRec
        '
        Me.tabEventsInRec.Controls.Add(Me.flxEventsInRecord)
        Me.tabEventsInRec.Controls.Add(Me.chkWriteEvents)
        Me.tabEventsInRec.Location = New System.Drawing.Point(0, 24)
        Me.tabEventsInRec.Name = "tabEventsInRec"
        Me.tabEventsInRec.Size = New System.Drawing.Size(958, 213)
        Me.tabEventsInRec.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabEventsInRec.TabIndex = 2
        Me.tabEventsInRec.Text = "Events in Record"
        '
        'flxEventsInRecord
        '
        Me.flxEventsInRecord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxEventsInRecord.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxEventsInRecord.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.flxEventsInRecord.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxEventsInRecord.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxEventsInRecord.ColumnPickerInfo.ShowToolButton = False
        Me.flxEventsInRecord.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.flxEventsInRecord.Location = New System.Drawing.Point(3, 0)
        Me.flxEventsInRecord.Name = "flxEventsInRecord"
        Me.flxEventsInRecord.Rows.Count = 11
        Me.flxEventsInRecord.Rows.DefaultSize = 19
        Me.flxEventsInRecord.Rows.GlyphRow = 0
        Me.flxEventsInRecord.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxEventsInRecord.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.flxEventsInRecord.Size = New System.Drawing.Size(950, 192)
        Me.flxEventsInRecord.TabIndex = 3
        '
        'chkWriteEvents
        '
        Me.chkWriteEvents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWriteEvents.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWriteEvents.Location = New System.Drawing.Point(460, 195)
        Me.chkWriteEvents.Name = "chkWriteEvents"
        Me.chkWriteEvents.Size = New System.Drawing.Size(474, 17)
        Me.chkWriteEvents.TabIndex = 27
        Me.chkWriteEvents.Text = "Chk"
        Me.chkWriteEvents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWriteEvents.UseVisualStyleBackColor = True
        '
        'tabSnapShots
        '
        Me.tabSnapShots.Controls.Add(Me.fraSnapshotsConf)
        Me.tabSnapShots.Controls.Add(Me.fraSnapshotsInfo)
        Me.tabSnapShots.Location = New System.Drawing.Point(0, 24)
        Me.tabSnapShots.Name = "tabSnapShots"
        Me.tabSnapShots.Size = New System.Drawing.Size(958, 213)
        Me.tabSnapShots.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabSnapShots.TabIndex = 3
        Me.tabSnapShots.Text = "Snapshots"
        '
        'fraSnapshotsConf
        '
        Me.fraSnapshotsConf.Controls.Add(Me.flxSnapShotsConfig)
        Me.fraSnapshotsConf.Location = New System.Drawing.Point(3, 3)
        Me.fraSnapshotsConf.Name = "fraSnapshotsConf"
        Me.fraSnapshotsConf.Size = New System.Drawing.Size(295, 211)
        Me.fraSnapshotsConf.TabIndex = 27
        Me.fraSnapshotsConf.TabStop = False
        Me.fraSnapshotsConf.Text = "Snapshots Configuration"
        '
        'flxSnapShotsConfig
        '
        Me.flxSnapShotsConfig.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxSnapShotsConfig.ColumnInfo = "10,0,0,0,0,95,Columns:"
        Me.flxSnapShotsConfig.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxSnapShotsConfig.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxSnapShotsConfig.ColumnPickerInfo.ShowToolButton = False
        Me.flxSnapShotsConfig.Location = New System.Drawing.Point(6, 16)
        Me.flxSnapShotsConfig.Name = "flxSnapShotsConfig"
        Me.flxSnapShotsConfig.Rows.Count = 10
        Me.flxSnapShotsConfig.Rows.DefaultSize = 19
        Me.flxSnapShotsConfig.Rows.Fixed = 0
        Me.flxSnapShotsConfig.Rows.GlyphRow = 0
        Me.flxSnapShotsConfig.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxSnapShotsConfig.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.flxSnapShotsConfig.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxSnapShotsConfig.Size = New System.Drawing.Size(283, 192)
        Me.flxSnapShotsConfig.TabIndex = 25
        '
        'fraSnapshotsInfo
        '
        Me.fraSnapshotsInfo.Controls.Add(Me.grbRecOrDatabase)
        Me.fraSnapshotsInfo.Controls.Add(Me.flxSnapShotsInfo)
        Me.fraSnapshotsInfo.Controls.Add(Me.cmdDownloadLast)
        Me.fraSnapshotsInfo.Controls.Add(Me.cmdDownLoadAll)
        Me.fraSnapshotsInfo.Location = New System.Drawing.Point(303, 3)
        Me.fraSnapshotsInfo.Name = "fraSnapshotsInfo"
        Me.fraSnapshotsInfo.Size = New System.Drawing.Size(658, 211)
        Me.fraSnapshotsInfo.TabIndex = 29
        Me.fraSnapshotsInfo.TabStop = False
        Me.fraSnapshotsInfo.Text = "Snapshots Info"
        '
        'grbRecOrDatabase
        '
        Me.grbRecOrDatabase.Controls.Add(Me._optDataBase)
        Me.grbRecOrDatabase.Controls.Add(Me._optRec)
        Me.grbRecOrDatabase.Location = New System.Drawing.Point(516, 84)
        Me.grbRecOrDatabase.Name = "grbRecOrDatabase"
        Me.grbRecOrDatabase.Size = New System.Drawing.Size(128, 61)
        Me.grbRecOrDatabase.TabIndex = 28
        Me.grbRecOrDatabase.TabStop = False
        Me.grbRecOrDatabase.Text = "Save in "
        '
        '_optDataBase
        '
        Me._optDataBase.AutoSize = True
        Me._optDataBase.Location = New System.Drawing.Point(10, 39)
        Me._optDataBase.Name = "_optDataBase"
        Me._optDataBase.Size = New System.Drawing.Size(72, 17)
        Me._optDataBase.TabIndex = 1
        Me._optDataBase.Text = "DataBase"
        Me._optDataBase.UseVisualStyleBackColor = True
        '
        '_optRec
        '
        Me._optRec.AutoSize = True
        Me._optRec.Checked = True
        Me._optRec.Location = New System.Drawing.Point(10, 16)
        Me._optRec.Name = "_optRec"
        Me._optRec.Size = New System.Drawing.Size(45, 17)
        Me._optRec.TabIndex = 0
        Me._optRec.TabStop = True
        Me._optRec.Text = "Rec"
        Me._optRec.UseVisualStyleBackColor = True
        '
        'flxSnapShotsInfo
        '
        Me.flxSnapShotsInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxSnapShotsInfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxSnapShotsInfo.ColumnInfo = "5,0,0,0,0,95,Columns:"
        Me.flxSnapShotsInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxSnapShotsInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxSnapShotsInfo.ColumnPickerInfo.ShowToolButton = False
        Me.flxSnapShotsInfo.EditOptions = CType(125, C1.Win.C1FlexGrid.EditFlags)
        Me.flxSnapShotsInfo.Location = New System.Drawing.Point(3, 15)
        Me.flxSnapShotsInfo.Name = "flxSnapShotsInfo"
        Me.flxSnapShotsInfo.Rows.Count = 11
        Me.flxSnapShotsInfo.Rows.DefaultSize = 19
        Me.flxSnapShotsInfo.Rows.Fixed = 0
        Me.flxSnapShotsInfo.Rows.GlyphRow = 0
        Me.flxSnapShotsInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxSnapShotsInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.flxSnapShotsInfo.Size = New System.Drawing.Size(459, 193)
        Me.flxSnapShotsInfo.TabIndex = 3
        '
        'cmdDownloadLast
        '
        Me.cmdDownloadLast.Location = New System.Drawing.Point(516, 19)
        Me.cmdDownloadLast.Name = "cmdDownloadLast"
        Me.cmdDownloadLast.Size = New System.Drawing.Size(135, 21)
        Me.cmdDownloadLast.TabIndex = 26
        Me.cmdDownloadLast.Text = "Download Last"
        Me.cmdDownloadLast.UseVisualStyleBackColor = True
        '
        'cmdDownLoadAll
        '
        Me.cmdDownLoadAll.Location = New System.Drawing.Point(515, 45)
        Me.cmdDownLoadAll.Name = "cmdDownLoadAll"
        Me.cmdDownLoadAll.Size = New System.Drawing.Size(135, 21)
        Me.cmdDownLoadAll.TabIndex = 27
        Me.cmdDownLoadAll.Text = "Download All"
        Me.cmdDownLoadAll.UseVisualStyleBackColor = True
        '
        'tabRecSettings
        '
        Me.tabRecSettings.Controls.Add(Me.flwPanelInfo)
        Me.tabRecSettings.Location = New System.Drawing.Point(0, 24)
        Me.tabRecSettings.Name = "tabRecSettings"
        Me.tabRecSettings.Size = New System.Drawing.Size(958, 213)
        Me.tabRecSettings.TabIndex = 4
        Me.tabRecSettings.Text = "Info"
        Me.tabRecSettings.Visible = False
        '
        'flwPanelInfo
        '
        Me.flwPanelInfo.AutoSize = True
        Me.flwPanelInfo.Controls.Add(Me.fraComment)
        Me.flwPanelInfo.Controls.Add(Me.fraInformationOfRecord)
        Me.flwPanelInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flwPanelInfo.Location = New System.Drawing.Point(0, 0)
        Me.flwPanelInfo.Name = "flwPanelInfo"
        Me.flwPanelInfo.Size = New System.Drawing.Size(958, 213)
        Me.flwPanelInfo.TabIndex = 3
        '
        'fraComment
        '
        Me.fraComment.AutoSize = True
        Me.fraComment.Controls.Add(Me.cmdGetComment)
        Me.fraComment.Controls.Add(Me.cmdMakeIdCurrent)
        Me.fraComment.Controls.Add(Me.lblCurrentId)
        Me.fraComment.Controls.Add(Me.cmbCollOfComments)
        Me.fraComment.Controls.Add(Me.txtCurrentComment)
        Me.fraComment.Location = New System.Drawing.Point(3, 3)
        Me.fraComment.Name = "fraComment"
        Me.fraComment.Size = New System.Drawing.Size(329, 198)
        Me.fraComment.TabIndex = 1
        Me.fraComment.TabStop = False
        Me.fraComment.Text = "Current Comment"
        '
        'cmdGetComment
        '
        Me.cmdGetComment.Location = New System.Drawing.Point(178, 156)
        Me.cmdGetComment.Name = "cmdGetComment"
        Me.cmdGetComment.Size = New System.Drawing.Size(145, 23)
        Me.cmdGetComment.TabIndex = 4
        Me.cmdGetComment.Text = "Get comment from Regler"
        Me.cmdGetComment.UseVisualStyleBackColor = True
        '
        'cmdMakeIdCurrent
        '
        Me.cmdMakeIdCurrent.Location = New System.Drawing.Point(178, 127)
        Me.cmdMakeIdCurrent.Name = "cmdMakeIdCurrent"
        Me.cmdMakeIdCurrent.Size = New System.Drawing.Size(145, 23)
        Me.cmdMakeIdCurrent.TabIndex = 3
        Me.cmdMakeIdCurrent.Text = "Send comment in regler"
        Me.cmdMakeIdCurrent.UseVisualStyleBackColor = True
        '
        'lblCurrentId
        '
        Me.lblCurrentId.AutoSize = True
        Me.lblCurrentId.Location = New System.Drawing.Point(1, 132)
        Me.lblCurrentId.Name = "lblCurrentId"
        Me.lblCurrentId.Size = New System.Drawing.Size(65, 13)
        Me.lblCurrentId.TabIndex = 2
        Me.lblCurrentId.Text = "Comment ID"
        '
        'cmbCollOfComments
        '
        Me.cmbCollOfComments.FormattingEnabled = True
        Me.cmbCollOfComments.Location = New System.Drawing.Point(4, 154)
        Me.cmbCollOfComments.Name = "cmbCollOfComments"
        Me.cmbCollOfComments.Size = New System.Drawing.Size(167, 21)
        Me.cmbCollOfComments.TabIndex = 1
        '
        'txtCurrentComment
        '
        Me.txtCurrentComment.Location = New System.Drawing.Point(7, 19)
        Me.txtCurrentComment.Multiline = True
        Me.txtCurrentComment.Name = "txtCurrentComment"
        Me.txtCurrentComment.Size = New System.Drawing.Size(316, 99)
        Me.txtCurrentComment.TabIndex = 0
        '
        'fraInformationOfRecord
        '
        Me.fraInformationOfRecord.AutoSize = True
        Me.fraInformationOfRecord.Controls.Add(Me.fraSystemRecordInfo)
        Me.fraInformationOfRecord.Location = New System.Drawing.Point(338, 3)
        Me.fraInformationOfRecord.Name = "fraInformationOfRecord"
        Me.fraInformationOfRecord.Size = New System.Drawing.Size(615, 217)
        Me.fraInformationOfRecord.TabIndex = 2
        Me.fraInformationOfRecord.TabStop = False
        Me.fraInformationOfRecord.Text = "Additional information of record"
        Me.fraInformationOfRecord.Visible = False
        '
        'fraSystemRecordInfo
        '
        Me.fraSystemRecordInfo.Controls.Add(Me.flxRecordSysInfo)
        Me.fraSystemRecordInfo.Location = New System.Drawing.Point(329, 19)
        Me.fraSystemRecordInfo.Name = "fraSystemRecordInfo"
        Me.fraSystemRecordInfo.Size = New System.Drawing.Size(280, 179)
        Me.fraSystemRecordInfo.TabIndex = 7
        Me.fraSystemRecordInfo.TabStop = False
        Me.fraSystemRecordInfo.Text = "System record information"
        '
        'flxRecordSysInfo
        '
        Me.flxRecordSysInfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.flxRecordSysInfo.ColumnInfo = "2,1,0,0,0,95,Columns:0{Width:100;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flxRecordSysInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxRecordSysInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxRecordSysInfo.ColumnPickerInfo.ShowToolButton = False
        Me.flxRecordSysInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.flxRecordSysInfo.ExtendLastCol = True
        Me.flxRecordSysInfo.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.flxRecordSysInfo.Location = New System.Drawing.Point(3, 16)
        Me.flxRecordSysInfo.Name = "flxRecordSysInfo"
        Me.flxRecordSysInfo.Rows.Count = 7
        Me.flxRecordSysInfo.Rows.DefaultSize = 19
        Me.flxRecordSysInfo.Rows.Fixed = 0
        Me.flxRecordSysInfo.Rows.GlyphRow = 0
        Me.flxRecordSysInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxRecordSysInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.flxRecordSysInfo.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxRecordSysInfo.Size = New System.Drawing.Size(274, 133)
        Me.flxRecordSysInfo.TabIndex = 7
        '
        'fraMain
        '
        Me.fraMain.AutoSize = True
        Me.fraMain.Controls.Add(Me.cmdGetSample)
        Me.fraMain.Controls.Add(Me.cmdRestart)
        Me.fraMain.Controls.Add(Me.cmdClearConf)
        Me.fraMain.Controls.Add(Me.cmdExport)
        Me.fraMain.Location = New System.Drawing.Point(147, 13)
        Me.fraMain.Name = "fraMain"
        Me.fraMain.Size = New System.Drawing.Size(645, 30)
        Me.fraMain.TabIndex = 25
        '
        'cmdGetSample
        '
        Me.cmdGetSample.Location = New System.Drawing.Point(3, 3)
        Me.cmdGetSample.Name = "cmdGetSample"
        Me.cmdGetSample.Size = New System.Drawing.Size(155, 21)
        Me.cmdGetSample.TabIndex = 28
        Me.cmdGetSample.Text = "Get Data From Record"
        Me.cmdGetSample.UseVisualStyleBackColor = True
        Me.cmdGetSample.Visible = False
        '
        'cmdRestart
        '
        Me.cmdRestart.Location = New System.Drawing.Point(164, 3)
        Me.cmdRestart.Name = "cmdRestart"
        Me.cmdRestart.Size = New System.Drawing.Size(155, 21)
        Me.cmdRestart.TabIndex = 27
        Me.cmdRestart.Text = "Restart Record"
        Me.cmdRestart.UseVisualStyleBackColor = True
        Me.cmdRestart.Visible = False
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(486, 3)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(155, 21)
        Me.cmdExport.TabIndex = 18
        Me.cmdExport.Text = "Export to Xml"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'fraEdit
        '
        Me.fraEdit.AutoSize = True
        Me.fraEdit.Controls.Add(Me.cmdEditExport)
        Me.fraEdit.Controls.Add(Me.cmdLoad)
        Me.fraEdit.Controls.Add(Me.cmdClearEditConf)
        Me.fraEdit.Location = New System.Drawing.Point(147, 13)
        Me.fraEdit.Name = "fraEdit"
        Me.fraEdit.Size = New System.Drawing.Size(558, 30)
        Me.fraEdit.TabIndex = 24
        '
        'cmdEditExport
        '
        Me.cmdEditExport.Location = New System.Drawing.Point(3, 3)
        Me.cmdEditExport.Name = "cmdEditExport"
        Me.cmdEditExport.Size = New System.Drawing.Size(155, 21)
        Me.cmdEditExport.TabIndex = 24
        Me.cmdEditExport.Text = "Export to Xml"
        Me.cmdEditExport.UseVisualStyleBackColor = True
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(164, 3)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(155, 21)
        Me.cmdLoad.TabIndex = 23
        Me.cmdLoad.Text = "Load From Xml"
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'cmdClearEditConf
        '
        Me.cmdClearEditConf.Location = New System.Drawing.Point(325, 3)
        Me.cmdClearEditConf.Name = "cmdClearEditConf"
        Me.cmdClearEditConf.Size = New System.Drawing.Size(155, 21)
        Me.cmdClearEditConf.TabIndex = 17
        Me.cmdClearEditConf.Text = "Clear Configuration"
        Me.cmdClearEditConf.UseVisualStyleBackColor = True
        '
        'FlxRecordInfo
        '
        Me.FlxRecordInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlxRecordInfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxRecordInfo.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxRecordInfo.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.FlxRecordInfo.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxRecordInfo.ColumnPickerInfo.ShowToolButton = False
        Me.FlxRecordInfo.Location = New System.Drawing.Point(9, 43)
        Me.FlxRecordInfo.Name = "FlxRecordInfo"
        Me.FlxRecordInfo.Rows.Count = 11
        Me.FlxRecordInfo.Rows.DefaultSize = 19
        Me.FlxRecordInfo.Rows.Fixed = 0
        Me.FlxRecordInfo.Rows.GlyphRow = 0
        Me.FlxRecordInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxRecordInfo.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.FlxRecordInfo.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.FlxRecordInfo.Size = New System.Drawing.Size(950, 136)
        Me.FlxRecordInfo.TabIndex = 5
        '
        'cmdReadFile
        '
        Me.cmdReadFile.Location = New System.Drawing.Point(6, 621)
        Me.cmdReadFile.Name = "cmdReadFile"
        Me.cmdReadFile.Size = New System.Drawing.Size(135, 21)
        Me.cmdReadFile.TabIndex = 26
        Me.cmdReadFile.Text = "Read File .dat"
        Me.cmdReadFile.UseVisualStyleBackColor = True
        Me.cmdReadFile.Visible = False
        '
        'tabRecords
        '
        Me.tabRecords.Location = New System.Drawing.Point(0, 24)
        Me.tabRecords.Name = "tabRecords"
        Me.tabRecords.Size = New System.Drawing.Size(924, 221)
        Me.tabRecords.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabRecords.TabIndex = 0
        Me.tabRecords.Text = "Records"
        '
        'tabEvents
        '
        Me.tabEvents.Location = New System.Drawing.Point(0, 24)
        Me.tabEvents.Name = "tabEvents"
        Me.tabEvents.Size = New System.Drawing.Size(924, 221)
        Me.tabEvents.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabEvents.TabIndex = 1
        Me.tabEvents.Text = "Events"
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabRecord)
        Me.tabMain.Controls.Add(Me.tabRecordPriority)
        Me.tabMain.Indent = 0
        Me.tabMain.Location = New System.Drawing.Point(0, 2)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Size = New System.Drawing.Size(982, 614)
        Me.tabMain.TabIndex = 25
        Me.tabMain.TabsSpacing = 0
        Me.tabMain.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabRecord
        '
        Me.tabRecord.Controls.Add(Me.fraInfo)
        Me.tabRecord.Controls.Add(Me.fraConfInfo)
        Me.tabRecord.Location = New System.Drawing.Point(1, 24)
        Me.tabRecord.Name = "tabRecord"
        Me.tabRecord.Size = New System.Drawing.Size(980, 589)
        Me.tabRecord.TabIndex = 0
        Me.tabRecord.Text = "Records"
        '
        'tabRecordPriority
        '
        Me.tabRecordPriority.Location = New System.Drawing.Point(1, 24)
        Me.tabRecordPriority.Name = "tabRecordPriority"
        Me.tabRecordPriority.Size = New System.Drawing.Size(980, 589)
        Me.tabRecordPriority.TabIndex = 1
        Me.tabRecordPriority.Text = "Primary Records"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLblInfo})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 643)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(984, 18)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 26
        '
        'StatusLblInfo
        '
        Me.StatusLblInfo.Name = "StatusLblInfo"
        Me.StatusLblInfo.Size = New System.Drawing.Size(0, 13)
        '
        'frmDataLogger
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.Controls.Add(Me.cmdReadFile)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmDataLogger"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DataLogger"
        Me.fraInfo.ResumeLayout(False)
        Me.fraDirectory.ResumeLayout(False)
        CType(Me.tabPathToFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPathToFile.ResumeLayout(False)
        Me.tabBaseRecord.ResumeLayout(False)
        Me.tabBaseRecord.PerformLayout()
        CType(Me.FlxMemoryInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxDeviceInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraConfInfo.ResumeLayout(False)
        Me.fraConfInfo.PerformLayout()
        CType(Me.chkEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabRecAdditions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRecAdditions.ResumeLayout(False)
        Me.tabParameters.ResumeLayout(False)
        CType(Me.FlxParameterinfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabConditions.ResumeLayout(False)
        Me.tabConditions.PerformLayout()
        CType(Me.flxResultConditions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxConditions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEventsInRec.ResumeLayout(False)
        CType(Me.flxEventsInRecord, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSnapShots.ResumeLayout(False)
        Me.fraSnapshotsConf.ResumeLayout(False)
        CType(Me.flxSnapShotsConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSnapshotsInfo.ResumeLayout(False)
        Me.grbRecOrDatabase.ResumeLayout(False)
        Me.grbRecOrDatabase.PerformLayout()
        CType(Me.flxSnapShotsInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRecSettings.ResumeLayout(False)
        Me.tabRecSettings.PerformLayout()
        Me.flwPanelInfo.ResumeLayout(False)
        Me.flwPanelInfo.PerformLayout()
        Me.fraComment.ResumeLayout(False)
        Me.fraComment.PerformLayout()
        Me.fraInformationOfRecord.ResumeLayout(False)
        Me.fraSystemRecordInfo.ResumeLayout(False)
        CType(Me.flxRecordSysInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMain.ResumeLayout(False)
        Me.fraEdit.ResumeLayout(False)
        CType(Me.FlxRecordInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabRecord.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
