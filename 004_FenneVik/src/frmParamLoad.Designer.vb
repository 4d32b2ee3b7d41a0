<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmParamLoad
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdLoadAll As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdLoadSel As System.Windows.Forms.Button
	Public WithEvents cmdInvert As System.Windows.Forms.Button
	Public WithEvents cmdCompare As System.Windows.Forms.Button
	Public WithEvents cmdCompareSel As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
	Public WithEvents lblFile As System.Windows.Forms.Label
	Public WithEvents lblRegler As System.Windows.Forms.Label
	Public WithEvents _lblHardware_2 As System.Windows.Forms.Label
	Public WithEvents _lblSoftware_2 As System.Windows.Forms.Label
	Public WithEvents _lblHardware_0 As System.Windows.Forms.Label
	Public WithEvents _lblHardware_1 As System.Windows.Forms.Label
	Public WithEvents _lblSoftware_0 As System.Windows.Forms.Label
	Public WithEvents _lblSoftware_1 As System.Windows.Forms.Label
	Public WithEvents lblFileName As System.Windows.Forms.Label
	Public WithEvents lblDatei As System.Windows.Forms.Label
	Public WithEvents fraFile As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParamLoad))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraButtons = New System.Windows.Forms.Panel
        Me.cmdPlcLoad = New System.Windows.Forms.Button
        Me.cmdLoadAll = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdLoadSel = New System.Windows.Forms.Button
        Me.cmdInvert = New System.Windows.Forms.Button
        Me.cmdCompare = New System.Windows.Forms.Button
        Me.cmdCompareSel = New System.Windows.Forms.Button
        Me.fraFile = New System.Windows.Forms.Panel
        Me.chkLoadPLCCode = New System.Windows.Forms.CheckBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.lblRegler = New System.Windows.Forms.Label
        Me._lblHardware_2 = New System.Windows.Forms.Label
        Me._lblSoftware_2 = New System.Windows.Forms.Label
        Me._lblHardware_0 = New System.Windows.Forms.Label
        Me._lblHardware_1 = New System.Windows.Forms.Label
        Me._lblSoftware_0 = New System.Windows.Forms.Label
        Me._lblSoftware_1 = New System.Windows.Forms.Label
        Me.lblFileName = New System.Windows.Forms.Label
        Me.lblDatei = New System.Windows.Forms.Label
        Me.FlxGrid_0 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.FlxGrid_1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.FlxGrid_2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.FlxGrid_3 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FlxGrid_4 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tabParamLoad = New C1.Win.C1Command.C1DockingTab
        Me.tabPage2 = New C1.Win.C1Command.C1DockingTabPage
        Me.tabPage3 = New C1.Win.C1Command.C1DockingTabPage
        Me.tabPage4 = New C1.Win.C1Command.C1DockingTabPage
        Me.tabPage1 = New C1.Win.C1Command.C1DockingTabPage
        Me.tabPage5 = New C1.Win.C1Command.C1DockingTabPage
        Me.lblSoftware = New LabelArray()
        Me.lblHardware = New LabelArray()
        Me.fraButtons.SuspendLayout()
        Me.fraFile.SuspendLayout()
        CType(Me.FlxGrid_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrid_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrid_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrid_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrid_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabParamLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabParamLoad.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraButtons
        '
        Me.fraButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraButtons.AutoSize = True
        Me.fraButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.cmdPlcLoad)
        Me.fraButtons.Controls.Add(Me.cmdLoadAll)
        Me.fraButtons.Controls.Add(Me.cmdCancel)
        Me.fraButtons.Controls.Add(Me.cmdLoadSel)
        Me.fraButtons.Controls.Add(Me.cmdInvert)
        Me.fraButtons.Controls.Add(Me.cmdCompare)
        Me.fraButtons.Controls.Add(Me.cmdCompareSel)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraButtons.Location = New System.Drawing.Point(194, 22)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(162, 164)
        Me.fraButtons.TabIndex = 11
        Me.fraButtons.Text = "Frame1"
        '
        'cmdPlcLoad
        '
        Me.cmdPlcLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlcLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlcLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlcLoad.Location = New System.Drawing.Point(0, 2)
        Me.cmdPlcLoad.Name = "cmdPlcLoad"
        Me.cmdPlcLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlcLoad.Size = New System.Drawing.Size(159, 21)
        Me.cmdPlcLoad.TabIndex = 11
        Me.cmdPlcLoad.Text = "Load plc code only"
        Me.cmdPlcLoad.UseVisualStyleBackColor = False
        '
        'cmdLoadAll
        '
        Me.cmdLoadAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadAll.Location = New System.Drawing.Point(0, 71)
        Me.cmdLoadAll.Name = "cmdLoadAll"
        Me.cmdLoadAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadAll.Size = New System.Drawing.Size(159, 21)
        Me.cmdLoadAll.TabIndex = 0
        Me.cmdLoadAll.Text = "Load all"
        Me.cmdLoadAll.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(0, 140)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(159, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdLoadSel
        '
        Me.cmdLoadSel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadSel.Location = New System.Drawing.Point(0, 94)
        Me.cmdLoadSel.Name = "cmdLoadSel"
        Me.cmdLoadSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadSel.Size = New System.Drawing.Size(159, 21)
        Me.cmdLoadSel.TabIndex = 1
        Me.cmdLoadSel.Text = "Load selected"
        Me.cmdLoadSel.UseVisualStyleBackColor = False
        '
        'cmdInvert
        '
        Me.cmdInvert.BackColor = System.Drawing.SystemColors.Control
        Me.cmdInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInvert.Location = New System.Drawing.Point(0, 117)
        Me.cmdInvert.Name = "cmdInvert"
        Me.cmdInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInvert.Size = New System.Drawing.Size(159, 21)
        Me.cmdInvert.TabIndex = 2
        Me.cmdInvert.Text = "Auswahl invertieren"
        Me.cmdInvert.UseVisualStyleBackColor = False
        '
        'cmdCompare
        '
        Me.cmdCompare.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompare.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCompare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCompare.Location = New System.Drawing.Point(0, 25)
        Me.cmdCompare.Name = "cmdCompare"
        Me.cmdCompare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCompare.Size = New System.Drawing.Size(159, 21)
        Me.cmdCompare.TabIndex = 9
        Me.cmdCompare.Text = "Compare all"
        Me.cmdCompare.UseVisualStyleBackColor = False
        '
        'cmdCompareSel
        '
        Me.cmdCompareSel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCompareSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCompareSel.Enabled = False
        Me.cmdCompareSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCompareSel.Location = New System.Drawing.Point(0, 48)
        Me.cmdCompareSel.Name = "cmdCompareSel"
        Me.cmdCompareSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCompareSel.Size = New System.Drawing.Size(159, 21)
        Me.cmdCompareSel.TabIndex = 10
        Me.cmdCompareSel.Text = "Compare selected"
        Me.cmdCompareSel.UseVisualStyleBackColor = False
        '
        'fraFile
        '
        Me.fraFile.BackColor = System.Drawing.SystemColors.Control
        Me.fraFile.Controls.Add(Me.chkLoadPLCCode)
        Me.fraFile.Controls.Add(Me.fraButtons)
        Me.fraFile.Controls.Add(Me.lblFile)
        Me.fraFile.Controls.Add(Me.lblRegler)
        Me.fraFile.Controls.Add(Me._lblHardware_2)
        Me.fraFile.Controls.Add(Me._lblSoftware_2)
        Me.fraFile.Controls.Add(Me._lblHardware_0)
        Me.fraFile.Controls.Add(Me._lblHardware_1)
        Me.fraFile.Controls.Add(Me._lblSoftware_0)
        Me.fraFile.Controls.Add(Me._lblSoftware_1)
        Me.fraFile.Controls.Add(Me.lblFileName)
        Me.fraFile.Controls.Add(Me.lblDatei)
        Me.fraFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFile.Location = New System.Drawing.Point(8, 376)
        Me.fraFile.Name = "fraFile"
        Me.fraFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFile.Size = New System.Drawing.Size(362, 197)
        Me.fraFile.TabIndex = 12
        Me.fraFile.Text = "Frame1"
        '
        'chkLoadPLCCode
        '
        Me.chkLoadPLCCode.AutoSize = True
        Me.chkLoadPLCCode.Location = New System.Drawing.Point(8, 165)
        Me.chkLoadPLCCode.Name = "chkLoadPLCCode"
        Me.chkLoadPLCCode.Size = New System.Drawing.Size(90, 17)
        Me.chkLoadPLCCode.TabIndex = 23
        Me.chkLoadPLCCode.Text = "Incl. plc code"
        Me.chkLoadPLCCode.UseVisualStyleBackColor = True
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftware.SetIndex(Me.lblFile, Nothing)
        Me.lblHardware.SetIndex(Me.lblFile, Nothing)
        Me.lblFile.Location = New System.Drawing.Point(70, 30)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFile.Size = New System.Drawing.Size(32, 13)
        Me.lblFile.TabIndex = 22
        Me.lblFile.Text = "Datei"
        Me.lblFile.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRegler
        '
        Me.lblRegler.AutoEllipsis = True
        Me.lblRegler.AutoSize = True
        Me.lblRegler.BackColor = System.Drawing.SystemColors.Control
        Me.lblRegler.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRegler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftware.SetIndex(Me.lblRegler, Nothing)
        Me.lblHardware.SetIndex(Me.lblRegler, Nothing)
        Me.lblRegler.Location = New System.Drawing.Point(110, 30)
        Me.lblRegler.Name = "lblRegler"
        Me.lblRegler.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRegler.Size = New System.Drawing.Size(52, 13)
        Me.lblRegler.TabIndex = 21
        Me.lblRegler.Text = "Reglertyp"
        Me.lblRegler.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblHardware_2
        '
        Me._lblHardware_2.AutoSize = True
        Me._lblHardware_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblHardware_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHardware_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftware.SetIndex(Me._lblHardware_2, Nothing)
        Me.lblHardware.SetIndex(Me._lblHardware_2, Nothing)
        Me._lblHardware_2.Location = New System.Drawing.Point(0, 53)
        Me._lblHardware_2.Name = "_lblHardware_2"
        Me._lblHardware_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHardware_2.Size = New System.Drawing.Size(53, 13)
        Me._lblHardware_2.TabIndex = 20
        Me._lblHardware_2.Text = "Hardware"
        '
        '_lblSoftware_2
        '
        Me._lblSoftware_2.AutoSize = True
        Me._lblSoftware_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblSoftware_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSoftware_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftware.SetIndex(Me._lblSoftware_2, Nothing)
        Me.lblHardware.SetIndex(Me._lblSoftware_2, Nothing)
        Me._lblSoftware_2.Location = New System.Drawing.Point(0, 85)
        Me._lblSoftware_2.Name = "_lblSoftware_2"
        Me._lblSoftware_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSoftware_2.Size = New System.Drawing.Size(49, 13)
        Me._lblSoftware_2.TabIndex = 19
        Me._lblSoftware_2.Text = "Software"
        '
        '_lblHardware_0
        '
        Me._lblHardware_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblHardware_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblHardware_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHardware_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSoftware.SetIndex(Me._lblHardware_0, Nothing)
        Me.lblHardware.SetIndex(Me._lblHardware_0, Nothing)
        Me._lblHardware_0.Location = New System.Drawing.Point(54, 50)
        Me._lblHardware_0.Name = "_lblHardware_0"
        Me._lblHardware_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHardware_0.Size = New System.Drawing.Size(62, 17)
        Me._lblHardware_0.TabIndex = 18
        Me._lblHardware_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblHardware_1
        '
        Me._lblHardware_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblHardware_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblHardware_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHardware_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSoftware.SetIndex(Me._lblHardware_1, Nothing)
        Me.lblHardware.SetIndex(Me._lblHardware_1, Nothing)
        Me._lblHardware_1.Location = New System.Drawing.Point(122, 50)
        Me._lblHardware_1.Name = "_lblHardware_1"
        Me._lblHardware_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHardware_1.Size = New System.Drawing.Size(62, 17)
        Me._lblHardware_1.TabIndex = 17
        Me._lblHardware_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblSoftware_0
        '
        Me._lblSoftware_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSoftware_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSoftware_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSoftware_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSoftware.SetIndex(Me._lblSoftware_0, Nothing)
        Me.lblHardware.SetIndex(Me._lblSoftware_0, Nothing)
        Me._lblSoftware_0.Location = New System.Drawing.Point(54, 82)
        Me._lblSoftware_0.Name = "_lblSoftware_0"
        Me._lblSoftware_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSoftware_0.Size = New System.Drawing.Size(62, 17)
        Me._lblSoftware_0.TabIndex = 16
        Me._lblSoftware_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblSoftware_1
        '
        Me._lblSoftware_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSoftware_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblSoftware_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSoftware_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSoftware.SetIndex(Me._lblSoftware_1, Nothing)
        Me.lblHardware.SetIndex(Me._lblSoftware_1, Nothing)
        Me._lblSoftware_1.Location = New System.Drawing.Point(122, 82)
        Me._lblSoftware_1.Name = "_lblSoftware_1"
        Me._lblSoftware_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSoftware_1.Size = New System.Drawing.Size(62, 17)
        Me._lblSoftware_1.TabIndex = 15
        Me._lblSoftware_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFileName
        '
        Me.lblFileName.AutoEllipsis = True
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSoftware.SetIndex(Me.lblFileName, Nothing)
        Me.lblHardware.SetIndex(Me.lblFileName, Nothing)
        Me.lblFileName.Location = New System.Drawing.Point(38, 6)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(0, 13)
        Me.lblFileName.TabIndex = 14
        Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDatei
        '
        Me.lblDatei.AutoSize = True
        Me.lblDatei.BackColor = System.Drawing.SystemColors.Control
        Me.lblDatei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoftware.SetIndex(Me.lblDatei, Nothing)
        Me.lblHardware.SetIndex(Me.lblDatei, Nothing)
        Me.lblDatei.Location = New System.Drawing.Point(5, 4)
        Me.lblDatei.Name = "lblDatei"
        Me.lblDatei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatei.Size = New System.Drawing.Size(32, 13)
        Me.lblDatei.TabIndex = 13
        Me.lblDatei.Text = "Datei"
        Me.lblDatei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlxGrid_0
        '
        Me.FlxGrid_0.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.FlxGrid_0.ColumnInfo = resources.GetString("FlxGrid_0.ColumnInfo")
        Me.FlxGrid_0.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Filter
        Me.FlxGrid_0.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxGrid_0.ColumnPickerInfo.ShowToolButton = False
        Me.FlxGrid_0.ExtendLastCol = True
        Me.FlxGrid_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrid_0.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.FlxGrid_0.Location = New System.Drawing.Point(10, 27)
        Me.FlxGrid_0.Name = "FlxGrid_0"
        Me.FlxGrid_0.Rows.Count = 1
        Me.FlxGrid_0.Rows.DefaultSize = 19
        Me.FlxGrid_0.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxGrid_0.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.HelpProvider1.SetShowHelp(Me.FlxGrid_0, True)
        Me.FlxGrid_0.Size = New System.Drawing.Size(354, 331)
        Me.FlxGrid_0.StyleInfo = resources.GetString("FlxGrid_0.StyleInfo")
        Me.FlxGrid_0.TabIndex = 5
        '
        'FlxGrid_1
        '
        Me.FlxGrid_1.ColumnInfo = resources.GetString("FlxGrid_1.ColumnInfo")
        Me.FlxGrid_1.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Filter
        Me.FlxGrid_1.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxGrid_1.ColumnPickerInfo.ShowToolButton = False
        Me.FlxGrid_1.ExtendLastCol = True
        Me.FlxGrid_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrid_1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.FlxGrid_1.Location = New System.Drawing.Point(10, 27)
        Me.FlxGrid_1.Name = "FlxGrid_1"
        Me.FlxGrid_1.Rows.Count = 1
        Me.FlxGrid_1.Rows.DefaultSize = 19
        Me.FlxGrid_1.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxGrid_1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.HelpProvider1.SetShowHelp(Me.FlxGrid_1, True)
        Me.FlxGrid_1.Size = New System.Drawing.Size(354, 331)
        Me.FlxGrid_1.StyleInfo = resources.GetString("FlxGrid_1.StyleInfo")
        Me.FlxGrid_1.TabIndex = 7
        '
        'FlxGrid_2
        '
        Me.FlxGrid_2.ColumnInfo = resources.GetString("FlxGrid_2.ColumnInfo")
        Me.FlxGrid_2.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Filter
        Me.FlxGrid_2.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxGrid_2.ColumnPickerInfo.ShowToolButton = False
        Me.FlxGrid_2.ExtendLastCol = True
        Me.FlxGrid_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrid_2.Location = New System.Drawing.Point(10, 27)
        Me.FlxGrid_2.Name = "FlxGrid_2"
        Me.FlxGrid_2.Rows.Count = 1
        Me.FlxGrid_2.Rows.DefaultSize = 19
        Me.FlxGrid_2.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxGrid_2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.HelpProvider1.SetShowHelp(Me.FlxGrid_2, True)
        Me.FlxGrid_2.Size = New System.Drawing.Size(354, 331)
        Me.FlxGrid_2.StyleInfo = resources.GetString("FlxGrid_2.StyleInfo")
        Me.FlxGrid_2.TabIndex = 6
        '
        'FlxGrid_3
        '
        Me.FlxGrid_3.ColumnInfo = resources.GetString("FlxGrid_3.ColumnInfo")
        Me.FlxGrid_3.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Filter
        Me.FlxGrid_3.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxGrid_3.ColumnPickerInfo.ShowToolButton = False
        Me.FlxGrid_3.ExtendLastCol = True
        Me.FlxGrid_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrid_3.Location = New System.Drawing.Point(10, 27)
        Me.FlxGrid_3.Name = "FlxGrid_3"
        Me.FlxGrid_3.Rows.Count = 1
        Me.FlxGrid_3.Rows.DefaultSize = 19
        Me.FlxGrid_3.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxGrid_3.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.HelpProvider1.SetShowHelp(Me.FlxGrid_3, True)
        Me.FlxGrid_3.Size = New System.Drawing.Size(354, 331)
        Me.FlxGrid_3.StyleInfo = resources.GetString("FlxGrid_3.StyleInfo")
        Me.FlxGrid_3.TabIndex = 5
        '
        'FlxGrid_4
        '
        Me.FlxGrid_4.ColumnInfo = resources.GetString("FlxGrid_4.ColumnInfo")
        Me.FlxGrid_4.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Filter
        Me.FlxGrid_4.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.FlxGrid_4.ColumnPickerInfo.ShowToolButton = False
        Me.FlxGrid_4.ExtendLastCol = True
        Me.FlxGrid_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrid_4.Location = New System.Drawing.Point(10, 27)
        Me.FlxGrid_4.Name = "FlxGrid_4"
        Me.FlxGrid_4.Rows.Count = 1
        Me.FlxGrid_4.Rows.DefaultSize = 19
        Me.FlxGrid_4.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxGrid_4.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.HelpProvider1.SetShowHelp(Me.FlxGrid_4, True)
        Me.FlxGrid_4.Size = New System.Drawing.Size(354, 331)
        Me.FlxGrid_4.StyleInfo = resources.GetString("FlxGrid_4.StyleInfo")
        Me.FlxGrid_4.TabIndex = 13
        '
        'tabParamLoad
        '
        Me.tabParamLoad.Animate = False
        Me.tabParamLoad.Controls.Add(Me.tabPage2)
        Me.tabParamLoad.Controls.Add(Me.tabPage3)
        Me.tabParamLoad.Controls.Add(Me.tabPage4)
        Me.tabParamLoad.Controls.Add(Me.tabPage1)
        Me.tabParamLoad.Controls.Add(Me.tabPage5)
        Me.tabParamLoad.Location = New System.Drawing.Point(8, 0)
        Me.tabParamLoad.Name = "tabParamLoad"
        Me.tabParamLoad.Size = New System.Drawing.Size(356, 358)
        Me.tabParamLoad.TabIndex = 4
        Me.tabParamLoad.TabsCanFocus = False
        Me.tabParamLoad.TabsShowFocusCues = False
        Me.tabParamLoad.TabsSpacing = 0
        Me.tabParamLoad.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
        Me.tabParamLoad.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
        Me.tabParamLoad.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
        '
        'tabPage2
        '
        Me.tabPage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage2.Location = New System.Drawing.Point(2, 25)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(352, 331)
        Me.tabPage2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage2.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Function"
        '
        'tabPage3
        '
        Me.tabPage3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage3.Location = New System.Drawing.Point(2, 25)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(352, 331)
        Me.tabPage3.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage3.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabPage3.TabIndex = 2
        Me.tabPage3.Text = "Curve/Map"
        '
        'tabPage4
        '
        Me.tabPage4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage4.Location = New System.Drawing.Point(2, 25)
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Size = New System.Drawing.Size(352, 331)
        Me.tabPage4.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage4.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabPage4.TabIndex = 3
        Me.tabPage4.Text = "Parameter"
        '
        'tabPage1
        '
        Me.tabPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage1.Location = New System.Drawing.Point(2, 25)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(352, 331)
        Me.tabPage1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage1.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "Measurements"
        '
        'tabPage5
        '
        Me.tabPage5.Location = New System.Drawing.Point(2, 25)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Size = New System.Drawing.Size(352, 331)
        Me.tabPage5.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tabPage5.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.tabPage5.TabIndex = 4
        Me.tabPage5.Text = "PLC"
        '
        'frmParamLoad
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(374, 574)
        Me.Controls.Add(Me.tabParamLoad)
        Me.Controls.Add(Me.fraFile)
        Me.Controls.Add(Me.FlxGrid_0)
        Me.Controls.Add(Me.FlxGrid_1)
        Me.Controls.Add(Me.FlxGrid_2)
        Me.Controls.Add(Me.FlxGrid_3)
        Me.Controls.Add(Me.FlxGrid_4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "14012")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(310, 129)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmParamLoad"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Werte laden"
        Me.fraButtons.ResumeLayout(False)
        Me.fraFile.ResumeLayout(False)
        Me.fraFile.PerformLayout()
        CType(Me.FlxGrid_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrid_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrid_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrid_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrid_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabParamLoad, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabParamLoad.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblSoftware As LabelArray
    Friend WithEvents lblHardware As LabelArray
    Friend WithEvents FlxGrid_0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxGrid_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxGrid_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxGrid_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabParamLoad As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tabPage1 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents tabPage2 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents tabPage3 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents tabPage4 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents tabPage5 As C1.Win.C1Command.C1DockingTabPage
	Friend WithEvents FlxGrid_4 As C1.Win.C1FlexGrid.C1FlexGrid
	Public WithEvents cmdPlcLoad As System.Windows.Forms.Button
    Friend WithEvents chkLoadPLCCode As System.Windows.Forms.CheckBox
#End Region
End Class
