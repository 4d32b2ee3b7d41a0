Partial Friend Class frmCrankSpeed
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrankSpeed))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraOptions = New System.Windows.Forms.Panel
		Me.chaGraphPrint = New C1.Win.C1Chart.C1Chart
		Me.cmdAnimation = New System.Windows.Forms.Button
		Me.fraReload = New System.Windows.Forms.GroupBox
		Me.udReload = New System.Windows.Forms.NumericUpDown
		Me.lblSampleData = New System.Windows.Forms.Label
		Me.cmdRecOnOff = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.fraBorders = New System.Windows.Forms.GroupBox
		Me.lblCyl = New System.Windows.Forms.Label
		Me.fraCursorPos = New System.Windows.Forms.GroupBox
		Me.lblCurrentCrank = New System.Windows.Forms.Label
		Me.lblCursorSpeed = New System.Windows.Forms.Label
		Me.lblCrankUnit = New System.Windows.Forms.Label
		Me.lblSpeedUnit = New System.Windows.Forms.Label
		Me.chkShowOriginal = New System.Windows.Forms.CheckBox
		Me.txtAverageFilter = New System.Windows.Forms.TextBox
		Me.chkAverageFilter = New System.Windows.Forms.CheckBox
		Me.chkToothFilter = New System.Windows.Forms.CheckBox
		Me.txtCyl = New System.Windows.Forms.TextBox
		Me.chkMisfire = New System.Windows.Forms.CheckBox
		Me.chkShowTiming = New System.Windows.Forms.CheckBox
		Me._txtMin_0 = New System.Windows.Forms.TextBox
		Me._txtMax_0 = New System.Windows.Forms.TextBox
		Me.txtSpeedRange = New System.Windows.Forms.TextBox
		Me.chkFourier = New System.Windows.Forms.CheckBox
		Me.lblCurrentSpeed = New System.Windows.Forms.Label
		Me.lblMaxVariance = New System.Windows.Forms.Label
		Me.lblMisfireSample = New System.Windows.Forms.Label
		Me.lblScanRate = New System.Windows.Forms.Label
		Me.lblCrank = New System.Windows.Forms.Label
		Me.lblSpeed = New System.Windows.Forms.Label
		Me.cmdStartStop = New System.Windows.Forms.Button
		Me.fraFourier = New System.Windows.Forms.Panel
		Me.chkFourierCurve = New System.Windows.Forms.CheckBox
		Me.txtAmplitude = New System.Windows.Forms.TextBox
		Me.txtOrder = New System.Windows.Forms.TextBox
		Me.lblAmplitude = New System.Windows.Forms.Label
		Me.lblOrder = New System.Windows.Forms.Label
		Me.lvwSpeedAnalysis = New System.Windows.Forms.ListView
		Me._lvwSpeedAnalysis_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
		Me._lvwSpeedAnalysis_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader
		Me.CMDialogColor = New System.Windows.Forms.ColorDialog
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.chaGraph = New C1.Win.C1Chart.C1Chart
		Me.chaGraphFourier = New C1.Win.C1Chart.C1Chart
		Me.txtMax = New FenneVik.TextBoxArray
		Me.txtMin = New FenneVik.TextBoxArray
		Me.fraOptions.SuspendLayout()
		CType(Me.chaGraphPrint, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraReload.SuspendLayout()
		CType(Me.udReload, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraBorders.SuspendLayout()
		Me.fraCursorPos.SuspendLayout()
		Me.fraFourier.SuspendLayout()
		CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chaGraphFourier, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraOptions
		'
		Me.fraOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
		Me.fraOptions.Controls.Add(Me.chaGraphPrint)
		Me.fraOptions.Controls.Add(Me.cmdAnimation)
		Me.fraOptions.Controls.Add(Me.fraReload)
		Me.fraOptions.Controls.Add(Me.cmdRecOnOff)
		Me.fraOptions.Controls.Add(Me.cmdSave)
		Me.fraOptions.Controls.Add(Me.cmdPrint)
		Me.fraOptions.Controls.Add(Me.cmdClose)
		Me.fraOptions.Controls.Add(Me.fraBorders)
		Me.fraOptions.Controls.Add(Me.cmdStartStop)
		Me.fraOptions.Controls.Add(Me.fraFourier)
		Me.fraOptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOptions.Location = New System.Drawing.Point(9, 331)
		Me.fraOptions.Name = "fraOptions"
		Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOptions.Size = New System.Drawing.Size(724, 146)
		Me.fraOptions.TabIndex = 6
		'
		'chaGraphPrint
		'
		Me.chaGraphPrint.Location = New System.Drawing.Point(661, 103)
		Me.chaGraphPrint.Name = "chaGraphPrint"
		Me.chaGraphPrint.PropBag = resources.GetString("chaGraphPrint.PropBag")
		Me.chaGraphPrint.Size = New System.Drawing.Size(58, 39)
		Me.chaGraphPrint.TabIndex = 139
		Me.chaGraphPrint.UseDoubleBuffer = True
		Me.chaGraphPrint.Visible = False
		'
		'cmdAnimation
		'
		Me.cmdAnimation.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAnimation.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAnimation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAnimation.Location = New System.Drawing.Point(426, 104)
		Me.cmdAnimation.Name = "cmdAnimation"
		Me.cmdAnimation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAnimation.Size = New System.Drawing.Size(101, 21)
		Me.cmdAnimation.TabIndex = 47
		Me.cmdAnimation.Text = "Animation Start"
		Me.cmdAnimation.UseVisualStyleBackColor = False
		Me.cmdAnimation.Visible = False
		'
		'fraReload
		'
		Me.fraReload.BackColor = System.Drawing.SystemColors.Control
		Me.fraReload.Controls.Add(Me.udReload)
		Me.fraReload.Controls.Add(Me.lblSampleData)
		Me.fraReload.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraReload.Location = New System.Drawing.Point(329, 2)
		Me.fraReload.Name = "fraReload"
		Me.fraReload.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraReload.Size = New System.Drawing.Size(93, 133)
		Me.fraReload.TabIndex = 33
		Me.fraReload.TabStop = False
		Me.fraReload.Text = "Reload"
		'
		'udReload
		'
		Me.udReload.Location = New System.Drawing.Point(11, 22)
		Me.udReload.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.udReload.Name = "udReload"
		Me.udReload.Size = New System.Drawing.Size(45, 20)
		Me.udReload.TabIndex = 37
		Me.udReload.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblSampleData
		'
		Me.lblSampleData.BackColor = System.Drawing.SystemColors.Control
		Me.lblSampleData.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSampleData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSampleData.Location = New System.Drawing.Point(8, 48)
		Me.lblSampleData.Name = "lblSampleData"
		Me.lblSampleData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSampleData.Size = New System.Drawing.Size(73, 13)
		Me.lblSampleData.TabIndex = 36
		Me.lblSampleData.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmdRecOnOff
		'
		Me.cmdRecOnOff.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRecOnOff.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRecOnOff.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRecOnOff.Location = New System.Drawing.Point(426, 44)
		Me.cmdRecOnOff.Name = "cmdRecOnOff"
		Me.cmdRecOnOff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRecOnOff.Size = New System.Drawing.Size(101, 21)
		Me.cmdRecOnOff.TabIndex = 32
		Me.cmdRecOnOff.Text = "RecOn"
		Me.cmdRecOnOff.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(426, 24)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(101, 21)
		Me.cmdSave.TabIndex = 31
		Me.cmdSave.Text = "Rec File"
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdPrint
		'
		Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Location = New System.Drawing.Point(426, 64)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(101, 21)
		Me.cmdPrint.TabIndex = 22
		Me.cmdPrint.Text = "Print"
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(426, 84)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(101, 21)
		Me.cmdClose.TabIndex = 21
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'fraBorders
		'
		Me.fraBorders.BackColor = System.Drawing.SystemColors.Control
		Me.fraBorders.Controls.Add(Me.lblCyl)
		Me.fraBorders.Controls.Add(Me.fraCursorPos)
		Me.fraBorders.Controls.Add(Me.chkShowOriginal)
		Me.fraBorders.Controls.Add(Me.txtAverageFilter)
		Me.fraBorders.Controls.Add(Me.chkAverageFilter)
		Me.fraBorders.Controls.Add(Me.chkToothFilter)
		Me.fraBorders.Controls.Add(Me.txtCyl)
		Me.fraBorders.Controls.Add(Me.chkMisfire)
		Me.fraBorders.Controls.Add(Me.chkShowTiming)
		Me.fraBorders.Controls.Add(Me._txtMin_0)
		Me.fraBorders.Controls.Add(Me._txtMax_0)
		Me.fraBorders.Controls.Add(Me.txtSpeedRange)
		Me.fraBorders.Controls.Add(Me.chkFourier)
		Me.fraBorders.Controls.Add(Me.lblCurrentSpeed)
		Me.fraBorders.Controls.Add(Me.lblMaxVariance)
		Me.fraBorders.Controls.Add(Me.lblMisfireSample)
		Me.fraBorders.Controls.Add(Me.lblScanRate)
		Me.fraBorders.Controls.Add(Me.lblCrank)
		Me.fraBorders.Controls.Add(Me.lblSpeed)
		Me.fraBorders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBorders.Location = New System.Drawing.Point(4, 2)
		Me.fraBorders.Name = "fraBorders"
		Me.fraBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBorders.Size = New System.Drawing.Size(321, 140)
		Me.fraBorders.TabIndex = 14
		Me.fraBorders.TabStop = False
		Me.fraBorders.Text = "]"
		'
		'lblCyl
		'
		Me.lblCyl.AutoSize = True
		Me.lblCyl.BackColor = System.Drawing.SystemColors.Control
		Me.lblCyl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCyl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCyl.Location = New System.Drawing.Point(109, 73)
		Me.lblCyl.Name = "lblCyl"
		Me.lblCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCyl.Size = New System.Drawing.Size(81, 13)
		Me.lblCyl.TabIndex = 27
		Me.lblCyl.Text = "Sample Divider:"
		Me.lblCyl.Visible = False
		'
		'fraCursorPos
		'
		Me.fraCursorPos.BackColor = System.Drawing.SystemColors.Control
		Me.fraCursorPos.Controls.Add(Me.lblCurrentCrank)
		Me.fraCursorPos.Controls.Add(Me.lblCursorSpeed)
		Me.fraCursorPos.Controls.Add(Me.lblCrankUnit)
		Me.fraCursorPos.Controls.Add(Me.lblSpeedUnit)
		Me.fraCursorPos.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCursorPos.Location = New System.Drawing.Point(220, 8)
		Me.fraCursorPos.Name = "fraCursorPos"
		Me.fraCursorPos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCursorPos.Size = New System.Drawing.Size(93, 65)
		Me.fraCursorPos.TabIndex = 41
		Me.fraCursorPos.TabStop = False
		Me.fraCursorPos.Text = "Cursor Position"
		'
		'lblCurrentCrank
		'
		Me.lblCurrentCrank.BackColor = System.Drawing.SystemColors.Control
		Me.lblCurrentCrank.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCurrentCrank.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCurrentCrank.Location = New System.Drawing.Point(6, 28)
		Me.lblCurrentCrank.Name = "lblCurrentCrank"
		Me.lblCurrentCrank.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCurrentCrank.Size = New System.Drawing.Size(41, 13)
		Me.lblCurrentCrank.TabIndex = 45
		Me.lblCurrentCrank.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblCursorSpeed
		'
		Me.lblCursorSpeed.BackColor = System.Drawing.SystemColors.Control
		Me.lblCursorSpeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCursorSpeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCursorSpeed.Location = New System.Drawing.Point(8, 45)
		Me.lblCursorSpeed.Name = "lblCursorSpeed"
		Me.lblCursorSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCursorSpeed.Size = New System.Drawing.Size(41, 13)
		Me.lblCursorSpeed.TabIndex = 44
		Me.lblCursorSpeed.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblCrankUnit
		'
		Me.lblCrankUnit.AutoSize = True
		Me.lblCrankUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblCrankUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCrankUnit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCrankUnit.Location = New System.Drawing.Point(46, 27)
		Me.lblCrankUnit.Name = "lblCrankUnit"
		Me.lblCrankUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCrankUnit.Size = New System.Drawing.Size(41, 13)
		Me.lblCrankUnit.TabIndex = 43
		Me.lblCrankUnit.Text = "° crank"
		'
		'lblSpeedUnit
		'
		Me.lblSpeedUnit.AutoSize = True
		Me.lblSpeedUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpeedUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpeedUnit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblSpeedUnit.Location = New System.Drawing.Point(53, 44)
		Me.lblSpeedUnit.Name = "lblSpeedUnit"
		Me.lblSpeedUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpeedUnit.Size = New System.Drawing.Size(34, 13)
		Me.lblSpeedUnit.TabIndex = 42
		Me.lblSpeedUnit.Text = "1/min"
		'
		'chkShowOriginal
		'
		Me.chkShowOriginal.AutoSize = True
		Me.chkShowOriginal.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowOriginal.Checked = True
		Me.chkShowOriginal.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkShowOriginal.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowOriginal.Enabled = False
		Me.chkShowOriginal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowOriginal.Location = New System.Drawing.Point(8, 119)
		Me.chkShowOriginal.Name = "chkShowOriginal"
		Me.chkShowOriginal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowOriginal.Size = New System.Drawing.Size(91, 17)
		Me.chkShowOriginal.TabIndex = 40
		Me.chkShowOriginal.Text = "Show Original"
		Me.chkShowOriginal.UseVisualStyleBackColor = False
		'
		'txtAverageFilter
		'
		Me.txtAverageFilter.AcceptsReturn = True
		Me.txtAverageFilter.BackColor = System.Drawing.SystemColors.Window
		Me.txtAverageFilter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAverageFilter.Enabled = False
		Me.txtAverageFilter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me.txtAverageFilter, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me.txtAverageFilter, CType(Nothing, Integer?))
		Me.txtAverageFilter.Location = New System.Drawing.Point(112, 104)
		Me.txtAverageFilter.MaxLength = 0
		Me.txtAverageFilter.Name = "txtAverageFilter"
		Me.txtAverageFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAverageFilter.Size = New System.Drawing.Size(21, 20)
		Me.txtAverageFilter.TabIndex = 39
		Me.txtAverageFilter.Text = "5"
		'
		'chkAverageFilter
		'
		Me.chkAverageFilter.AutoSize = True
		Me.chkAverageFilter.BackColor = System.Drawing.SystemColors.Control
		Me.chkAverageFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAverageFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAverageFilter.Location = New System.Drawing.Point(8, 103)
		Me.chkAverageFilter.Name = "chkAverageFilter"
		Me.chkAverageFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAverageFilter.Size = New System.Drawing.Size(91, 17)
		Me.chkAverageFilter.TabIndex = 38
		Me.chkAverageFilter.Text = "Average Filter"
		Me.chkAverageFilter.UseVisualStyleBackColor = False
		'
		'chkToothFilter
		'
		Me.chkToothFilter.AutoSize = True
		Me.chkToothFilter.BackColor = System.Drawing.SystemColors.Control
		Me.chkToothFilter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkToothFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkToothFilter.Location = New System.Drawing.Point(8, 87)
		Me.chkToothFilter.Name = "chkToothFilter"
		Me.chkToothFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkToothFilter.Size = New System.Drawing.Size(76, 17)
		Me.chkToothFilter.TabIndex = 37
		Me.chkToothFilter.Text = "ToothFilter"
		Me.chkToothFilter.UseVisualStyleBackColor = False
		'
		'txtCyl
		'
		Me.txtCyl.AcceptsReturn = True
		Me.txtCyl.BackColor = System.Drawing.SystemColors.Window
		Me.txtCyl.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCyl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me.txtCyl, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me.txtCyl, CType(Nothing, Integer?))
		Me.txtCyl.Location = New System.Drawing.Point(192, 69)
		Me.txtCyl.MaxLength = 0
		Me.txtCyl.Name = "txtCyl"
		Me.txtCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCyl.Size = New System.Drawing.Size(21, 20)
		Me.txtCyl.TabIndex = 26
		Me.txtCyl.Text = "6"
		Me.txtCyl.Visible = False
		'
		'chkMisfire
		'
		Me.chkMisfire.AutoSize = True
		Me.chkMisfire.BackColor = System.Drawing.SystemColors.Control
		Me.chkMisfire.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMisfire.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMisfire.Location = New System.Drawing.Point(8, 71)
		Me.chkMisfire.Name = "chkMisfire"
		Me.chkMisfire.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMisfire.Size = New System.Drawing.Size(98, 17)
		Me.chkMisfire.TabIndex = 25
		Me.chkMisfire.Text = "Speed Analysis"
		Me.chkMisfire.UseVisualStyleBackColor = False
		'
		'chkShowTiming
		'
		Me.chkShowTiming.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowTiming.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowTiming.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowTiming.Location = New System.Drawing.Point(164, 116)
		Me.chkShowTiming.Name = "chkShowTiming"
		Me.chkShowTiming.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowTiming.Size = New System.Drawing.Size(137, 17)
		Me.chkShowTiming.TabIndex = 24
		Me.chkShowTiming.Text = "Show Injection Timing"
		Me.chkShowTiming.UseVisualStyleBackColor = False
		'
		'_txtMin_0
		'
		Me._txtMin_0.AcceptsReturn = True
		Me._txtMin_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMin_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMin_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me._txtMin_0, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me._txtMin_0, CType(Nothing, Integer?))
		Me._txtMin_0.Location = New System.Drawing.Point(112, 16)
		Me._txtMin_0.MaxLength = 0
		Me._txtMin_0.Name = "_txtMin_0"
		Me._txtMin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMin_0.Size = New System.Drawing.Size(49, 20)
		Me._txtMin_0.TabIndex = 18
		Me._txtMin_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMax_0
		'
		Me._txtMax_0.AcceptsReturn = True
		Me._txtMax_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMax_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMax_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me._txtMax_0, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me._txtMax_0, CType(Nothing, Integer?))
		Me._txtMax_0.Location = New System.Drawing.Point(164, 16)
		Me._txtMax_0.MaxLength = 0
		Me._txtMax_0.Name = "_txtMax_0"
		Me._txtMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMax_0.Size = New System.Drawing.Size(49, 20)
		Me._txtMax_0.TabIndex = 17
		Me._txtMax_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSpeedRange
		'
		Me.txtSpeedRange.AcceptsReturn = True
		Me.txtSpeedRange.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpeedRange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSpeedRange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me.txtSpeedRange, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me.txtSpeedRange, CType(Nothing, Integer?))
		Me.txtSpeedRange.Location = New System.Drawing.Point(164, 36)
		Me.txtSpeedRange.MaxLength = 0
		Me.txtSpeedRange.Name = "txtSpeedRange"
		Me.txtSpeedRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpeedRange.Size = New System.Drawing.Size(49, 20)
		Me.txtSpeedRange.TabIndex = 16
		Me.txtSpeedRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkFourier
		'
		Me.chkFourier.AutoSize = True
		Me.chkFourier.BackColor = System.Drawing.SystemColors.Control
		Me.chkFourier.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFourier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFourier.Location = New System.Drawing.Point(8, 55)
		Me.chkFourier.Name = "chkFourier"
		Me.chkFourier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFourier.Size = New System.Drawing.Size(99, 17)
		Me.chkFourier.TabIndex = 15
		Me.chkFourier.Text = "Fourier Analysis"
		Me.chkFourier.UseVisualStyleBackColor = False
		'
		'lblCurrentSpeed
		'
		Me.lblCurrentSpeed.BackColor = System.Drawing.SystemColors.Control
		Me.lblCurrentSpeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCurrentSpeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCurrentSpeed.Location = New System.Drawing.Point(116, 40)
		Me.lblCurrentSpeed.Name = "lblCurrentSpeed"
		Me.lblCurrentSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCurrentSpeed.Size = New System.Drawing.Size(41, 13)
		Me.lblCurrentSpeed.TabIndex = 46
		Me.lblCurrentSpeed.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMaxVariance
		'
		Me.lblMaxVariance.BackColor = System.Drawing.SystemColors.Control
		Me.lblMaxVariance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMaxVariance.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMaxVariance.Location = New System.Drawing.Point(208, 92)
		Me.lblMaxVariance.Name = "lblMaxVariance"
		Me.lblMaxVariance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMaxVariance.Size = New System.Drawing.Size(69, 13)
		Me.lblMaxVariance.TabIndex = 30
		Me.lblMaxVariance.Visible = False
		'
		'lblMisfireSample
		'
		Me.lblMisfireSample.BackColor = System.Drawing.SystemColors.Control
		Me.lblMisfireSample.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMisfireSample.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMisfireSample.Location = New System.Drawing.Point(216, 72)
		Me.lblMisfireSample.Name = "lblMisfireSample"
		Me.lblMisfireSample.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMisfireSample.Size = New System.Drawing.Size(53, 13)
		Me.lblMisfireSample.TabIndex = 28
		Me.lblMisfireSample.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblMisfireSample.Visible = False
		'
		'lblScanRate
		'
		Me.lblScanRate.BackColor = System.Drawing.SystemColors.Control
		Me.lblScanRate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScanRate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblScanRate.Location = New System.Drawing.Point(262, 79)
		Me.lblScanRate.Name = "lblScanRate"
		Me.lblScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScanRate.Size = New System.Drawing.Size(53, 13)
		Me.lblScanRate.TabIndex = 23
		Me.lblScanRate.Text = "100 ms"
		Me.lblScanRate.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblCrank
		'
		Me.lblCrank.AutoSize = True
		Me.lblCrank.BackColor = System.Drawing.SystemColors.Control
		Me.lblCrank.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCrank.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCrank.Location = New System.Drawing.Point(8, 19)
		Me.lblCrank.Name = "lblCrank"
		Me.lblCrank.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCrank.Size = New System.Drawing.Size(106, 13)
		Me.lblCrank.TabIndex = 20
		Me.lblCrank.Text = "Crank Shaft Position:"
		'
		'lblSpeed
		'
		Me.lblSpeed.BackColor = System.Drawing.SystemColors.Control
		Me.lblSpeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSpeed.Location = New System.Drawing.Point(8, 39)
		Me.lblSpeed.Name = "lblSpeed"
		Me.lblSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpeed.Size = New System.Drawing.Size(121, 17)
		Me.lblSpeed.TabIndex = 19
		Me.lblSpeed.Text = "Speed Range (+/-) :"
		'
		'cmdStartStop
		'
		Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartStop.Enabled = False
		Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartStop.Location = New System.Drawing.Point(426, 4)
		Me.cmdStartStop.Name = "cmdStartStop"
		Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartStop.Size = New System.Drawing.Size(101, 21)
		Me.cmdStartStop.TabIndex = 13
		Me.cmdStartStop.Text = "Stop"
		Me.cmdStartStop.UseVisualStyleBackColor = False
		'
		'fraFourier
		'
		Me.fraFourier.BackColor = System.Drawing.SystemColors.Control
		Me.fraFourier.Controls.Add(Me.chkFourierCurve)
		Me.fraFourier.Controls.Add(Me.txtAmplitude)
		Me.fraFourier.Controls.Add(Me.txtOrder)
		Me.fraFourier.Controls.Add(Me.lblAmplitude)
		Me.fraFourier.Controls.Add(Me.lblOrder)
		Me.fraFourier.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraFourier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraFourier.Location = New System.Drawing.Point(531, 2)
		Me.fraFourier.Name = "fraFourier"
		Me.fraFourier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFourier.Size = New System.Drawing.Size(189, 94)
		Me.fraFourier.TabIndex = 7
		Me.fraFourier.Text = "Frame1"
		'
		'chkFourierCurve
		'
		Me.chkFourierCurve.BackColor = System.Drawing.SystemColors.Control
		Me.chkFourierCurve.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFourierCurve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFourierCurve.Location = New System.Drawing.Point(6, 32)
		Me.chkFourierCurve.Name = "chkFourierCurve"
		Me.chkFourierCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFourierCurve.Size = New System.Drawing.Size(169, 17)
		Me.chkFourierCurve.TabIndex = 10
		Me.chkFourierCurve.Text = "Show Fourier Curve"
		Me.chkFourierCurve.UseVisualStyleBackColor = False
		'
		'txtAmplitude
		'
		Me.txtAmplitude.AcceptsReturn = True
		Me.txtAmplitude.BackColor = System.Drawing.SystemColors.Window
		Me.txtAmplitude.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAmplitude.Enabled = False
		Me.txtAmplitude.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me.txtAmplitude, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me.txtAmplitude, CType(Nothing, Integer?))
		Me.txtAmplitude.Location = New System.Drawing.Point(100, 49)
		Me.txtAmplitude.MaxLength = 0
		Me.txtAmplitude.Name = "txtAmplitude"
		Me.txtAmplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAmplitude.Size = New System.Drawing.Size(65, 20)
		Me.txtAmplitude.TabIndex = 9
		'
		'txtOrder
		'
		Me.txtOrder.AcceptsReturn = True
		Me.txtOrder.BackColor = System.Drawing.SystemColors.Window
		Me.txtOrder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOrder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMin.SetIndex(Me.txtOrder, CType(Nothing, Integer?))
		Me.txtMax.SetIndex(Me.txtOrder, CType(Nothing, Integer?))
		Me.txtOrder.Location = New System.Drawing.Point(100, 5)
		Me.txtOrder.MaxLength = 0
		Me.txtOrder.Name = "txtOrder"
		Me.txtOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOrder.Size = New System.Drawing.Size(65, 20)
		Me.txtOrder.TabIndex = 8
		'
		'lblAmplitude
		'
		Me.lblAmplitude.BackColor = System.Drawing.SystemColors.Control
		Me.lblAmplitude.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmplitude.Enabled = False
		Me.lblAmplitude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAmplitude.Location = New System.Drawing.Point(5, 52)
		Me.lblAmplitude.Name = "lblAmplitude"
		Me.lblAmplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmplitude.Size = New System.Drawing.Size(89, 13)
		Me.lblAmplitude.TabIndex = 12
		Me.lblAmplitude.Text = "Min. Amplitude:"
		'
		'lblOrder
		'
		Me.lblOrder.BackColor = System.Drawing.SystemColors.Control
		Me.lblOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOrder.Location = New System.Drawing.Point(3, 8)
		Me.lblOrder.Name = "lblOrder"
		Me.lblOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOrder.Size = New System.Drawing.Size(89, 13)
		Me.lblOrder.TabIndex = 11
		Me.lblOrder.Text = "Max. Ordnung:"
		'
		'lvwSpeedAnalysis
		'
		Me.lvwSpeedAnalysis.BackColor = System.Drawing.SystemColors.Window
		Me.lvwSpeedAnalysis.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwSpeedAnalysis_ColumnHeader_1, Me._lvwSpeedAnalysis_ColumnHeader_2, Me._lvwSpeedAnalysis_ColumnHeader_3, Me._lvwSpeedAnalysis_ColumnHeader_4, Me._lvwSpeedAnalysis_ColumnHeader_5, Me._lvwSpeedAnalysis_ColumnHeader_6, Me._lvwSpeedAnalysis_ColumnHeader_7})
		Me.lvwSpeedAnalysis.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwSpeedAnalysis.FullRowSelect = True
		Me.lvwSpeedAnalysis.LabelEdit = True
		Me.lvwSpeedAnalysis.Location = New System.Drawing.Point(756, 332)
		Me.lvwSpeedAnalysis.Name = "lvwSpeedAnalysis"
		Me.lvwSpeedAnalysis.Size = New System.Drawing.Size(58, 89)
		Me.lvwSpeedAnalysis.TabIndex = 29
		Me.lvwSpeedAnalysis.UseCompatibleStateImageBehavior = False
		Me.lvwSpeedAnalysis.View = System.Windows.Forms.View.Details
		Me.lvwSpeedAnalysis.Visible = False
		'
		'_lvwSpeedAnalysis_ColumnHeader_1
		'
		Me._lvwSpeedAnalysis_ColumnHeader_1.Text = "Cylinder"
		Me._lvwSpeedAnalysis_ColumnHeader_1.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_2
		'
		Me._lvwSpeedAnalysis_ColumnHeader_2.Text = "Speed"
		Me._lvwSpeedAnalysis_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_2.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_3
		'
		Me._lvwSpeedAnalysis_ColumnHeader_3.Text = "SpeedVar1"
		Me._lvwSpeedAnalysis_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_3.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_4
		'
		Me._lvwSpeedAnalysis_ColumnHeader_4.Text = "TicksVar1"
		Me._lvwSpeedAnalysis_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_4.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_5
		'
		Me._lvwSpeedAnalysis_ColumnHeader_5.Text = "SpeedVar2"
		Me._lvwSpeedAnalysis_ColumnHeader_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_5.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_6
		'
		Me._lvwSpeedAnalysis_ColumnHeader_6.Text = "TicksVar2"
		Me._lvwSpeedAnalysis_ColumnHeader_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_6.Width = 92
		'
		'_lvwSpeedAnalysis_ColumnHeader_7
		'
		Me._lvwSpeedAnalysis_ColumnHeader_7.Text = "Deviation"
		Me._lvwSpeedAnalysis_ColumnHeader_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lvwSpeedAnalysis_ColumnHeader_7.Width = 92
		'
		'chaGraph
		'
		Me.chaGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chaGraph.Location = New System.Drawing.Point(8, 8)
		Me.chaGraph.Name = "chaGraph"
		Me.chaGraph.PropBag = resources.GetString("chaGraph.PropBag")
		Me.chaGraph.Size = New System.Drawing.Size(724, 188)
		Me.chaGraph.TabIndex = 138
		Me.chaGraph.UseDoubleBuffer = True
		'
		'chaGraphFourier
		'
		Me.chaGraphFourier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chaGraphFourier.Location = New System.Drawing.Point(8, 198)
		Me.chaGraphFourier.Name = "chaGraphFourier"
		Me.chaGraphFourier.PropBag = resources.GetString("chaGraphFourier.PropBag")
		Me.chaGraphFourier.Size = New System.Drawing.Size(724, 128)
		Me.chaGraphFourier.TabIndex = 139
		Me.chaGraphFourier.UseDoubleBuffer = True
		'
		'frmCrankSpeed
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(739, 481)
		Me.Controls.Add(Me.chaGraphFourier)
		Me.Controls.Add(Me.chaGraph)
		Me.Controls.Add(Me.fraOptions)
		Me.Controls.Add(Me.lvwSpeedAnalysis)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(150, 90)
		Me.Name = "frmCrankSpeed"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Speed Examination"
		Me.fraOptions.ResumeLayout(False)
		CType(Me.chaGraphPrint, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraReload.ResumeLayout(False)
		CType(Me.udReload, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraBorders.ResumeLayout(False)
		Me.fraBorders.PerformLayout()
		Me.fraCursorPos.ResumeLayout(False)
		Me.fraCursorPos.PerformLayout()
		Me.fraFourier.ResumeLayout(False)
		Me.fraFourier.PerformLayout()
		CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.chaGraphFourier, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
