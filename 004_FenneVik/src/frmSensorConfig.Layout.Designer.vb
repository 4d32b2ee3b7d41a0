Partial Class frmSensorConfig
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSensorConfig))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._fraTab_2 = New System.Windows.Forms.Panel
		Me.fraFrequency = New System.Windows.Forms.GroupBox
		Me.lblChangeValues = New System.Windows.Forms.Label
		Me.txtTeethNumber = New System.Windows.Forms.TextBox
		Me.lbltxtTeethCount = New System.Windows.Forms.Label
		Me.fraLinOrRef = New System.Windows.Forms.GroupBox
		Me._optLinOrRef_1 = New System.Windows.Forms.RadioButton
		Me._optLinOrRef_0 = New System.Windows.Forms.RadioButton
		Me.fraErrorLimits = New System.Windows.Forms.GroupBox
		Me.txtErrorMax = New System.Windows.Forms.TextBox
		Me.txtErrorMin = New System.Windows.Forms.TextBox
		Me.lblErrorMaxUnit = New System.Windows.Forms.Label
		Me.lblErrorMax = New System.Windows.Forms.Label
		Me.lblErrorMinUnit = New System.Windows.Forms.Label
		Me.lblErrorMin = New System.Windows.Forms.Label
		Me.picSensorChannel = New System.Windows.Forms.PictureBox
		Me.fraCurrentValue = New System.Windows.Forms.GroupBox
		Me.lblAdjustedValueUnit = New System.Windows.Forms.Label
		Me.panAdjustedValue = New Label3D
		Me.lblAdjustedValue = New System.Windows.Forms.Label
		Me.lblOffsetUnit = New System.Windows.Forms.Label
		Me.panOffsetValue = New Label3D
		Me.lblOffset = New System.Windows.Forms.Label
		Me._lblSensorPercentUnit_0 = New System.Windows.Forms.Label
		Me.panChannelValue = New Label3D
		Me._panSensorPercentValue_0 = New Label3D
		Me.panSensorChannel = New Label3D
		Me._panSensorValue_1 = New Label3D
		Me._lblSensorValueUnit_1 = New System.Windows.Forms.Label
		Me._lblSensorChannel_1 = New System.Windows.Forms.Label
		Me._lblSensorValueCapt_1 = New System.Windows.Forms.Label
		Me._lblSensorPercentCapt_0 = New System.Windows.Forms.Label
		Me.lblSensorPercentUnit = New System.Windows.Forms.Label
		Me.lblChannelValueUnit = New System.Windows.Forms.Label
		Me.lblChannelValueCapt = New System.Windows.Forms.Label
		Me.fraFilter = New System.Windows.Forms.GroupBox
		Me.txtFilterValue = New System.Windows.Forms.TextBox
		Me.fraFilterConst = New System.Windows.Forms.Panel
		Me.txtFilterConst = New System.Windows.Forms.TextBox
		Me._lblFilterUnit_1 = New System.Windows.Forms.Label
		Me.lblFilterConst = New System.Windows.Forms.Label
		Me._lblFilterUnit_0 = New System.Windows.Forms.Label
		Me.lblFilterValue = New System.Windows.Forms.Label
		Me.fraLinear = New System.Windows.Forms.GroupBox
		Me.cmdChannelLinCurve = New System.Windows.Forms.Button
		Me.txtLinearCurNo = New System.Windows.Forms.TextBox
		Me.lblLinear = New System.Windows.Forms.Label
		Me.fraReferenceValues = New System.Windows.Forms.GroupBox
		Me.txtRefMin = New System.Windows.Forms.TextBox
		Me.txtRefMax = New System.Windows.Forms.TextBox
		Me.lblRefMin = New System.Windows.Forms.Label
		Me.lblRefMinUnit = New System.Windows.Forms.Label
		Me.lblRefMax = New System.Windows.Forms.Label
		Me.lblRefMaxUnit = New System.Windows.Forms.Label
		Me.fraTempSensorType = New System.Windows.Forms.GroupBox
		Me._fraTab_0 = New System.Windows.Forms.Panel
		Me.fraErr = New System.Windows.Forms.GroupBox
		Me.txtErr = New System.Windows.Forms.TextBox
		Me.fraSensorChannel = New System.Windows.Forms.GroupBox
		Me._panSensorValue_0 = New Label3D
		Me.fraCanPMConfig = New System.Windows.Forms.Panel
		Me.cmbPENodeNum = New System.Windows.Forms.ComboBox
		Me.lblNoActivePEModule = New System.Windows.Forms.Label
		Me.lblPENodeNum = New System.Windows.Forms.Label
		Me.cmbChanType = New System.Windows.Forms.ComboBox
		Me.cmbSensorChannel = New System.Windows.Forms.ComboBox
		Me._lblSensorValueUnit_0 = New System.Windows.Forms.Label
		Me._lblSensorValueCapt_0 = New System.Windows.Forms.Label
		Me.lblChanType = New System.Windows.Forms.Label
		Me._lblSensorChannel_0 = New System.Windows.Forms.Label
		Me._fraTab_1 = New System.Windows.Forms.Panel
		Me.fraErrorClear = New System.Windows.Forms.GroupBox
		Me._optErrorClear_1 = New System.Windows.Forms.RadioButton
		Me._optErrorClear_0 = New System.Windows.Forms.RadioButton
		Me.fraErrorReaction = New System.Windows.Forms.GroupBox
		Me.txtSubstituteValue = New System.Windows.Forms.TextBox
		Me._optErrorReaction_1 = New System.Windows.Forms.RadioButton
		Me._optErrorReaction_0 = New System.Windows.Forms.RadioButton
		Me.lblSubstituteValueUnit = New System.Windows.Forms.Label
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.fraUnit = New System.Windows.Forms.GroupBox
		Me._optUnit_0 = New System.Windows.Forms.RadioButton
		Me._optUnit_1 = New System.Windows.Forms.RadioButton
		Me._optUnit_2 = New System.Windows.Forms.RadioButton
		Me.fraSensorConfig = New System.Windows.Forms.GroupBox
		Me.flxSensors = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.cmdClose = New System.Windows.Forms.Button
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me._fraTab_3 = New System.Windows.Forms.Panel
		Me.fraRange = New System.Windows.Forms.GroupBox
		Me.fraSensorLinear = New System.Windows.Forms.GroupBox
		Me.cmdSensorLinCurve = New System.Windows.Forms.Button
		Me.lblSensorLin = New System.Windows.Forms.Label
		Me._optSensorLin_1 = New System.Windows.Forms.RadioButton
		Me.fraSensorRange = New System.Windows.Forms.GroupBox
		Me._optSensorLin_0 = New System.Windows.Forms.RadioButton
		Me.txtRangeMax = New System.Windows.Forms.TextBox
		Me.txtRangeMin = New System.Windows.Forms.TextBox
		Me.lblRangeMaxUnit = New System.Windows.Forms.Label
		Me.lblRangeMinUnit = New System.Windows.Forms.Label
		Me.lblRangeMax = New System.Windows.Forms.Label
		Me.lblRangeMin = New System.Windows.Forms.Label
		Me.fraSensorValue = New System.Windows.Forms.GroupBox
		Me._lblSensorValueUnit_2 = New System.Windows.Forms.Label
		Me.fraSensorPercValue = New System.Windows.Forms.Panel
		Me._lblSensorPercentUnit_1 = New System.Windows.Forms.Label
		Me._panSensorPercentValue_1 = New Label3D
		Me._lblSensorPercentCapt_1 = New System.Windows.Forms.Label
		Me._lblSensorValueCapt_2 = New System.Windows.Forms.Label
		Me._panSensorValue_2 = New Label3D
		Me.picSensor = New System.Windows.Forms.PictureBox
		Me.tabSensorConfig = New C1.Win.C1Command.C1DockingTab
		Me.tpSensor = New C1.Win.C1Command.C1DockingTabPage
		Me.tpChannel = New C1.Win.C1Command.C1DockingTabPage
		Me.tpRange = New C1.Win.C1Command.C1DockingTabPage
		Me.tpErrors = New C1.Win.C1Command.C1DockingTabPage
		Me.lblFilterUnit = New LabelArray
		Me.lblSensorChannel = New LabelArray
		Me.lblSensorValueCapt = New LabelArray
		Me.lblSensorValueUnit = New LabelArray
		Me.optErrorClear = New RadioButtonArray
		Me.optErrorReaction = New RadioButtonArray
		Me.optLinOrRef = New RadioButtonArray
		Me.optUnit = New RadioButtonArray
		Me.fraTab = New PanelArray
		Me.optSensorLin = New RadioButtonArray
		Me.lblSensorPercentCapt = New LabelArray
		Me._fraTab_2.SuspendLayout()
		Me.fraFrequency.SuspendLayout()
		Me.fraLinOrRef.SuspendLayout()
		Me.fraErrorLimits.SuspendLayout()
		CType(Me.picSensorChannel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraCurrentValue.SuspendLayout()
		Me.fraFilter.SuspendLayout()
		Me.fraFilterConst.SuspendLayout()
		Me.fraLinear.SuspendLayout()
		Me.fraReferenceValues.SuspendLayout()
		Me._fraTab_0.SuspendLayout()
		Me.fraErr.SuspendLayout()
		Me.fraSensorChannel.SuspendLayout()
		Me.fraCanPMConfig.SuspendLayout()
		Me._fraTab_1.SuspendLayout()
		Me.fraErrorClear.SuspendLayout()
		Me.fraErrorReaction.SuspendLayout()
		Me.fraUnit.SuspendLayout()
		Me.fraSensorConfig.SuspendLayout()
		CType(Me.flxSensors, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraTab_3.SuspendLayout()
		Me.fraRange.SuspendLayout()
		Me.fraSensorLinear.SuspendLayout()
		Me.fraSensorRange.SuspendLayout()
		Me.fraSensorValue.SuspendLayout()
		Me.fraSensorPercValue.SuspendLayout()
		CType(Me.picSensor, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tabSensorConfig, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tabSensorConfig, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.tpSensor, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.tpChannel, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.tpRange, System.Windows.Forms.Control).SuspendLayout()
		CType(Me.tpErrors, System.Windows.Forms.Control).SuspendLayout()
		Me.SuspendLayout()
		'
		'_fraTab_2
		'
		Me._fraTab_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_2.Controls.Add(Me.fraFrequency)
		Me._fraTab_2.Controls.Add(Me.fraLinOrRef)
		Me._fraTab_2.Controls.Add(Me.fraErrorLimits)
		Me._fraTab_2.Controls.Add(Me.picSensorChannel)
		Me._fraTab_2.Controls.Add(Me.fraCurrentValue)
		Me._fraTab_2.Controls.Add(Me.fraFilter)
		Me._fraTab_2.Controls.Add(Me.fraLinear)
		Me._fraTab_2.Controls.Add(Me.fraReferenceValues)
		Me._fraTab_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_2, Nothing)
		Me._fraTab_2.Location = New System.Drawing.Point(5, 7)
		Me._fraTab_2.Name = "_fraTab_2"
		Me._fraTab_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_2.Size = New System.Drawing.Size(506, 399)
		Me._fraTab_2.TabIndex = 20
		'
		'fraFrequency
		'
		Me.fraFrequency.BackColor = System.Drawing.SystemColors.Control
		Me.fraFrequency.Controls.Add(Me.lblChangeValues)
		Me.fraFrequency.Controls.Add(Me.txtTeethNumber)
		Me.fraFrequency.Controls.Add(Me.lbltxtTeethCount)
		Me.fraFrequency.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraFrequency.Location = New System.Drawing.Point(257, 251)
		Me.fraFrequency.Name = "fraFrequency"
		Me.fraFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFrequency.Size = New System.Drawing.Size(241, 70)
		Me.fraFrequency.TabIndex = 53
		Me.fraFrequency.TabStop = False
		Me.fraFrequency.Text = "Error Limits"
		Me.fraFrequency.UseCompatibleTextRendering = True
		'
		'lblChangeValues
		'
		Me.lblChangeValues.AutoSize = True
		Me.lblChangeValues.BackColor = System.Drawing.SystemColors.Control
		Me.lblChangeValues.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChangeValues.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblChangeValues, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblChangeValues, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblChangeValues, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblChangeValues, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblChangeValues, Nothing)
		Me.lblChangeValues.Location = New System.Drawing.Point(99, 47)
		Me.lblChangeValues.Name = "lblChangeValues"
		Me.lblChangeValues.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChangeValues.Size = New System.Drawing.Size(132, 17)
		Me.lblChangeValues.TabIndex = 185
		Me.lblChangeValues.Text = "Änderung erfordert Reset"
		Me.lblChangeValues.UseCompatibleTextRendering = True
		'
		'txtTeethNumber
		'
		Me.txtTeethNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtTeethNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTeethNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTeethNumber.Location = New System.Drawing.Point(152, 17)
		Me.txtTeethNumber.MaxLength = 0
		Me.txtTeethNumber.Name = "txtTeethNumber"
		Me.txtTeethNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTeethNumber.Size = New System.Drawing.Size(55, 20)
		Me.txtTeethNumber.TabIndex = 11
		Me.txtTeethNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lbltxtTeethCount
		'
		Me.lbltxtTeethCount.AutoSize = True
		Me.lbltxtTeethCount.BackColor = System.Drawing.SystemColors.Control
		Me.lbltxtTeethCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbltxtTeethCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lbltxtTeethCount, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lbltxtTeethCount, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lbltxtTeethCount, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lbltxtTeethCount, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lbltxtTeethCount, Nothing)
		Me.lbltxtTeethCount.Location = New System.Drawing.Point(12, 21)
		Me.lbltxtTeethCount.Name = "lbltxtTeethCount"
		Me.lbltxtTeethCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbltxtTeethCount.Size = New System.Drawing.Size(90, 13)
		Me.lbltxtTeethCount.TabIndex = 49
		Me.lbltxtTeethCount.Text = "Number of Teeth:"
		'
		'fraLinOrRef
		'
		Me.fraLinOrRef.BackColor = System.Drawing.SystemColors.Control
		Me.fraLinOrRef.Controls.Add(Me._optLinOrRef_1)
		Me.fraLinOrRef.Controls.Add(Me._optLinOrRef_0)
		Me.fraLinOrRef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraLinOrRef.Location = New System.Drawing.Point(256, 323)
		Me.fraLinOrRef.Name = "fraLinOrRef"
		Me.fraLinOrRef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLinOrRef.Size = New System.Drawing.Size(242, 70)
		Me.fraLinOrRef.TabIndex = 81
		Me.fraLinOrRef.TabStop = False
		Me.fraLinOrRef.Text = "Analog als Tmp"
		'
		'_optLinOrRef_1
		'
		Me._optLinOrRef_1.BackColor = System.Drawing.SystemColors.Control
		Me._optLinOrRef_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLinOrRef_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optLinOrRef_1, Nothing)
		Me.optLinOrRef.SetIndex(Me._optLinOrRef_1, Nothing)
		Me.optErrorReaction.SetIndex(Me._optLinOrRef_1, Nothing)
		Me.optErrorClear.SetIndex(Me._optLinOrRef_1, Nothing)
		Me.optUnit.SetIndex(Me._optLinOrRef_1, Nothing)
		Me._optLinOrRef_1.Location = New System.Drawing.Point(12, 44)
		Me._optLinOrRef_1.Name = "_optLinOrRef_1"
		Me._optLinOrRef_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLinOrRef_1.Size = New System.Drawing.Size(209, 17)
		Me._optLinOrRef_1.TabIndex = 83
		Me._optLinOrRef_1.TabStop = True
		Me._optLinOrRef_1.Text = "Ref"
		Me._optLinOrRef_1.UseVisualStyleBackColor = False
		'
		'_optLinOrRef_0
		'
		Me._optLinOrRef_0.BackColor = System.Drawing.SystemColors.Control
		Me._optLinOrRef_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLinOrRef_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optLinOrRef_0, Nothing)
		Me.optLinOrRef.SetIndex(Me._optLinOrRef_0, Nothing)
		Me.optErrorReaction.SetIndex(Me._optLinOrRef_0, Nothing)
		Me.optErrorClear.SetIndex(Me._optLinOrRef_0, Nothing)
		Me.optUnit.SetIndex(Me._optLinOrRef_0, Nothing)
		Me._optLinOrRef_0.Location = New System.Drawing.Point(12, 21)
		Me._optLinOrRef_0.Name = "_optLinOrRef_0"
		Me._optLinOrRef_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLinOrRef_0.Size = New System.Drawing.Size(209, 17)
		Me._optLinOrRef_0.TabIndex = 82
		Me._optLinOrRef_0.TabStop = True
		Me._optLinOrRef_0.Text = "Linear"
		Me._optLinOrRef_0.UseVisualStyleBackColor = False
		'
		'fraErrorLimits
		'
		Me.fraErrorLimits.BackColor = System.Drawing.SystemColors.Control
		Me.fraErrorLimits.Controls.Add(Me.txtErrorMax)
		Me.fraErrorLimits.Controls.Add(Me.txtErrorMin)
		Me.fraErrorLimits.Controls.Add(Me.lblErrorMaxUnit)
		Me.fraErrorLimits.Controls.Add(Me.lblErrorMax)
		Me.fraErrorLimits.Controls.Add(Me.lblErrorMinUnit)
		Me.fraErrorLimits.Controls.Add(Me.lblErrorMin)
		Me.fraErrorLimits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraErrorLimits.Location = New System.Drawing.Point(0, 251)
		Me.fraErrorLimits.Name = "fraErrorLimits"
		Me.fraErrorLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraErrorLimits.Size = New System.Drawing.Size(250, 70)
		Me.fraErrorLimits.TabIndex = 48
		Me.fraErrorLimits.TabStop = False
		Me.fraErrorLimits.Text = "Error Limits"
		'
		'txtErrorMax
		'
		Me.txtErrorMax.AcceptsReturn = True
		Me.txtErrorMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtErrorMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtErrorMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtErrorMax.Location = New System.Drawing.Point(152, 40)
		Me.txtErrorMax.MaxLength = 0
		Me.txtErrorMax.Name = "txtErrorMax"
		Me.txtErrorMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtErrorMax.Size = New System.Drawing.Size(55, 20)
		Me.txtErrorMax.TabIndex = 12
		Me.txtErrorMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtErrorMin
		'
		Me.txtErrorMin.AcceptsReturn = True
		Me.txtErrorMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtErrorMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtErrorMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtErrorMin.Location = New System.Drawing.Point(152, 17)
		Me.txtErrorMin.MaxLength = 0
		Me.txtErrorMin.Name = "txtErrorMin"
		Me.txtErrorMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtErrorMin.Size = New System.Drawing.Size(55, 20)
		Me.txtErrorMin.TabIndex = 11
		Me.txtErrorMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblErrorMaxUnit
		'
		Me.lblErrorMaxUnit.AutoSize = True
		Me.lblErrorMaxUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblErrorMaxUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblErrorMaxUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblErrorMaxUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblErrorMaxUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblErrorMaxUnit, Nothing)
		Me.lblErrorMaxUnit.Location = New System.Drawing.Point(215, 40)
		Me.lblErrorMaxUnit.Name = "lblErrorMaxUnit"
		Me.lblErrorMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorMaxUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblErrorMaxUnit.TabIndex = 52
		Me.lblErrorMaxUnit.Text = " "
		'
		'lblErrorMax
		'
		Me.lblErrorMax.AutoSize = True
		Me.lblErrorMax.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblErrorMax, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblErrorMax, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblErrorMax, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblErrorMax, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblErrorMax, Nothing)
		Me.lblErrorMax.Location = New System.Drawing.Point(12, 44)
		Me.lblErrorMax.Name = "lblErrorMax"
		Me.lblErrorMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorMax.Size = New System.Drawing.Size(63, 13)
		Me.lblErrorMax.TabIndex = 51
		Me.lblErrorMax.Text = "Upper Limit:"
		'
		'lblErrorMinUnit
		'
		Me.lblErrorMinUnit.AutoSize = True
		Me.lblErrorMinUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorMinUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblErrorMinUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblErrorMinUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblErrorMinUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblErrorMinUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblErrorMinUnit, Nothing)
		Me.lblErrorMinUnit.Location = New System.Drawing.Point(215, 20)
		Me.lblErrorMinUnit.Name = "lblErrorMinUnit"
		Me.lblErrorMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorMinUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblErrorMinUnit.TabIndex = 50
		Me.lblErrorMinUnit.Text = " "
		'
		'lblErrorMin
		'
		Me.lblErrorMin.AutoSize = True
		Me.lblErrorMin.BackColor = System.Drawing.SystemColors.Control
		Me.lblErrorMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblErrorMin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblErrorMin, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblErrorMin, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblErrorMin, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblErrorMin, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblErrorMin, Nothing)
		Me.lblErrorMin.Location = New System.Drawing.Point(12, 21)
		Me.lblErrorMin.Name = "lblErrorMin"
		Me.lblErrorMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblErrorMin.Size = New System.Drawing.Size(63, 13)
		Me.lblErrorMin.TabIndex = 49
		Me.lblErrorMin.Text = "Lower Limit:"
		'
		'picSensorChannel
		'
		Me.picSensorChannel.BackColor = System.Drawing.SystemColors.Window
		Me.picSensorChannel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picSensorChannel.Cursor = System.Windows.Forms.Cursors.Default
		Me.picSensorChannel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picSensorChannel.Location = New System.Drawing.Point(256, 5)
		Me.picSensorChannel.Margin = New System.Windows.Forms.Padding(0)
		Me.picSensorChannel.Name = "picSensorChannel"
		Me.picSensorChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picSensorChannel.Size = New System.Drawing.Size(243, 243)
		Me.picSensorChannel.TabIndex = 42
		Me.picSensorChannel.TabStop = False
		'
		'fraCurrentValue
		'
		Me.fraCurrentValue.BackColor = System.Drawing.SystemColors.Control
		Me.fraCurrentValue.Controls.Add(Me.lblAdjustedValueUnit)
		Me.fraCurrentValue.Controls.Add(Me.panAdjustedValue)
		Me.fraCurrentValue.Controls.Add(Me.lblAdjustedValue)
		Me.fraCurrentValue.Controls.Add(Me.lblOffsetUnit)
		Me.fraCurrentValue.Controls.Add(Me.panOffsetValue)
		Me.fraCurrentValue.Controls.Add(Me.lblOffset)
		Me.fraCurrentValue.Controls.Add(Me._lblSensorPercentUnit_0)
		Me.fraCurrentValue.Controls.Add(Me.panChannelValue)
		Me.fraCurrentValue.Controls.Add(Me._panSensorPercentValue_0)
		Me.fraCurrentValue.Controls.Add(Me.panSensorChannel)
		Me.fraCurrentValue.Controls.Add(Me._panSensorValue_1)
		Me.fraCurrentValue.Controls.Add(Me._lblSensorValueUnit_1)
		Me.fraCurrentValue.Controls.Add(Me._lblSensorChannel_1)
		Me.fraCurrentValue.Controls.Add(Me._lblSensorValueCapt_1)
		Me.fraCurrentValue.Controls.Add(Me._lblSensorPercentCapt_0)
		Me.fraCurrentValue.Controls.Add(Me.lblSensorPercentUnit)
		Me.fraCurrentValue.Controls.Add(Me.lblChannelValueUnit)
		Me.fraCurrentValue.Controls.Add(Me.lblChannelValueCapt)
		Me.fraCurrentValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCurrentValue.Location = New System.Drawing.Point(0, 5)
		Me.fraCurrentValue.Name = "fraCurrentValue"
		Me.fraCurrentValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCurrentValue.Size = New System.Drawing.Size(250, 162)
		Me.fraCurrentValue.TabIndex = 37
		Me.fraCurrentValue.TabStop = False
		Me.fraCurrentValue.Text = "Current Values"
		'
		'lblAdjustedValueUnit
		'
		Me.lblAdjustedValueUnit.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me.lblAdjustedValueUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblAdjustedValueUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblAdjustedValueUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblAdjustedValueUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblAdjustedValueUnit, Nothing)
		Me.lblAdjustedValueUnit.Location = New System.Drawing.Point(212, 133)
		Me.lblAdjustedValueUnit.Name = "lblAdjustedValueUnit"
		Me.lblAdjustedValueUnit.Size = New System.Drawing.Size(0, 13)
		Me.lblAdjustedValueUnit.TabIndex = 155
		'
		'panAdjustedValue
		'
		Me.panAdjustedValue.BackColor = System.Drawing.SystemColors.Control
		Me.panAdjustedValue.BorderSize = 2
		Me.panAdjustedValue.BottomColor = System.Drawing.SystemColors.Control
		Me.panAdjustedValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me.panAdjustedValue.Caption = ""
		Me.panAdjustedValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.panAdjustedValue.DrawGradient = False
		Me.panAdjustedValue.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.panAdjustedValue.Line_Alignment = System.Drawing.StringAlignment.Center
		Me.panAdjustedValue.Location = New System.Drawing.Point(152, 130)
		Me.panAdjustedValue.Name = "panAdjustedValue"
		Me.panAdjustedValue.Roundness = 0
		Me.panAdjustedValue.Size = New System.Drawing.Size(55, 19)
		Me.panAdjustedValue.String_Alignment = System.Drawing.StringAlignment.Far
		Me.panAdjustedValue.TabIndex = 154
		Me.panAdjustedValue.TextColor = System.Drawing.SystemColors.ControlText
		Me.panAdjustedValue.TopColor = System.Drawing.SystemColors.Window
		Me.panAdjustedValue.TopEdgeColor = System.Drawing.Color.White
		'
		'lblAdjustedValue
		'
		Me.lblAdjustedValue.AutoSize = True
		Me.lblAdjustedValue.BackColor = System.Drawing.SystemColors.Control
		Me.lblAdjustedValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAdjustedValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblAdjustedValue, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblAdjustedValue, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblAdjustedValue, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblAdjustedValue, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblAdjustedValue, Nothing)
		Me.lblAdjustedValue.Location = New System.Drawing.Point(11, 133)
		Me.lblAdjustedValue.Name = "lblAdjustedValue"
		Me.lblAdjustedValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAdjustedValue.Size = New System.Drawing.Size(124, 13)
		Me.lblAdjustedValue.TabIndex = 153
		Me.lblAdjustedValue.Text = "Effective Channel Value:"
		'
		'lblOffsetUnit
		'
		Me.lblOffsetUnit.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me.lblOffsetUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblOffsetUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblOffsetUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblOffsetUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblOffsetUnit, Nothing)
		Me.lblOffsetUnit.Location = New System.Drawing.Point(213, 110)
		Me.lblOffsetUnit.Name = "lblOffsetUnit"
		Me.lblOffsetUnit.Size = New System.Drawing.Size(0, 13)
		Me.lblOffsetUnit.TabIndex = 152
		'
		'panOffsetValue
		'
		Me.panOffsetValue.BackColor = System.Drawing.SystemColors.Control
		Me.panOffsetValue.BorderSize = 2
		Me.panOffsetValue.BottomColor = System.Drawing.SystemColors.Control
		Me.panOffsetValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me.panOffsetValue.Caption = ""
		Me.panOffsetValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.panOffsetValue.DrawGradient = False
		Me.panOffsetValue.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.panOffsetValue.Line_Alignment = System.Drawing.StringAlignment.Center
		Me.panOffsetValue.Location = New System.Drawing.Point(153, 107)
		Me.panOffsetValue.Name = "panOffsetValue"
		Me.panOffsetValue.Roundness = 0
		Me.panOffsetValue.Size = New System.Drawing.Size(55, 19)
		Me.panOffsetValue.String_Alignment = System.Drawing.StringAlignment.Far
		Me.panOffsetValue.TabIndex = 151
		Me.panOffsetValue.TextColor = System.Drawing.SystemColors.ControlText
		Me.panOffsetValue.TopColor = System.Drawing.SystemColors.Window
		Me.panOffsetValue.TopEdgeColor = System.Drawing.Color.White
		'
		'lblOffset
		'
		Me.lblOffset.AutoSize = True
		Me.lblOffset.BackColor = System.Drawing.SystemColors.Control
		Me.lblOffset.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOffset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblOffset, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblOffset, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblOffset, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblOffset, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblOffset, Nothing)
		Me.lblOffset.Location = New System.Drawing.Point(12, 110)
		Me.lblOffset.Name = "lblOffset"
		Me.lblOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOffset.Size = New System.Drawing.Size(74, 13)
		Me.lblOffset.TabIndex = 150
		Me.lblOffset.Text = "Sensor Offset:"
		'
		'_lblSensorPercentUnit_0
		'
		Me._lblSensorPercentUnit_0.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me._lblSensorPercentUnit_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorPercentUnit_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorPercentUnit_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorPercentUnit_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorPercentUnit_0, Nothing)
		Me._lblSensorPercentUnit_0.Location = New System.Drawing.Point(213, 65)
		Me._lblSensorPercentUnit_0.Name = "_lblSensorPercentUnit_0"
		Me._lblSensorPercentUnit_0.Size = New System.Drawing.Size(15, 13)
		Me._lblSensorPercentUnit_0.TabIndex = 149
		Me._lblSensorPercentUnit_0.Text = "%"
		'
		'panChannelValue
		'
		Me.panChannelValue.BackColor = System.Drawing.SystemColors.Control
		Me.panChannelValue.BorderSize = 2
		Me.panChannelValue.BottomColor = System.Drawing.SystemColors.Control
		Me.panChannelValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me.panChannelValue.Caption = ""
		Me.panChannelValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.panChannelValue.DrawGradient = False
		Me.panChannelValue.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.panChannelValue.Line_Alignment = System.Drawing.StringAlignment.Center
		Me.panChannelValue.Location = New System.Drawing.Point(153, 84)
		Me.panChannelValue.Name = "panChannelValue"
		Me.panChannelValue.Roundness = 0
		Me.panChannelValue.Size = New System.Drawing.Size(55, 19)
		Me.panChannelValue.String_Alignment = System.Drawing.StringAlignment.Far
		Me.panChannelValue.TabIndex = 148
		Me.panChannelValue.TextColor = System.Drawing.SystemColors.ControlText
		Me.panChannelValue.TopColor = System.Drawing.SystemColors.Window
		Me.panChannelValue.TopEdgeColor = System.Drawing.Color.White
		'
		'_panSensorPercentValue_0
		'
		Me._panSensorPercentValue_0.BackColor = System.Drawing.SystemColors.Control
		Me._panSensorPercentValue_0.BorderSize = 2
		Me._panSensorPercentValue_0.BottomColor = System.Drawing.SystemColors.Control
		Me._panSensorPercentValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panSensorPercentValue_0.Caption = ""
		Me._panSensorPercentValue_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._panSensorPercentValue_0.DrawGradient = False
		Me._panSensorPercentValue_0.Font = New System.Drawing.Font("Arial", 9.0!)
		Me._panSensorPercentValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panSensorPercentValue_0.Location = New System.Drawing.Point(153, 62)
		Me._panSensorPercentValue_0.Name = "_panSensorPercentValue_0"
		Me._panSensorPercentValue_0.Roundness = 0
		Me._panSensorPercentValue_0.Size = New System.Drawing.Size(55, 19)
		Me._panSensorPercentValue_0.String_Alignment = System.Drawing.StringAlignment.Far
		Me._panSensorPercentValue_0.TabIndex = 147
		Me._panSensorPercentValue_0.TextColor = System.Drawing.SystemColors.ControlText
		Me._panSensorPercentValue_0.TopColor = System.Drawing.SystemColors.Window
		Me._panSensorPercentValue_0.TopEdgeColor = System.Drawing.Color.White
		'
		'panSensorChannel
		'
		Me.panSensorChannel.BackColor = System.Drawing.SystemColors.Control
		Me.panSensorChannel.BorderSize = 2
		Me.panSensorChannel.BottomColor = System.Drawing.SystemColors.Control
		Me.panSensorChannel.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me.panSensorChannel.Caption = ""
		Me.panSensorChannel.Cursor = System.Windows.Forms.Cursors.Default
		Me.panSensorChannel.DrawGradient = False
		Me.panSensorChannel.Font = New System.Drawing.Font("Arial", 9.0!)
		Me.panSensorChannel.Line_Alignment = System.Drawing.StringAlignment.Center
		Me.panSensorChannel.Location = New System.Drawing.Point(153, 40)
		Me.panSensorChannel.Name = "panSensorChannel"
		Me.panSensorChannel.Roundness = 0
		Me.panSensorChannel.Size = New System.Drawing.Size(55, 19)
		Me.panSensorChannel.String_Alignment = System.Drawing.StringAlignment.Far
		Me.panSensorChannel.TabIndex = 146
		Me.panSensorChannel.TextColor = System.Drawing.SystemColors.ControlText
		Me.panSensorChannel.TopColor = System.Drawing.SystemColors.Window
		Me.panSensorChannel.TopEdgeColor = System.Drawing.Color.White
		'
		'_panSensorValue_1
		'
		Me._panSensorValue_1.BackColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_1.BorderSize = 2
		Me._panSensorValue_1.BottomColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panSensorValue_1.Caption = ""
		Me._panSensorValue_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._panSensorValue_1.DrawGradient = False
		Me._panSensorValue_1.Font = New System.Drawing.Font("Arial", 9.0!)
		Me._panSensorValue_1.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panSensorValue_1.Location = New System.Drawing.Point(153, 18)
		Me._panSensorValue_1.Name = "_panSensorValue_1"
		Me._panSensorValue_1.Roundness = 0
		Me._panSensorValue_1.Size = New System.Drawing.Size(55, 19)
		Me._panSensorValue_1.String_Alignment = System.Drawing.StringAlignment.Far
		Me._panSensorValue_1.TabIndex = 145
		Me._panSensorValue_1.TextColor = System.Drawing.SystemColors.ControlText
		Me._panSensorValue_1.TopColor = System.Drawing.SystemColors.Window
		Me._panSensorValue_1.TopEdgeColor = System.Drawing.Color.White
		'
		'_lblSensorValueUnit_1
		'
		Me._lblSensorValueUnit_1.AutoSize = True
		Me._lblSensorValueUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorValueUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorValueUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueUnit_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueUnit_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueUnit_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueUnit_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueUnit_1, Nothing)
		Me._lblSensorValueUnit_1.Location = New System.Drawing.Point(213, 21)
		Me._lblSensorValueUnit_1.Name = "_lblSensorValueUnit_1"
		Me._lblSensorValueUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorValueUnit_1.Size = New System.Drawing.Size(10, 13)
		Me._lblSensorValueUnit_1.TabIndex = 61
		Me._lblSensorValueUnit_1.Text = " "
		'
		'_lblSensorChannel_1
		'
		Me._lblSensorChannel_1.AutoSize = True
		Me._lblSensorChannel_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorChannel_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorChannel_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorChannel_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorChannel_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorChannel_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorChannel_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorChannel_1, Nothing)
		Me._lblSensorChannel_1.Location = New System.Drawing.Point(12, 43)
		Me._lblSensorChannel_1.Name = "_lblSensorChannel_1"
		Me._lblSensorChannel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorChannel_1.Size = New System.Drawing.Size(66, 13)
		Me._lblSensorChannel_1.TabIndex = 56
		Me._lblSensorChannel_1.Text = "Channel No."
		'
		'_lblSensorValueCapt_1
		'
		Me._lblSensorValueCapt_1.AutoSize = True
		Me._lblSensorValueCapt_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorValueCapt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorValueCapt_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueCapt_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueCapt_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueCapt_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueCapt_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueCapt_1, Nothing)
		Me._lblSensorValueCapt_1.Location = New System.Drawing.Point(12, 21)
		Me._lblSensorValueCapt_1.Name = "_lblSensorValueCapt_1"
		Me._lblSensorValueCapt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorValueCapt_1.Size = New System.Drawing.Size(73, 13)
		Me._lblSensorValueCapt_1.TabIndex = 55
		Me._lblSensorValueCapt_1.Text = "Sensor Value:"
		'
		'_lblSensorPercentCapt_0
		'
		Me._lblSensorPercentCapt_0.AutoSize = True
		Me._lblSensorPercentCapt_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorPercentCapt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorPercentCapt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorPercentCapt_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorPercentCapt_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorPercentCapt_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorPercentCapt_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorPercentCapt_0, Nothing)
		Me._lblSensorPercentCapt_0.Location = New System.Drawing.Point(12, 65)
		Me._lblSensorPercentCapt_0.Name = "_lblSensorPercentCapt_0"
		Me._lblSensorPercentCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorPercentCapt_0.Size = New System.Drawing.Size(101, 13)
		Me._lblSensorPercentCapt_0.TabIndex = 41
		Me._lblSensorPercentCapt_0.Text = "Sensor Percentage:"
		'
		'lblSensorPercentUnit
		'
		Me.lblSensorPercentUnit.AutoSize = True
		Me.lblSensorPercentUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblSensorPercentUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSensorPercentUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblSensorPercentUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblSensorPercentUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblSensorPercentUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblSensorPercentUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblSensorPercentUnit, Nothing)
		Me.lblSensorPercentUnit.Location = New System.Drawing.Point(213, 64)
		Me.lblSensorPercentUnit.Name = "lblSensorPercentUnit"
		Me.lblSensorPercentUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSensorPercentUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblSensorPercentUnit.TabIndex = 40
		Me.lblSensorPercentUnit.Text = " "
		'
		'lblChannelValueUnit
		'
		Me.lblChannelValueUnit.AutoSize = True
		Me.lblChannelValueUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblChannelValueUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChannelValueUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblChannelValueUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblChannelValueUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblChannelValueUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblChannelValueUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblChannelValueUnit, Nothing)
		Me.lblChannelValueUnit.Location = New System.Drawing.Point(213, 85)
		Me.lblChannelValueUnit.Name = "lblChannelValueUnit"
		Me.lblChannelValueUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChannelValueUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblChannelValueUnit.TabIndex = 39
		Me.lblChannelValueUnit.Text = " "
		'
		'lblChannelValueCapt
		'
		Me.lblChannelValueCapt.AutoSize = True
		Me.lblChannelValueCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblChannelValueCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChannelValueCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblChannelValueCapt, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblChannelValueCapt, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblChannelValueCapt, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblChannelValueCapt, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblChannelValueCapt, Nothing)
		Me.lblChannelValueCapt.Location = New System.Drawing.Point(12, 87)
		Me.lblChannelValueCapt.Name = "lblChannelValueCapt"
		Me.lblChannelValueCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChannelValueCapt.Size = New System.Drawing.Size(79, 13)
		Me.lblChannelValueCapt.TabIndex = 38
		Me.lblChannelValueCapt.Text = "Channel Value:"
		'
		'fraFilter
		'
		Me.fraFilter.BackColor = System.Drawing.SystemColors.Control
		Me.fraFilter.Controls.Add(Me.txtFilterValue)
		Me.fraFilter.Controls.Add(Me.fraFilterConst)
		Me.fraFilter.Controls.Add(Me._lblFilterUnit_0)
		Me.fraFilter.Controls.Add(Me.lblFilterValue)
		Me.fraFilter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraFilter.Location = New System.Drawing.Point(0, 324)
		Me.fraFilter.Name = "fraFilter"
		Me.fraFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFilter.Size = New System.Drawing.Size(250, 70)
		Me.fraFilter.TabIndex = 35
		Me.fraFilter.TabStop = False
		Me.fraFilter.Text = "Filter"
		'
		'txtFilterValue
		'
		Me.txtFilterValue.AcceptsReturn = True
		Me.txtFilterValue.BackColor = System.Drawing.SystemColors.Window
		Me.txtFilterValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFilterValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFilterValue.Location = New System.Drawing.Point(152, 17)
		Me.txtFilterValue.MaxLength = 0
		Me.txtFilterValue.Name = "txtFilterValue"
		Me.txtFilterValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFilterValue.Size = New System.Drawing.Size(55, 20)
		Me.txtFilterValue.TabIndex = 73
		Me.txtFilterValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'fraFilterConst
		'
		Me.fraFilterConst.BackColor = System.Drawing.SystemColors.Control
		Me.fraFilterConst.Controls.Add(Me.txtFilterConst)
		Me.fraFilterConst.Controls.Add(Me._lblFilterUnit_1)
		Me.fraFilterConst.Controls.Add(Me.lblFilterConst)
		Me.fraFilterConst.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraFilterConst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me.fraFilterConst, Nothing)
		Me.fraFilterConst.Location = New System.Drawing.Point(12, 40)
		Me.fraFilterConst.Name = "fraFilterConst"
		Me.fraFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFilterConst.Size = New System.Drawing.Size(234, 25)
		Me.fraFilterConst.TabIndex = 64
		Me.fraFilterConst.Visible = False
		'
		'txtFilterConst
		'
		Me.txtFilterConst.AcceptsReturn = True
		Me.txtFilterConst.BackColor = System.Drawing.SystemColors.Window
		Me.txtFilterConst.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFilterConst.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFilterConst.Location = New System.Drawing.Point(140, 0)
		Me.txtFilterConst.MaxLength = 0
		Me.txtFilterConst.Name = "txtFilterConst"
		Me.txtFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFilterConst.Size = New System.Drawing.Size(55, 20)
		Me.txtFilterConst.TabIndex = 65
		Me.txtFilterConst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblFilterUnit_1
		'
		Me._lblFilterUnit_1.AutoSize = True
		Me._lblFilterUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblFilterUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFilterUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblFilterUnit_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblFilterUnit_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblFilterUnit_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblFilterUnit_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblFilterUnit_1, Nothing)
		Me._lblFilterUnit_1.Location = New System.Drawing.Point(202, 4)
		Me._lblFilterUnit_1.Name = "_lblFilterUnit_1"
		Me._lblFilterUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFilterUnit_1.Size = New System.Drawing.Size(0, 13)
		Me._lblFilterUnit_1.TabIndex = 67
		'
		'lblFilterConst
		'
		Me.lblFilterConst.AutoSize = True
		Me.lblFilterConst.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilterConst.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilterConst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblFilterConst, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblFilterConst, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblFilterConst, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblFilterConst, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblFilterConst, Nothing)
		Me.lblFilterConst.Location = New System.Drawing.Point(0, 4)
		Me.lblFilterConst.Name = "lblFilterConst"
		Me.lblFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilterConst.Size = New System.Drawing.Size(79, 13)
		Me.lblFilterConst.TabIndex = 66
		Me.lblFilterConst.Text = "Filterkonstante:"
		'
		'_lblFilterUnit_0
		'
		Me._lblFilterUnit_0.AutoSize = True
		Me._lblFilterUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFilterUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFilterUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblFilterUnit_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblFilterUnit_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblFilterUnit_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblFilterUnit_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblFilterUnit_0, Nothing)
		Me._lblFilterUnit_0.Location = New System.Drawing.Point(215, 20)
		Me._lblFilterUnit_0.Name = "_lblFilterUnit_0"
		Me._lblFilterUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFilterUnit_0.Size = New System.Drawing.Size(0, 13)
		Me._lblFilterUnit_0.TabIndex = 68
		'
		'lblFilterValue
		'
		Me.lblFilterValue.AutoSize = True
		Me.lblFilterValue.BackColor = System.Drawing.SystemColors.Control
		Me.lblFilterValue.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFilterValue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblFilterValue, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblFilterValue, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblFilterValue, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblFilterValue, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblFilterValue, Nothing)
		Me.lblFilterValue.Location = New System.Drawing.Point(12, 21)
		Me.lblFilterValue.Name = "lblFilterValue"
		Me.lblFilterValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFilterValue.Size = New System.Drawing.Size(62, 13)
		Me.lblFilterValue.TabIndex = 36
		Me.lblFilterValue.Text = "Filter Value:"
		'
		'fraLinear
		'
		Me.fraLinear.BackColor = System.Drawing.SystemColors.Control
		Me.fraLinear.Controls.Add(Me.cmdChannelLinCurve)
		Me.fraLinear.Controls.Add(Me.txtLinearCurNo)
		Me.fraLinear.Controls.Add(Me.lblLinear)
		Me.fraLinear.Location = New System.Drawing.Point(0, 173)
		Me.fraLinear.Name = "fraLinear"
		Me.fraLinear.Size = New System.Drawing.Size(250, 70)
		Me.fraLinear.TabIndex = 48
		Me.fraLinear.TabStop = False
		Me.fraLinear.Tag = "Linearisierung"
		Me.fraLinear.Text = "Linear"
		'
		'cmdChannelLinCurve
		'
		Me.cmdChannelLinCurve.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChannelLinCurve.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChannelLinCurve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChannelLinCurve.Image = CType(resources.GetObject("cmdChannelLinCurve.Image"), System.Drawing.Image)
		Me.cmdChannelLinCurve.Location = New System.Drawing.Point(215, 24)
		Me.cmdChannelLinCurve.Name = "cmdChannelLinCurve"
		Me.cmdChannelLinCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChannelLinCurve.Size = New System.Drawing.Size(25, 24)
		Me.cmdChannelLinCurve.TabIndex = 80
		Me.cmdChannelLinCurve.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdChannelLinCurve.UseVisualStyleBackColor = False
		'
		'txtLinearCurNo
		'
		Me.txtLinearCurNo.AcceptsReturn = True
		Me.txtLinearCurNo.BackColor = System.Drawing.SystemColors.Window
		Me.txtLinearCurNo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLinearCurNo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLinearCurNo.Location = New System.Drawing.Point(152, 27)
		Me.txtLinearCurNo.MaxLength = 0
		Me.txtLinearCurNo.Name = "txtLinearCurNo"
		Me.txtLinearCurNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLinearCurNo.Size = New System.Drawing.Size(54, 20)
		Me.txtLinearCurNo.TabIndex = 13
		Me.txtLinearCurNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblLinear
		'
		Me.lblLinear.AutoSize = True
		Me.lblLinear.BackColor = System.Drawing.SystemColors.Control
		Me.lblLinear.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLinear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblLinear, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblLinear, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblLinear, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblLinear, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblLinear, Nothing)
		Me.lblLinear.Location = New System.Drawing.Point(12, 31)
		Me.lblLinear.Name = "lblLinear"
		Me.lblLinear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLinear.Size = New System.Drawing.Size(66, 13)
		Me.lblLinear.TabIndex = 58
		Me.lblLinear.Text = "Sensor type:"
		'
		'fraReferenceValues
		'
		Me.fraReferenceValues.BackColor = System.Drawing.SystemColors.Control
		Me.fraReferenceValues.Controls.Add(Me.txtRefMin)
		Me.fraReferenceValues.Controls.Add(Me.txtRefMax)
		Me.fraReferenceValues.Controls.Add(Me.lblRefMin)
		Me.fraReferenceValues.Controls.Add(Me.lblRefMinUnit)
		Me.fraReferenceValues.Controls.Add(Me.lblRefMax)
		Me.fraReferenceValues.Controls.Add(Me.lblRefMaxUnit)
		Me.fraReferenceValues.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraReferenceValues.Location = New System.Drawing.Point(0, 173)
		Me.fraReferenceValues.Name = "fraReferenceValues"
		Me.fraReferenceValues.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraReferenceValues.Size = New System.Drawing.Size(250, 70)
		Me.fraReferenceValues.TabIndex = 43
		Me.fraReferenceValues.TabStop = False
		Me.fraReferenceValues.Text = "Reference Values"
		'
		'txtRefMin
		'
		Me.txtRefMin.AcceptsReturn = True
		Me.txtRefMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefMin.Location = New System.Drawing.Point(153, 17)
		Me.txtRefMin.MaxLength = 0
		Me.txtRefMin.Name = "txtRefMin"
		Me.txtRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefMin.Size = New System.Drawing.Size(55, 20)
		Me.txtRefMin.TabIndex = 14
		Me.txtRefMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtRefMax
		'
		Me.txtRefMax.AcceptsReturn = True
		Me.txtRefMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRefMax.Location = New System.Drawing.Point(153, 40)
		Me.txtRefMax.MaxLength = 0
		Me.txtRefMax.Name = "txtRefMax"
		Me.txtRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefMax.Size = New System.Drawing.Size(55, 20)
		Me.txtRefMax.TabIndex = 15
		Me.txtRefMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblRefMin
		'
		Me.lblRefMin.AutoSize = True
		Me.lblRefMin.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefMin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRefMin, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRefMin, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRefMin, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRefMin, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRefMin, Nothing)
		Me.lblRefMin.Location = New System.Drawing.Point(12, 21)
		Me.lblRefMin.Name = "lblRefMin"
		Me.lblRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefMin.Size = New System.Drawing.Size(92, 13)
		Me.lblRefMin.TabIndex = 47
		Me.lblRefMin.Text = "Lower Reference:"
		'
		'lblRefMinUnit
		'
		Me.lblRefMinUnit.AutoSize = True
		Me.lblRefMinUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefMinUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRefMinUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRefMinUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRefMinUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRefMinUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRefMinUnit, Nothing)
		Me.lblRefMinUnit.Location = New System.Drawing.Point(215, 20)
		Me.lblRefMinUnit.Name = "lblRefMinUnit"
		Me.lblRefMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefMinUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblRefMinUnit.TabIndex = 46
		Me.lblRefMinUnit.Text = " "
		'
		'lblRefMax
		'
		Me.lblRefMax.AutoSize = True
		Me.lblRefMax.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRefMax, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRefMax, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRefMax, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRefMax, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRefMax, Nothing)
		Me.lblRefMax.Location = New System.Drawing.Point(12, 44)
		Me.lblRefMax.Name = "lblRefMax"
		Me.lblRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefMax.Size = New System.Drawing.Size(92, 13)
		Me.lblRefMax.TabIndex = 45
		Me.lblRefMax.Text = "Upper Reference:"
		'
		'lblRefMaxUnit
		'
		Me.lblRefMaxUnit.AutoSize = True
		Me.lblRefMaxUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRefMaxUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRefMaxUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRefMaxUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRefMaxUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRefMaxUnit, Nothing)
		Me.lblRefMaxUnit.Location = New System.Drawing.Point(215, 40)
		Me.lblRefMaxUnit.Name = "lblRefMaxUnit"
		Me.lblRefMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefMaxUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblRefMaxUnit.TabIndex = 44
		Me.lblRefMaxUnit.Text = " "
		'
		'fraTempSensorType
		'
		Me.fraTempSensorType.BackColor = System.Drawing.SystemColors.Control
		Me.fraTempSensorType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTempSensorType.Location = New System.Drawing.Point(0, 122)
		Me.fraTempSensorType.Name = "fraTempSensorType"
		Me.fraTempSensorType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTempSensorType.Size = New System.Drawing.Size(250, 70)
		Me.fraTempSensorType.TabIndex = 57
		Me.fraTempSensorType.TabStop = False
		Me.fraTempSensorType.Text = "Linearisierung"
		Me.fraTempSensorType.Visible = False
		'
		'_fraTab_0
		'
		Me._fraTab_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_0.Controls.Add(Me.fraErr)
		Me._fraTab_0.Controls.Add(Me.fraSensorChannel)
		Me._fraTab_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_0, Nothing)
		Me._fraTab_0.Location = New System.Drawing.Point(5, 3)
		Me._fraTab_0.Name = "_fraTab_0"
		Me._fraTab_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_0.Size = New System.Drawing.Size(505, 353)
		Me._fraTab_0.TabIndex = 18
		'
		'fraErr
		'
		Me.fraErr.BackColor = System.Drawing.SystemColors.Control
		Me.fraErr.Controls.Add(Me.txtErr)
		Me.fraErr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraErr.Location = New System.Drawing.Point(0, 239)
		Me.fraErr.Name = "fraErr"
		Me.fraErr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraErr.Size = New System.Drawing.Size(503, 110)
		Me.fraErr.TabIndex = 74
		Me.fraErr.TabStop = False
		Me.fraErr.Text = "Frame1"
		'
		'txtErr
		'
		Me.txtErr.AcceptsReturn = True
		Me.txtErr.BackColor = System.Drawing.SystemColors.Window
		Me.txtErr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtErr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtErr.Location = New System.Drawing.Point(6, 17)
		Me.txtErr.MaxLength = 0
		Me.txtErr.Multiline = True
		Me.txtErr.Name = "txtErr"
		Me.txtErr.ReadOnly = True
		Me.txtErr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtErr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtErr.Size = New System.Drawing.Size(491, 83)
		Me.txtErr.TabIndex = 75
		'
		'fraSensorChannel
		'
		Me.fraSensorChannel.BackColor = System.Drawing.SystemColors.Control
		Me.fraSensorChannel.Controls.Add(Me._panSensorValue_0)
		Me.fraSensorChannel.Controls.Add(Me.fraCanPMConfig)
		Me.fraSensorChannel.Controls.Add(Me.cmbChanType)
		Me.fraSensorChannel.Controls.Add(Me.cmbSensorChannel)
		Me.fraSensorChannel.Controls.Add(Me._lblSensorValueUnit_0)
		Me.fraSensorChannel.Controls.Add(Me._lblSensorValueCapt_0)
		Me.fraSensorChannel.Controls.Add(Me.lblChanType)
		Me.fraSensorChannel.Controls.Add(Me._lblSensorChannel_0)
		Me.fraSensorChannel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSensorChannel.Location = New System.Drawing.Point(0, 5)
		Me.fraSensorChannel.Name = "fraSensorChannel"
		Me.fraSensorChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSensorChannel.Size = New System.Drawing.Size(503, 130)
		Me.fraSensorChannel.TabIndex = 21
		Me.fraSensorChannel.TabStop = False
		Me.fraSensorChannel.Text = "Sensor Channel"
		'
		'_panSensorValue_0
		'
		Me._panSensorValue_0.BackColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_0.BorderSize = 2
		Me._panSensorValue_0.BottomColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panSensorValue_0.Caption = ""
		Me._panSensorValue_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._panSensorValue_0.DrawGradient = False
		Me._panSensorValue_0.Font = New System.Drawing.Font("Arial", 9.0!)
		Me._panSensorValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panSensorValue_0.Location = New System.Drawing.Point(150, 19)
		Me._panSensorValue_0.Name = "_panSensorValue_0"
		Me._panSensorValue_0.Roundness = 0
		Me._panSensorValue_0.Size = New System.Drawing.Size(75, 19)
		Me._panSensorValue_0.String_Alignment = System.Drawing.StringAlignment.Far
		Me._panSensorValue_0.TabIndex = 144
		Me._panSensorValue_0.TextColor = System.Drawing.SystemColors.ControlText
		Me._panSensorValue_0.TopColor = System.Drawing.SystemColors.Window
		Me._panSensorValue_0.TopEdgeColor = System.Drawing.Color.White
		'
		'fraCanPMConfig
		'
		Me.fraCanPMConfig.BackColor = System.Drawing.SystemColors.Control
		Me.fraCanPMConfig.Controls.Add(Me.cmbPENodeNum)
		Me.fraCanPMConfig.Controls.Add(Me.lblNoActivePEModule)
		Me.fraCanPMConfig.Controls.Add(Me.lblPENodeNum)
		Me.fraCanPMConfig.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraCanPMConfig.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me.fraCanPMConfig, Nothing)
		Me.fraCanPMConfig.Location = New System.Drawing.Point(12, 99)
		Me.fraCanPMConfig.Name = "fraCanPMConfig"
		Me.fraCanPMConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCanPMConfig.Size = New System.Drawing.Size(441, 25)
		Me.fraCanPMConfig.TabIndex = 76
		Me.fraCanPMConfig.Text = "Frame1"
		'
		'cmbPENodeNum
		'
		Me.cmbPENodeNum.BackColor = System.Drawing.SystemColors.Window
		Me.cmbPENodeNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbPENodeNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPENodeNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbPENodeNum.Location = New System.Drawing.Point(138, 0)
		Me.cmbPENodeNum.Name = "cmbPENodeNum"
		Me.cmbPENodeNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbPENodeNum.Size = New System.Drawing.Size(267, 21)
		Me.cmbPENodeNum.TabIndex = 77
		'
		'lblNoActivePEModule
		'
		Me.lblNoActivePEModule.AutoSize = True
		Me.lblNoActivePEModule.BackColor = System.Drawing.SystemColors.Control
		Me.lblNoActivePEModule.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNoActivePEModule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblNoActivePEModule, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblNoActivePEModule, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblNoActivePEModule, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblNoActivePEModule, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblNoActivePEModule, Nothing)
		Me.lblNoActivePEModule.Location = New System.Drawing.Point(164, 5)
		Me.lblNoActivePEModule.Name = "lblNoActivePEModule"
		Me.lblNoActivePEModule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNoActivePEModule.Size = New System.Drawing.Size(39, 13)
		Me.lblNoActivePEModule.TabIndex = 79
		Me.lblNoActivePEModule.Text = "Label1"
		'
		'lblPENodeNum
		'
		Me.lblPENodeNum.AutoSize = True
		Me.lblPENodeNum.BackColor = System.Drawing.SystemColors.Control
		Me.lblPENodeNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPENodeNum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblPENodeNum, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblPENodeNum, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblPENodeNum, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblPENodeNum, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblPENodeNum, Nothing)
		Me.lblPENodeNum.Location = New System.Drawing.Point(0, 5)
		Me.lblPENodeNum.Name = "lblPENodeNum"
		Me.lblPENodeNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPENodeNum.Size = New System.Drawing.Size(102, 13)
		Me.lblPENodeNum.TabIndex = 78
		Me.lblPENodeNum.Text = "Peripheriemodul-Nr.:"
		'
		'cmbChanType
		'
		Me.cmbChanType.BackColor = System.Drawing.SystemColors.Window
		Me.cmbChanType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbChanType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbChanType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbChanType.Location = New System.Drawing.Point(150, 72)
		Me.cmbChanType.Name = "cmbChanType"
		Me.cmbChanType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbChanType.Size = New System.Drawing.Size(267, 21)
		Me.cmbChanType.TabIndex = 3
		'
		'cmbSensorChannel
		'
		Me.cmbSensorChannel.BackColor = System.Drawing.SystemColors.Window
		Me.cmbSensorChannel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbSensorChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbSensorChannel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSensorChannel.Location = New System.Drawing.Point(150, 45)
		Me.cmbSensorChannel.Name = "cmbSensorChannel"
		Me.cmbSensorChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbSensorChannel.Size = New System.Drawing.Size(75, 21)
		Me.cmbSensorChannel.TabIndex = 2
		'
		'_lblSensorValueUnit_0
		'
		Me._lblSensorValueUnit_0.AutoSize = True
		Me._lblSensorValueUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorValueUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorValueUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueUnit_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueUnit_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueUnit_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueUnit_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueUnit_0, Nothing)
		Me._lblSensorValueUnit_0.Location = New System.Drawing.Point(235, 20)
		Me._lblSensorValueUnit_0.Name = "_lblSensorValueUnit_0"
		Me._lblSensorValueUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorValueUnit_0.Size = New System.Drawing.Size(10, 13)
		Me._lblSensorValueUnit_0.TabIndex = 30
		Me._lblSensorValueUnit_0.Text = " "
		'
		'_lblSensorValueCapt_0
		'
		Me._lblSensorValueCapt_0.AutoSize = True
		Me._lblSensorValueCapt_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorValueCapt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorValueCapt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueCapt_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueCapt_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueCapt_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueCapt_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueCapt_0, Nothing)
		Me._lblSensorValueCapt_0.Location = New System.Drawing.Point(12, 24)
		Me._lblSensorValueCapt_0.Name = "_lblSensorValueCapt_0"
		Me._lblSensorValueCapt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorValueCapt_0.Size = New System.Drawing.Size(73, 13)
		Me._lblSensorValueCapt_0.TabIndex = 29
		Me._lblSensorValueCapt_0.Text = "Sensor Value:"
		'
		'lblChanType
		'
		Me.lblChanType.AutoSize = True
		Me.lblChanType.BackColor = System.Drawing.SystemColors.Control
		Me.lblChanType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblChanType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblChanType, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblChanType, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblChanType, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblChanType, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblChanType, Nothing)
		Me.lblChanType.Location = New System.Drawing.Point(12, 78)
		Me.lblChanType.Name = "lblChanType"
		Me.lblChanType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblChanType.Size = New System.Drawing.Size(73, 13)
		Me.lblChanType.TabIndex = 23
		Me.lblChanType.Text = "Channel Type"
		'
		'_lblSensorChannel_0
		'
		Me._lblSensorChannel_0.AutoSize = True
		Me._lblSensorChannel_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorChannel_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorChannel_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorChannel_0, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorChannel_0, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorChannel_0, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorChannel_0, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorChannel_0, Nothing)
		Me._lblSensorChannel_0.Location = New System.Drawing.Point(12, 51)
		Me._lblSensorChannel_0.Name = "_lblSensorChannel_0"
		Me._lblSensorChannel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorChannel_0.Size = New System.Drawing.Size(66, 13)
		Me._lblSensorChannel_0.TabIndex = 22
		Me._lblSensorChannel_0.Text = "Channel No."
		'
		'_fraTab_1
		'
		Me._fraTab_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_1.Controls.Add(Me.fraErrorClear)
		Me._fraTab_1.Controls.Add(Me.fraErrorReaction)
		Me._fraTab_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_1, Nothing)
		Me._fraTab_1.Location = New System.Drawing.Point(4, 6)
		Me._fraTab_1.Name = "_fraTab_1"
		Me._fraTab_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_1.Size = New System.Drawing.Size(505, 355)
		Me._fraTab_1.TabIndex = 19
		'
		'fraErrorClear
		'
		Me.fraErrorClear.BackColor = System.Drawing.SystemColors.Control
		Me.fraErrorClear.Controls.Add(Me._optErrorClear_1)
		Me.fraErrorClear.Controls.Add(Me._optErrorClear_0)
		Me.fraErrorClear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraErrorClear.Location = New System.Drawing.Point(0, 109)
		Me.fraErrorClear.Name = "fraErrorClear"
		Me.fraErrorClear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraErrorClear.Size = New System.Drawing.Size(503, 68)
		Me.fraErrorClear.TabIndex = 34
		Me.fraErrorClear.TabStop = False
		Me.fraErrorClear.Text = "Reaction if Error clears itself"
		'
		'_optErrorClear_1
		'
		Me._optErrorClear_1.BackColor = System.Drawing.SystemColors.Control
		Me._optErrorClear_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optErrorClear_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optErrorClear_1, Nothing)
		Me.optLinOrRef.SetIndex(Me._optErrorClear_1, Nothing)
		Me.optErrorReaction.SetIndex(Me._optErrorClear_1, Nothing)
		Me.optErrorClear.SetIndex(Me._optErrorClear_1, Nothing)
		Me.optUnit.SetIndex(Me._optErrorClear_1, Nothing)
		Me._optErrorClear_1.Location = New System.Drawing.Point(8, 40)
		Me._optErrorClear_1.Name = "_optErrorClear_1"
		Me._optErrorClear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optErrorClear_1.Size = New System.Drawing.Size(371, 22)
		Me._optErrorClear_1.TabIndex = 10
		Me._optErrorClear_1.TabStop = True
		Me._optErrorClear_1.Text = "Reset error by correct signal from sensor"
		Me._optErrorClear_1.UseVisualStyleBackColor = False
		'
		'_optErrorClear_0
		'
		Me._optErrorClear_0.BackColor = System.Drawing.SystemColors.Control
		Me._optErrorClear_0.Checked = True
		Me._optErrorClear_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optErrorClear_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optErrorClear_0, Nothing)
		Me.optLinOrRef.SetIndex(Me._optErrorClear_0, Nothing)
		Me.optErrorReaction.SetIndex(Me._optErrorClear_0, Nothing)
		Me.optErrorClear.SetIndex(Me._optErrorClear_0, Nothing)
		Me.optUnit.SetIndex(Me._optErrorClear_0, Nothing)
		Me._optErrorClear_0.Location = New System.Drawing.Point(8, 21)
		Me._optErrorClear_0.Name = "_optErrorClear_0"
		Me._optErrorClear_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optErrorClear_0.Size = New System.Drawing.Size(371, 13)
		Me._optErrorClear_0.TabIndex = 9
		Me._optErrorClear_0.TabStop = True
		Me._optErrorClear_0.Text = "Retain error although error is disappeared"
		Me._optErrorClear_0.UseVisualStyleBackColor = False
		'
		'fraErrorReaction
		'
		Me.fraErrorReaction.BackColor = System.Drawing.SystemColors.Control
		Me.fraErrorReaction.Controls.Add(Me.txtSubstituteValue)
		Me.fraErrorReaction.Controls.Add(Me._optErrorReaction_1)
		Me.fraErrorReaction.Controls.Add(Me._optErrorReaction_0)
		Me.fraErrorReaction.Controls.Add(Me.lblSubstituteValueUnit)
		Me.fraErrorReaction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraErrorReaction.Location = New System.Drawing.Point(0, 5)
		Me.fraErrorReaction.Name = "fraErrorReaction"
		Me.fraErrorReaction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraErrorReaction.Size = New System.Drawing.Size(503, 98)
		Me.fraErrorReaction.TabIndex = 32
		Me.fraErrorReaction.TabStop = False
		Me.fraErrorReaction.Text = "Reaction in Case of Error"
		'
		'txtSubstituteValue
		'
		Me.txtSubstituteValue.AcceptsReturn = True
		Me.txtSubstituteValue.BackColor = System.Drawing.SystemColors.Window
		Me.txtSubstituteValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSubstituteValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSubstituteValue.Location = New System.Drawing.Point(28, 64)
		Me.txtSubstituteValue.MaxLength = 0
		Me.txtSubstituteValue.Name = "txtSubstituteValue"
		Me.txtSubstituteValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSubstituteValue.Size = New System.Drawing.Size(59, 20)
		Me.txtSubstituteValue.TabIndex = 8
		Me.txtSubstituteValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_optErrorReaction_1
		'
		Me._optErrorReaction_1.BackColor = System.Drawing.SystemColors.Control
		Me._optErrorReaction_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optErrorReaction_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optErrorReaction_1, Nothing)
		Me.optLinOrRef.SetIndex(Me._optErrorReaction_1, Nothing)
		Me.optErrorReaction.SetIndex(Me._optErrorReaction_1, Nothing)
		Me.optErrorClear.SetIndex(Me._optErrorReaction_1, Nothing)
		Me.optUnit.SetIndex(Me._optErrorReaction_1, Nothing)
		Me._optErrorReaction_1.Location = New System.Drawing.Point(8, 40)
		Me._optErrorReaction_1.Name = "_optErrorReaction_1"
		Me._optErrorReaction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optErrorReaction_1.Size = New System.Drawing.Size(237, 23)
		Me._optErrorReaction_1.TabIndex = 7
		Me._optErrorReaction_1.TabStop = True
		Me._optErrorReaction_1.Text = "Take Substitute Value"
		Me._optErrorReaction_1.UseVisualStyleBackColor = False
		'
		'_optErrorReaction_0
		'
		Me._optErrorReaction_0.BackColor = System.Drawing.SystemColors.Control
		Me._optErrorReaction_0.Checked = True
		Me._optErrorReaction_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optErrorReaction_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optErrorReaction_0, Nothing)
		Me.optLinOrRef.SetIndex(Me._optErrorReaction_0, Nothing)
		Me.optErrorReaction.SetIndex(Me._optErrorReaction_0, Nothing)
		Me.optErrorClear.SetIndex(Me._optErrorReaction_0, Nothing)
		Me.optUnit.SetIndex(Me._optErrorReaction_0, Nothing)
		Me._optErrorReaction_0.Location = New System.Drawing.Point(8, 21)
		Me._optErrorReaction_0.Name = "_optErrorReaction_0"
		Me._optErrorReaction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optErrorReaction_0.Size = New System.Drawing.Size(237, 17)
		Me._optErrorReaction_0.TabIndex = 6
		Me._optErrorReaction_0.TabStop = True
		Me._optErrorReaction_0.Text = "Take Last Valid Value"
		Me._optErrorReaction_0.UseVisualStyleBackColor = False
		'
		'lblSubstituteValueUnit
		'
		Me.lblSubstituteValueUnit.AutoSize = True
		Me.lblSubstituteValueUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblSubstituteValueUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSubstituteValueUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblSubstituteValueUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblSubstituteValueUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblSubstituteValueUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblSubstituteValueUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblSubstituteValueUnit, Nothing)
		Me.lblSubstituteValueUnit.Location = New System.Drawing.Point(93, 68)
		Me.lblSubstituteValueUnit.Name = "lblSubstituteValueUnit"
		Me.lblSubstituteValueUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSubstituteValueUnit.Size = New System.Drawing.Size(0, 13)
		Me.lblSubstituteValueUnit.TabIndex = 33
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ImageList1.Images.SetKeyName(0, "")
		Me.ImageList1.Images.SetKeyName(1, "graf1")
		'
		'fraUnit
		'
		Me.fraUnit.BackColor = System.Drawing.SystemColors.Control
		Me.fraUnit.Controls.Add(Me._optUnit_0)
		Me.fraUnit.Controls.Add(Me._optUnit_1)
		Me.fraUnit.Controls.Add(Me._optUnit_2)
		Me.fraUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnit.Location = New System.Drawing.Point(12, 521)
		Me.fraUnit.Name = "fraUnit"
		Me.fraUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUnit.Size = New System.Drawing.Size(254, 85)
		Me.fraUnit.TabIndex = 69
		Me.fraUnit.TabStop = False
		Me.fraUnit.Text = "Units of Analogue Inputs"
		Me.fraUnit.Visible = False
		'
		'_optUnit_0
		'
		Me._optUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._optUnit_0.Checked = True
		Me._optUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optUnit_0, Nothing)
		Me.optLinOrRef.SetIndex(Me._optUnit_0, Nothing)
		Me.optErrorReaction.SetIndex(Me._optUnit_0, Nothing)
		Me.optErrorClear.SetIndex(Me._optUnit_0, Nothing)
		Me.optUnit.SetIndex(Me._optUnit_0, Nothing)
		Me._optUnit_0.Location = New System.Drawing.Point(8, 20)
		Me._optUnit_0.Name = "_optUnit_0"
		Me._optUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optUnit_0.Size = New System.Drawing.Size(241, 13)
		Me._optUnit_0.TabIndex = 72
		Me._optUnit_0.TabStop = True
		Me._optUnit_0.Text = "Indication without unit"
		Me._optUnit_0.UseVisualStyleBackColor = False
		'
		'_optUnit_1
		'
		Me._optUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._optUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optUnit_1, Nothing)
		Me.optLinOrRef.SetIndex(Me._optUnit_1, Nothing)
		Me.optErrorReaction.SetIndex(Me._optUnit_1, Nothing)
		Me.optErrorClear.SetIndex(Me._optUnit_1, Nothing)
		Me.optUnit.SetIndex(Me._optUnit_1, Nothing)
		Me._optUnit_1.Location = New System.Drawing.Point(8, 40)
		Me._optUnit_1.Name = "_optUnit_1"
		Me._optUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optUnit_1.Size = New System.Drawing.Size(241, 13)
		Me._optUnit_1.TabIndex = 71
		Me._optUnit_1.TabStop = True
		Me._optUnit_1.Text = "Indication by volts"
		Me._optUnit_1.UseVisualStyleBackColor = False
		'
		'_optUnit_2
		'
		Me._optUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._optUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSensorLin.SetIndex(Me._optUnit_2, Nothing)
		Me.optLinOrRef.SetIndex(Me._optUnit_2, Nothing)
		Me.optErrorReaction.SetIndex(Me._optUnit_2, Nothing)
		Me.optErrorClear.SetIndex(Me._optUnit_2, Nothing)
		Me.optUnit.SetIndex(Me._optUnit_2, Nothing)
		Me._optUnit_2.Location = New System.Drawing.Point(8, 60)
		Me._optUnit_2.Name = "_optUnit_2"
		Me._optUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optUnit_2.Size = New System.Drawing.Size(241, 13)
		Me._optUnit_2.TabIndex = 70
		Me._optUnit_2.TabStop = True
		Me._optUnit_2.Text = "Indication by mA"
		Me._optUnit_2.UseVisualStyleBackColor = False
		'
		'fraSensorConfig
		'
		Me.fraSensorConfig.BackColor = System.Drawing.SystemColors.Control
		Me.fraSensorConfig.Controls.Add(Me.flxSensors)
		Me.fraSensorConfig.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSensorConfig.Location = New System.Drawing.Point(6, 8)
		Me.fraSensorConfig.Name = "fraSensorConfig"
		Me.fraSensorConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSensorConfig.Size = New System.Drawing.Size(315, 388)
		Me.fraSensorConfig.TabIndex = 17
		Me.fraSensorConfig.TabStop = False
		Me.fraSensorConfig.Text = "Sensoren"
		'
		'flxSensors
		'
		Me.flxSensors.ColumnInfo = "3,0,0,0,0,95,Columns:"
		Me.flxSensors.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Queued
		Me.flxSensors.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.flxSensors.ColumnPickerInfo.ShowToolButton = False
		Me.flxSensors.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxSensors.ExtendLastCol = True
		Me.flxSensors.Location = New System.Drawing.Point(3, 16)
		Me.flxSensors.Name = "flxSensors"
		Me.flxSensors.Rows.DefaultSize = 19
		Me.flxSensors.Size = New System.Drawing.Size(309, 369)
		Me.flxSensors.TabIndex = 2
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(762, 463)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(85, 21)
		Me.cmdClose.TabIndex = 16
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'_fraTab_3
		'
		Me._fraTab_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_3.Controls.Add(Me.fraRange)
		Me._fraTab_3.Controls.Add(Me.fraSensorValue)
		Me._fraTab_3.Controls.Add(Me.picSensor)
		Me.fraTab.SetIndex(Me._fraTab_3, Nothing)
		Me._fraTab_3.Location = New System.Drawing.Point(5, 8)
		Me._fraTab_3.Name = "_fraTab_3"
		Me._fraTab_3.Size = New System.Drawing.Size(506, 353)
		Me._fraTab_3.TabIndex = 0
		'
		'fraRange
		'
		Me.fraRange.Controls.Add(Me.fraSensorLinear)
		Me.fraRange.Controls.Add(Me.fraSensorRange)
		Me.fraRange.Location = New System.Drawing.Point(0, 82)
		Me.fraRange.Name = "fraRange"
		Me.fraRange.Size = New System.Drawing.Size(250, 172)
		Me.fraRange.TabIndex = 26
		Me.fraRange.TabStop = False
		Me.fraRange.Text = "Measuring Range of Sensor"
		'
		'fraSensorLinear
		'
		Me.fraSensorLinear.Controls.Add(Me.cmdSensorLinCurve)
		Me.fraSensorLinear.Controls.Add(Me.lblSensorLin)
		Me.fraSensorLinear.Controls.Add(Me._optSensorLin_1)
		Me.fraSensorLinear.Location = New System.Drawing.Point(6, 96)
		Me.fraSensorLinear.Name = "fraSensorLinear"
		Me.fraSensorLinear.Size = New System.Drawing.Size(238, 72)
		Me.fraSensorLinear.TabIndex = 26
		Me.fraSensorLinear.TabStop = False
		Me.fraSensorLinear.Text = "fraSensorLinear"
		'
		'cmdSensorLinCurve
		'
		Me.cmdSensorLinCurve.Image = CType(resources.GetObject("cmdSensorLinCurve.Image"), System.Drawing.Image)
		Me.cmdSensorLinCurve.Location = New System.Drawing.Point(177, 27)
		Me.cmdSensorLinCurve.Name = "cmdSensorLinCurve"
		Me.cmdSensorLinCurve.Size = New System.Drawing.Size(25, 25)
		Me.cmdSensorLinCurve.TabIndex = 73
		Me.cmdSensorLinCurve.Tag = "lin"
		Me.cmdSensorLinCurve.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSensorLinCurve.UseVisualStyleBackColor = True
		'
		'lblSensorLin
		'
		Me.lblSensorLin.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me.lblSensorLin, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblSensorLin, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblSensorLin, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblSensorLin, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblSensorLin, Nothing)
		Me.lblSensorLin.Location = New System.Drawing.Point(12, 33)
		Me.lblSensorLin.Name = "lblSensorLin"
		Me.lblSensorLin.Size = New System.Drawing.Size(152, 13)
		Me.lblSensorLin.TabIndex = 1
		Me.lblSensorLin.Text = "Sensorlinearisierungs-Kennlinie"
		'
		'_optSensorLin_1
		'
		Me._optSensorLin_1.AutoSize = True
		Me.optSensorLin.SetIndex(Me._optSensorLin_1, Nothing)
		Me.optLinOrRef.SetIndex(Me._optSensorLin_1, Nothing)
		Me.optErrorReaction.SetIndex(Me._optSensorLin_1, Nothing)
		Me.optErrorClear.SetIndex(Me._optSensorLin_1, Nothing)
		Me.optUnit.SetIndex(Me._optSensorLin_1, Nothing)
		Me._optSensorLin_1.Location = New System.Drawing.Point(7, -1)
		Me._optSensorLin_1.Name = "_optSensorLin_1"
		Me._optSensorLin_1.Size = New System.Drawing.Size(90, 17)
		Me._optSensorLin_1.TabIndex = 0
		Me._optSensorLin_1.TabStop = True
		Me._optSensorLin_1.Text = "Linearisierung"
		Me._optSensorLin_1.UseVisualStyleBackColor = True
		'
		'fraSensorRange
		'
		Me.fraSensorRange.BackColor = System.Drawing.SystemColors.Control
		Me.fraSensorRange.Controls.Add(Me._optSensorLin_0)
		Me.fraSensorRange.Controls.Add(Me.txtRangeMax)
		Me.fraSensorRange.Controls.Add(Me.txtRangeMin)
		Me.fraSensorRange.Controls.Add(Me.lblRangeMaxUnit)
		Me.fraSensorRange.Controls.Add(Me.lblRangeMinUnit)
		Me.fraSensorRange.Controls.Add(Me.lblRangeMax)
		Me.fraSensorRange.Controls.Add(Me.lblRangeMin)
		Me.fraSensorRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSensorRange.Location = New System.Drawing.Point(6, 19)
		Me.fraSensorRange.Name = "fraSensorRange"
		Me.fraSensorRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSensorRange.Size = New System.Drawing.Size(238, 72)
		Me.fraSensorRange.TabIndex = 25
		Me.fraSensorRange.TabStop = False
		Me.fraSensorRange.Text = "Sensorwertebereich"
		'
		'_optSensorLin_0
		'
		Me._optSensorLin_0.AutoSize = True
		Me.optSensorLin.SetIndex(Me._optSensorLin_0, Nothing)
		Me.optLinOrRef.SetIndex(Me._optSensorLin_0, Nothing)
		Me.optErrorReaction.SetIndex(Me._optSensorLin_0, Nothing)
		Me.optErrorClear.SetIndex(Me._optSensorLin_0, Nothing)
		Me.optUnit.SetIndex(Me._optSensorLin_0, Nothing)
		Me._optSensorLin_0.Location = New System.Drawing.Point(8, -1)
		Me._optSensorLin_0.Name = "_optSensorLin_0"
		Me._optSensorLin_0.Size = New System.Drawing.Size(119, 17)
		Me._optSensorLin_0.TabIndex = 27
		Me._optSensorLin_0.TabStop = True
		Me._optSensorLin_0.Text = "Sensorwertebereich"
		Me._optSensorLin_0.UseVisualStyleBackColor = True
		'
		'txtRangeMax
		'
		Me.txtRangeMax.AcceptsReturn = True
		Me.txtRangeMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtRangeMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRangeMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRangeMax.Location = New System.Drawing.Point(147, 43)
		Me.txtRangeMax.MaxLength = 0
		Me.txtRangeMax.Name = "txtRangeMax"
		Me.txtRangeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRangeMax.Size = New System.Drawing.Size(55, 20)
		Me.txtRangeMax.TabIndex = 5
		Me.txtRangeMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtRangeMin
		'
		Me.txtRangeMin.AcceptsReturn = True
		Me.txtRangeMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtRangeMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRangeMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRangeMin.Location = New System.Drawing.Point(147, 21)
		Me.txtRangeMin.MaxLength = 0
		Me.txtRangeMin.Name = "txtRangeMin"
		Me.txtRangeMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRangeMin.Size = New System.Drawing.Size(55, 20)
		Me.txtRangeMin.TabIndex = 4
		Me.txtRangeMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblRangeMaxUnit
		'
		Me.lblRangeMaxUnit.AutoSize = True
		Me.lblRangeMaxUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblRangeMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRangeMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRangeMaxUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRangeMaxUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRangeMaxUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRangeMaxUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRangeMaxUnit, Nothing)
		Me.lblRangeMaxUnit.Location = New System.Drawing.Point(248, 51)
		Me.lblRangeMaxUnit.Name = "lblRangeMaxUnit"
		Me.lblRangeMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRangeMaxUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblRangeMaxUnit.TabIndex = 28
		Me.lblRangeMaxUnit.Text = " "
		'
		'lblRangeMinUnit
		'
		Me.lblRangeMinUnit.AutoSize = True
		Me.lblRangeMinUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblRangeMinUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRangeMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRangeMinUnit, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRangeMinUnit, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRangeMinUnit, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRangeMinUnit, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRangeMinUnit, Nothing)
		Me.lblRangeMinUnit.Location = New System.Drawing.Point(248, 24)
		Me.lblRangeMinUnit.Name = "lblRangeMinUnit"
		Me.lblRangeMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRangeMinUnit.Size = New System.Drawing.Size(10, 13)
		Me.lblRangeMinUnit.TabIndex = 27
		Me.lblRangeMinUnit.Text = " "
		'
		'lblRangeMax
		'
		Me.lblRangeMax.AutoSize = True
		Me.lblRangeMax.BackColor = System.Drawing.SystemColors.Control
		Me.lblRangeMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRangeMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRangeMax, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRangeMax, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRangeMax, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRangeMax, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRangeMax, Nothing)
		Me.lblRangeMax.Location = New System.Drawing.Point(12, 46)
		Me.lblRangeMax.Name = "lblRangeMax"
		Me.lblRangeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRangeMax.Size = New System.Drawing.Size(89, 13)
		Me.lblRangeMax.TabIndex = 26
		Me.lblRangeMax.Text = "Maximum Range:"
		'
		'lblRangeMin
		'
		Me.lblRangeMin.AutoSize = True
		Me.lblRangeMin.BackColor = System.Drawing.SystemColors.Control
		Me.lblRangeMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRangeMin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me.lblRangeMin, Nothing)
		Me.lblFilterUnit.SetIndex(Me.lblRangeMin, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me.lblRangeMin, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me.lblRangeMin, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me.lblRangeMin, Nothing)
		Me.lblRangeMin.Location = New System.Drawing.Point(12, 24)
		Me.lblRangeMin.Name = "lblRangeMin"
		Me.lblRangeMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRangeMin.Size = New System.Drawing.Size(86, 13)
		Me.lblRangeMin.TabIndex = 25
		Me.lblRangeMin.Text = "Minimum Range:"
		'
		'fraSensorValue
		'
		Me.fraSensorValue.Controls.Add(Me._lblSensorValueUnit_2)
		Me.fraSensorValue.Controls.Add(Me.fraSensorPercValue)
		Me.fraSensorValue.Controls.Add(Me._lblSensorValueCapt_2)
		Me.fraSensorValue.Controls.Add(Me._panSensorValue_2)
		Me.fraSensorValue.Location = New System.Drawing.Point(0, 5)
		Me.fraSensorValue.Name = "fraSensorValue"
		Me.fraSensorValue.Size = New System.Drawing.Size(250, 72)
		Me.fraSensorValue.TabIndex = 1
		Me.fraSensorValue.TabStop = False
		Me.fraSensorValue.Text = "fraSensorValue"
		'
		'_lblSensorValueUnit_2
		'
		Me._lblSensorValueUnit_2.AutoSize = True
		Me._lblSensorValueUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblSensorValueUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSensorValueUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueUnit_2, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueUnit_2, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueUnit_2, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueUnit_2, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueUnit_2, Nothing)
		Me._lblSensorValueUnit_2.Location = New System.Drawing.Point(213, 18)
		Me._lblSensorValueUnit_2.Name = "_lblSensorValueUnit_2"
		Me._lblSensorValueUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSensorValueUnit_2.Size = New System.Drawing.Size(10, 13)
		Me._lblSensorValueUnit_2.TabIndex = 62
		Me._lblSensorValueUnit_2.Text = " "
		'
		'fraSensorPercValue
		'
		Me.fraSensorPercValue.Controls.Add(Me._lblSensorPercentUnit_1)
		Me.fraSensorPercValue.Controls.Add(Me._panSensorPercentValue_1)
		Me.fraSensorPercValue.Controls.Add(Me._lblSensorPercentCapt_1)
		Me.fraTab.SetIndex(Me.fraSensorPercValue, Nothing)
		Me.fraSensorPercValue.Location = New System.Drawing.Point(12, 40)
		Me.fraSensorPercValue.Name = "fraSensorPercValue"
		Me.fraSensorPercValue.Size = New System.Drawing.Size(230, 28)
		Me.fraSensorPercValue.TabIndex = 3
		'
		'_lblSensorPercentUnit_1
		'
		Me._lblSensorPercentUnit_1.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me._lblSensorPercentUnit_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorPercentUnit_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorPercentUnit_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorPercentUnit_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorPercentUnit_1, Nothing)
		Me._lblSensorPercentUnit_1.Location = New System.Drawing.Point(200, 4)
		Me._lblSensorPercentUnit_1.Name = "_lblSensorPercentUnit_1"
		Me._lblSensorPercentUnit_1.Size = New System.Drawing.Size(15, 13)
		Me._lblSensorPercentUnit_1.TabIndex = 4
		Me._lblSensorPercentUnit_1.Text = "%"
		'
		'_panSensorPercentValue_1
		'
		Me._panSensorPercentValue_1.BackColor = System.Drawing.SystemColors.Control
		Me._panSensorPercentValue_1.BorderSize = 2
		Me._panSensorPercentValue_1.BottomColor = System.Drawing.SystemColors.Control
		Me._panSensorPercentValue_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panSensorPercentValue_1.Caption = ""
		Me._panSensorPercentValue_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._panSensorPercentValue_1.DrawGradient = False
		Me._panSensorPercentValue_1.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panSensorPercentValue_1.Location = New System.Drawing.Point(141, 0)
		Me._panSensorPercentValue_1.Name = "_panSensorPercentValue_1"
		Me._panSensorPercentValue_1.Roundness = 0
		Me._panSensorPercentValue_1.Size = New System.Drawing.Size(55, 19)
		Me._panSensorPercentValue_1.String_Alignment = System.Drawing.StringAlignment.Far
		Me._panSensorPercentValue_1.TabIndex = 1
		Me._panSensorPercentValue_1.TextColor = System.Drawing.SystemColors.ControlText
		Me._panSensorPercentValue_1.TopColor = System.Drawing.SystemColors.Window
		Me._panSensorPercentValue_1.TopEdgeColor = System.Drawing.Color.White
		'
		'_lblSensorPercentCapt_1
		'
		Me._lblSensorPercentCapt_1.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me._lblSensorPercentCapt_1, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorPercentCapt_1, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorPercentCapt_1, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorPercentCapt_1, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorPercentCapt_1, Nothing)
		Me._lblSensorPercentCapt_1.Location = New System.Drawing.Point(0, 4)
		Me._lblSensorPercentCapt_1.Name = "_lblSensorPercentCapt_1"
		Me._lblSensorPercentCapt_1.Size = New System.Drawing.Size(101, 13)
		Me._lblSensorPercentCapt_1.TabIndex = 3
		Me._lblSensorPercentCapt_1.Text = "Sensor Percentage:"
		'
		'_lblSensorValueCapt_2
		'
		Me._lblSensorValueCapt_2.AutoSize = True
		Me.lblSensorChannel.SetIndex(Me._lblSensorValueCapt_2, Nothing)
		Me.lblFilterUnit.SetIndex(Me._lblSensorValueCapt_2, Nothing)
		Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueCapt_2, Nothing)
		Me.lblSensorPercentCapt.SetIndex(Me._lblSensorValueCapt_2, Nothing)
		Me.lblSensorValueCapt.SetIndex(Me._lblSensorValueCapt_2, Nothing)
		Me._lblSensorValueCapt_2.Location = New System.Drawing.Point(12, 21)
		Me._lblSensorValueCapt_2.Name = "_lblSensorValueCapt_2"
		Me._lblSensorValueCapt_2.Size = New System.Drawing.Size(73, 13)
		Me._lblSensorValueCapt_2.TabIndex = 2
		Me._lblSensorValueCapt_2.Text = "Sensor Value:"
		'
		'_panSensorValue_2
		'
		Me._panSensorValue_2.BackColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_2.BorderSize = 2
		Me._panSensorValue_2.BottomColor = System.Drawing.SystemColors.Control
		Me._panSensorValue_2.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panSensorValue_2.Caption = ""
		Me._panSensorValue_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._panSensorValue_2.DrawGradient = False
		Me._panSensorValue_2.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panSensorValue_2.Location = New System.Drawing.Point(153, 18)
		Me._panSensorValue_2.Name = "_panSensorValue_2"
		Me._panSensorValue_2.Roundness = 0
		Me._panSensorValue_2.Size = New System.Drawing.Size(55, 19)
		Me._panSensorValue_2.String_Alignment = System.Drawing.StringAlignment.Far
		Me._panSensorValue_2.TabIndex = 0
		Me._panSensorValue_2.TextColor = System.Drawing.SystemColors.ControlText
		Me._panSensorValue_2.TopColor = System.Drawing.SystemColors.Window
		Me._panSensorValue_2.TopEdgeColor = System.Drawing.Color.White
		'
		'picSensor
		'
		Me.picSensor.BackColor = System.Drawing.SystemColors.Window
		Me.picSensor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picSensor.Location = New System.Drawing.Point(256, 11)
		Me.picSensor.Name = "picSensor"
		Me.picSensor.Size = New System.Drawing.Size(243, 243)
		Me.picSensor.TabIndex = 0
		Me.picSensor.TabStop = False
		'
		'tabSensorConfig
		'
		Me.tabSensorConfig.Animate = False
		Me.tabSensorConfig.Controls.Add(Me.tpSensor)
		Me.tabSensorConfig.Controls.Add(Me.tpChannel)
		Me.tabSensorConfig.Controls.Add(Me.tpRange)
		Me.tabSensorConfig.Controls.Add(Me.tpErrors)
		Me.tabSensorConfig.Indent = 3
		Me.tabSensorConfig.Location = New System.Drawing.Point(327, 12)
		Me.tabSensorConfig.Name = "tabSensorConfig"
		Me.tabSensorConfig.SelectedIndex = 3
		Me.tabSensorConfig.Size = New System.Drawing.Size(520, 440)
		Me.tabSensorConfig.TabIndex = 100
		Me.tabSensorConfig.TabsCanFocus = False
		Me.tabSensorConfig.TabsShowFocusCues = False
		Me.tabSensorConfig.TabsSpacing = 0
		Me.tabSensorConfig.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
		Me.tabSensorConfig.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
		Me.tabSensorConfig.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
		'
		'tpSensor
		'
		Me.tpSensor.CaptionText = "Sensor"
		Me.tpSensor.Controls.Add(Me._fraTab_0)
		Me.tpSensor.Location = New System.Drawing.Point(2, 25)
		Me.tpSensor.Name = "tpSensor"
		Me.tpSensor.Size = New System.Drawing.Size(516, 413)
		Me.tpSensor.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpSensor.TabIndex = 0
		Me.tpSensor.Text = "Sensor"
		'
		'tpChannel
		'
		Me.tpChannel.CaptionText = "Channel"
		Me.tpChannel.Controls.Add(Me._fraTab_2)
		Me.tpChannel.Location = New System.Drawing.Point(2, 25)
		Me.tpChannel.Name = "tpChannel"
		Me.tpChannel.Size = New System.Drawing.Size(516, 413)
		Me.tpChannel.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpChannel.TabIndex = 1
		Me.tpChannel.Text = "Channel"
		'
		'tpRange
		'
		Me.tpRange.CaptionText = "Range"
		Me.tpRange.Controls.Add(Me._fraTab_3)
		Me.tpRange.Location = New System.Drawing.Point(2, 25)
		Me.tpRange.Name = "tpRange"
		Me.tpRange.Size = New System.Drawing.Size(516, 413)
		Me.tpRange.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpRange.TabIndex = 2
		Me.tpRange.Text = "Range"
		'
		'tpErrors
		'
		Me.tpErrors.CaptionText = "Errors"
		Me.tpErrors.Controls.Add(Me._fraTab_1)
		Me.tpErrors.Location = New System.Drawing.Point(2, 25)
		Me.tpErrors.Name = "tpErrors"
		Me.tpErrors.Size = New System.Drawing.Size(516, 413)
		Me.tpErrors.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpErrors.TabIndex = 3
		Me.tpErrors.Text = "Errors"
		'
		'frmSensorConfig
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(857, 496)
		Me.Controls.Add(Me.tabSensorConfig)
		Me.Controls.Add(Me.fraUnit)
		Me.Controls.Add(Me.fraSensorConfig)
		Me.Controls.Add(Me.cmdClose)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProvider1.SetHelpKeyword(Me, "16040")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.Name = "frmSensorConfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sensor Configuration"
		Me._fraTab_2.ResumeLayout(False)
		Me.fraFrequency.ResumeLayout(False)
		Me.fraFrequency.PerformLayout()
		Me.fraLinOrRef.ResumeLayout(False)
		Me.fraErrorLimits.ResumeLayout(False)
		Me.fraErrorLimits.PerformLayout()
		CType(Me.picSensorChannel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraCurrentValue.ResumeLayout(False)
		Me.fraCurrentValue.PerformLayout()
		Me.fraFilter.ResumeLayout(False)
		Me.fraFilter.PerformLayout()
		Me.fraFilterConst.ResumeLayout(False)
		Me.fraFilterConst.PerformLayout()
		Me.fraLinear.ResumeLayout(False)
		Me.fraLinear.PerformLayout()
		Me.fraReferenceValues.ResumeLayout(False)
		Me.fraReferenceValues.PerformLayout()
		Me._fraTab_0.ResumeLayout(False)
		Me.fraErr.ResumeLayout(False)
		Me.fraErr.PerformLayout()
		Me.fraSensorChannel.ResumeLayout(False)
		Me.fraSensorChannel.PerformLayout()
		Me.fraCanPMConfig.ResumeLayout(False)
		Me.fraCanPMConfig.PerformLayout()
		Me._fraTab_1.ResumeLayout(False)
		Me.fraErrorClear.ResumeLayout(False)
		Me.fraErrorReaction.ResumeLayout(False)
		Me.fraErrorReaction.PerformLayout()
		Me.fraUnit.ResumeLayout(False)
		Me.fraSensorConfig.ResumeLayout(False)
		CType(Me.flxSensors, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraTab_3.ResumeLayout(False)
		Me.fraRange.ResumeLayout(False)
		Me.fraSensorLinear.ResumeLayout(False)
		Me.fraSensorLinear.PerformLayout()
		Me.fraSensorRange.ResumeLayout(False)
		Me.fraSensorRange.PerformLayout()
		Me.fraSensorValue.ResumeLayout(False)
		Me.fraSensorValue.PerformLayout()
		Me.fraSensorPercValue.ResumeLayout(False)
		Me.fraSensorPercValue.PerformLayout()
		CType(Me.picSensor, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tabSensorConfig, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tabSensorConfig, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.tpSensor, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.tpChannel, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.tpRange, System.Windows.Forms.Control).ResumeLayout(False)
		CType(Me.tpErrors, System.Windows.Forms.Control).ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
