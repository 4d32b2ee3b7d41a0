<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVCPNew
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


	Public WithEvents chkFourier As System.Windows.Forms.CheckBox
	Public WithEvents fraSample As System.Windows.Forms.GroupBox
	Public WithEvents _optRightScale_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optRightScale_0 As System.Windows.Forms.RadioButton
	Public WithEvents _txtMin_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtMin_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtMin_1 As System.Windows.Forms.TextBox
	Public WithEvents chkCurrent As System.Windows.Forms.CheckBox
	Public WithEvents chkVoltage As System.Windows.Forms.CheckBox
	Public WithEvents chkPower As System.Windows.Forms.CheckBox
	Public WithEvents _txtMax_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtMax_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtMin_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtMax_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtMax_3 As System.Windows.Forms.TextBox
	Public WithEvents _lblVCPColor_2 As System.Windows.Forms.Label
	Public WithEvents _lblVCPColor_1 As System.Windows.Forms.Label
	Public WithEvents _lblVCPColor_0 As System.Windows.Forms.Label
	Public WithEvents _lblActValue_2 As System.Windows.Forms.Label
	Public WithEvents _lblUnit_2 As System.Windows.Forms.Label
	Public WithEvents _lblUnit_1 As System.Windows.Forms.Label
	Public WithEvents lblTime As System.Windows.Forms.Label
	Public WithEvents _lblUnit_0 As System.Windows.Forms.Label
	Public WithEvents _lblActValue_1 As System.Windows.Forms.Label
	Public WithEvents _lblActValue_0 As System.Windows.Forms.Label
	Public WithEvents _lblUnit_3 As System.Windows.Forms.Label
	Public WithEvents _lblActValue_3 As System.Windows.Forms.Label
	Public WithEvents fraBorders As System.Windows.Forms.GroupBox
	Public WithEvents lblResolutionUnit As System.Windows.Forms.Label
	Public WithEvents lblResolution As System.Windows.Forms.Label
	Public WithEvents lblResolutionCaption As System.Windows.Forms.Label
	Public WithEvents lblSampleTime As System.Windows.Forms.Label
	Public WithEvents lblScanRate As System.Windows.Forms.Label
	Public WithEvents lblScanRateUnit As System.Windows.Forms.Label
	Public WithEvents fraCurrentValues As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdStartStop As System.Windows.Forms.Button
	Public WithEvents fraOptions As System.Windows.Forms.Panel
	Public CMDialogColor As System.Windows.Forms.ColorDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblActValue As LabelArray
    Friend WithEvents lblUnit As LabelArray
    Friend WithEvents lblVCPColor As LabelArray
    Friend WithEvents optRightScale As RadioButtonArray
    Friend WithEvents txtMin As TextBoxArray
    Friend WithEvents txtMax As TextBoxArray
    Friend WithEvents chaGraph As C1.Win.C1Chart.C1Chart
    Friend WithEvents chaGraphFourier As C1.Win.C1Chart.C1Chart
    Friend WithEvents UpDwn As DomainUpDown
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVCPNew))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraOptions = New System.Windows.Forms.Panel
        Me.fraSample = New System.Windows.Forms.GroupBox
        Me.UpDwn = New DomainUpDown
        Me.chkFourier = New System.Windows.Forms.CheckBox
        Me.fraBorders = New System.Windows.Forms.GroupBox
        Me._optRightScale_1 = New System.Windows.Forms.RadioButton
        Me._optRightScale_0 = New System.Windows.Forms.RadioButton
        Me._txtMin_3 = New System.Windows.Forms.TextBox
        Me._txtMin_2 = New System.Windows.Forms.TextBox
        Me._txtMin_1 = New System.Windows.Forms.TextBox
        Me.chkCurrent = New System.Windows.Forms.CheckBox
        Me.chkVoltage = New System.Windows.Forms.CheckBox
        Me.chkPower = New System.Windows.Forms.CheckBox
        Me._txtMax_2 = New System.Windows.Forms.TextBox
        Me._txtMax_1 = New System.Windows.Forms.TextBox
        Me._txtMin_0 = New System.Windows.Forms.TextBox
        Me._txtMax_0 = New System.Windows.Forms.TextBox
        Me._txtMax_3 = New System.Windows.Forms.TextBox
        Me._lblVCPColor_2 = New System.Windows.Forms.Label
        Me._lblVCPColor_1 = New System.Windows.Forms.Label
        Me._lblVCPColor_0 = New System.Windows.Forms.Label
        Me._lblActValue_2 = New System.Windows.Forms.Label
        Me._lblUnit_2 = New System.Windows.Forms.Label
        Me._lblUnit_1 = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me._lblUnit_0 = New System.Windows.Forms.Label
        Me._lblActValue_1 = New System.Windows.Forms.Label
        Me._lblActValue_0 = New System.Windows.Forms.Label
        Me._lblUnit_3 = New System.Windows.Forms.Label
        Me._lblActValue_3 = New System.Windows.Forms.Label
        Me.fraCurrentValues = New System.Windows.Forms.GroupBox
        Me.lblResolutionUnit = New System.Windows.Forms.Label
        Me.lblResolution = New System.Windows.Forms.Label
        Me.lblResolutionCaption = New System.Windows.Forms.Label
        Me.lblSampleTime = New System.Windows.Forms.Label
        Me.lblScanRate = New System.Windows.Forms.Label
        Me.lblScanRateUnit = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdStartStop = New System.Windows.Forms.Button
        Me.CMDialogColor = New System.Windows.Forms.ColorDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.chaGraph = New C1.Win.C1Chart.C1Chart
        Me.chaGraphFourier = New C1.Win.C1Chart.C1Chart
        Me.lblActValue = New LabelArray
        Me.lblUnit = New LabelArray
        Me.lblVCPColor = New LabelArray
        Me.optRightScale = New RadioButtonArray
        Me.txtMax = New TextBoxArray
        Me.txtMin = New TextBoxArray
        Me.fraOptions.SuspendLayout()
        Me.fraSample.SuspendLayout()
        Me.fraBorders.SuspendLayout()
        Me.fraCurrentValues.SuspendLayout()
        CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chaGraphFourier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraOptions
        '
        Me.fraOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptions.Controls.Add(Me.fraSample)
        Me.fraOptions.Controls.Add(Me.fraBorders)
        Me.fraOptions.Controls.Add(Me.fraCurrentValues)
        Me.fraOptions.Controls.Add(Me.cmdPrint)
        Me.fraOptions.Controls.Add(Me.cmdClose)
        Me.fraOptions.Controls.Add(Me.cmdSave)
        Me.fraOptions.Controls.Add(Me.cmdStartStop)
        Me.fraOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(0, 391)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(653, 134)
        Me.fraOptions.TabIndex = 3
        '
        'fraSample
        '
        Me.fraSample.BackColor = System.Drawing.SystemColors.Control
        Me.fraSample.Controls.Add(Me.UpDwn)
        Me.fraSample.Controls.Add(Me.chkFourier)
        Me.fraSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSample.Location = New System.Drawing.Point(384, 4)
        Me.fraSample.Name = "fraSample"
        Me.fraSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSample.Size = New System.Drawing.Size(149, 60)
        Me.fraSample.TabIndex = 36
        Me.fraSample.TabStop = False
        Me.fraSample.Text = "Sampling"
        '
        'UpDwn
        '
        Me.UpDwn.Items.Add("1")
        Me.UpDwn.Items.Add("2")
        Me.UpDwn.Items.Add("3")
        Me.UpDwn.Items.Add("4")
        Me.UpDwn.Location = New System.Drawing.Point(6, 13)
        Me.UpDwn.Name = "UpDwn"
        Me.UpDwn.Size = New System.Drawing.Size(97, 20)
        Me.UpDwn.TabIndex = 37
        Me.UpDwn.Wrap = True
        '
        'chkFourier
        '
        Me.chkFourier.BackColor = System.Drawing.SystemColors.Control
        Me.chkFourier.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFourier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFourier.Location = New System.Drawing.Point(8, 37)
        Me.chkFourier.Name = "chkFourier"
        Me.chkFourier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFourier.Size = New System.Drawing.Size(121, 17)
        Me.chkFourier.TabIndex = 53
        Me.chkFourier.Text = "Harmonic Analysis"
        Me.chkFourier.UseVisualStyleBackColor = False
        '
        'fraBorders
        '
        Me.fraBorders.BackColor = System.Drawing.SystemColors.Control
        Me.fraBorders.Controls.Add(Me._optRightScale_1)
        Me.fraBorders.Controls.Add(Me._optRightScale_0)
        Me.fraBorders.Controls.Add(Me._txtMin_3)
        Me.fraBorders.Controls.Add(Me._txtMin_2)
        Me.fraBorders.Controls.Add(Me._txtMin_1)
        Me.fraBorders.Controls.Add(Me.chkCurrent)
        Me.fraBorders.Controls.Add(Me.chkVoltage)
        Me.fraBorders.Controls.Add(Me.chkPower)
        Me.fraBorders.Controls.Add(Me._txtMax_2)
        Me.fraBorders.Controls.Add(Me._txtMax_1)
        Me.fraBorders.Controls.Add(Me._txtMin_0)
        Me.fraBorders.Controls.Add(Me._txtMax_0)
        Me.fraBorders.Controls.Add(Me._txtMax_3)
        Me.fraBorders.Controls.Add(Me._lblVCPColor_2)
        Me.fraBorders.Controls.Add(Me._lblVCPColor_1)
        Me.fraBorders.Controls.Add(Me._lblVCPColor_0)
        Me.fraBorders.Controls.Add(Me._lblActValue_2)
        Me.fraBorders.Controls.Add(Me._lblUnit_2)
        Me.fraBorders.Controls.Add(Me._lblUnit_1)
        Me.fraBorders.Controls.Add(Me.lblTime)
        Me.fraBorders.Controls.Add(Me._lblUnit_0)
        Me.fraBorders.Controls.Add(Me._lblActValue_1)
        Me.fraBorders.Controls.Add(Me._lblActValue_0)
        Me.fraBorders.Controls.Add(Me._lblUnit_3)
        Me.fraBorders.Controls.Add(Me._lblActValue_3)
        Me.fraBorders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBorders.Location = New System.Drawing.Point(4, 4)
        Me.fraBorders.Name = "fraBorders"
        Me.fraBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBorders.Size = New System.Drawing.Size(374, 115)
        Me.fraBorders.TabIndex = 18
        Me.fraBorders.TabStop = False
        Me.fraBorders.Text = "Display"
        '
        '_optRightScale_1
        '
        Me._optRightScale_1.BackColor = System.Drawing.SystemColors.Control
        Me._optRightScale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRightScale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRightScale.SetIndex(Me._optRightScale_1, Nothing)
        Me._optRightScale_1.Location = New System.Drawing.Point(340, 80)
        Me._optRightScale_1.Name = "_optRightScale_1"
        Me._optRightScale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRightScale_1.Size = New System.Drawing.Size(17, 17)
        Me._optRightScale_1.TabIndex = 52
        Me._optRightScale_1.TabStop = True
        Me._optRightScale_1.UseVisualStyleBackColor = False
        '
        '_optRightScale_0
        '
        Me._optRightScale_0.BackColor = System.Drawing.SystemColors.Control
        Me._optRightScale_0.Checked = True
        Me._optRightScale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRightScale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRightScale.SetIndex(Me._optRightScale_0, Nothing)
        Me._optRightScale_0.Location = New System.Drawing.Point(340, 56)
        Me._optRightScale_0.Name = "_optRightScale_0"
        Me._optRightScale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optRightScale_0.Size = New System.Drawing.Size(17, 21)
        Me._optRightScale_0.TabIndex = 51
        Me._optRightScale_0.TabStop = True
        Me._optRightScale_0.UseVisualStyleBackColor = False
        '
        '_txtMin_3
        '
        Me._txtMin_3.AcceptsReturn = True
        Me._txtMin_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_3.Enabled = False
        Me._txtMin_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_3, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_3, Nothing)
        Me._txtMin_3.Location = New System.Drawing.Point(108, 76)
        Me._txtMin_3.MaxLength = 0
        Me._txtMin_3.Name = "_txtMin_3"
        Me._txtMin_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_3.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_3.TabIndex = 19
        Me._txtMin_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_2
        '
        Me._txtMin_2.AcceptsReturn = True
        Me._txtMin_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_2.Enabled = False
        Me._txtMin_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_2, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_2, Nothing)
        Me._txtMin_2.Location = New System.Drawing.Point(108, 56)
        Me._txtMin_2.MaxLength = 0
        Me._txtMin_2.Name = "_txtMin_2"
        Me._txtMin_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_2.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_2.TabIndex = 26
        Me._txtMin_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_1
        '
        Me._txtMin_1.AcceptsReturn = True
        Me._txtMin_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_1.Enabled = False
        Me._txtMin_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_1, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_1, Nothing)
        Me._txtMin_1.Location = New System.Drawing.Point(108, 36)
        Me._txtMin_1.MaxLength = 0
        Me._txtMin_1.Name = "_txtMin_1"
        Me._txtMin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_1.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_1.TabIndex = 23
        Me._txtMin_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkCurrent
        '
        Me.chkCurrent.BackColor = System.Drawing.SystemColors.Control
        Me.chkCurrent.Checked = True
        Me.chkCurrent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCurrent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCurrent.Location = New System.Drawing.Point(12, 57)
        Me.chkCurrent.Name = "chkCurrent"
        Me.chkCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCurrent.Size = New System.Drawing.Size(129, 20)
        Me.chkCurrent.TabIndex = 47
        Me.chkCurrent.Text = "Current Range:"
        Me.chkCurrent.UseVisualStyleBackColor = False
        '
        'chkVoltage
        '
        Me.chkVoltage.BackColor = System.Drawing.SystemColors.Control
        Me.chkVoltage.Checked = True
        Me.chkVoltage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVoltage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVoltage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVoltage.Location = New System.Drawing.Point(12, 38)
        Me.chkVoltage.Name = "chkVoltage"
        Me.chkVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVoltage.Size = New System.Drawing.Size(133, 20)
        Me.chkVoltage.TabIndex = 46
        Me.chkVoltage.Text = "Voltage Range:"
        Me.chkVoltage.UseVisualStyleBackColor = False
        '
        'chkPower
        '
        Me.chkPower.BackColor = System.Drawing.SystemColors.Control
        Me.chkPower.Checked = True
        Me.chkPower.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPower.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPower.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPower.Location = New System.Drawing.Point(12, 78)
        Me.chkPower.Name = "chkPower"
        Me.chkPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPower.Size = New System.Drawing.Size(125, 20)
        Me.chkPower.TabIndex = 45
        Me.chkPower.Text = "Power Range:"
        Me.chkPower.UseVisualStyleBackColor = False
        '
        '_txtMax_2
        '
        Me._txtMax_2.AcceptsReturn = True
        Me._txtMax_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_2, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_2, Nothing)
        Me._txtMax_2.Location = New System.Drawing.Point(160, 56)
        Me._txtMax_2.MaxLength = 0
        Me._txtMax_2.Name = "_txtMax_2"
        Me._txtMax_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_2.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_2.TabIndex = 25
        Me._txtMax_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMax_1
        '
        Me._txtMax_1.AcceptsReturn = True
        Me._txtMax_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_1, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_1, Nothing)
        Me._txtMax_1.Location = New System.Drawing.Point(160, 36)
        Me._txtMax_1.MaxLength = 0
        Me._txtMax_1.Name = "_txtMax_1"
        Me._txtMax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_1.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_1.TabIndex = 24
        Me._txtMax_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMin_0
        '
        Me._txtMin_0.AcceptsReturn = True
        Me._txtMin_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtMin_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMin_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMin_0, Nothing)
        Me.txtMax.SetIndex(Me._txtMin_0, Nothing)
        Me._txtMin_0.Location = New System.Drawing.Point(108, 16)
        Me._txtMin_0.MaxLength = 0
        Me._txtMin_0.Name = "_txtMin_0"
        Me._txtMin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMin_0.Size = New System.Drawing.Size(49, 20)
        Me._txtMin_0.TabIndex = 22
        Me._txtMin_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMax_0
        '
        Me._txtMax_0.AcceptsReturn = True
        Me._txtMax_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_0, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_0, Nothing)
        Me._txtMax_0.Location = New System.Drawing.Point(160, 16)
        Me._txtMax_0.MaxLength = 0
        Me._txtMax_0.Name = "_txtMax_0"
        Me._txtMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_0.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_0.TabIndex = 21
        Me._txtMax_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_txtMax_3
        '
        Me._txtMax_3.AcceptsReturn = True
        Me._txtMax_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtMax_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtMax_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.SetIndex(Me._txtMax_3, Nothing)
        Me.txtMax.SetIndex(Me._txtMax_3, Nothing)
        Me._txtMax_3.Location = New System.Drawing.Point(160, 76)
        Me._txtMax_3.MaxLength = 0
        Me._txtMax_3.Name = "_txtMax_3"
        Me._txtMax_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtMax_3.Size = New System.Drawing.Size(49, 20)
        Me._txtMax_3.TabIndex = 20
        Me._txtMax_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_lblVCPColor_2
        '
        Me._lblVCPColor_2.BackColor = System.Drawing.SystemColors.Window
        Me._lblVCPColor_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblVCPColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVCPColor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblVCPColor_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblVCPColor_2, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblVCPColor_2, Nothing)
        Me._lblVCPColor_2.Location = New System.Drawing.Point(304, 80)
        Me._lblVCPColor_2.Name = "_lblVCPColor_2"
        Me._lblVCPColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVCPColor_2.Size = New System.Drawing.Size(29, 13)
        Me._lblVCPColor_2.TabIndex = 50
        '
        '_lblVCPColor_1
        '
        Me._lblVCPColor_1.BackColor = System.Drawing.SystemColors.Window
        Me._lblVCPColor_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblVCPColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVCPColor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblVCPColor_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblVCPColor_1, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblVCPColor_1, Nothing)
        Me._lblVCPColor_1.Location = New System.Drawing.Point(304, 60)
        Me._lblVCPColor_1.Name = "_lblVCPColor_1"
        Me._lblVCPColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVCPColor_1.Size = New System.Drawing.Size(29, 13)
        Me._lblVCPColor_1.TabIndex = 49
        '
        '_lblVCPColor_0
        '
        Me._lblVCPColor_0.BackColor = System.Drawing.SystemColors.Window
        Me._lblVCPColor_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._lblVCPColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVCPColor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblVCPColor_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblVCPColor_0, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblVCPColor_0, Nothing)
        Me._lblVCPColor_0.Location = New System.Drawing.Point(304, 40)
        Me._lblVCPColor_0.Name = "_lblVCPColor_0"
        Me._lblVCPColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVCPColor_0.Size = New System.Drawing.Size(29, 13)
        Me._lblVCPColor_0.TabIndex = 48
        '
        '_lblActValue_2
        '
        Me._lblActValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me._lblActValue_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_2, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblActValue_2, Nothing)
        Me._lblActValue_2.Location = New System.Drawing.Point(224, 60)
        Me._lblActValue_2.Name = "_lblActValue_2"
        Me._lblActValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_2.Size = New System.Drawing.Size(45, 13)
        Me._lblActValue_2.TabIndex = 35
        Me._lblActValue_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblUnit_2
        '
        Me._lblUnit_2.AutoSize = True
        Me._lblUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblUnit_2, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_2, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblUnit_2, Nothing)
        Me._lblUnit_2.Location = New System.Drawing.Point(280, 60)
        Me._lblUnit_2.Name = "_lblUnit_2"
        Me._lblUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_2.Size = New System.Drawing.Size(14, 13)
        Me._lblUnit_2.TabIndex = 34
        Me._lblUnit_2.Text = "A"
        '
        '_lblUnit_1
        '
        Me._lblUnit_1.AutoSize = True
        Me._lblUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblUnit_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_1, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblUnit_1, Nothing)
        Me._lblUnit_1.Location = New System.Drawing.Point(280, 40)
        Me._lblUnit_1.Name = "_lblUnit_1"
        Me._lblUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_1.Size = New System.Drawing.Size(14, 13)
        Me._lblUnit_1.TabIndex = 33
        Me._lblUnit_1.Text = "V"
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblTime, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblTime, Nothing)
        Me.lblTime.Location = New System.Drawing.Point(12, 20)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTime.Size = New System.Drawing.Size(68, 13)
        Me.lblTime.TabIndex = 32
        Me.lblTime.Text = "Time Range:"
        '
        '_lblUnit_0
        '
        Me._lblUnit_0.AutoSize = True
        Me._lblUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblUnit_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_0, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblUnit_0, Nothing)
        Me._lblUnit_0.Location = New System.Drawing.Point(280, 20)
        Me._lblUnit_0.Name = "_lblUnit_0"
        Me._lblUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_0.Size = New System.Drawing.Size(20, 13)
        Me._lblUnit_0.TabIndex = 31
        Me._lblUnit_0.Text = "ms"
        '
        '_lblActValue_1
        '
        Me._lblActValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me._lblActValue_1, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_1, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblActValue_1, Nothing)
        Me._lblActValue_1.Location = New System.Drawing.Point(228, 40)
        Me._lblActValue_1.Name = "_lblActValue_1"
        Me._lblActValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_1.Size = New System.Drawing.Size(41, 13)
        Me._lblActValue_1.TabIndex = 30
        Me._lblActValue_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblActValue_0
        '
        Me._lblActValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me._lblActValue_0, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_0, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblActValue_0, Nothing)
        Me._lblActValue_0.Location = New System.Drawing.Point(232, 20)
        Me._lblActValue_0.Name = "_lblActValue_0"
        Me._lblActValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_0.Size = New System.Drawing.Size(37, 13)
        Me._lblActValue_0.TabIndex = 29
        Me._lblActValue_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblUnit_3
        '
        Me._lblUnit_3.AutoSize = True
        Me._lblUnit_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblUnit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblUnit_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblUnit.SetIndex(Me._lblUnit_3, Nothing)
        Me.lblActValue.SetIndex(Me._lblUnit_3, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblUnit_3, Nothing)
        Me._lblUnit_3.Location = New System.Drawing.Point(280, 80)
        Me._lblUnit_3.Name = "_lblUnit_3"
        Me._lblUnit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblUnit_3.Size = New System.Drawing.Size(24, 13)
        Me._lblUnit_3.TabIndex = 28
        Me._lblUnit_3.Text = "kW"
        '
        '_lblActValue_3
        '
        Me._lblActValue_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblActValue_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActValue_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me._lblActValue_3, Nothing)
        Me.lblActValue.SetIndex(Me._lblActValue_3, Nothing)
        Me.lblVCPColor.SetIndex(Me._lblActValue_3, Nothing)
        Me._lblActValue_3.Location = New System.Drawing.Point(228, 80)
        Me._lblActValue_3.Name = "_lblActValue_3"
        Me._lblActValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActValue_3.Size = New System.Drawing.Size(41, 13)
        Me._lblActValue_3.TabIndex = 27
        Me._lblActValue_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraCurrentValues
        '
        Me.fraCurrentValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraCurrentValues.Controls.Add(Me.lblResolutionUnit)
        Me.fraCurrentValues.Controls.Add(Me.lblResolution)
        Me.fraCurrentValues.Controls.Add(Me.lblResolutionCaption)
        Me.fraCurrentValues.Controls.Add(Me.lblSampleTime)
        Me.fraCurrentValues.Controls.Add(Me.lblScanRate)
        Me.fraCurrentValues.Controls.Add(Me.lblScanRateUnit)
        Me.fraCurrentValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCurrentValues.Location = New System.Drawing.Point(384, 66)
        Me.fraCurrentValues.Name = "fraCurrentValues"
        Me.fraCurrentValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCurrentValues.Size = New System.Drawing.Size(149, 53)
        Me.fraCurrentValues.TabIndex = 11
        Me.fraCurrentValues.TabStop = False
        Me.fraCurrentValues.Text = "Current Values"
        '
        'lblResolutionUnit
        '
        Me.lblResolutionUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolutionUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolutionUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblResolutionUnit, Nothing)
        Me.lblResolutionUnit.Location = New System.Drawing.Point(120, 32)
        Me.lblResolutionUnit.Name = "lblResolutionUnit"
        Me.lblResolutionUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolutionUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblResolutionUnit.TabIndex = 17
        Me.lblResolutionUnit.Text = "µs"
        '
        'lblResolution
        '
        Me.lblResolution.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolution.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblResolution, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolution, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblResolution, Nothing)
        Me.lblResolution.Location = New System.Drawing.Point(80, 32)
        Me.lblResolution.Name = "lblResolution"
        Me.lblResolution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolution.Size = New System.Drawing.Size(37, 13)
        Me.lblResolution.TabIndex = 16
        Me.lblResolution.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblResolutionCaption
        '
        Me.lblResolutionCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblResolutionCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResolutionCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblActValue.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblResolutionCaption, Nothing)
        Me.lblResolutionCaption.Location = New System.Drawing.Point(8, 32)
        Me.lblResolutionCaption.Name = "lblResolutionCaption"
        Me.lblResolutionCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResolutionCaption.Size = New System.Drawing.Size(65, 13)
        Me.lblResolutionCaption.TabIndex = 15
        Me.lblResolutionCaption.Text = "Resolution:"
        '
        'lblSampleTime
        '
        Me.lblSampleTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblSampleTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSampleTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblActValue.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblSampleTime, Nothing)
        Me.lblSampleTime.Location = New System.Drawing.Point(8, 16)
        Me.lblSampleTime.Name = "lblSampleTime"
        Me.lblSampleTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSampleTime.Size = New System.Drawing.Size(65, 13)
        Me.lblSampleTime.TabIndex = 14
        Me.lblSampleTime.Text = "Scan Time:"
        '
        'lblScanRate
        '
        Me.lblScanRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblScanRate, Nothing)
        Me.lblActValue.SetIndex(Me.lblScanRate, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblScanRate, Nothing)
        Me.lblScanRate.Location = New System.Drawing.Point(80, 16)
        Me.lblScanRate.Name = "lblScanRate"
        Me.lblScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRate.Size = New System.Drawing.Size(37, 13)
        Me.lblScanRate.TabIndex = 13
        Me.lblScanRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblScanRateUnit
        '
        Me.lblScanRateUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanRateUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRateUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnit.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblActValue.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblVCPColor.SetIndex(Me.lblScanRateUnit, Nothing)
        Me.lblScanRateUnit.Location = New System.Drawing.Point(120, 16)
        Me.lblScanRateUnit.Name = "lblScanRateUnit"
        Me.lblScanRateUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRateUnit.Size = New System.Drawing.Size(21, 13)
        Me.lblScanRateUnit.TabIndex = 12
        Me.lblScanRateUnit.Text = "ms"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(544, 78)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(101, 20)
        Me.cmdPrint.TabIndex = 6
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(544, 98)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(101, 20)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(544, 38)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(101, 20)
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
        Me.cmdStartStop.Location = New System.Drawing.Point(544, 58)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStop.Size = New System.Drawing.Size(101, 20)
        Me.cmdStartStop.TabIndex = 5
        Me.cmdStartStop.Text = "Stop"
        Me.cmdStartStop.UseVisualStyleBackColor = False
        '
        'chaGraph
        '
        Me.chaGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chaGraph.BackColor = System.Drawing.SystemColors.Control
        Me.chaGraph.Interaction.Enabled = True
        Me.chaGraph.Location = New System.Drawing.Point(2, 0)
        Me.chaGraph.Name = "chaGraph"
        Me.chaGraph.PropBag = resources.GetString("chaGraph.PropBag")
        Me.chaGraph.Size = New System.Drawing.Size(650, 256)
        Me.chaGraph.TabIndex = 45
        '
        'chaGraphFourier
        '
        Me.chaGraphFourier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chaGraphFourier.Location = New System.Drawing.Point(2, 257)
        Me.chaGraphFourier.Name = "chaGraphFourier"
        Me.chaGraphFourier.PropBag = resources.GetString("chaGraphFourier.PropBag")
        Me.chaGraphFourier.Size = New System.Drawing.Size(650, 128)
        Me.chaGraphFourier.TabIndex = 46
        '
        'frmVCPNew
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(658, 529)
        Me.Controls.Add(Me.chaGraphFourier)
        Me.Controls.Add(Me.chaGraph)
        Me.Controls.Add(Me.fraOptions)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(150, 90)
        Me.Name = "frmVCPNew"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VCP"
        Me.fraOptions.ResumeLayout(False)
        Me.fraSample.ResumeLayout(False)
        Me.fraBorders.ResumeLayout(False)
        Me.fraBorders.PerformLayout()
        Me.fraCurrentValues.ResumeLayout(False)
        CType(Me.chaGraph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chaGraphFourier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
