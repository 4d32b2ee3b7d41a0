<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigSwitchFunctions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cmbCommType.SelectedIndexChanged, AddressOf cmbCommType_SelectedIndexChanged
		AddHandler cmbPEType.SelectedIndexChanged, AddressOf cmbPEType_SelectedIndexChanged
		AddHandler txtRefMax.KeyPress, AddressOf txtRefMax_KeyPress
		AddHandler txtRefMin.KeyPress, AddressOf txtRefMin_KeyPress
		AddHandler chkBrokenWireDetection.CheckedChanged, AddressOf chkBrokenWireDetection_CheckedChanged
		AddHandler txtErrorMax.KeyPress, AddressOf txtErrorMax_KeyPress
		AddHandler txtErrorMin.KeyPress, AddressOf txtErrorMin_KeyPress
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents _optStopImpOrSw_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optStopImpOrSw_1 As System.Windows.Forms.RadioButton
	Public WithEvents txtErr As System.Windows.Forms.TextBox
	Public WithEvents fraErr As System.Windows.Forms.GroupBox
	Public WithEvents _chkSwitchInvert_1 As System.Windows.Forms.CheckBox
	Public WithEvents _cmbSwitchInNum_1 As System.Windows.Forms.ComboBox
	Public WithEvents cmbCommType As System.Windows.Forms.ComboBox
	Public WithEvents _lblSwitchInNum_1 As System.Windows.Forms.Label
	Public WithEvents lblPESubType As System.Windows.Forms.Label
	Public WithEvents lblRangeMaxUnit As System.Windows.Forms.Label
	Public WithEvents lblRangeMinUnit As System.Windows.Forms.Label
	Public WithEvents _fraSwitchFunction_1 As System.Windows.Forms.GroupBox
	Public WithEvents _chkSwitchInvert_0 As System.Windows.Forms.CheckBox
	Public WithEvents _cmbSwitchInNum_0 As System.Windows.Forms.ComboBox
	Public WithEvents _lblSensorValueUnit_0 As System.Windows.Forms.Label
	Public WithEvents _lblSwitchInNum_0 As System.Windows.Forms.Label
	Public WithEvents _fraSwitchFunction_0 As System.Windows.Forms.GroupBox
	Public WithEvents fraConfig As System.Windows.Forms.GroupBox
	Public WithEvents fraSwitchs As System.Windows.Forms.GroupBox
	Public WithEvents tmrSwitchConfig As System.Windows.Forms.Timer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigSwitchFunctions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fraConfig = New System.Windows.Forms.GroupBox()
        Me._fraSwitchFunction_2 = New System.Windows.Forms.GroupBox()
        Me.lblRohwertValue = New System.Windows.Forms.Label()
        Me.lblRohwertUnit = New System.Windows.Forms.Label()
        Me.lblRohwert = New System.Windows.Forms.Label()
        Me.fraReferenceValues = New System.Windows.Forms.GroupBox()
        Me.lblThreshMaxUnit = New System.Windows.Forms.Label()
        Me.lblThreshMinUnit = New System.Windows.Forms.Label()
        Me.txtRefMax = New System.Windows.Forms.TextBox()
        Me.txtRefMin = New System.Windows.Forms.TextBox()
        Me.lblRefMaxUnit = New System.Windows.Forms.Label()
        Me.lblRefMax = New System.Windows.Forms.Label()
        Me.lblRefMinUnit = New System.Windows.Forms.Label()
        Me.lblRefMin = New System.Windows.Forms.Label()
        Me.chkBrokenWireDetection = New System.Windows.Forms.CheckBox()
        Me._chkSwitchInvert_2 = New System.Windows.Forms.CheckBox()
        Me.fraErrorLimits = New System.Windows.Forms.GroupBox()
        Me.lblErrMaxUnit = New System.Windows.Forms.Label()
        Me.txtErrorMax = New System.Windows.Forms.TextBox()
        Me.lblErrMinUnit = New System.Windows.Forms.Label()
        Me.txtErrorMin = New System.Windows.Forms.TextBox()
        Me.lblErrorMaxUnit = New System.Windows.Forms.Label()
        Me.lblErrorMax = New System.Windows.Forms.Label()
        Me.lblErrorMinUnit = New System.Windows.Forms.Label()
        Me.lblErrorMin = New System.Windows.Forms.Label()
        Me._cmbSwitchInNum_2 = New System.Windows.Forms.ComboBox()
        Me._lblSwitchInNum_2 = New System.Windows.Forms.Label()
        Me.fraErr = New System.Windows.Forms.GroupBox()
        Me.txtErr = New System.Windows.Forms.TextBox()
        Me._fraSwitchFunction_1 = New System.Windows.Forms.GroupBox()
        Me.cmbPEType = New System.Windows.Forms.ComboBox()
        Me.lblPENodeNum = New System.Windows.Forms.Label()
        Me._chkSwitchInvert_1 = New System.Windows.Forms.CheckBox()
        Me._cmbSwitchInNum_1 = New System.Windows.Forms.ComboBox()
        Me.cmbCommType = New System.Windows.Forms.ComboBox()
        Me._lblSwitchInNum_1 = New System.Windows.Forms.Label()
        Me.lblPESubType = New System.Windows.Forms.Label()
        Me.lblRangeMaxUnit = New System.Windows.Forms.Label()
        Me.lblRangeMinUnit = New System.Windows.Forms.Label()
        Me._fraSwitchFunction_0 = New System.Windows.Forms.GroupBox()
        Me.chkBrokenWireDetectionIntern = New System.Windows.Forms.CheckBox()
        Me._optStopImpOrSw_1 = New System.Windows.Forms.RadioButton()
        Me._optStopImpOrSw_0 = New System.Windows.Forms.RadioButton()
        Me._chkSwitchInvert_0 = New System.Windows.Forms.CheckBox()
        Me._cmbSwitchInNum_0 = New System.Windows.Forms.ComboBox()
        Me._lblSensorValueUnit_0 = New System.Windows.Forms.Label()
        Me._lblSwitchInNum_0 = New System.Windows.Forms.Label()
        Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraSwitchs = New System.Windows.Forms.GroupBox()
        Me.tmrSwitchConfig = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkSwitchInvert = New FenneVik.CheckBoxArray()
        Me.cmbSwitchInNum = New FenneVik.ComboBoxArray()
        Me.fraSwitchFunction = New FenneVik.GroupBoxArray()
        Me.lblSensorValueUnit = New FenneVik.LabelArray()
        Me.lblSwitchInNum = New FenneVik.LabelArray()
        Me.optStopImpOrSw = New FenneVik.RadioButtonArray()
        Me.fraConfig.SuspendLayout()
        Me._fraSwitchFunction_2.SuspendLayout()
        Me.fraReferenceValues.SuspendLayout()
        Me.fraErrorLimits.SuspendLayout()
        Me.fraErr.SuspendLayout()
        Me._fraSwitchFunction_1.SuspendLayout()
        Me._fraSwitchFunction_0.SuspendLayout()
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSwitchs.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(699, 610)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(85, 21)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'fraConfig
        '
        Me.fraConfig.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraConfig.Controls.Add(Me._fraSwitchFunction_2)
        Me.fraConfig.Controls.Add(Me.fraErr)
        Me.fraConfig.Controls.Add(Me._fraSwitchFunction_1)
        Me.fraConfig.Controls.Add(Me._fraSwitchFunction_0)
        Me.fraConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me.fraConfig, Nothing)
        Me.fraConfig.Location = New System.Drawing.Point(448, 6)
        Me.fraConfig.Name = "fraConfig"
        Me.fraConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraConfig.Size = New System.Drawing.Size(336, 598)
        Me.fraConfig.TabIndex = 8
        Me.fraConfig.TabStop = False
        Me.fraConfig.Text = "Schalterfunktion"
        '
        '_fraSwitchFunction_2
        '
        Me._fraSwitchFunction_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraSwitchFunction_2.Controls.Add(Me.lblRohwertValue)
        Me._fraSwitchFunction_2.Controls.Add(Me.lblRohwertUnit)
        Me._fraSwitchFunction_2.Controls.Add(Me.lblRohwert)
        Me._fraSwitchFunction_2.Controls.Add(Me.fraReferenceValues)
        Me._fraSwitchFunction_2.Controls.Add(Me.chkBrokenWireDetection)
        Me._fraSwitchFunction_2.Controls.Add(Me._chkSwitchInvert_2)
        Me._fraSwitchFunction_2.Controls.Add(Me.fraErrorLimits)
        Me._fraSwitchFunction_2.Controls.Add(Me._cmbSwitchInNum_2)
        Me._fraSwitchFunction_2.Controls.Add(Me._lblSwitchInNum_2)
        Me._fraSwitchFunction_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraSwitchFunction_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me._fraSwitchFunction_2, Nothing)
        Me._fraSwitchFunction_2.Location = New System.Drawing.Point(8, 121)
        Me._fraSwitchFunction_2.Name = "_fraSwitchFunction_2"
        Me._fraSwitchFunction_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSwitchFunction_2.Size = New System.Drawing.Size(319, 234)
        Me._fraSwitchFunction_2.TabIndex = 22
        Me._fraSwitchFunction_2.TabStop = False
        Me._fraSwitchFunction_2.Text = "Schalterfunktionen über Analogeingänge"
        '
        'lblRohwertValue
        '
        Me.lblRohwertValue.AutoSize = True
        Me.lblRohwertValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblRohwertValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRohwertValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRohwertValue, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRohwertValue, Nothing)
        Me.lblRohwertValue.Location = New System.Drawing.Point(143, 78)
        Me.lblRohwertValue.Name = "lblRohwertValue"
        Me.lblRohwertValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRohwertValue.Size = New System.Drawing.Size(10, 13)
        Me.lblRohwertValue.TabIndex = 60
        Me.lblRohwertValue.Text = "."
        '
        'lblRohwertUnit
        '
        Me.lblRohwertUnit.AutoSize = True
        Me.lblRohwertUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRohwertUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRohwertUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRohwertUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRohwertUnit, Nothing)
        Me.lblRohwertUnit.Location = New System.Drawing.Point(212, 75)
        Me.lblRohwertUnit.Name = "lblRohwertUnit"
        Me.lblRohwertUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRohwertUnit.Size = New System.Drawing.Size(14, 13)
        Me.lblRohwertUnit.TabIndex = 59
        Me.lblRohwertUnit.Text = "V"
        '
        'lblRohwert
        '
        Me.lblRohwert.AutoSize = True
        Me.lblRohwert.BackColor = System.Drawing.SystemColors.Control
        Me.lblRohwert.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRohwert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRohwert, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRohwert, Nothing)
        Me.lblRohwert.Location = New System.Drawing.Point(24, 75)
        Me.lblRohwert.Name = "lblRohwert"
        Me.lblRohwert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRohwert.Size = New System.Drawing.Size(47, 13)
        Me.lblRohwert.TabIndex = 58
        Me.lblRohwert.Text = "Rohwert"
        '
        'fraReferenceValues
        '
        Me.fraReferenceValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraReferenceValues.Controls.Add(Me.lblThreshMaxUnit)
        Me.fraReferenceValues.Controls.Add(Me.lblThreshMinUnit)
        Me.fraReferenceValues.Controls.Add(Me.txtRefMax)
        Me.fraReferenceValues.Controls.Add(Me.txtRefMin)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMaxUnit)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMax)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMinUnit)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMin)
        Me.fraReferenceValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me.fraReferenceValues, Nothing)
        Me.fraReferenceValues.Location = New System.Drawing.Point(12, 94)
        Me.fraReferenceValues.Name = "fraReferenceValues"
        Me.fraReferenceValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraReferenceValues.Size = New System.Drawing.Size(250, 65)
        Me.fraReferenceValues.TabIndex = 53
        Me.fraReferenceValues.TabStop = False
        Me.fraReferenceValues.Text = "Schaltschwellen"
        '
        'lblThreshMaxUnit
        '
        Me.lblThreshMaxUnit.AutoSize = True
        Me.lblThreshMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblThreshMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreshMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblThreshMaxUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblThreshMaxUnit, Nothing)
        Me.lblThreshMaxUnit.Location = New System.Drawing.Point(199, 42)
        Me.lblThreshMaxUnit.Name = "lblThreshMaxUnit"
        Me.lblThreshMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreshMaxUnit.Size = New System.Drawing.Size(14, 13)
        Me.lblThreshMaxUnit.TabIndex = 54
        Me.lblThreshMaxUnit.Text = "V"
        '
        'lblThreshMinUnit
        '
        Me.lblThreshMinUnit.AutoSize = True
        Me.lblThreshMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblThreshMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThreshMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblThreshMinUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblThreshMinUnit, Nothing)
        Me.lblThreshMinUnit.Location = New System.Drawing.Point(199, 18)
        Me.lblThreshMinUnit.Name = "lblThreshMinUnit"
        Me.lblThreshMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThreshMinUnit.Size = New System.Drawing.Size(14, 13)
        Me.lblThreshMinUnit.TabIndex = 53
        Me.lblThreshMinUnit.Text = "V"
        '
        'txtRefMax
        '
        Me.txtRefMax.AcceptsReturn = True
        Me.txtRefMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefMax.Location = New System.Drawing.Point(132, 39)
        Me.txtRefMax.MaxLength = 0
        Me.txtRefMax.Name = "txtRefMax"
        Me.txtRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefMax.Size = New System.Drawing.Size(55, 20)
        Me.txtRefMax.TabIndex = 12
        Me.txtRefMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRefMin
        '
        Me.txtRefMin.AcceptsReturn = True
        Me.txtRefMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefMin.Location = New System.Drawing.Point(132, 16)
        Me.txtRefMin.MaxLength = 0
        Me.txtRefMin.Name = "txtRefMin"
        Me.txtRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefMin.Size = New System.Drawing.Size(55, 20)
        Me.txtRefMin.TabIndex = 11
        Me.txtRefMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRefMaxUnit
        '
        Me.lblRefMaxUnit.AutoSize = True
        Me.lblRefMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRefMaxUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRefMaxUnit, Nothing)
        Me.lblRefMaxUnit.Location = New System.Drawing.Point(215, 40)
        Me.lblRefMaxUnit.Name = "lblRefMaxUnit"
        Me.lblRefMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMaxUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblRefMaxUnit.TabIndex = 52
        Me.lblRefMaxUnit.Text = " "
        '
        'lblRefMax
        '
        Me.lblRefMax.AutoSize = True
        Me.lblRefMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRefMax, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRefMax, Nothing)
        Me.lblRefMax.Location = New System.Drawing.Point(12, 42)
        Me.lblRefMax.Name = "lblRefMax"
        Me.lblRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMax.Size = New System.Drawing.Size(92, 13)
        Me.lblRefMax.TabIndex = 51
        Me.lblRefMax.Text = "Upper Reference:"
        '
        'lblRefMinUnit
        '
        Me.lblRefMinUnit.AutoSize = True
        Me.lblRefMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRefMinUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRefMinUnit, Nothing)
        Me.lblRefMinUnit.Location = New System.Drawing.Point(215, 20)
        Me.lblRefMinUnit.Name = "lblRefMinUnit"
        Me.lblRefMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMinUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblRefMinUnit.TabIndex = 50
        Me.lblRefMinUnit.Text = " "
        '
        'lblRefMin
        '
        Me.lblRefMin.AutoSize = True
        Me.lblRefMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRefMin, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRefMin, Nothing)
        Me.lblRefMin.Location = New System.Drawing.Point(12, 19)
        Me.lblRefMin.Name = "lblRefMin"
        Me.lblRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMin.Size = New System.Drawing.Size(92, 13)
        Me.lblRefMin.TabIndex = 49
        Me.lblRefMin.Text = "Lower Reference:"
        '
        'chkBrokenWireDetection
        '
        Me.chkBrokenWireDetection.BackColor = System.Drawing.SystemColors.Control
        Me.chkBrokenWireDetection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBrokenWireDetection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSwitchInvert.SetIndex(Me.chkBrokenWireDetection, Nothing)
        Me.chkBrokenWireDetection.Location = New System.Drawing.Point(170, 49)
        Me.chkBrokenWireDetection.Name = "chkBrokenWireDetection"
        Me.chkBrokenWireDetection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBrokenWireDetection.Size = New System.Drawing.Size(141, 25)
        Me.chkBrokenWireDetection.TabIndex = 50
        Me.chkBrokenWireDetection.Text = "BrokenWireDetection"
        Me.chkBrokenWireDetection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBrokenWireDetection.UseVisualStyleBackColor = False
        '
        '_chkSwitchInvert_2
        '
        Me._chkSwitchInvert_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSwitchInvert_2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkSwitchInvert_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSwitchInvert_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSwitchInvert.SetIndex(Me._chkSwitchInvert_2, Nothing)
        Me._chkSwitchInvert_2.Location = New System.Drawing.Point(10, 49)
        Me._chkSwitchInvert_2.Name = "_chkSwitchInvert_2"
        Me._chkSwitchInvert_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSwitchInvert_2.Size = New System.Drawing.Size(148, 25)
        Me._chkSwitchInvert_2.TabIndex = 3
        Me._chkSwitchInvert_2.Text = "Schalter-Wert invert"
        Me._chkSwitchInvert_2.UseVisualStyleBackColor = False
        '
        'fraErrorLimits
        '
        Me.fraErrorLimits.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrorLimits.Controls.Add(Me.lblErrMaxUnit)
        Me.fraErrorLimits.Controls.Add(Me.txtErrorMax)
        Me.fraErrorLimits.Controls.Add(Me.lblErrMinUnit)
        Me.fraErrorLimits.Controls.Add(Me.txtErrorMin)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMaxUnit)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMax)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMinUnit)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMin)
        Me.fraErrorLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me.fraErrorLimits, Nothing)
        Me.fraErrorLimits.Location = New System.Drawing.Point(12, 163)
        Me.fraErrorLimits.Name = "fraErrorLimits"
        Me.fraErrorLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrorLimits.Size = New System.Drawing.Size(250, 65)
        Me.fraErrorLimits.TabIndex = 49
        Me.fraErrorLimits.TabStop = False
        Me.fraErrorLimits.Text = "Error Limits"
        '
        'lblErrMaxUnit
        '
        Me.lblErrMaxUnit.AutoSize = True
        Me.lblErrMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblErrMaxUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrMaxUnit, Nothing)
        Me.lblErrMaxUnit.Location = New System.Drawing.Point(199, 42)
        Me.lblErrMaxUnit.Name = "lblErrMaxUnit"
        Me.lblErrMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrMaxUnit.Size = New System.Drawing.Size(14, 13)
        Me.lblErrMaxUnit.TabIndex = 56
        Me.lblErrMaxUnit.Text = "V"
        '
        'txtErrorMax
        '
        Me.txtErrorMax.AcceptsReturn = True
        Me.txtErrorMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtErrorMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErrorMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErrorMax.Location = New System.Drawing.Point(132, 39)
        Me.txtErrorMax.MaxLength = 0
        Me.txtErrorMax.Name = "txtErrorMax"
        Me.txtErrorMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErrorMax.Size = New System.Drawing.Size(55, 20)
        Me.txtErrorMax.TabIndex = 12
        Me.txtErrorMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblErrMinUnit
        '
        Me.lblErrMinUnit.AutoSize = True
        Me.lblErrMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblErrMinUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrMinUnit, Nothing)
        Me.lblErrMinUnit.Location = New System.Drawing.Point(199, 18)
        Me.lblErrMinUnit.Name = "lblErrMinUnit"
        Me.lblErrMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrMinUnit.Size = New System.Drawing.Size(14, 13)
        Me.lblErrMinUnit.TabIndex = 55
        Me.lblErrMinUnit.Text = "V"
        '
        'txtErrorMin
        '
        Me.txtErrorMin.AcceptsReturn = True
        Me.txtErrorMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtErrorMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErrorMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErrorMin.Location = New System.Drawing.Point(132, 16)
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
        Me.lblSwitchInNum.SetIndex(Me.lblErrorMaxUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrorMaxUnit, Nothing)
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
        Me.lblSwitchInNum.SetIndex(Me.lblErrorMax, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrorMax, Nothing)
        Me.lblErrorMax.Location = New System.Drawing.Point(12, 42)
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
        Me.lblSwitchInNum.SetIndex(Me.lblErrorMinUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrorMinUnit, Nothing)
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
        Me.lblSwitchInNum.SetIndex(Me.lblErrorMin, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblErrorMin, Nothing)
        Me.lblErrorMin.Location = New System.Drawing.Point(12, 19)
        Me.lblErrorMin.Name = "lblErrorMin"
        Me.lblErrorMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMin.Size = New System.Drawing.Size(63, 13)
        Me.lblErrorMin.TabIndex = 49
        Me.lblErrorMin.Text = "Lower Limit:"
        '
        '_cmbSwitchInNum_2
        '
        Me._cmbSwitchInNum_2.BackColor = System.Drawing.SystemColors.Window
        Me._cmbSwitchInNum_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbSwitchInNum_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbSwitchInNum_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSwitchInNum.SetIndex(Me._cmbSwitchInNum_2, Nothing)
        Me._cmbSwitchInNum_2.Location = New System.Drawing.Point(144, 24)
        Me._cmbSwitchInNum_2.Name = "_cmbSwitchInNum_2"
        Me._cmbSwitchInNum_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbSwitchInNum_2.Size = New System.Drawing.Size(75, 21)
        Me._cmbSwitchInNum_2.TabIndex = 2
        '
        '_lblSwitchInNum_2
        '
        Me._lblSwitchInNum_2.AutoSize = True
        Me._lblSwitchInNum_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblSwitchInNum_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSwitchInNum_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me._lblSwitchInNum_2, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me._lblSwitchInNum_2, Nothing)
        Me._lblSwitchInNum_2.Location = New System.Drawing.Point(12, 27)
        Me._lblSwitchInNum_2.Name = "_lblSwitchInNum_2"
        Me._lblSwitchInNum_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSwitchInNum_2.Size = New System.Drawing.Size(51, 13)
        Me._lblSwitchInNum_2.TabIndex = 10
        Me._lblSwitchInNum_2.Text = "Input No."
        '
        'fraErr
        '
        Me.fraErr.BackColor = System.Drawing.SystemColors.Control
        Me.fraErr.Controls.Add(Me.txtErr)
        Me.fraErr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me.fraErr, Nothing)
        Me.fraErr.Location = New System.Drawing.Point(8, 490)
        Me.fraErr.Name = "fraErr"
        Me.fraErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErr.Size = New System.Drawing.Size(319, 95)
        Me.fraErr.TabIndex = 17
        Me.fraErr.TabStop = False
        Me.fraErr.Text = "Frame1"
        Me.fraErr.Visible = False
        '
        'txtErr
        '
        Me.txtErr.AcceptsReturn = True
        Me.txtErr.BackColor = System.Drawing.SystemColors.Window
        Me.txtErr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErr.Location = New System.Drawing.Point(9, 17)
        Me.txtErr.MaxLength = 0
        Me.txtErr.Multiline = True
        Me.txtErr.Name = "txtErr"
        Me.txtErr.ReadOnly = True
        Me.txtErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErr.Size = New System.Drawing.Size(301, 67)
        Me.txtErr.TabIndex = 18
        '
        '_fraSwitchFunction_1
        '
        Me._fraSwitchFunction_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraSwitchFunction_1.Controls.Add(Me.cmbPEType)
        Me._fraSwitchFunction_1.Controls.Add(Me.lblPENodeNum)
        Me._fraSwitchFunction_1.Controls.Add(Me._chkSwitchInvert_1)
        Me._fraSwitchFunction_1.Controls.Add(Me._cmbSwitchInNum_1)
        Me._fraSwitchFunction_1.Controls.Add(Me.cmbCommType)
        Me._fraSwitchFunction_1.Controls.Add(Me._lblSwitchInNum_1)
        Me._fraSwitchFunction_1.Controls.Add(Me.lblPESubType)
        Me._fraSwitchFunction_1.Controls.Add(Me.lblRangeMaxUnit)
        Me._fraSwitchFunction_1.Controls.Add(Me.lblRangeMinUnit)
        Me._fraSwitchFunction_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me._fraSwitchFunction_1, Nothing)
        Me._fraSwitchFunction_1.Location = New System.Drawing.Point(8, 359)
        Me._fraSwitchFunction_1.Name = "_fraSwitchFunction_1"
        Me._fraSwitchFunction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSwitchFunction_1.Size = New System.Drawing.Size(319, 129)
        Me._fraSwitchFunction_1.TabIndex = 11
        Me._fraSwitchFunction_1.TabStop = False
        Me._fraSwitchFunction_1.Text = "Schalterfunktionen über Kommunikationsmodule"
        '
        'cmbPEType
        '
        Me.cmbPEType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPEType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbPEType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPEType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSwitchInNum.SetIndex(Me.cmbPEType, Nothing)
        Me.cmbPEType.Location = New System.Drawing.Point(144, 76)
        Me.cmbPEType.Name = "cmbPEType"
        Me.cmbPEType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPEType.Size = New System.Drawing.Size(166, 21)
        Me.cmbPEType.TabIndex = 17
        '
        'lblPENodeNum
        '
        Me.lblPENodeNum.AutoSize = True
        Me.lblPENodeNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblPENodeNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPENodeNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblPENodeNum, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblPENodeNum, Nothing)
        Me.lblPENodeNum.Location = New System.Drawing.Point(14, 48)
        Me.lblPENodeNum.Name = "lblPENodeNum"
        Me.lblPENodeNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPENodeNum.Size = New System.Drawing.Size(106, 13)
        Me.lblPENodeNum.TabIndex = 18
        Me.lblPENodeNum.Text = "Peripheriemodul-Typ:"
        '
        '_chkSwitchInvert_1
        '
        Me._chkSwitchInvert_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSwitchInvert_1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkSwitchInvert_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSwitchInvert_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSwitchInvert.SetIndex(Me._chkSwitchInvert_1, Nothing)
        Me._chkSwitchInvert_1.Location = New System.Drawing.Point(10, 101)
        Me._chkSwitchInvert_1.Name = "_chkSwitchInvert_1"
        Me._chkSwitchInvert_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSwitchInvert_1.Size = New System.Drawing.Size(148, 25)
        Me._chkSwitchInvert_1.TabIndex = 6
        Me._chkSwitchInvert_1.Text = "Schalter-Wert invert"
        Me._chkSwitchInvert_1.UseVisualStyleBackColor = False
        '
        '_cmbSwitchInNum_1
        '
        Me._cmbSwitchInNum_1.BackColor = System.Drawing.SystemColors.Window
        Me._cmbSwitchInNum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbSwitchInNum_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbSwitchInNum_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSwitchInNum.SetIndex(Me._cmbSwitchInNum_1, Nothing)
        Me._cmbSwitchInNum_1.Location = New System.Drawing.Point(144, 18)
        Me._cmbSwitchInNum_1.Name = "_cmbSwitchInNum_1"
        Me._cmbSwitchInNum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbSwitchInNum_1.Size = New System.Drawing.Size(75, 21)
        Me._cmbSwitchInNum_1.TabIndex = 5
        '
        'cmbCommType
        '
        Me.cmbCommType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCommType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCommType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCommType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSwitchInNum.SetIndex(Me.cmbCommType, Nothing)
        Me.cmbCommType.Location = New System.Drawing.Point(144, 48)
        Me.cmbCommType.Name = "cmbCommType"
        Me.cmbCommType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCommType.Size = New System.Drawing.Size(166, 21)
        Me.cmbCommType.TabIndex = 4
        '
        '_lblSwitchInNum_1
        '
        Me._lblSwitchInNum_1.AutoSize = True
        Me._lblSwitchInNum_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSwitchInNum_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSwitchInNum_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me._lblSwitchInNum_1, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me._lblSwitchInNum_1, Nothing)
        Me._lblSwitchInNum_1.Location = New System.Drawing.Point(10, 22)
        Me._lblSwitchInNum_1.Name = "_lblSwitchInNum_1"
        Me._lblSwitchInNum_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSwitchInNum_1.Size = New System.Drawing.Size(51, 13)
        Me._lblSwitchInNum_1.TabIndex = 16
        Me._lblSwitchInNum_1.Text = "Input No."
        '
        'lblPESubType
        '
        Me.lblPESubType.AutoSize = True
        Me.lblPESubType.BackColor = System.Drawing.SystemColors.Control
        Me.lblPESubType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPESubType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblPESubType, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblPESubType, Nothing)
        Me.lblPESubType.Location = New System.Drawing.Point(12, 76)
        Me.lblPESubType.Name = "lblPESubType"
        Me.lblPESubType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPESubType.Size = New System.Drawing.Size(102, 13)
        Me.lblPESubType.TabIndex = 15
        Me.lblPESubType.Text = "Peripheriemodul-Nr.:"
        '
        'lblRangeMaxUnit
        '
        Me.lblRangeMaxUnit.AutoSize = True
        Me.lblRangeMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRangeMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRangeMaxUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRangeMaxUnit, Nothing)
        Me.lblRangeMaxUnit.Location = New System.Drawing.Point(180, 43)
        Me.lblRangeMaxUnit.Name = "lblRangeMaxUnit"
        Me.lblRangeMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeMaxUnit.Size = New System.Drawing.Size(0, 13)
        Me.lblRangeMaxUnit.TabIndex = 13
        '
        'lblRangeMinUnit
        '
        Me.lblRangeMinUnit.AutoSize = True
        Me.lblRangeMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRangeMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me.lblRangeMinUnit, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me.lblRangeMinUnit, Nothing)
        Me.lblRangeMinUnit.Location = New System.Drawing.Point(180, 23)
        Me.lblRangeMinUnit.Name = "lblRangeMinUnit"
        Me.lblRangeMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeMinUnit.Size = New System.Drawing.Size(0, 13)
        Me.lblRangeMinUnit.TabIndex = 12
        '
        '_fraSwitchFunction_0
        '
        Me._fraSwitchFunction_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraSwitchFunction_0.Controls.Add(Me.chkBrokenWireDetectionIntern)
        Me._fraSwitchFunction_0.Controls.Add(Me._optStopImpOrSw_1)
        Me._fraSwitchFunction_0.Controls.Add(Me._optStopImpOrSw_0)
        Me._fraSwitchFunction_0.Controls.Add(Me._chkSwitchInvert_0)
        Me._fraSwitchFunction_0.Controls.Add(Me._cmbSwitchInNum_0)
        Me._fraSwitchFunction_0.Controls.Add(Me._lblSensorValueUnit_0)
        Me._fraSwitchFunction_0.Controls.Add(Me._lblSwitchInNum_0)
        Me._fraSwitchFunction_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraSwitchFunction_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me._fraSwitchFunction_0, Nothing)
        Me._fraSwitchFunction_0.Location = New System.Drawing.Point(8, 19)
        Me._fraSwitchFunction_0.Name = "_fraSwitchFunction_0"
        Me._fraSwitchFunction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSwitchFunction_0.Size = New System.Drawing.Size(319, 99)
        Me._fraSwitchFunction_0.TabIndex = 9
        Me._fraSwitchFunction_0.TabStop = False
        Me._fraSwitchFunction_0.Text = "Schalterfunktionen über Digitaleingänge"
        '
        'chkBrokenWireDetectionIntern
        '
        Me.chkBrokenWireDetectionIntern.BackColor = System.Drawing.SystemColors.Control
        Me.chkBrokenWireDetectionIntern.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBrokenWireDetectionIntern.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBrokenWireDetectionIntern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSwitchInvert.SetIndex(Me.chkBrokenWireDetectionIntern, Nothing)
        Me.chkBrokenWireDetectionIntern.Location = New System.Drawing.Point(10, 70)
        Me.chkBrokenWireDetectionIntern.Name = "chkBrokenWireDetectionIntern"
        Me.chkBrokenWireDetectionIntern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBrokenWireDetectionIntern.Size = New System.Drawing.Size(148, 25)
        Me.chkBrokenWireDetectionIntern.TabIndex = 22
        Me.chkBrokenWireDetectionIntern.Text = "BrokenWireDetection"
        Me.chkBrokenWireDetectionIntern.UseVisualStyleBackColor = False
        '
        '_optStopImpOrSw_1
        '
        Me._optStopImpOrSw_1.BackColor = System.Drawing.SystemColors.Control
        Me._optStopImpOrSw_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStopImpOrSw_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopImpOrSw.SetIndex(Me._optStopImpOrSw_1, Nothing)
        Me._optStopImpOrSw_1.Location = New System.Drawing.Point(225, 48)
        Me._optStopImpOrSw_1.Name = "_optStopImpOrSw_1"
        Me._optStopImpOrSw_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStopImpOrSw_1.Size = New System.Drawing.Size(85, 18)
        Me._optStopImpOrSw_1.TabIndex = 20
        Me._optStopImpOrSw_1.TabStop = True
        Me._optStopImpOrSw_1.Text = "Schalter"
        Me._optStopImpOrSw_1.UseVisualStyleBackColor = False
        '
        '_optStopImpOrSw_0
        '
        Me._optStopImpOrSw_0.BackColor = System.Drawing.SystemColors.Control
        Me._optStopImpOrSw_0.Checked = True
        Me._optStopImpOrSw_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optStopImpOrSw_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStopImpOrSw.SetIndex(Me._optStopImpOrSw_0, Nothing)
        Me._optStopImpOrSw_0.Location = New System.Drawing.Point(225, 24)
        Me._optStopImpOrSw_0.Name = "_optStopImpOrSw_0"
        Me._optStopImpOrSw_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optStopImpOrSw_0.Size = New System.Drawing.Size(85, 18)
        Me._optStopImpOrSw_0.TabIndex = 21
        Me._optStopImpOrSw_0.TabStop = True
        Me._optStopImpOrSw_0.Text = "Impuls"
        Me._optStopImpOrSw_0.UseVisualStyleBackColor = False
        '
        '_chkSwitchInvert_0
        '
        Me._chkSwitchInvert_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSwitchInvert_0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me._chkSwitchInvert_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSwitchInvert_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSwitchInvert.SetIndex(Me._chkSwitchInvert_0, Nothing)
        Me._chkSwitchInvert_0.Location = New System.Drawing.Point(10, 48)
        Me._chkSwitchInvert_0.Name = "_chkSwitchInvert_0"
        Me._chkSwitchInvert_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSwitchInvert_0.Size = New System.Drawing.Size(148, 25)
        Me._chkSwitchInvert_0.TabIndex = 3
        Me._chkSwitchInvert_0.Text = "Schalter-Wert invert"
        Me._chkSwitchInvert_0.UseVisualStyleBackColor = False
        '
        '_cmbSwitchInNum_0
        '
        Me._cmbSwitchInNum_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbSwitchInNum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbSwitchInNum_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cmbSwitchInNum_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSwitchInNum.SetIndex(Me._cmbSwitchInNum_0, Nothing)
        Me._cmbSwitchInNum_0.Location = New System.Drawing.Point(144, 24)
        Me._cmbSwitchInNum_0.Name = "_cmbSwitchInNum_0"
        Me._cmbSwitchInNum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbSwitchInNum_0.Size = New System.Drawing.Size(75, 21)
        Me._cmbSwitchInNum_0.TabIndex = 2
        '
        '_lblSensorValueUnit_0
        '
        Me._lblSensorValueUnit_0.AutoSize = True
        Me._lblSensorValueUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSensorValueUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSensorValueUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me._lblSensorValueUnit_0, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me._lblSensorValueUnit_0, Nothing)
        Me._lblSensorValueUnit_0.Location = New System.Drawing.Point(197, 23)
        Me._lblSensorValueUnit_0.Name = "_lblSensorValueUnit_0"
        Me._lblSensorValueUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSensorValueUnit_0.Size = New System.Drawing.Size(0, 13)
        Me._lblSensorValueUnit_0.TabIndex = 14
        '
        '_lblSwitchInNum_0
        '
        Me._lblSwitchInNum_0.AutoSize = True
        Me._lblSwitchInNum_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSwitchInNum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSwitchInNum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSwitchInNum.SetIndex(Me._lblSwitchInNum_0, Nothing)
        Me.lblSensorValueUnit.SetIndex(Me._lblSwitchInNum_0, Nothing)
        Me._lblSwitchInNum_0.Location = New System.Drawing.Point(12, 27)
        Me._lblSwitchInNum_0.Name = "_lblSwitchInNum_0"
        Me._lblSwitchInNum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSwitchInNum_0.Size = New System.Drawing.Size(51, 13)
        Me._lblSwitchInNum_0.TabIndex = 10
        Me._lblSwitchInNum_0.Text = "Input No."
        '
        'FlxGrd
        '
        Me.FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxGrd.ColumnInfo = "1,0,0,0,0,95,Columns:0{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
            "Normal;ImageAlign:Scale;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.FlxGrd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlxGrd.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlxGrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxGrd.Location = New System.Drawing.Point(3, 16)
        Me.FlxGrd.Name = "FlxGrd"
        Me.FlxGrd.Rows.Count = 1
        Me.FlxGrd.Rows.DefaultSize = 19
        Me.FlxGrd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.FlxGrd.Size = New System.Drawing.Size(431, 579)
        Me.FlxGrd.StyleInfo = resources.GetString("FlxGrd.StyleInfo")
        Me.FlxGrd.TabIndex = 0
        '
        'fraSwitchs
        '
        Me.fraSwitchs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraSwitchs.BackColor = System.Drawing.SystemColors.Control
        Me.fraSwitchs.Controls.Add(Me.FlxGrd)
        Me.fraSwitchs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSwitchFunction.SetIndex(Me.fraSwitchs, Nothing)
        Me.fraSwitchs.Location = New System.Drawing.Point(6, 6)
        Me.fraSwitchs.Name = "fraSwitchs"
        Me.fraSwitchs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSwitchs.Size = New System.Drawing.Size(437, 598)
        Me.fraSwitchs.TabIndex = 7
        Me.fraSwitchs.TabStop = False
        Me.fraSwitchs.Text = "Schalter"
        '
        'tmrSwitchConfig
        '
        Me.tmrSwitchConfig.Enabled = True
        '
        'frmConfigSwitchFunctions
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(790, 634)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.fraConfig)
        Me.Controls.Add(Me.fraSwitchs)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "16070")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmConfigSwitchFunctions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Switch Configuration"
        Me.fraConfig.ResumeLayout(False)
        Me._fraSwitchFunction_2.ResumeLayout(False)
        Me._fraSwitchFunction_2.PerformLayout()
        Me.fraReferenceValues.ResumeLayout(False)
        Me.fraReferenceValues.PerformLayout()
        Me.fraErrorLimits.ResumeLayout(False)
        Me.fraErrorLimits.PerformLayout()
        Me.fraErr.ResumeLayout(False)
        Me.fraErr.PerformLayout()
        Me._fraSwitchFunction_1.ResumeLayout(False)
        Me._fraSwitchFunction_1.PerformLayout()
        Me._fraSwitchFunction_0.ResumeLayout(False)
        Me._fraSwitchFunction_0.PerformLayout()
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSwitchs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents chkSwitchInvert As CheckBoxArray
    Friend WithEvents cmbSwitchInNum As ComboBoxArray
    Friend WithEvents fraSwitchFunction As GroupBoxArray
    Friend WithEvents lblSensorValueUnit As LabelArray
    Friend WithEvents lblSwitchInNum As LabelArray
    Friend WithEvents optStopImpOrSw As RadioButtonArray
    Public WithEvents cmbPEType As System.Windows.Forms.ComboBox
    Public WithEvents lblPENodeNum As System.Windows.Forms.Label
	Public WithEvents _fraSwitchFunction_2 As System.Windows.Forms.GroupBox
	Public WithEvents fraReferenceValues As System.Windows.Forms.GroupBox
	Public WithEvents lblThreshMaxUnit As System.Windows.Forms.Label
	Public WithEvents lblThreshMinUnit As System.Windows.Forms.Label
	Public WithEvents txtRefMax As System.Windows.Forms.TextBox
	Public WithEvents txtRefMin As System.Windows.Forms.TextBox
	Public WithEvents lblRefMaxUnit As System.Windows.Forms.Label
	Public WithEvents lblRefMax As System.Windows.Forms.Label
	Public WithEvents lblRefMinUnit As System.Windows.Forms.Label
	Public WithEvents lblRefMin As System.Windows.Forms.Label
	Public WithEvents chkBrokenWireDetection As System.Windows.Forms.CheckBox
	Public WithEvents _chkSwitchInvert_2 As System.Windows.Forms.CheckBox
	Public WithEvents fraErrorLimits As System.Windows.Forms.GroupBox
	Public WithEvents lblErrMaxUnit As System.Windows.Forms.Label
	Public WithEvents txtErrorMax As System.Windows.Forms.TextBox
	Public WithEvents lblErrMinUnit As System.Windows.Forms.Label
	Public WithEvents txtErrorMin As System.Windows.Forms.TextBox
	Public WithEvents lblErrorMaxUnit As System.Windows.Forms.Label
	Public WithEvents lblErrorMax As System.Windows.Forms.Label
	Public WithEvents lblErrorMinUnit As System.Windows.Forms.Label
	Public WithEvents lblErrorMin As System.Windows.Forms.Label
	Public WithEvents _cmbSwitchInNum_2 As System.Windows.Forms.ComboBox
	Public WithEvents _lblSwitchInNum_2 As System.Windows.Forms.Label
    Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents lblRohwertUnit As System.Windows.Forms.Label
    Public WithEvents lblRohwert As System.Windows.Forms.Label
    Public WithEvents lblRohwertValue As System.Windows.Forms.Label
    Public WithEvents chkBrokenWireDetectionIntern As System.Windows.Forms.CheckBox
#End Region
End Class
