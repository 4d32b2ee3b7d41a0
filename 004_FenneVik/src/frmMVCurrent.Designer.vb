Partial Class frmMVCurrent
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMVCurrent))
        Me.imgCursor = New System.Windows.Forms.ImageList(Me.components)
        Me.fraOptions = New System.Windows.Forms.Panel
        Me.tabOptions = New System.Windows.Forms.TabControl
        Me.tpAdjustment = New System.Windows.Forms.TabPage
        Me.fraCylinder = New System.Windows.Forms.GroupBox
        Me.udCylNo = New System.Windows.Forms.DomainUpDown
        Me.udSampleStart = New System.Windows.Forms.DomainUpDown
        Me.udSampleResolution = New System.Windows.Forms.NumericUpDown
        Me.chkScanAll = New System.Windows.Forms.CheckBox
        Me.lblSampleStart = New System.Windows.Forms.Label
        Me.lblSampleResolution = New System.Windows.Forms.Label
        Me.lblCylNo = New System.Windows.Forms.Label
        Me.fraMVSetValues = New System.Windows.Forms.GroupBox
        Me._lblAdjustValueUnit_11 = New System.Windows.Forms.Label
        Me._txtAdjustValue_11 = New System.Windows.Forms.TextBox
        Me._lblAdjustValue_11 = New System.Windows.Forms.Label
        Me._txtAdjustValue_10 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_9 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_8 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_7 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_6 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_5 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_0 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_1 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_2 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_3 = New System.Windows.Forms.TextBox
        Me._txtAdjustValue_4 = New System.Windows.Forms.TextBox
        Me._lblAdjustValueUnit_10 = New System.Windows.Forms.Label
        Me._lblAdjustValue_10 = New System.Windows.Forms.Label
        Me._lblAdjustValue_9 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_9 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_8 = New System.Windows.Forms.Label
        Me._lblAdjustValue_8 = New System.Windows.Forms.Label
        Me._lblAdjustValue_7 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_7 = New System.Windows.Forms.Label
        Me._lblAdjustValue_6 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_6 = New System.Windows.Forms.Label
        Me._lblAdjustValue_5 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_5 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_4 = New System.Windows.Forms.Label
        Me._lblAdjustValue_0 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_0 = New System.Windows.Forms.Label
        Me._lblAdjustValue_1 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_1 = New System.Windows.Forms.Label
        Me._lblAdjustValue_2 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_2 = New System.Windows.Forms.Label
        Me._lblAdjustValue_3 = New System.Windows.Forms.Label
        Me._lblAdjustValueUnit_3 = New System.Windows.Forms.Label
        Me._lblAdjustValue_4 = New System.Windows.Forms.Label
        Me.tpDisplay = New System.Windows.Forms.TabPage
        Me.fraBorders = New System.Windows.Forms.GroupBox
        Me._txtMax_0 = New System.Windows.Forms.TextBox
        Me._txtMin_0 = New System.Windows.Forms.TextBox
        Me._txtMin_1 = New System.Windows.Forms.TextBox
        Me._txtMax_1 = New System.Windows.Forms.TextBox
        Me._txtMax_2 = New System.Windows.Forms.TextBox
        Me._txtMin_2 = New System.Windows.Forms.TextBox
        Me.lblSpeed = New System.Windows.Forms.Label
        Me._lblActValue_0 = New System.Windows.Forms.Label
        Me._lblActValue_1 = New System.Windows.Forms.Label
        Me._lblUnit_0 = New System.Windows.Forms.Label
        Me.lblCrank = New System.Windows.Forms.Label
        Me._lblUnit_1 = New System.Windows.Forms.Label
        Me.lblCurrentGradient = New System.Windows.Forms.Label
        Me._lblUnit_2 = New System.Windows.Forms.Label
        Me._lblActValue_2 = New System.Windows.Forms.Label
        Me.fraDisplay = New System.Windows.Forms.GroupBox
        Me.chkCurrentGradient = New System.Windows.Forms.CheckBox
        Me.chkShowInjectValues = New System.Windows.Forms.CheckBox
        Me.chkShowTiming = New System.Windows.Forms.CheckBox
        Me.chkShowReference = New System.Windows.Forms.CheckBox
        Me.cmdCaptureReference = New System.Windows.Forms.Button
        Me.fraCurrentValues = New System.Windows.Forms.GroupBox
        Me.lblAverageCurrentCaption = New System.Windows.Forms.Label
        Me.lblResolutionUnit = New System.Windows.Forms.Label
        Me.lblResolution = New System.Windows.Forms.Label
        Me.lblResolutionCaption = New System.Windows.Forms.Label
        Me.lblFallTimeCaption = New System.Windows.Forms.Label
        Me.lblFallTime = New System.Windows.Forms.Label
        Me.lblFalltimeUnit = New System.Windows.Forms.Label
        Me.lblSampleTime = New System.Windows.Forms.Label
        Me.lblScanRate = New System.Windows.Forms.Label
        Me.lblRiseTimeUnit = New System.Windows.Forms.Label
        Me.lblFlyTimeUnit = New System.Windows.Forms.Label
        Me.lblFlyTime = New System.Windows.Forms.Label
        Me.lblRiseTime = New System.Windows.Forms.Label
        Me.lblRiseTimeCaption = New System.Windows.Forms.Label
        Me.lblFlyTimeCaption = New System.Windows.Forms.Label
        Me.lblAverageCurrent = New System.Windows.Forms.Label
        Me.lblScanRateUnit = New System.Windows.Forms.Label
        Me.lblAverageCurrentUnit = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdStartStop = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.panGraph = New System.Windows.Forms.Panel
        Me.chaGraph = New C1.Win.C1Chart.C1Chart
        Me.txtMin = New FenneVik.TextBoxArray
        Me.txtMax = New FenneVik.TextBoxArray
        Me.txtAdjustValue = New FenneVik.TextBoxArray
        Me.lblActValue = New FenneVik.LabelArray
        Me.lblAdjustValue = New FenneVik.LabelArray
        Me.lblAdjustValueUnit = New FenneVik.LabelArray
        Me.lblUnit = New FenneVik.LabelArray
        Me.fraOptions.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tpAdjustment.SuspendLayout()
        Me.fraCylinder.SuspendLayout()
        CType(Me.udSampleResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMVSetValues.SuspendLayout()
        Me.tpDisplay.SuspendLayout()
        Me.fraBorders.SuspendLayout()
        Me.fraDisplay.SuspendLayout()
        Me.fraCurrentValues.SuspendLayout()
        Me.panGraph.SuspendLayout()
        CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgCursor
        '
        Me.imgCursor.ImageStream = CType(resources.GetObject("imgCursor.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgCursor.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imgCursor.Images.SetKeyName(0, "")
        Me.imgCursor.Images.SetKeyName(1, "")
        '
        'fraOptions
        '
        Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptions.Controls.Add(Me.tabOptions)
        Me.fraOptions.Controls.Add(Me.fraCurrentValues)
        Me.fraOptions.Controls.Add(Me.cmdPrint)
        Me.fraOptions.Controls.Add(Me.cmdClose)
        Me.fraOptions.Controls.Add(Me.cmdSave)
        Me.fraOptions.Controls.Add(Me.cmdStartStop)
        Me.fraOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(0, 277)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(604, 285)
        Me.fraOptions.TabIndex = 3
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tpAdjustment)
        Me.tabOptions.Controls.Add(Me.tpDisplay)
        Me.tabOptions.Location = New System.Drawing.Point(5, 6)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(430, 276)
        Me.tabOptions.TabIndex = 63
        '
        'tpAdjustment
        '
        Me.tpAdjustment.Controls.Add(Me.fraCylinder)
        Me.tpAdjustment.Controls.Add(Me.fraMVSetValues)
        Me.tpAdjustment.Location = New System.Drawing.Point(4, 22)
        Me.tpAdjustment.Name = "tpAdjustment"
        Me.tpAdjustment.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAdjustment.Size = New System.Drawing.Size(422, 250)
        Me.tpAdjustment.TabIndex = 0
        Me.tpAdjustment.Text = "Adjustment"
        Me.tpAdjustment.UseVisualStyleBackColor = True
        '
        'fraCylinder
        '
        Me.fraCylinder.BackColor = System.Drawing.SystemColors.Control
        Me.fraCylinder.Controls.Add(Me.udCylNo)
        Me.fraCylinder.Controls.Add(Me.udSampleStart)
        Me.fraCylinder.Controls.Add(Me.udSampleResolution)
        Me.fraCylinder.Controls.Add(Me.chkScanAll)
        Me.fraCylinder.Controls.Add(Me.lblSampleStart)
        Me.fraCylinder.Controls.Add(Me.lblSampleResolution)
        Me.fraCylinder.Controls.Add(Me.lblCylNo)
        Me.fraCylinder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCylinder.Location = New System.Drawing.Point(0, 0)
        Me.fraCylinder.Name = "fraCylinder"
        Me.fraCylinder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCylinder.Size = New System.Drawing.Size(204, 244)
        Me.fraCylinder.TabIndex = 54
        Me.fraCylinder.TabStop = False
        Me.fraCylinder.Text = "Sampling"
        '
        'udCylNo
        '
        Me.udCylNo.BackColor = System.Drawing.SystemColors.Window
        Me.udCylNo.Location = New System.Drawing.Point(107, 17)
        Me.udCylNo.Name = "udCylNo"
        Me.udCylNo.ReadOnly = True
        Me.udCylNo.Size = New System.Drawing.Size(91, 20)
        Me.udCylNo.TabIndex = 81
        Me.udCylNo.Text = "1"
        Me.udCylNo.Wrap = True
        '
        'udSampleStart
        '
        Me.udSampleStart.BackColor = System.Drawing.SystemColors.Window
        Me.udSampleStart.Location = New System.Drawing.Point(69, 43)
        Me.udSampleStart.Name = "udSampleStart"
        Me.udSampleStart.ReadOnly = True
        Me.udSampleStart.Size = New System.Drawing.Size(129, 20)
        Me.udSampleStart.TabIndex = 82
        Me.udSampleStart.Text = "Main Injection"
        '
        'udSampleResolution
        '
        Me.udSampleResolution.Location = New System.Drawing.Point(107, 69)
        Me.udSampleResolution.Name = "udSampleResolution"
        Me.udSampleResolution.Size = New System.Drawing.Size(91, 20)
        Me.udSampleResolution.TabIndex = 83
        Me.udSampleResolution.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkScanAll
        '
        Me.chkScanAll.BackColor = System.Drawing.SystemColors.Control
        Me.chkScanAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkScanAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkScanAll.Location = New System.Drawing.Point(8, 96)
        Me.chkScanAll.Name = "chkScanAll"
        Me.chkScanAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkScanAll.Size = New System.Drawing.Size(113, 21)
        Me.chkScanAll.TabIndex = 77
        Me.chkScanAll.Text = "Scan All Cylinders"
        Me.chkScanAll.UseVisualStyleBackColor = False
        Me.chkScanAll.Visible = False
        '
        'lblSampleStart
        '
        Me.lblSampleStart.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampleStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblSampleStart, Nothing)
        Me.lblActValue.SetIndex(Me.lblSampleStart, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblSampleStart, Nothing)
        Me.lblUnit.SetIndex(Me.lblSampleStart, Nothing)
        Me.lblSampleStart.Location = New System.Drawing.Point(6, 48)
        Me.lblSampleStart.Name = "lblSampleStart"
        Me.lblSampleStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleStart.Size = New System.Drawing.Size(77, 17)
        Me.lblSampleStart.TabIndex = 78
        Me.lblSampleStart.Text = "Start at:"
        '
        'lblSampleResolution
        '
        Me.lblSampleResolution.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampleResolution.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleResolution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblSampleResolution, Nothing)
        Me.lblActValue.SetIndex(Me.lblSampleResolution, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblSampleResolution, Nothing)
        Me.lblUnit.SetIndex(Me.lblSampleResolution, Nothing)
        Me.lblSampleResolution.Location = New System.Drawing.Point(6, 72)
        Me.lblSampleResolution.Name = "lblSampleResolution"
        Me.lblSampleResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleResolution.Size = New System.Drawing.Size(101, 17)
        Me.lblSampleResolution.TabIndex = 60
        Me.lblSampleResolution.Text = "Capture Time (ms):"
        '
        'lblCylNo
        '
        Me.lblCylNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblCylNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCylNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblCylNo, Nothing)
        Me.lblActValue.SetIndex(Me.lblCylNo, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblCylNo, Nothing)
        Me.lblUnit.SetIndex(Me.lblCylNo, Nothing)
        Me.lblCylNo.Location = New System.Drawing.Point(6, 24)
        Me.lblCylNo.Name = "lblCylNo"
        Me.lblCylNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCylNo.Size = New System.Drawing.Size(101, 17)
        Me.lblCylNo.TabIndex = 59
        Me.lblCylNo.Text = "Cylinder No:"
        '
        'fraMVSetValues
        '
        Me.fraMVSetValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_11)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_11)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_11)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_10)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_9)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_8)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_7)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_6)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_5)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_0)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_1)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_2)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_3)
        Me.fraMVSetValues.Controls.Add(Me._txtAdjustValue_4)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_10)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_10)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_9)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_9)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_8)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_8)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_7)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_7)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_6)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_6)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_5)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_5)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_4)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_0)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_0)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_1)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_1)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_2)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_2)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_3)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValueUnit_3)
        Me.fraMVSetValues.Controls.Add(Me._lblAdjustValue_4)
        Me.fraMVSetValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMVSetValues.Location = New System.Drawing.Point(210, 0)
        Me.fraMVSetValues.Name = "fraMVSetValues"
        Me.fraMVSetValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMVSetValues.Size = New System.Drawing.Size(210, 244)
        Me.fraMVSetValues.TabIndex = 53
        Me.fraMVSetValues.TabStop = False
        Me.fraMVSetValues.Text = "Adjust Values"
        '
        '_lblAdjustValueUnit_11
        '
        Me._lblAdjustValueUnit_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_11, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_11, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_11, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_11, Nothing)
        Me._lblAdjustValueUnit_11.Location = New System.Drawing.Point(175, 227)
        Me._lblAdjustValueUnit_11.Name = "_lblAdjustValueUnit_11"
        Me._lblAdjustValueUnit_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_11.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_11.TabIndex = 102
        Me._lblAdjustValueUnit_11.Text = "s"
        Me._lblAdjustValueUnit_11.Visible = False
        '
        '_txtAdjustValue_11
        '
        Me._txtAdjustValue_11.AcceptsReturn = True
        Me._txtAdjustValue_11.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_11, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_11, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_11, Nothing)
        Me._txtAdjustValue_11.Location = New System.Drawing.Point(120, 218)
        Me._txtAdjustValue_11.MaxLength = 0
        Me._txtAdjustValue_11.Name = "_txtAdjustValue_11"
        Me._txtAdjustValue_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_11.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_11.TabIndex = 101
        Me._txtAdjustValue_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAdjustValue_11
        '
        Me._lblAdjustValue_11.AutoSize = True
        Me._lblAdjustValue_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_11, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_11, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_11, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_11, Nothing)
        Me._lblAdjustValue_11.Location = New System.Drawing.Point(8, 223)
        Me._lblAdjustValue_11.Name = "_lblAdjustValue_11"
        Me._lblAdjustValue_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_11.Size = New System.Drawing.Size(71, 13)
        Me._lblAdjustValue_11.TabIndex = 100
        Me._lblAdjustValue_11.Text = "High Voltage:"
        Me._lblAdjustValue_11.Visible = False
        '
        '_txtAdjustValue_10
        '
        Me._txtAdjustValue_10.AcceptsReturn = True
        Me._txtAdjustValue_10.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_10, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_10, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_10, Nothing)
        Me._txtAdjustValue_10.Location = New System.Drawing.Point(120, 220)
        Me._txtAdjustValue_10.MaxLength = 0
        Me._txtAdjustValue_10.Name = "_txtAdjustValue_10"
        Me._txtAdjustValue_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_10.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_10.TabIndex = 97
        Me._txtAdjustValue_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_9
        '
        Me._txtAdjustValue_9.AcceptsReturn = True
        Me._txtAdjustValue_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_9, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_9, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_9, Nothing)
        Me._txtAdjustValue_9.Location = New System.Drawing.Point(120, 200)
        Me._txtAdjustValue_9.MaxLength = 0
        Me._txtAdjustValue_9.Name = "_txtAdjustValue_9"
        Me._txtAdjustValue_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_9.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_9.TabIndex = 94
        Me._txtAdjustValue_9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_8
        '
        Me._txtAdjustValue_8.AcceptsReturn = True
        Me._txtAdjustValue_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_8, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_8, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_8, Nothing)
        Me._txtAdjustValue_8.Location = New System.Drawing.Point(120, 180)
        Me._txtAdjustValue_8.MaxLength = 0
        Me._txtAdjustValue_8.Name = "_txtAdjustValue_8"
        Me._txtAdjustValue_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_8.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_8.TabIndex = 91
        Me._txtAdjustValue_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_7
        '
        Me._txtAdjustValue_7.AcceptsReturn = True
        Me._txtAdjustValue_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_7, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_7, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_7, Nothing)
        Me._txtAdjustValue_7.Location = New System.Drawing.Point(120, 160)
        Me._txtAdjustValue_7.MaxLength = 0
        Me._txtAdjustValue_7.Name = "_txtAdjustValue_7"
        Me._txtAdjustValue_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_7.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_7.TabIndex = 88
        Me._txtAdjustValue_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_6
        '
        Me._txtAdjustValue_6.AcceptsReturn = True
        Me._txtAdjustValue_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_6, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_6, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_6, Nothing)
        Me._txtAdjustValue_6.Location = New System.Drawing.Point(120, 140)
        Me._txtAdjustValue_6.MaxLength = 0
        Me._txtAdjustValue_6.Name = "_txtAdjustValue_6"
        Me._txtAdjustValue_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_6.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_6.TabIndex = 85
        Me._txtAdjustValue_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_5
        '
        Me._txtAdjustValue_5.AcceptsReturn = True
        Me._txtAdjustValue_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_5, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_5, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_5, Nothing)
        Me._txtAdjustValue_5.Location = New System.Drawing.Point(120, 120)
        Me._txtAdjustValue_5.MaxLength = 0
        Me._txtAdjustValue_5.Name = "_txtAdjustValue_5"
        Me._txtAdjustValue_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_5.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_5.TabIndex = 82
        Me._txtAdjustValue_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_0
        '
        Me._txtAdjustValue_0.AcceptsReturn = True
        Me._txtAdjustValue_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_0, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_0, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_0, Nothing)
        Me._txtAdjustValue_0.Location = New System.Drawing.Point(120, 20)
        Me._txtAdjustValue_0.MaxLength = 0
        Me._txtAdjustValue_0.Name = "_txtAdjustValue_0"
        Me._txtAdjustValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_0.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_0.TabIndex = 37
        Me._txtAdjustValue_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_1
        '
        Me._txtAdjustValue_1.AcceptsReturn = True
        Me._txtAdjustValue_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_1, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_1, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_1, Nothing)
        Me._txtAdjustValue_1.Location = New System.Drawing.Point(120, 40)
        Me._txtAdjustValue_1.MaxLength = 0
        Me._txtAdjustValue_1.Name = "_txtAdjustValue_1"
        Me._txtAdjustValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_1.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_1.TabIndex = 38
        Me._txtAdjustValue_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_2
        '
        Me._txtAdjustValue_2.AcceptsReturn = True
        Me._txtAdjustValue_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_2, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_2, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_2, Nothing)
        Me._txtAdjustValue_2.Location = New System.Drawing.Point(120, 60)
        Me._txtAdjustValue_2.MaxLength = 0
        Me._txtAdjustValue_2.Name = "_txtAdjustValue_2"
        Me._txtAdjustValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_2.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_2.TabIndex = 39
        Me._txtAdjustValue_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_3
        '
        Me._txtAdjustValue_3.AcceptsReturn = True
        Me._txtAdjustValue_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_3, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_3, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_3, Nothing)
        Me._txtAdjustValue_3.Location = New System.Drawing.Point(120, 100)
        Me._txtAdjustValue_3.MaxLength = 0
        Me._txtAdjustValue_3.Name = "_txtAdjustValue_3"
        Me._txtAdjustValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_3.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_3.TabIndex = 41
        Me._txtAdjustValue_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtAdjustValue_4
        '
        Me._txtAdjustValue_4.AcceptsReturn = True
        Me._txtAdjustValue_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtAdjustValue_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtAdjustValue_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtAdjustValue_4, Nothing)
        Me.txtMax.SetIndex(Me._txtAdjustValue_4, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtAdjustValue_4, Nothing)
        Me._txtAdjustValue_4.Location = New System.Drawing.Point(120, 80)
        Me._txtAdjustValue_4.MaxLength = 0
        Me._txtAdjustValue_4.Name = "_txtAdjustValue_4"
        Me._txtAdjustValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtAdjustValue_4.Size = New System.Drawing.Size(49, 20)
        Me._txtAdjustValue_4.TabIndex = 40
        Me._txtAdjustValue_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblAdjustValueUnit_10
        '
        Me._lblAdjustValueUnit_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_10, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_10, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_10, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_10, Nothing)
        Me._lblAdjustValueUnit_10.Location = New System.Drawing.Point(176, 224)
        Me._lblAdjustValueUnit_10.Name = "_lblAdjustValueUnit_10"
        Me._lblAdjustValueUnit_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_10.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_10.TabIndex = 99
        Me._lblAdjustValueUnit_10.Text = "ms"
        Me._lblAdjustValueUnit_10.Visible = False
        '
        '_lblAdjustValue_10
        '
        Me._lblAdjustValue_10.AutoSize = True
        Me._lblAdjustValue_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_10, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_10, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_10, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_10, Nothing)
        Me._lblAdjustValue_10.Location = New System.Drawing.Point(8, 224)
        Me._lblAdjustValue_10.Name = "_lblAdjustValue_10"
        Me._lblAdjustValue_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_10.Size = New System.Drawing.Size(95, 13)
        Me._lblAdjustValue_10.TabIndex = 98
        Me._lblAdjustValue_10.Text = "Hold Current Time:"
        Me._lblAdjustValue_10.Visible = False
        '
        '_lblAdjustValue_9
        '
        Me._lblAdjustValue_9.AutoSize = True
        Me._lblAdjustValue_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_9, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_9, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_9, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_9, Nothing)
        Me._lblAdjustValue_9.Location = New System.Drawing.Point(8, 204)
        Me._lblAdjustValue_9.Name = "_lblAdjustValue_9"
        Me._lblAdjustValue_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_9.Size = New System.Drawing.Size(114, 13)
        Me._lblAdjustValue_9.TabIndex = 96
        Me._lblAdjustValue_9.Text = "Reload Energize Time:"
        Me._lblAdjustValue_9.Visible = False
        '
        '_lblAdjustValueUnit_9
        '
        Me._lblAdjustValueUnit_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_9, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_9, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_9, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_9, Nothing)
        Me._lblAdjustValueUnit_9.Location = New System.Drawing.Point(176, 204)
        Me._lblAdjustValueUnit_9.Name = "_lblAdjustValueUnit_9"
        Me._lblAdjustValueUnit_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_9.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_9.TabIndex = 95
        Me._lblAdjustValueUnit_9.Text = "ms"
        Me._lblAdjustValueUnit_9.Visible = False
        '
        '_lblAdjustValueUnit_8
        '
        Me._lblAdjustValueUnit_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_8, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_8, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_8, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_8, Nothing)
        Me._lblAdjustValueUnit_8.Location = New System.Drawing.Point(176, 184)
        Me._lblAdjustValueUnit_8.Name = "_lblAdjustValueUnit_8"
        Me._lblAdjustValueUnit_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_8.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_8.TabIndex = 93
        Me._lblAdjustValueUnit_8.Text = "ms"
        Me._lblAdjustValueUnit_8.Visible = False
        '
        '_lblAdjustValue_8
        '
        Me._lblAdjustValue_8.AutoSize = True
        Me._lblAdjustValue_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_8, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_8, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_8, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_8, Nothing)
        Me._lblAdjustValue_8.Location = New System.Drawing.Point(8, 184)
        Me._lblAdjustValue_8.Name = "_lblAdjustValue_8"
        Me._lblAdjustValue_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_8.Size = New System.Drawing.Size(104, 13)
        Me._lblAdjustValue_8.TabIndex = 92
        Me._lblAdjustValue_8.Text = "Delay Reload To Inj:"
        Me._lblAdjustValue_8.Visible = False
        '
        '_lblAdjustValue_7
        '
        Me._lblAdjustValue_7.AutoSize = True
        Me._lblAdjustValue_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_7, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_7, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_7, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_7, Nothing)
        Me._lblAdjustValue_7.Location = New System.Drawing.Point(8, 164)
        Me._lblAdjustValue_7.Name = "_lblAdjustValue_7"
        Me._lblAdjustValue_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_7.Size = New System.Drawing.Size(104, 13)
        Me._lblAdjustValue_7.TabIndex = 90
        Me._lblAdjustValue_7.Text = "Delay Inj To Reload:"
        Me._lblAdjustValue_7.Visible = False
        '
        '_lblAdjustValueUnit_7
        '
        Me._lblAdjustValueUnit_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_7, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_7, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_7, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_7, Nothing)
        Me._lblAdjustValueUnit_7.Location = New System.Drawing.Point(176, 164)
        Me._lblAdjustValueUnit_7.Name = "_lblAdjustValueUnit_7"
        Me._lblAdjustValueUnit_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_7.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_7.TabIndex = 89
        Me._lblAdjustValueUnit_7.Text = "ms"
        Me._lblAdjustValueUnit_7.Visible = False
        '
        '_lblAdjustValue_6
        '
        Me._lblAdjustValue_6.AutoSize = True
        Me._lblAdjustValue_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_6, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_6, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_6, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_6, Nothing)
        Me._lblAdjustValue_6.Location = New System.Drawing.Point(8, 144)
        Me._lblAdjustValue_6.Name = "_lblAdjustValue_6"
        Me._lblAdjustValue_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_6.Size = New System.Drawing.Size(81, 13)
        Me._lblAdjustValue_6.TabIndex = 87
        Me._lblAdjustValue_6.Text = "Reload Current:"
        Me._lblAdjustValue_6.Visible = False
        '
        '_lblAdjustValueUnit_6
        '
        Me._lblAdjustValueUnit_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_6, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_6, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_6, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_6, Nothing)
        Me._lblAdjustValueUnit_6.Location = New System.Drawing.Point(176, 144)
        Me._lblAdjustValueUnit_6.Name = "_lblAdjustValueUnit_6"
        Me._lblAdjustValueUnit_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_6.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_6.TabIndex = 86
        Me._lblAdjustValueUnit_6.Text = "A"
        Me._lblAdjustValueUnit_6.Visible = False
        '
        '_lblAdjustValue_5
        '
        Me._lblAdjustValue_5.AutoSize = True
        Me._lblAdjustValue_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_5, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_5, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_5, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_5, Nothing)
        Me._lblAdjustValue_5.Location = New System.Drawing.Point(8, 124)
        Me._lblAdjustValue_5.Name = "_lblAdjustValue_5"
        Me._lblAdjustValue_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_5.Size = New System.Drawing.Size(78, 13)
        Me._lblAdjustValue_5.TabIndex = 84
        Me._lblAdjustValue_5.Text = "Hold Current 2:"
        Me._lblAdjustValue_5.Visible = False
        '
        '_lblAdjustValueUnit_5
        '
        Me._lblAdjustValueUnit_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_5, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_5, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_5, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_5, Nothing)
        Me._lblAdjustValueUnit_5.Location = New System.Drawing.Point(176, 124)
        Me._lblAdjustValueUnit_5.Name = "_lblAdjustValueUnit_5"
        Me._lblAdjustValueUnit_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_5.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_5.TabIndex = 83
        Me._lblAdjustValueUnit_5.Text = "A"
        Me._lblAdjustValueUnit_5.Visible = False
        '
        '_lblAdjustValueUnit_4
        '
        Me._lblAdjustValueUnit_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_4, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_4, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_4, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_4, Nothing)
        Me._lblAdjustValueUnit_4.Location = New System.Drawing.Point(176, 84)
        Me._lblAdjustValueUnit_4.Name = "_lblAdjustValueUnit_4"
        Me._lblAdjustValueUnit_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_4.Size = New System.Drawing.Size(29, 13)
        Me._lblAdjustValueUnit_4.TabIndex = 42
        Me._lblAdjustValueUnit_4.Text = "A/ms"
        '
        '_lblAdjustValue_0
        '
        Me._lblAdjustValue_0.AutoSize = True
        Me._lblAdjustValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_0, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_0, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_0, Nothing)
        Me._lblAdjustValue_0.Location = New System.Drawing.Point(8, 24)
        Me._lblAdjustValue_0.Name = "_lblAdjustValue_0"
        Me._lblAdjustValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_0.Size = New System.Drawing.Size(63, 13)
        Me._lblAdjustValue_0.TabIndex = 51
        Me._lblAdjustValue_0.Text = "Boost Time:"
        '
        '_lblAdjustValueUnit_0
        '
        Me._lblAdjustValueUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_0, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_0, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_0, Nothing)
        Me._lblAdjustValueUnit_0.Location = New System.Drawing.Point(176, 24)
        Me._lblAdjustValueUnit_0.Name = "_lblAdjustValueUnit_0"
        Me._lblAdjustValueUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_0.Size = New System.Drawing.Size(21, 13)
        Me._lblAdjustValueUnit_0.TabIndex = 50
        Me._lblAdjustValueUnit_0.Text = "ms"
        '
        '_lblAdjustValue_1
        '
        Me._lblAdjustValue_1.AutoSize = True
        Me._lblAdjustValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_1, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_1, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_1, Nothing)
        Me._lblAdjustValue_1.Location = New System.Drawing.Point(8, 44)
        Me._lblAdjustValue_1.Name = "_lblAdjustValue_1"
        Me._lblAdjustValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_1.Size = New System.Drawing.Size(62, 13)
        Me._lblAdjustValue_1.TabIndex = 49
        Me._lblAdjustValue_1.Text = "Meas Time:"
        '
        '_lblAdjustValueUnit_1
        '
        Me._lblAdjustValueUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_1, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_1, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_1, Nothing)
        Me._lblAdjustValueUnit_1.Location = New System.Drawing.Point(176, 44)
        Me._lblAdjustValueUnit_1.Name = "_lblAdjustValueUnit_1"
        Me._lblAdjustValueUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_1.Size = New System.Drawing.Size(21, 13)
        Me._lblAdjustValueUnit_1.TabIndex = 48
        Me._lblAdjustValueUnit_1.Text = "ms"
        '
        '_lblAdjustValue_2
        '
        Me._lblAdjustValue_2.AutoSize = True
        Me._lblAdjustValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_2, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_2, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_2, Nothing)
        Me._lblAdjustValue_2.Location = New System.Drawing.Point(8, 64)
        Me._lblAdjustValue_2.Name = "_lblAdjustValue_2"
        Me._lblAdjustValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_2.Size = New System.Drawing.Size(74, 13)
        Me._lblAdjustValue_2.TabIndex = 47
        Me._lblAdjustValue_2.Text = "Boost Current:"
        '
        '_lblAdjustValueUnit_2
        '
        Me._lblAdjustValueUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_2, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_2, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_2, Nothing)
        Me._lblAdjustValueUnit_2.Location = New System.Drawing.Point(176, 64)
        Me._lblAdjustValueUnit_2.Name = "_lblAdjustValueUnit_2"
        Me._lblAdjustValueUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_2.Size = New System.Drawing.Size(21, 13)
        Me._lblAdjustValueUnit_2.TabIndex = 46
        Me._lblAdjustValueUnit_2.Text = "A"
        '
        '_lblAdjustValue_3
        '
        Me._lblAdjustValue_3.AutoSize = True
        Me._lblAdjustValue_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_3, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_3, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_3, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_3, Nothing)
        Me._lblAdjustValue_3.Location = New System.Drawing.Point(8, 104)
        Me._lblAdjustValue_3.Name = "_lblAdjustValue_3"
        Me._lblAdjustValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_3.Size = New System.Drawing.Size(69, 13)
        Me._lblAdjustValue_3.TabIndex = 45
        Me._lblAdjustValue_3.Text = "Hold Current:"
        '
        '_lblAdjustValueUnit_3
        '
        Me._lblAdjustValueUnit_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValueUnit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValueUnit_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValueUnit_3, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValueUnit_3, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValueUnit_3, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValueUnit_3, Nothing)
        Me._lblAdjustValueUnit_3.Location = New System.Drawing.Point(176, 104)
        Me._lblAdjustValueUnit_3.Name = "_lblAdjustValueUnit_3"
        Me._lblAdjustValueUnit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValueUnit_3.Size = New System.Drawing.Size(21, 13)
        Me._lblAdjustValueUnit_3.TabIndex = 44
        Me._lblAdjustValueUnit_3.Text = "A"
        '
        '_lblAdjustValue_4
        '
        Me._lblAdjustValue_4.AutoSize = True
        Me._lblAdjustValue_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblAdjustValue_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAdjustValue_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblAdjustValue_4, Nothing)
        Me.lblActValue.SetIndex(Me._lblAdjustValue_4, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblAdjustValue_4, Nothing)
        Me.lblUnit.SetIndex(Me._lblAdjustValue_4, Nothing)
        Me._lblAdjustValue_4.Location = New System.Drawing.Point(8, 84)
        Me._lblAdjustValue_4.Name = "_lblAdjustValue_4"
        Me._lblAdjustValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAdjustValue_4.Size = New System.Drawing.Size(75, 13)
        Me._lblAdjustValue_4.TabIndex = 43
        Me._lblAdjustValue_4.Text = "Bip Threshold:"
        '
        'tpDisplay
        '
        Me.tpDisplay.Controls.Add(Me.fraBorders)
        Me.tpDisplay.Controls.Add(Me.fraDisplay)
        Me.tpDisplay.Location = New System.Drawing.Point(4, 22)
        Me.tpDisplay.Name = "tpDisplay"
        Me.tpDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDisplay.Size = New System.Drawing.Size(422, 250)
        Me.tpDisplay.TabIndex = 1
        Me.tpDisplay.Text = "Display"
        Me.tpDisplay.UseVisualStyleBackColor = True
        '
        'fraBorders
        '
        Me.fraBorders.BackColor = System.Drawing.SystemColors.Control
        Me.fraBorders.Controls.Add(Me._txtMax_0)
        Me.fraBorders.Controls.Add(Me._txtMin_0)
        Me.fraBorders.Controls.Add(Me._txtMin_1)
        Me.fraBorders.Controls.Add(Me._txtMax_1)
        Me.fraBorders.Controls.Add(Me._txtMax_2)
        Me.fraBorders.Controls.Add(Me._txtMin_2)
        Me.fraBorders.Controls.Add(Me.lblSpeed)
        Me.fraBorders.Controls.Add(Me._lblActValue_0)
        Me.fraBorders.Controls.Add(Me._lblActValue_1)
        Me.fraBorders.Controls.Add(Me._lblUnit_0)
        Me.fraBorders.Controls.Add(Me.lblCrank)
        Me.fraBorders.Controls.Add(Me._lblUnit_1)
        Me.fraBorders.Controls.Add(Me.lblCurrentGradient)
        Me.fraBorders.Controls.Add(Me._lblUnit_2)
        Me.fraBorders.Controls.Add(Me._lblActValue_2)
        Me.fraBorders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBorders.Location = New System.Drawing.Point(2, 9)
        Me.fraBorders.Name = "fraBorders"
        Me.fraBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBorders.Size = New System.Drawing.Size(418, 85)
        Me.fraBorders.TabIndex = 31
        Me.fraBorders.TabStop = False
        Me.fraBorders.Text = "Axis"
        '
        '_txtMax_0
        '
        Me._txtMax_0.AcceptsReturn = True
        Me._txtMax_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_0, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_0, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMax_0, Nothing)
        Me._txtMax_0.Location = New System.Drawing.Point(185, 16)
        Me._txtMax_0.MaxLength = 0
        Me._txtMax_0.Name = "_txtMax_0"
        Me._txtMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_0.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_0.TabIndex = 20
        Me._txtMax_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_0
        '
        Me._txtMin_0.AcceptsReturn = True
        Me._txtMin_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_0, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_0, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMin_0, Nothing)
        Me._txtMin_0.Location = New System.Drawing.Point(129, 16)
        Me._txtMin_0.MaxLength = 0
        Me._txtMin_0.Name = "_txtMin_0"
        Me._txtMin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_0.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_0.TabIndex = 19
        Me._txtMin_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_1
        '
        Me._txtMin_1.AcceptsReturn = True
        Me._txtMin_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_1, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_1, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMin_1, Nothing)
        Me._txtMin_1.Location = New System.Drawing.Point(129, 36)
        Me._txtMin_1.MaxLength = 0
        Me._txtMin_1.Name = "_txtMin_1"
        Me._txtMin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_1.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_1.TabIndex = 18
        Me._txtMin_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMax_1
        '
        Me._txtMax_1.AcceptsReturn = True
        Me._txtMax_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_1, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_1, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMax_1, Nothing)
        Me._txtMax_1.Location = New System.Drawing.Point(185, 36)
        Me._txtMax_1.MaxLength = 0
        Me._txtMax_1.Name = "_txtMax_1"
        Me._txtMax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_1.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_1.TabIndex = 17
        Me._txtMax_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMax_2
        '
        Me._txtMax_2.AcceptsReturn = True
        Me._txtMax_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_2, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_2, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMax_2, Nothing)
        Me._txtMax_2.Location = New System.Drawing.Point(185, 56)
        Me._txtMax_2.MaxLength = 0
        Me._txtMax_2.Name = "_txtMax_2"
        Me._txtMax_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_2.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_2.TabIndex = 16
        Me._txtMax_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_2
        '
        Me._txtMin_2.AcceptsReturn = True
        Me._txtMin_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_2, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_2, Nothing)
        Me.txtAdjustValue.SetIndex(Me._txtMin_2, Nothing)
        Me._txtMin_2.Location = New System.Drawing.Point(129, 56)
        Me._txtMin_2.MaxLength = 0
        Me._txtMin_2.Name = "_txtMin_2"
        Me._txtMin_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_2.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_2.TabIndex = 15
        Me._txtMin_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSpeed
        '
        Me.lblSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblSpeed, Nothing)
        Me.lblActValue.SetIndex(Me.lblSpeed, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblSpeed, Nothing)
        Me.lblUnit.SetIndex(Me.lblSpeed, Nothing)
        Me.lblSpeed.Location = New System.Drawing.Point(8, 40)
        Me.lblSpeed.Name = "lblSpeed"
        Me.lblSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpeed.Size = New System.Drawing.Size(121, 17)
        Me.lblSpeed.TabIndex = 29
        Me.lblSpeed.Text = "Current Range:"
        '
        '_lblActValue_0
        '
        Me._lblActValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblActValue_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_0, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblActValue_0, Nothing)
        Me.lblUnit.SetIndex(Me._lblActValue_0, Nothing)
        Me._lblActValue_0.Location = New System.Drawing.Point(196, 20)
        Me._lblActValue_0.Name = "_lblActValue_0"
        Me._lblActValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_0.Size = New System.Drawing.Size(37, 13)
        Me._lblActValue_0.TabIndex = 28
        Me._lblActValue_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblActValue_1
        '
        Me._lblActValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblActValue_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_1, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblActValue_1, Nothing)
        Me.lblUnit.SetIndex(Me._lblActValue_1, Nothing)
        Me._lblActValue_1.Location = New System.Drawing.Point(208, 40)
        Me._lblActValue_1.Name = "_lblActValue_1"
        Me._lblActValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_1.Size = New System.Drawing.Size(25, 13)
        Me._lblActValue_1.TabIndex = 27
        Me._lblActValue_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblUnit_0
        '
        Me._lblUnit_0.AutoSize = True
        Me._lblUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAdjustValue.SetIndex(Me._lblUnit_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_0, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblUnit_0, Nothing)
        Me.lblUnit.SetIndex(Me._lblUnit_0, Nothing)
        Me._lblUnit_0.Location = New System.Drawing.Point(240, 20)
        Me._lblUnit_0.Name = "_lblUnit_0"
        Me._lblUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_0.Size = New System.Drawing.Size(20, 13)
        Me._lblUnit_0.TabIndex = 26
        Me._lblUnit_0.Text = "ms"
        '
        'lblCrank
        '
        Me.lblCrank.AutoSize = True
        Me.lblCrank.BackColor = System.Drawing.SystemColors.Control
        Me.lblCrank.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCrank.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblCrank, Nothing)
        Me.lblActValue.SetIndex(Me.lblCrank, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblCrank, Nothing)
        Me.lblUnit.SetIndex(Me.lblCrank, Nothing)
        Me.lblCrank.Location = New System.Drawing.Point(8, 20)
        Me.lblCrank.Name = "lblCrank"
        Me.lblCrank.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCrank.Size = New System.Drawing.Size(68, 13)
        Me.lblCrank.TabIndex = 25
        Me.lblCrank.Text = "Time Range:"
        '
        '_lblUnit_1
        '
        Me._lblUnit_1.AutoSize = True
        Me._lblUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAdjustValue.SetIndex(Me._lblUnit_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_1, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblUnit_1, Nothing)
        Me.lblUnit.SetIndex(Me._lblUnit_1, Nothing)
        Me._lblUnit_1.Location = New System.Drawing.Point(240, 40)
        Me._lblUnit_1.Name = "_lblUnit_1"
        Me._lblUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_1.Size = New System.Drawing.Size(14, 13)
        Me._lblUnit_1.TabIndex = 24
        Me._lblUnit_1.Text = "A"
        '
        'lblCurrentGradient
        '
        Me.lblCurrentGradient.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentGradient.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentGradient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblCurrentGradient, Nothing)
        Me.lblActValue.SetIndex(Me.lblCurrentGradient, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblCurrentGradient, Nothing)
        Me.lblUnit.SetIndex(Me.lblCurrentGradient, Nothing)
        Me.lblCurrentGradient.Location = New System.Drawing.Point(8, 60)
        Me.lblCurrentGradient.Name = "lblCurrentGradient"
        Me.lblCurrentGradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentGradient.Size = New System.Drawing.Size(121, 17)
        Me.lblCurrentGradient.TabIndex = 23
        Me.lblCurrentGradient.Text = "Gradient Range:"
        '
        '_lblUnit_2
        '
        Me._lblUnit_2.AutoSize = True
        Me._lblUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAdjustValue.SetIndex(Me._lblUnit_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_2, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblUnit_2, Nothing)
        Me.lblUnit.SetIndex(Me._lblUnit_2, Nothing)
        Me._lblUnit_2.Location = New System.Drawing.Point(240, 60)
        Me._lblUnit_2.Name = "_lblUnit_2"
        Me._lblUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_2.Size = New System.Drawing.Size(32, 13)
        Me._lblUnit_2.TabIndex = 22
        Me._lblUnit_2.Text = "A/ms"
        '
        '_lblActValue_2
        '
        Me._lblActValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me._lblActValue_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_2, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me._lblActValue_2, Nothing)
        Me.lblUnit.SetIndex(Me._lblActValue_2, Nothing)
        Me._lblActValue_2.Location = New System.Drawing.Point(204, 60)
        Me._lblActValue_2.Name = "_lblActValue_2"
        Me._lblActValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_2.Size = New System.Drawing.Size(29, 13)
        Me._lblActValue_2.TabIndex = 21
        Me._lblActValue_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraDisplay
        '
        Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.fraDisplay.Controls.Add(Me.chkCurrentGradient)
        Me.fraDisplay.Controls.Add(Me.chkShowInjectValues)
        Me.fraDisplay.Controls.Add(Me.chkShowTiming)
        Me.fraDisplay.Controls.Add(Me.chkShowReference)
        Me.fraDisplay.Controls.Add(Me.cmdCaptureReference)
        Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDisplay.Location = New System.Drawing.Point(2, 97)
        Me.fraDisplay.Name = "fraDisplay"
        Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDisplay.Size = New System.Drawing.Size(418, 148)
        Me.fraDisplay.TabIndex = 32
        Me.fraDisplay.TabStop = False
        Me.fraDisplay.Text = "Display Options"
        '
        'chkCurrentGradient
        '
        Me.chkCurrentGradient.AutoSize = True
        Me.chkCurrentGradient.BackColor = System.Drawing.SystemColors.Control
        Me.chkCurrentGradient.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCurrentGradient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCurrentGradient.Location = New System.Drawing.Point(8, 26)
        Me.chkCurrentGradient.Name = "chkCurrentGradient"
        Me.chkCurrentGradient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCurrentGradient.Size = New System.Drawing.Size(133, 17)
        Me.chkCurrentGradient.TabIndex = 35
        Me.chkCurrentGradient.Text = "Show Current Gradient"
        Me.chkCurrentGradient.UseVisualStyleBackColor = False
        '
        'chkShowInjectValues
        '
        Me.chkShowInjectValues.AutoSize = True
        Me.chkShowInjectValues.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowInjectValues.Checked = True
        Me.chkShowInjectValues.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowInjectValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowInjectValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowInjectValues.Location = New System.Drawing.Point(218, 26)
        Me.chkShowInjectValues.Name = "chkShowInjectValues"
        Me.chkShowInjectValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowInjectValues.Size = New System.Drawing.Size(131, 17)
        Me.chkShowInjectValues.TabIndex = 34
        Me.chkShowInjectValues.Text = "Show Injection Values"
        Me.chkShowInjectValues.UseVisualStyleBackColor = False
        '
        'chkShowTiming
        '
        Me.chkShowTiming.AutoSize = True
        Me.chkShowTiming.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowTiming.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowTiming.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowTiming.Location = New System.Drawing.Point(218, 52)
        Me.chkShowTiming.Name = "chkShowTiming"
        Me.chkShowTiming.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowTiming.Size = New System.Drawing.Size(130, 17)
        Me.chkShowTiming.TabIndex = 33
        Me.chkShowTiming.Text = "Show Injection Timing"
        Me.chkShowTiming.UseVisualStyleBackColor = False
        '
        'chkShowReference
        '
        Me.chkShowReference.AutoSize = True
        Me.chkShowReference.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowReference.Enabled = False
        Me.chkShowReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowReference.Location = New System.Drawing.Point(8, 52)
        Me.chkShowReference.Name = "chkShowReference"
        Me.chkShowReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowReference.Size = New System.Drawing.Size(106, 17)
        Me.chkShowReference.TabIndex = 32
        Me.chkShowReference.Text = "Show Reference"
        Me.chkShowReference.UseVisualStyleBackColor = False
        '
        'cmdCaptureReference
        '
        Me.cmdCaptureReference.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCaptureReference.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCaptureReference.Enabled = False
        Me.cmdCaptureReference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCaptureReference.Location = New System.Drawing.Point(11, 115)
        Me.cmdCaptureReference.Name = "cmdCaptureReference"
        Me.cmdCaptureReference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCaptureReference.Size = New System.Drawing.Size(88, 23)
        Me.cmdCaptureReference.TabIndex = 31
        Me.cmdCaptureReference.Text = "Update"
        Me.cmdCaptureReference.UseVisualStyleBackColor = False
        '
        'fraCurrentValues
        '
        Me.fraCurrentValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraCurrentValues.Controls.Add(Me.lblAverageCurrentCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblResolutionUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblResolution)
        Me.fraCurrentValues.Controls.Add(Me.lblResolutionCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblFallTimeCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblFallTime)
        Me.fraCurrentValues.Controls.Add(Me.lblFalltimeUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblSampleTime)
        Me.fraCurrentValues.Controls.Add(Me.lblScanRate)
        Me.fraCurrentValues.Controls.Add(Me.lblRiseTimeUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblFlyTimeUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblFlyTime)
        Me.fraCurrentValues.Controls.Add(Me.lblRiseTime)
        Me.fraCurrentValues.Controls.Add(Me.lblRiseTimeCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblFlyTimeCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblAverageCurrent)
        Me.fraCurrentValues.Controls.Add(Me.lblScanRateUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblAverageCurrentUnit)
        Me.fraCurrentValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCurrentValues.Location = New System.Drawing.Point(441, 20)
        Me.fraCurrentValues.Name = "fraCurrentValues"
        Me.fraCurrentValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCurrentValues.Size = New System.Drawing.Size(157, 149)
        Me.fraCurrentValues.TabIndex = 61
        Me.fraCurrentValues.TabStop = False
        Me.fraCurrentValues.Text = "Current Values"
        '
        'lblAverageCurrentCaption
        '
        Me.lblAverageCurrentCaption.AutoSize = True
        Me.lblAverageCurrentCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblAverageCurrentCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAverageCurrentCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblAverageCurrentCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblAverageCurrentCaption, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblAverageCurrentCaption, Nothing)
        Me.lblUnit.SetIndex(Me.lblAverageCurrentCaption, Nothing)
        Me.lblAverageCurrentCaption.Location = New System.Drawing.Point(8, 128)
        Me.lblAverageCurrentCaption.Name = "lblAverageCurrentCaption"
        Me.lblAverageCurrentCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAverageCurrentCaption.Size = New System.Drawing.Size(72, 13)
        Me.lblAverageCurrentCaption.TabIndex = 64
        Me.lblAverageCurrentCaption.Text = "Aver. Current:"
        '
        'lblResolutionUnit
        '
        Me.lblResolutionUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolutionUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolutionUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblResolutionUnit.Location = New System.Drawing.Point(123, 44)
        Me.lblResolutionUnit.Name = "lblResolutionUnit"
        Me.lblResolutionUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolutionUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblResolutionUnit.TabIndex = 81
        Me.lblResolutionUnit.Text = "µs"
        '
        'lblResolution
        '
        Me.lblResolution.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolution.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblResolution, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolution, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblResolution, Nothing)
        Me.lblUnit.SetIndex(Me.lblResolution, Nothing)
        Me.lblResolution.Location = New System.Drawing.Point(84, 44)
        Me.lblResolution.Name = "lblResolution"
        Me.lblResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolution.Size = New System.Drawing.Size(37, 13)
        Me.lblResolution.TabIndex = 80
        Me.lblResolution.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblResolutionCaption
        '
        Me.lblResolutionCaption.AutoSize = True
        Me.lblResolutionCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolutionCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolutionCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblUnit.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblResolutionCaption.Location = New System.Drawing.Point(8, 44)
        Me.lblResolutionCaption.Name = "lblResolutionCaption"
        Me.lblResolutionCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolutionCaption.Size = New System.Drawing.Size(60, 13)
        Me.lblResolutionCaption.TabIndex = 79
        Me.lblResolutionCaption.Text = "Resolution:"
        '
        'lblFallTimeCaption
        '
        Me.lblFallTimeCaption.AutoSize = True
        Me.lblFallTimeCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblFallTimeCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFallTimeCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFallTimeCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblFallTimeCaption, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFallTimeCaption, Nothing)
        Me.lblUnit.SetIndex(Me.lblFallTimeCaption, Nothing)
        Me.lblFallTimeCaption.Location = New System.Drawing.Point(8, 107)
        Me.lblFallTimeCaption.Name = "lblFallTimeCaption"
        Me.lblFallTimeCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFallTimeCaption.Size = New System.Drawing.Size(52, 13)
        Me.lblFallTimeCaption.TabIndex = 76
        Me.lblFallTimeCaption.Text = "Fall Time:"
        '
        'lblFallTime
        '
        Me.lblFallTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblFallTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFallTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFallTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblFallTime, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFallTime, Nothing)
        Me.lblUnit.SetIndex(Me.lblFallTime, Nothing)
        Me.lblFallTime.Location = New System.Drawing.Point(84, 107)
        Me.lblFallTime.Name = "lblFallTime"
        Me.lblFallTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFallTime.Size = New System.Drawing.Size(37, 13)
        Me.lblFallTime.TabIndex = 75
        Me.lblFallTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFalltimeUnit
        '
        Me.lblFalltimeUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblFalltimeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFalltimeUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFalltimeUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblFalltimeUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFalltimeUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblFalltimeUnit, Nothing)
        Me.lblFalltimeUnit.Location = New System.Drawing.Point(123, 107)
        Me.lblFalltimeUnit.Name = "lblFalltimeUnit"
        Me.lblFalltimeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFalltimeUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblFalltimeUnit.TabIndex = 74
        Me.lblFalltimeUnit.Text = "ms"
        '
        'lblSampleTime
        '
        Me.lblSampleTime.AutoSize = True
        Me.lblSampleTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampleTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblUnit.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblSampleTime.Location = New System.Drawing.Point(8, 24)
        Me.lblSampleTime.Name = "lblSampleTime"
        Me.lblSampleTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleTime.Size = New System.Drawing.Size(61, 13)
        Me.lblSampleTime.TabIndex = 73
        Me.lblSampleTime.Text = "Scan Time:"
        '
        'lblScanRate
        '
        Me.lblScanRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblScanRate, Nothing)
        Me.lblActValue.SetIndex(Me.lblScanRate, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblScanRate, Nothing)
        Me.lblUnit.SetIndex(Me.lblScanRate, Nothing)
        Me.lblScanRate.Location = New System.Drawing.Point(84, 24)
        Me.lblScanRate.Name = "lblScanRate"
        Me.lblScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRate.Size = New System.Drawing.Size(37, 13)
        Me.lblScanRate.TabIndex = 72
        Me.lblScanRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRiseTimeUnit
        '
        Me.lblRiseTimeUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRiseTimeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRiseTimeUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblRiseTimeUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblRiseTimeUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblRiseTimeUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblRiseTimeUnit, Nothing)
        Me.lblRiseTimeUnit.Location = New System.Drawing.Point(123, 65)
        Me.lblRiseTimeUnit.Name = "lblRiseTimeUnit"
        Me.lblRiseTimeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRiseTimeUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblRiseTimeUnit.TabIndex = 71
        Me.lblRiseTimeUnit.Text = "ms"
        '
        'lblFlyTimeUnit
        '
        Me.lblFlyTimeUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlyTimeUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlyTimeUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFlyTimeUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblFlyTimeUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFlyTimeUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblFlyTimeUnit, Nothing)
        Me.lblFlyTimeUnit.Location = New System.Drawing.Point(123, 87)
        Me.lblFlyTimeUnit.Name = "lblFlyTimeUnit"
        Me.lblFlyTimeUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlyTimeUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblFlyTimeUnit.TabIndex = 70
        Me.lblFlyTimeUnit.Text = "ms"
        '
        'lblFlyTime
        '
        Me.lblFlyTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlyTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlyTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFlyTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblFlyTime, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFlyTime, Nothing)
        Me.lblUnit.SetIndex(Me.lblFlyTime, Nothing)
        Me.lblFlyTime.Location = New System.Drawing.Point(84, 87)
        Me.lblFlyTime.Name = "lblFlyTime"
        Me.lblFlyTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlyTime.Size = New System.Drawing.Size(37, 13)
        Me.lblFlyTime.TabIndex = 69
        Me.lblFlyTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRiseTime
        '
        Me.lblRiseTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRiseTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRiseTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblRiseTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblRiseTime, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblRiseTime, Nothing)
        Me.lblUnit.SetIndex(Me.lblRiseTime, Nothing)
        Me.lblRiseTime.Location = New System.Drawing.Point(84, 65)
        Me.lblRiseTime.Name = "lblRiseTime"
        Me.lblRiseTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRiseTime.Size = New System.Drawing.Size(37, 13)
        Me.lblRiseTime.TabIndex = 68
        Me.lblRiseTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRiseTimeCaption
        '
        Me.lblRiseTimeCaption.AutoSize = True
        Me.lblRiseTimeCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblRiseTimeCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRiseTimeCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblRiseTimeCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblRiseTimeCaption, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblRiseTimeCaption, Nothing)
        Me.lblUnit.SetIndex(Me.lblRiseTimeCaption, Nothing)
        Me.lblRiseTimeCaption.Location = New System.Drawing.Point(8, 65)
        Me.lblRiseTimeCaption.Name = "lblRiseTimeCaption"
        Me.lblRiseTimeCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRiseTimeCaption.Size = New System.Drawing.Size(57, 13)
        Me.lblRiseTimeCaption.TabIndex = 67
        Me.lblRiseTimeCaption.Text = "Rise Time:"
        '
        'lblFlyTimeCaption
        '
        Me.lblFlyTimeCaption.AutoSize = True
        Me.lblFlyTimeCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlyTimeCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlyTimeCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblFlyTimeCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblFlyTimeCaption, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblFlyTimeCaption, Nothing)
        Me.lblUnit.SetIndex(Me.lblFlyTimeCaption, Nothing)
        Me.lblFlyTimeCaption.Location = New System.Drawing.Point(8, 87)
        Me.lblFlyTimeCaption.Name = "lblFlyTimeCaption"
        Me.lblFlyTimeCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlyTimeCaption.Size = New System.Drawing.Size(49, 13)
        Me.lblFlyTimeCaption.TabIndex = 66
        Me.lblFlyTimeCaption.Text = "Fly Time:"
        '
        'lblAverageCurrent
        '
        Me.lblAverageCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.lblAverageCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAverageCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblAverageCurrent, Nothing)
        Me.lblActValue.SetIndex(Me.lblAverageCurrent, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblAverageCurrent, Nothing)
        Me.lblUnit.SetIndex(Me.lblAverageCurrent, Nothing)
        Me.lblAverageCurrent.Location = New System.Drawing.Point(84, 128)
        Me.lblAverageCurrent.Name = "lblAverageCurrent"
        Me.lblAverageCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAverageCurrent.Size = New System.Drawing.Size(37, 13)
        Me.lblAverageCurrent.TabIndex = 65
        Me.lblAverageCurrent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblScanRateUnit
        '
        Me.lblScanRateUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanRateUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRateUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblScanRateUnit.Location = New System.Drawing.Point(123, 24)
        Me.lblScanRateUnit.Name = "lblScanRateUnit"
        Me.lblScanRateUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRateUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblScanRateUnit.TabIndex = 63
        Me.lblScanRateUnit.Text = "ms"
        '
        'lblAverageCurrentUnit
        '
        Me.lblAverageCurrentUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblAverageCurrentUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAverageCurrentUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdjustValue.SetIndex(Me.lblAverageCurrentUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblAverageCurrentUnit, Nothing)
        Me.lblAdjustValueUnit.SetIndex(Me.lblAverageCurrentUnit, Nothing)
        Me.lblUnit.SetIndex(Me.lblAverageCurrentUnit, Nothing)
        Me.lblAverageCurrentUnit.Location = New System.Drawing.Point(123, 128)
        Me.lblAverageCurrentUnit.Name = "lblAverageCurrentUnit"
        Me.lblAverageCurrentUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAverageCurrentUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblAverageCurrentUnit.TabIndex = 62
        Me.lblAverageCurrentUnit.Text = "A"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(441, 231)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(157, 23)
        Me.cmdPrint.TabIndex = 6
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(441, 259)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(157, 23)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(441, 174)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(157, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = False
        Me.cmdSave.Visible = False
        '
        'cmdStartStop
        '
        Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStop.Enabled = False
        Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartStop.Location = New System.Drawing.Point(441, 203)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStop.Size = New System.Drawing.Size(157, 23)
        Me.cmdStartStop.TabIndex = 5
        Me.cmdStartStop.Text = "Stop"
        Me.cmdStartStop.UseVisualStyleBackColor = False
        '
        'panGraph
        '
        Me.panGraph.Controls.Add(Me.chaGraph)
        Me.panGraph.Controls.Add(Me.fraOptions)
        Me.panGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGraph.Location = New System.Drawing.Point(0, 0)
        Me.panGraph.MinimumSize = New System.Drawing.Size(0, 200)
        Me.panGraph.Name = "panGraph"
        Me.panGraph.Size = New System.Drawing.Size(604, 562)
        Me.panGraph.TabIndex = 137
        '
        'chaGraph
        '
        Me.chaGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chaGraph.Location = New System.Drawing.Point(0, 0)
        Me.chaGraph.Name = "chaGraph"
        Me.chaGraph.PropBag = resources.GetString("chaGraph.PropBag")
        Me.chaGraph.Size = New System.Drawing.Size(604, 277)
        Me.chaGraph.TabIndex = 137
        Me.chaGraph.UseDoubleBuffer = True
        '
        'frmMVCurrent
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(604, 562)
        Me.Controls.Add(Me.panGraph)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(150, 90)
        Me.MinimumSize = New System.Drawing.Size(620, 600)
        Me.Name = "frmMVCurrent"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Magnetic Valve Current"
        Me.fraOptions.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tpAdjustment.ResumeLayout(False)
        Me.fraCylinder.ResumeLayout(False)
        CType(Me.udSampleResolution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMVSetValues.ResumeLayout(False)
        Me.fraMVSetValues.PerformLayout()
        Me.tpDisplay.ResumeLayout(False)
        Me.fraBorders.ResumeLayout(False)
        Me.fraBorders.PerformLayout()
        Me.fraDisplay.ResumeLayout(False)
        Me.fraDisplay.PerformLayout()
        Me.fraCurrentValues.ResumeLayout(False)
        Me.fraCurrentValues.PerformLayout()
        Me.panGraph.ResumeLayout(False)
        CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
