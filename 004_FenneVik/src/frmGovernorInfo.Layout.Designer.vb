Partial Class frmGovernorInfo
	Inherits System.Windows.Forms.Form

#Region "Windows-Form-Designer-generated code"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGovernorInfo))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraHWIdent = New System.Windows.Forms.GroupBox()
		Me.lblSerialNo = New System.Windows.Forms.Label()
		Me.lblPPSNo = New System.Windows.Forms.Label()
		Me.lblBoardNo = New System.Windows.Forms.Label()
		Me.lblShowSerialNo = New System.Windows.Forms.Label()
		Me.lblShowPPSNo = New System.Windows.Forms.Label()
		Me.lblShowBoardNo = New System.Windows.Forms.Label()
		Me.fraHWConfig = New System.Windows.Forms.GroupBox()
		Me.fraHWConfig1 = New System.Windows.Forms.Panel()
		Me._lblShowHWConfig_1 = New System.Windows.Forms.Label()
		Me._lblHWConfig_7 = New System.Windows.Forms.Label()
		Me._lblHWConfig_1 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_7 = New System.Windows.Forms.Label()
		Me._lblHWConfig_6 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_6 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_5 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_4 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_3 = New System.Windows.Forms.Label()
		Me._lblHWConfig_5 = New System.Windows.Forms.Label()
		Me._lblHWConfig_4 = New System.Windows.Forms.Label()
		Me._lblHWConfig_3 = New System.Windows.Forms.Label()
		Me._lblHWConfig_2 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_2 = New System.Windows.Forms.Label()
		Me._lblShowHWConfig_0 = New System.Windows.Forms.Label()
		Me._lblHWConfig_0 = New System.Windows.Forms.Label()
		Me._fraUnitConfig_0 = New System.Windows.Forms.GroupBox()
		Me._lblUnitConfigValue_14 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_14 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_11 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_11 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_0 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_0 = New System.Windows.Forms.Label()
		Me._fraUnitConfig_3 = New System.Windows.Forms.GroupBox()
		Me._lblUnitConfigValue_13 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_13 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_12 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_12 = New System.Windows.Forms.Label()
		Me._fraUnitConfig_2 = New System.Windows.Forms.GroupBox()
		Me._lblUnitConfigValue_8 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_8 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_7 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_7 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_6 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_6 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_5 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_5 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_4 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_4 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_3 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_3 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_2 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_2 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_1 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_1 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_15 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_15 = New System.Windows.Forms.Label()
		Me._fraUnitConfig_1 = New System.Windows.Forms.GroupBox()
		Me._lblUnitConfigValue_10 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_10 = New System.Windows.Forms.Label()
		Me._lblUnitConfigValue_9 = New System.Windows.Forms.Label()
		Me._lblUnitConfigName_9 = New System.Windows.Forms.Label()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.cmdPrint = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.tpKG = New C1.Win.C1Command.C1DockingTabPage()
		Me._fraTab_1__ = New System.Windows.Forms.Panel()
		Me.fraEinAus = New System.Windows.Forms.GroupBox()
		Me.lblShowFreqInputs = New System.Windows.Forms.Label()
		Me.lblFreqInputs = New System.Windows.Forms.Label()
		Me.lblShowDigitalOutputs = New System.Windows.Forms.Label()
		Me.lblShowPWMOutputs = New System.Windows.Forms.Label()
		Me.lblShowDAOutputs = New System.Windows.Forms.Label()
		Me.lblShowDigitalInputs = New System.Windows.Forms.Label()
		Me.lblShowPWMInputs = New System.Windows.Forms.Label()
		Me.lblShowTempInputs = New System.Windows.Forms.Label()
		Me.lblShowADInputs = New System.Windows.Forms.Label()
		Me.lblDigitalOutputs = New System.Windows.Forms.Label()
		Me.lblPWMOutputs = New System.Windows.Forms.Label()
		Me.lblDAOutputs = New System.Windows.Forms.Label()
		Me.lblDigitalInputs = New System.Windows.Forms.Label()
		Me.lblPWMInputs = New System.Windows.Forms.Label()
		Me.lblTempInputs = New System.Windows.Forms.Label()
		Me.lblADInputs = New System.Windows.Forms.Label()
		Me.fraVersion = New System.Windows.Forms.GroupBox()
		Me.lblShowBootSoftVersion = New System.Windows.Forms.Label()
		Me.lblBootSoftVersion = New System.Windows.Forms.Label()
		Me.lblShowUserSoftVersion = New System.Windows.Forms.Label()
		Me.lblUserSoftVersion = New System.Windows.Forms.Label()
		Me.lblGovSystem = New System.Windows.Forms.Label()
		Me.lblSoftVersion = New System.Windows.Forms.Label()
		Me.lblHardVersion = New System.Windows.Forms.Label()
		Me.lblSerialNumber = New System.Windows.Forms.Label()
		Me.lblShowGovSystem = New System.Windows.Forms.Label()
		Me.lblShowHardVersion = New System.Windows.Forms.Label()
		Me.lblShowSoftVersion = New System.Windows.Forms.Label()
		Me.lblShowSerialNumber = New System.Windows.Forms.Label()
		Me.lblZalnenor = New System.Windows.Forms.Label()
		Me.picZalnenor = New System.Windows.Forms.PictureBox()
		Me.tpSensoren = New C1.Win.C1Command.C1DockingTabPage()
		Me.FlxSensoren = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tpSwitch = New C1.Win.C1Command.C1DockingTabPage()
		Me.FlxSchalter = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tpHW = New C1.Win.C1Command.C1DockingTabPage()
		Me.tpAI = New C1.Win.C1Command.C1DockingTabPage()
		Me.FlxADChannel = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tpAO = New C1.Win.C1Command.C1DockingTabPage()
		Me.flxDAChannel = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tpDI = New C1.Win.C1Command.C1DockingTabPage()
		Me.FlxDigitalIn = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tptDo = New C1.Win.C1Command.C1DockingTabPage()
		Me.FlxDigitalOut = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.tabControlUnit = New C1.Win.C1Command.C1DockingTab()
		Me.lblHWConfig = New LabelArray()
		Me.lblShowHWConfig = New LabelArray()
		Me.lblUnitConfigName = New LabelArray()
		Me.lblUnitConfigValue = New LabelArray()
		Me.picTab = New PanelArray()
		Me.fraUnitConfig = New GroupBoxArray()
		Me.fraTab = New PanelArray()
		Me.fraHWIdent.SuspendLayout()
		Me.fraHWConfig.SuspendLayout()
		Me.fraHWConfig1.SuspendLayout()
		Me._fraUnitConfig_0.SuspendLayout()
		Me._fraUnitConfig_3.SuspendLayout()
		Me._fraUnitConfig_2.SuspendLayout()
		Me._fraUnitConfig_1.SuspendLayout()
		Me.tpKG.SuspendLayout()
		Me._fraTab_1__.SuspendLayout()
		Me.fraEinAus.SuspendLayout()
		Me.fraVersion.SuspendLayout()
		CType(Me.picZalnenor, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpSensoren.SuspendLayout()
		CType(Me.FlxSensoren, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpSwitch.SuspendLayout()
		CType(Me.FlxSchalter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpHW.SuspendLayout()
		Me.tpAI.SuspendLayout()
		CType(Me.FlxADChannel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpAO.SuspendLayout()
		CType(Me.flxDAChannel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpDI.SuspendLayout()
		CType(Me.FlxDigitalIn, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tptDo.SuspendLayout()
		CType(Me.FlxDigitalOut, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tabControlUnit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabControlUnit.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraHWIdent
		'
		Me.fraHWIdent.BackColor = System.Drawing.SystemColors.Control
		Me.fraHWIdent.Controls.Add(Me.lblSerialNo)
		Me.fraHWIdent.Controls.Add(Me.lblPPSNo)
		Me.fraHWIdent.Controls.Add(Me.lblBoardNo)
		Me.fraHWIdent.Controls.Add(Me.lblShowSerialNo)
		Me.fraHWIdent.Controls.Add(Me.lblShowPPSNo)
		Me.fraHWIdent.Controls.Add(Me.lblShowBoardNo)
		Me.fraHWIdent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me.fraHWIdent, Nothing)
		Me.fraHWIdent.Location = New System.Drawing.Point(3, 3)
		Me.fraHWIdent.Name = "fraHWIdent"
		Me.fraHWIdent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHWIdent.Size = New System.Drawing.Size(216, 102)
		Me.fraHWIdent.TabIndex = 51
		Me.fraHWIdent.TabStop = False
		Me.fraHWIdent.Text = "Hardware-Identifikation"
		'
		'lblSerialNo
		'
		Me.lblSerialNo.AutoSize = True
		Me.lblSerialNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNo.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.lblSerialNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblSerialNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblSerialNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblSerialNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblSerialNo, Nothing)
		Me.lblSerialNo.Location = New System.Drawing.Point(1, 28)
		Me.lblSerialNo.Name = "lblSerialNo"
		Me.lblSerialNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNo.Size = New System.Drawing.Size(77, 13)
		Me.lblSerialNo.TabIndex = 57
		Me.lblSerialNo.Text = "Seriennummer:"
		'
		'lblPPSNo
		'
		Me.lblPPSNo.AutoSize = True
		Me.lblPPSNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblPPSNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPPSNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblPPSNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblPPSNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblPPSNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblPPSNo, Nothing)
		Me.lblPPSNo.Location = New System.Drawing.Point(1, 54)
		Me.lblPPSNo.Name = "lblPPSNo"
		Me.lblPPSNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPPSNo.Size = New System.Drawing.Size(73, 13)
		Me.lblPPSNo.TabIndex = 56
		Me.lblPPSNo.Text = "PPS-Nummer:"
		'
		'lblBoardNo
		'
		Me.lblBoardNo.AutoSize = True
		Me.lblBoardNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblBoardNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBoardNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblBoardNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblBoardNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblBoardNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblBoardNo, Nothing)
		Me.lblBoardNo.Location = New System.Drawing.Point(1, 80)
		Me.lblBoardNo.Name = "lblBoardNo"
		Me.lblBoardNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBoardNo.Size = New System.Drawing.Size(51, 13)
		Me.lblBoardNo.TabIndex = 55
		Me.lblBoardNo.Text = "Platinenr."
		'
		'lblShowSerialNo
		'
		Me.lblShowSerialNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowSerialNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowSerialNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowSerialNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowSerialNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowSerialNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowSerialNo, Nothing)
		Me.lblShowSerialNo.Location = New System.Drawing.Point(84, 28)
		Me.lblShowSerialNo.Name = "lblShowSerialNo"
		Me.lblShowSerialNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowSerialNo.Size = New System.Drawing.Size(126, 13)
		Me.lblShowSerialNo.TabIndex = 54
		Me.lblShowSerialNo.Text = "0"
		Me.lblShowSerialNo.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowPPSNo
		'
		Me.lblShowPPSNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowPPSNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowPPSNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowPPSNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowPPSNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowPPSNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowPPSNo, Nothing)
		Me.lblShowPPSNo.Location = New System.Drawing.Point(87, 54)
		Me.lblShowPPSNo.Name = "lblShowPPSNo"
		Me.lblShowPPSNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowPPSNo.Size = New System.Drawing.Size(123, 13)
		Me.lblShowPPSNo.TabIndex = 53
		Me.lblShowPPSNo.Text = "0"
		Me.lblShowPPSNo.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowBoardNo
		'
		Me.lblShowBoardNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowBoardNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowBoardNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowBoardNo, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowBoardNo, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowBoardNo, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowBoardNo, Nothing)
		Me.lblShowBoardNo.Location = New System.Drawing.Point(87, 80)
		Me.lblShowBoardNo.Name = "lblShowBoardNo"
		Me.lblShowBoardNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowBoardNo.Size = New System.Drawing.Size(123, 13)
		Me.lblShowBoardNo.TabIndex = 52
		Me.lblShowBoardNo.Text = "0"
		Me.lblShowBoardNo.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'fraHWConfig
		'
		Me.fraHWConfig.BackColor = System.Drawing.SystemColors.Control
		Me.fraHWConfig.Controls.Add(Me.fraHWConfig1)
		Me.fraHWConfig.Controls.Add(Me._lblShowHWConfig_0)
		Me.fraHWConfig.Controls.Add(Me._lblHWConfig_0)
		Me.fraHWConfig.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me.fraHWConfig, Nothing)
		Me.fraHWConfig.Location = New System.Drawing.Point(3, 110)
		Me.fraHWConfig.Name = "fraHWConfig"
		Me.fraHWConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHWConfig.Size = New System.Drawing.Size(216, 218)
		Me.fraHWConfig.TabIndex = 438
		Me.fraHWConfig.TabStop = False
		Me.fraHWConfig.Text = "Hardware-Configuration"
		'
		'fraHWConfig1
		'
		Me.fraHWConfig1.BackColor = System.Drawing.SystemColors.Control
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_1)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_7)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_1)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_7)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_6)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_6)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_5)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_4)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_3)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_5)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_4)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_3)
		Me.fraHWConfig1.Controls.Add(Me._lblHWConfig_2)
		Me.fraHWConfig1.Controls.Add(Me._lblShowHWConfig_2)
		Me.fraHWConfig1.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraHWConfig1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me.fraHWConfig1, Nothing)
		Me.picTab.SetIndex(Me.fraHWConfig1, Nothing)
		Me.fraHWConfig1.Location = New System.Drawing.Point(2, 34)
		Me.fraHWConfig1.Name = "fraHWConfig1"
		Me.fraHWConfig1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHWConfig1.Size = New System.Drawing.Size(210, 133)
		Me.fraHWConfig1.TabIndex = 439
		Me.fraHWConfig1.Text = "Frame1"
		'
		'_lblShowHWConfig_1
		'
		Me._lblShowHWConfig_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_1, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_1, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_1, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_1, Nothing)
		Me._lblShowHWConfig_1.Location = New System.Drawing.Point(82, 0)
		Me._lblShowHWConfig_1.Name = "_lblShowHWConfig_1"
		Me._lblShowHWConfig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_1.Size = New System.Drawing.Size(124, 24)
		Me._lblShowHWConfig_1.TabIndex = 440
		Me._lblShowHWConfig_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_1.Visible = False
		'
		'_lblHWConfig_7
		'
		Me._lblHWConfig_7.AutoSize = True
		Me._lblHWConfig_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_7, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_7, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_7, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_7, Nothing)
		Me._lblHWConfig_7.Location = New System.Drawing.Point(0, 159)
		Me._lblHWConfig_7.Name = "_lblHWConfig_7"
		Me._lblHWConfig_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_7.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_7.TabIndex = 453
		Me._lblHWConfig_7.Text = "HWConfig:"
		Me._lblHWConfig_7.Visible = False
		'
		'_lblHWConfig_1
		'
		Me._lblHWConfig_1.AutoSize = True
		Me._lblHWConfig_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_1, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_1, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_1, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_1, Nothing)
		Me._lblHWConfig_1.Location = New System.Drawing.Point(0, 0)
		Me._lblHWConfig_1.Name = "_lblHWConfig_1"
		Me._lblHWConfig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_1.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_1.TabIndex = 441
		Me._lblHWConfig_1.Text = "HWConfig:"
		Me._lblHWConfig_1.Visible = False
		'
		'_lblShowHWConfig_7
		'
		Me._lblShowHWConfig_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_7, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_7, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_7, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_7, Nothing)
		Me._lblShowHWConfig_7.Location = New System.Drawing.Point(82, 163)
		Me._lblShowHWConfig_7.Name = "_lblShowHWConfig_7"
		Me._lblShowHWConfig_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_7.Size = New System.Drawing.Size(124, 15)
		Me._lblShowHWConfig_7.TabIndex = 452
		Me._lblShowHWConfig_7.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_7.Visible = False
		'
		'_lblHWConfig_6
		'
		Me._lblHWConfig_6.AutoSize = True
		Me._lblHWConfig_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_6, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_6, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_6, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_6, Nothing)
		Me._lblHWConfig_6.Location = New System.Drawing.Point(0, 135)
		Me._lblHWConfig_6.Name = "_lblHWConfig_6"
		Me._lblHWConfig_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_6.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_6.TabIndex = 451
		Me._lblHWConfig_6.Text = "HWConfig:"
		Me._lblHWConfig_6.Visible = False
		'
		'_lblShowHWConfig_6
		'
		Me._lblShowHWConfig_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_6, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_6, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_6, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_6, Nothing)
		Me._lblShowHWConfig_6.Location = New System.Drawing.Point(82, 135)
		Me._lblShowHWConfig_6.Name = "_lblShowHWConfig_6"
		Me._lblShowHWConfig_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me._lblShowHWConfig_6, False)
		Me._lblShowHWConfig_6.Size = New System.Drawing.Size(124, 15)
		Me._lblShowHWConfig_6.TabIndex = 450
		Me._lblShowHWConfig_6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_6.Visible = False
		'
		'_lblShowHWConfig_5
		'
		Me._lblShowHWConfig_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_5, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_5, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_5, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_5, Nothing)
		Me._lblShowHWConfig_5.Location = New System.Drawing.Point(82, 111)
		Me._lblShowHWConfig_5.Name = "_lblShowHWConfig_5"
		Me._lblShowHWConfig_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_5.Size = New System.Drawing.Size(124, 16)
		Me._lblShowHWConfig_5.TabIndex = 448
		Me._lblShowHWConfig_5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_5.Visible = False
		'
		'_lblShowHWConfig_4
		'
		Me._lblShowHWConfig_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_4, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_4, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_4, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_4, Nothing)
		Me._lblShowHWConfig_4.Location = New System.Drawing.Point(82, 91)
		Me._lblShowHWConfig_4.Name = "_lblShowHWConfig_4"
		Me._lblShowHWConfig_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_4.Size = New System.Drawing.Size(124, 16)
		Me._lblShowHWConfig_4.TabIndex = 446
		Me._lblShowHWConfig_4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_4.Visible = False
		'
		'_lblShowHWConfig_3
		'
		Me._lblShowHWConfig_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_3, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_3, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_3, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_3, Nothing)
		Me._lblShowHWConfig_3.Location = New System.Drawing.Point(82, 48)
		Me._lblShowHWConfig_3.Name = "_lblShowHWConfig_3"
		Me._lblShowHWConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_3.Size = New System.Drawing.Size(124, 16)
		Me._lblShowHWConfig_3.TabIndex = 444
		Me._lblShowHWConfig_3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_3.Visible = False
		'
		'_lblHWConfig_5
		'
		Me._lblHWConfig_5.AutoSize = True
		Me._lblHWConfig_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_5, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_5, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_5, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_5, Nothing)
		Me._lblHWConfig_5.Location = New System.Drawing.Point(0, 111)
		Me._lblHWConfig_5.Name = "_lblHWConfig_5"
		Me._lblHWConfig_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_5.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_5.TabIndex = 449
		Me._lblHWConfig_5.Text = "HWConfig:"
		Me._lblHWConfig_5.Visible = False
		'
		'_lblHWConfig_4
		'
		Me._lblHWConfig_4.AutoSize = True
		Me._lblHWConfig_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_4, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_4, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_4, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_4, Nothing)
		Me._lblHWConfig_4.Location = New System.Drawing.Point(0, 91)
		Me._lblHWConfig_4.Name = "_lblHWConfig_4"
		Me._lblHWConfig_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_4.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_4.TabIndex = 447
		Me._lblHWConfig_4.Text = "HWConfig:"
		Me._lblHWConfig_4.Visible = False
		'
		'_lblHWConfig_3
		'
		Me._lblHWConfig_3.AutoSize = True
		Me._lblHWConfig_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_3, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_3, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_3, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_3, Nothing)
		Me._lblHWConfig_3.Location = New System.Drawing.Point(0, 48)
		Me._lblHWConfig_3.MaximumSize = New System.Drawing.Size(75, 0)
		Me._lblHWConfig_3.Name = "_lblHWConfig_3"
		Me._lblHWConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_3.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_3.TabIndex = 445
		Me._lblHWConfig_3.Text = "HWConfig:"
		Me._lblHWConfig_3.Visible = False
		'
		'_lblHWConfig_2
		'
		Me._lblHWConfig_2.AutoSize = True
		Me._lblHWConfig_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_2, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_2, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_2, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_2, Nothing)
		Me._lblHWConfig_2.Location = New System.Drawing.Point(0, 24)
		Me._lblHWConfig_2.Name = "_lblHWConfig_2"
		Me._lblHWConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_2.Size = New System.Drawing.Size(59, 13)
		Me._lblHWConfig_2.TabIndex = 443
		Me._lblHWConfig_2.Text = "HWConfig:"
		Me._lblHWConfig_2.Visible = False
		'
		'_lblShowHWConfig_2
		'
		Me._lblShowHWConfig_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_2, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_2, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_2, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_2, Nothing)
		Me._lblShowHWConfig_2.Location = New System.Drawing.Point(82, 24)
		Me._lblShowHWConfig_2.Name = "_lblShowHWConfig_2"
		Me._lblShowHWConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_2.Size = New System.Drawing.Size(124, 16)
		Me._lblShowHWConfig_2.TabIndex = 442
		Me._lblShowHWConfig_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_2.Visible = False
		'
		'_lblShowHWConfig_0
		'
		Me._lblShowHWConfig_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblShowHWConfig_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblShowHWConfig_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblShowHWConfig_0, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblShowHWConfig_0, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblShowHWConfig_0, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblShowHWConfig_0, Nothing)
		Me._lblShowHWConfig_0.Location = New System.Drawing.Point(143, 16)
		Me._lblShowHWConfig_0.Name = "_lblShowHWConfig_0"
		Me._lblShowHWConfig_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblShowHWConfig_0.Size = New System.Drawing.Size(65, 18)
		Me._lblShowHWConfig_0.TabIndex = 455
		Me._lblShowHWConfig_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblShowHWConfig_0.Visible = False
		'
		'_lblHWConfig_0
		'
		Me._lblHWConfig_0.AutoSize = True
		Me._lblHWConfig_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblHWConfig_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblHWConfig_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblHWConfig_0, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblHWConfig_0, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblHWConfig_0, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblHWConfig_0, Nothing)
		Me._lblHWConfig_0.Location = New System.Drawing.Point(2, 16)
		Me._lblHWConfig_0.Name = "_lblHWConfig_0"
		Me._lblHWConfig_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblHWConfig_0.Size = New System.Drawing.Size(73, 13)
		Me._lblHWConfig_0.TabIndex = 454
		Me._lblHWConfig_0.Text = "Display-Level:"
		Me._lblHWConfig_0.Visible = False
		'
		'_fraUnitConfig_0
		'
		Me._fraUnitConfig_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigValue_14)
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigName_14)
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigValue_11)
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigName_11)
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigValue_0)
		Me._fraUnitConfig_0.Controls.Add(Me._lblUnitConfigName_0)
		Me._fraUnitConfig_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me._fraUnitConfig_0, Nothing)
		Me._fraUnitConfig_0.Location = New System.Drawing.Point(392, 192)
		Me._fraUnitConfig_0.Name = "_fraUnitConfig_0"
		Me._fraUnitConfig_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraUnitConfig_0.Size = New System.Drawing.Size(217, 136)
		Me._fraUnitConfig_0.TabIndex = 389
		Me._fraUnitConfig_0.TabStop = False
		'
		'_lblUnitConfigValue_14
		'
		Me._lblUnitConfigValue_14.AutoSize = True
		Me._lblUnitConfigValue_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_14, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_14, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_14, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_14, Nothing)
		Me._lblUnitConfigValue_14.Location = New System.Drawing.Point(113, 43)
		Me._lblUnitConfigValue_14.MaximumSize = New System.Drawing.Size(99, 0)
		Me._lblUnitConfigValue_14.Name = "_lblUnitConfigValue_14"
		Me._lblUnitConfigValue_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_14.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_14.TabIndex = 395
		Me._lblUnitConfigValue_14.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_14
		'
		Me._lblUnitConfigName_14.AutoSize = True
		Me._lblUnitConfigName_14.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_14, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_14, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_14, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_14, Nothing)
		Me._lblUnitConfigName_14.Location = New System.Drawing.Point(6, 43)
		Me._lblUnitConfigName_14.MaximumSize = New System.Drawing.Size(100, 0)
		Me._lblUnitConfigName_14.Name = "_lblUnitConfigName_14"
		Me._lblUnitConfigName_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_14.Size = New System.Drawing.Size(87, 13)
		Me._lblUnitConfigName_14.TabIndex = 394
		Me._lblUnitConfigName_14.Text = "Analogeingang 1"
		'
		'_lblUnitConfigValue_11
		'
		Me._lblUnitConfigValue_11.AutoSize = True
		Me._lblUnitConfigValue_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_11, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_11, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_11, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_11, Nothing)
		Me._lblUnitConfigValue_11.Location = New System.Drawing.Point(113, 72)
		Me._lblUnitConfigValue_11.MaximumSize = New System.Drawing.Size(99, 0)
		Me._lblUnitConfigValue_11.Name = "_lblUnitConfigValue_11"
		Me._lblUnitConfigValue_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_11.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_11.TabIndex = 393
		Me._lblUnitConfigValue_11.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_11
		'
		Me._lblUnitConfigName_11.AutoSize = True
		Me._lblUnitConfigName_11.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_11, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_11, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_11, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_11, Nothing)
		Me._lblUnitConfigName_11.Location = New System.Drawing.Point(6, 72)
		Me._lblUnitConfigName_11.Name = "_lblUnitConfigName_11"
		Me._lblUnitConfigName_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_11.Size = New System.Drawing.Size(87, 13)
		Me._lblUnitConfigName_11.TabIndex = 392
		Me._lblUnitConfigName_11.Text = "Analogeingang 1"
		'
		'_lblUnitConfigValue_0
		'
		Me._lblUnitConfigValue_0.AutoSize = True
		Me._lblUnitConfigValue_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_0, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_0, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_0, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_0, Nothing)
		Me._lblUnitConfigValue_0.Location = New System.Drawing.Point(113, 13)
		Me._lblUnitConfigValue_0.MaximumSize = New System.Drawing.Size(99, 0)
		Me._lblUnitConfigValue_0.Name = "_lblUnitConfigValue_0"
		Me._lblUnitConfigValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_0.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_0.TabIndex = 391
		Me._lblUnitConfigValue_0.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_0
		'
		Me._lblUnitConfigName_0.AutoSize = True
		Me._lblUnitConfigName_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_0, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_0, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_0, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_0, Nothing)
		Me._lblUnitConfigName_0.Location = New System.Drawing.Point(4, 13)
		Me._lblUnitConfigName_0.Name = "_lblUnitConfigName_0"
		Me._lblUnitConfigName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_0.Size = New System.Drawing.Size(87, 13)
		Me._lblUnitConfigName_0.TabIndex = 390
		Me._lblUnitConfigName_0.Text = "Analogeingang 1"
		'
		'_fraUnitConfig_3
		'
		Me._fraUnitConfig_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraUnitConfig_3.Controls.Add(Me._lblUnitConfigValue_13)
		Me._fraUnitConfig_3.Controls.Add(Me._lblUnitConfigName_13)
		Me._fraUnitConfig_3.Controls.Add(Me._lblUnitConfigValue_12)
		Me._fraUnitConfig_3.Controls.Add(Me._lblUnitConfigName_12)
		Me._fraUnitConfig_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me._fraUnitConfig_3, Nothing)
		Me._fraUnitConfig_3.Location = New System.Drawing.Point(392, 91)
		Me._fraUnitConfig_3.Name = "_fraUnitConfig_3"
		Me._fraUnitConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraUnitConfig_3.Size = New System.Drawing.Size(216, 99)
		Me._fraUnitConfig_3.TabIndex = 420
		Me._fraUnitConfig_3.TabStop = False
		Me._fraUnitConfig_3.Text = " PWM-Ausgänge"
		'
		'_lblUnitConfigValue_13
		'
		Me._lblUnitConfigValue_13.AutoSize = True
		Me._lblUnitConfigValue_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_13, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_13, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_13, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_13, Nothing)
		Me._lblUnitConfigValue_13.Location = New System.Drawing.Point(20, 56)
		Me._lblUnitConfigValue_13.MaximumSize = New System.Drawing.Size(160, 0)
		Me._lblUnitConfigValue_13.Name = "_lblUnitConfigValue_13"
		Me._lblUnitConfigValue_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_13.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_13.TabIndex = 424
		Me._lblUnitConfigValue_13.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_13
		'
		Me._lblUnitConfigName_13.AutoSize = True
		Me._lblUnitConfigName_13.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_13, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_13, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_13, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_13, Nothing)
		Me._lblUnitConfigName_13.Location = New System.Drawing.Point(4, 56)
		Me._lblUnitConfigName_13.Name = "_lblUnitConfigName_13"
		Me._lblUnitConfigName_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_13.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_13.TabIndex = 423
		Me._lblUnitConfigName_13.Text = "2:"
		'
		'_lblUnitConfigValue_12
		'
		Me._lblUnitConfigValue_12.AutoSize = True
		Me._lblUnitConfigValue_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_12, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_12, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_12, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_12, Nothing)
		Me._lblUnitConfigValue_12.Location = New System.Drawing.Point(20, 24)
		Me._lblUnitConfigValue_12.MaximumSize = New System.Drawing.Size(160, 0)
		Me._lblUnitConfigValue_12.Name = "_lblUnitConfigValue_12"
		Me._lblUnitConfigValue_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_12.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_12.TabIndex = 422
		Me._lblUnitConfigValue_12.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_12
		'
		Me._lblUnitConfigName_12.AutoSize = True
		Me._lblUnitConfigName_12.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_12, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_12, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_12, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_12, Nothing)
		Me._lblUnitConfigName_12.Location = New System.Drawing.Point(4, 24)
		Me._lblUnitConfigName_12.Name = "_lblUnitConfigName_12"
		Me._lblUnitConfigName_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_12.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_12.TabIndex = 421
		Me._lblUnitConfigName_12.Text = "1:"
		'
		'_fraUnitConfig_2
		'
		Me._fraUnitConfig_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_8)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_8)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_7)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_7)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_6)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_6)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_5)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_5)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_4)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_4)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_3)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_3)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_2)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_2)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_1)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_1)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigValue_15)
		Me._fraUnitConfig_2.Controls.Add(Me._lblUnitConfigName_15)
		Me._fraUnitConfig_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me._fraUnitConfig_2, Nothing)
		Me._fraUnitConfig_2.Location = New System.Drawing.Point(225, 3)
		Me._fraUnitConfig_2.Name = "_fraUnitConfig_2"
		Me._fraUnitConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraUnitConfig_2.Size = New System.Drawing.Size(161, 325)
		Me._fraUnitConfig_2.TabIndex = 401
		Me._fraUnitConfig_2.TabStop = False
		Me._fraUnitConfig_2.Text = "Analogeingänge"
		'
		'_lblUnitConfigValue_8
		'
		Me._lblUnitConfigValue_8.AutoSize = True
		Me._lblUnitConfigValue_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_8, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_8, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_8, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_8, Nothing)
		Me._lblUnitConfigValue_8.Location = New System.Drawing.Point(20, 248)
		Me._lblUnitConfigValue_8.MaximumSize = New System.Drawing.Size(150, 0)
		Me._lblUnitConfigValue_8.Name = "_lblUnitConfigValue_8"
		Me._lblUnitConfigValue_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_8.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_8.TabIndex = 419
		Me._lblUnitConfigValue_8.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_8
		'
		Me._lblUnitConfigName_8.AutoSize = True
		Me._lblUnitConfigName_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_8, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_8, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_8, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_8, Nothing)
		Me._lblUnitConfigName_8.Location = New System.Drawing.Point(4, 248)
		Me._lblUnitConfigName_8.Name = "_lblUnitConfigName_8"
		Me._lblUnitConfigName_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_8.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_8.TabIndex = 418
		Me._lblUnitConfigName_8.Text = "8:"
		'
		'_lblUnitConfigValue_7
		'
		Me._lblUnitConfigValue_7.AutoSize = True
		Me._lblUnitConfigValue_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_7, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_7, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_7, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_7, Nothing)
		Me._lblUnitConfigValue_7.Location = New System.Drawing.Point(20, 216)
		Me._lblUnitConfigValue_7.Name = "_lblUnitConfigValue_7"
		Me._lblUnitConfigValue_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_7.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_7.TabIndex = 417
		Me._lblUnitConfigValue_7.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_7
		'
		Me._lblUnitConfigName_7.AutoSize = True
		Me._lblUnitConfigName_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_7, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_7, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_7, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_7, Nothing)
		Me._lblUnitConfigName_7.Location = New System.Drawing.Point(4, 216)
		Me._lblUnitConfigName_7.Name = "_lblUnitConfigName_7"
		Me._lblUnitConfigName_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_7.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_7.TabIndex = 416
		Me._lblUnitConfigName_7.Text = "7:"
		'
		'_lblUnitConfigValue_6
		'
		Me._lblUnitConfigValue_6.AutoSize = True
		Me._lblUnitConfigValue_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_6, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_6, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_6, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_6, Nothing)
		Me._lblUnitConfigValue_6.Location = New System.Drawing.Point(20, 184)
		Me._lblUnitConfigValue_6.Name = "_lblUnitConfigValue_6"
		Me._lblUnitConfigValue_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_6.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_6.TabIndex = 415
		Me._lblUnitConfigValue_6.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_6
		'
		Me._lblUnitConfigName_6.AutoSize = True
		Me._lblUnitConfigName_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_6, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_6, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_6, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_6, Nothing)
		Me._lblUnitConfigName_6.Location = New System.Drawing.Point(4, 184)
		Me._lblUnitConfigName_6.Name = "_lblUnitConfigName_6"
		Me._lblUnitConfigName_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_6.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_6.TabIndex = 414
		Me._lblUnitConfigName_6.Text = "6:"
		'
		'_lblUnitConfigValue_5
		'
		Me._lblUnitConfigValue_5.AutoSize = True
		Me._lblUnitConfigValue_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_5, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_5, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_5, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_5, Nothing)
		Me._lblUnitConfigValue_5.Location = New System.Drawing.Point(20, 152)
		Me._lblUnitConfigValue_5.Name = "_lblUnitConfigValue_5"
		Me._lblUnitConfigValue_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_5.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_5.TabIndex = 413
		Me._lblUnitConfigValue_5.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_5
		'
		Me._lblUnitConfigName_5.AutoSize = True
		Me._lblUnitConfigName_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_5, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_5, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_5, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_5, Nothing)
		Me._lblUnitConfigName_5.Location = New System.Drawing.Point(4, 152)
		Me._lblUnitConfigName_5.Name = "_lblUnitConfigName_5"
		Me._lblUnitConfigName_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_5.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_5.TabIndex = 412
		Me._lblUnitConfigName_5.Text = "5:"
		'
		'_lblUnitConfigValue_4
		'
		Me._lblUnitConfigValue_4.AutoSize = True
		Me._lblUnitConfigValue_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_4, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_4, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_4, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_4, Nothing)
		Me._lblUnitConfigValue_4.Location = New System.Drawing.Point(20, 120)
		Me._lblUnitConfigValue_4.Name = "_lblUnitConfigValue_4"
		Me._lblUnitConfigValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_4.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_4.TabIndex = 411
		Me._lblUnitConfigValue_4.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_4
		'
		Me._lblUnitConfigName_4.AutoSize = True
		Me._lblUnitConfigName_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_4, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_4, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_4, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_4, Nothing)
		Me._lblUnitConfigName_4.Location = New System.Drawing.Point(4, 120)
		Me._lblUnitConfigName_4.Name = "_lblUnitConfigName_4"
		Me._lblUnitConfigName_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_4.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_4.TabIndex = 410
		Me._lblUnitConfigName_4.Text = "4:"
		'
		'_lblUnitConfigValue_3
		'
		Me._lblUnitConfigValue_3.AutoSize = True
		Me._lblUnitConfigValue_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_3, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_3, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_3, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_3, Nothing)
		Me._lblUnitConfigValue_3.Location = New System.Drawing.Point(20, 88)
		Me._lblUnitConfigValue_3.Name = "_lblUnitConfigValue_3"
		Me._lblUnitConfigValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_3.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_3.TabIndex = 409
		Me._lblUnitConfigValue_3.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_3
		'
		Me._lblUnitConfigName_3.AutoSize = True
		Me._lblUnitConfigName_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_3, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_3, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_3, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_3, Nothing)
		Me._lblUnitConfigName_3.Location = New System.Drawing.Point(4, 88)
		Me._lblUnitConfigName_3.Name = "_lblUnitConfigName_3"
		Me._lblUnitConfigName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_3.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_3.TabIndex = 408
		Me._lblUnitConfigName_3.Text = "3:"
		'
		'_lblUnitConfigValue_2
		'
		Me._lblUnitConfigValue_2.AutoSize = True
		Me._lblUnitConfigValue_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_2, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_2, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_2, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_2, Nothing)
		Me._lblUnitConfigValue_2.Location = New System.Drawing.Point(20, 56)
		Me._lblUnitConfigValue_2.Name = "_lblUnitConfigValue_2"
		Me._lblUnitConfigValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_2.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_2.TabIndex = 407
		Me._lblUnitConfigValue_2.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_2
		'
		Me._lblUnitConfigName_2.AutoSize = True
		Me._lblUnitConfigName_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_2, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_2, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_2, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_2, Nothing)
		Me._lblUnitConfigName_2.Location = New System.Drawing.Point(4, 56)
		Me._lblUnitConfigName_2.Name = "_lblUnitConfigName_2"
		Me._lblUnitConfigName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_2.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_2.TabIndex = 406
		Me._lblUnitConfigName_2.Text = "2:"
		'
		'_lblUnitConfigValue_1
		'
		Me._lblUnitConfigValue_1.AutoSize = True
		Me._lblUnitConfigValue_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_1, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_1, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_1, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_1, Nothing)
		Me._lblUnitConfigValue_1.Location = New System.Drawing.Point(20, 24)
		Me._lblUnitConfigValue_1.Name = "_lblUnitConfigValue_1"
		Me._lblUnitConfigValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_1.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_1.TabIndex = 405
		Me._lblUnitConfigValue_1.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_1
		'
		Me._lblUnitConfigName_1.AutoSize = True
		Me._lblUnitConfigName_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_1, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_1, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_1, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_1, Nothing)
		Me._lblUnitConfigName_1.Location = New System.Drawing.Point(4, 24)
		Me._lblUnitConfigName_1.Name = "_lblUnitConfigName_1"
		Me._lblUnitConfigName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_1.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_1.TabIndex = 404
		Me._lblUnitConfigName_1.Text = "1:"
		'
		'_lblUnitConfigValue_15
		'
		Me._lblUnitConfigValue_15.AutoSize = True
		Me._lblUnitConfigValue_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_15, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_15, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_15, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_15, Nothing)
		Me._lblUnitConfigValue_15.Location = New System.Drawing.Point(20, 280)
		Me._lblUnitConfigValue_15.MaximumSize = New System.Drawing.Size(150, 0)
		Me._lblUnitConfigValue_15.Name = "_lblUnitConfigValue_15"
		Me._lblUnitConfigValue_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_15.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_15.TabIndex = 403
		Me._lblUnitConfigValue_15.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_15
		'
		Me._lblUnitConfigName_15.AutoSize = True
		Me._lblUnitConfigName_15.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_15, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_15, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_15, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_15, Nothing)
		Me._lblUnitConfigName_15.Location = New System.Drawing.Point(4, 280)
		Me._lblUnitConfigName_15.Name = "_lblUnitConfigName_15"
		Me._lblUnitConfigName_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_15.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_15.TabIndex = 402
		Me._lblUnitConfigName_15.Text = "9:"
		'
		'_fraUnitConfig_1
		'
		Me._fraUnitConfig_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraUnitConfig_1.Controls.Add(Me._lblUnitConfigValue_10)
		Me._fraUnitConfig_1.Controls.Add(Me._lblUnitConfigName_10)
		Me._fraUnitConfig_1.Controls.Add(Me._lblUnitConfigValue_9)
		Me._fraUnitConfig_1.Controls.Add(Me._lblUnitConfigName_9)
		Me._fraUnitConfig_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me._fraUnitConfig_1, Nothing)
		Me._fraUnitConfig_1.Location = New System.Drawing.Point(392, 3)
		Me._fraUnitConfig_1.Name = "_fraUnitConfig_1"
		Me._fraUnitConfig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraUnitConfig_1.Size = New System.Drawing.Size(217, 82)
		Me._fraUnitConfig_1.TabIndex = 396
		Me._fraUnitConfig_1.TabStop = False
		Me._fraUnitConfig_1.Text = "Analogausgänge"
		'
		'_lblUnitConfigValue_10
		'
		Me._lblUnitConfigValue_10.AutoSize = True
		Me._lblUnitConfigValue_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_10, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_10, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_10, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_10, Nothing)
		Me._lblUnitConfigValue_10.Location = New System.Drawing.Point(20, 56)
		Me._lblUnitConfigValue_10.Name = "_lblUnitConfigValue_10"
		Me._lblUnitConfigValue_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_10.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_10.TabIndex = 400
		Me._lblUnitConfigValue_10.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_10
		'
		Me._lblUnitConfigName_10.AutoSize = True
		Me._lblUnitConfigName_10.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_10, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_10, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_10, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_10, Nothing)
		Me._lblUnitConfigName_10.Location = New System.Drawing.Point(4, 56)
		Me._lblUnitConfigName_10.Name = "_lblUnitConfigName_10"
		Me._lblUnitConfigName_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_10.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_10.TabIndex = 399
		Me._lblUnitConfigName_10.Text = "2:"
		'
		'_lblUnitConfigValue_9
		'
		Me._lblUnitConfigValue_9.AutoSize = True
		Me._lblUnitConfigValue_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigValue_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigValue_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigValue_9, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigValue_9, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigValue_9, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigValue_9, Nothing)
		Me._lblUnitConfigValue_9.Location = New System.Drawing.Point(20, 24)
		Me._lblUnitConfigValue_9.Name = "_lblUnitConfigValue_9"
		Me._lblUnitConfigValue_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigValue_9.Size = New System.Drawing.Size(99, 13)
		Me._lblUnitConfigValue_9.TabIndex = 398
		Me._lblUnitConfigValue_9.Text = "Spannungseingang"
		'
		'_lblUnitConfigName_9
		'
		Me._lblUnitConfigName_9.AutoSize = True
		Me._lblUnitConfigName_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblUnitConfigName_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblUnitConfigName_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me._lblUnitConfigName_9, Nothing)
		Me.lblHWConfig.SetIndex(Me._lblUnitConfigName_9, Nothing)
		Me.lblUnitConfigName.SetIndex(Me._lblUnitConfigName_9, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me._lblUnitConfigName_9, Nothing)
		Me._lblUnitConfigName_9.Location = New System.Drawing.Point(4, 24)
		Me._lblUnitConfigName_9.Name = "_lblUnitConfigName_9"
		Me._lblUnitConfigName_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblUnitConfigName_9.Size = New System.Drawing.Size(16, 13)
		Me._lblUnitConfigName_9.TabIndex = 397
		Me._lblUnitConfigName_9.Text = "1:"
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(512, 404)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(109, 21)
		Me.cmdOk.TabIndex = 116
		Me.cmdOk.Text = "Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'cmdPrint
		'
		Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Location = New System.Drawing.Point(409, 404)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(97, 21)
		Me.cmdPrint.TabIndex = 0
		Me.cmdPrint.Text = "Drucken"
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'tpKG
		'
		Me.tpKG.Controls.Add(Me._fraTab_1__)
		Me.HelpProvider1.SetHelpKeyword(Me.tpKG, "15121")
		Me.HelpProvider1.SetHelpNavigator(Me.tpKG, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpKG.Location = New System.Drawing.Point(2, 25)
		Me.tpKG.Name = "tpKG"
		Me.HelpProvider1.SetShowHelp(Me.tpKG, True)
		Me.tpKG.Size = New System.Drawing.Size(610, 359)
		Me.tpKG.TabIndex = 1
		Me.tpKG.Text = "Kontrollgerät"
		'
		'_fraTab_1__
		'
		Me._fraTab_1__.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_1__.Controls.Add(Me.fraEinAus)
		Me._fraTab_1__.Controls.Add(Me.fraVersion)
		Me._fraTab_1__.Controls.Add(Me.lblZalnenor)
		Me._fraTab_1__.Controls.Add(Me.picZalnenor)
		Me._fraTab_1__.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_1__.Dock = System.Windows.Forms.DockStyle.Fill
		Me._fraTab_1__.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTab.SetIndex(Me._fraTab_1__, Nothing)
		Me.picTab.SetIndex(Me._fraTab_1__, Nothing)
		Me._fraTab_1__.Location = New System.Drawing.Point(0, 0)
		Me._fraTab_1__.Name = "_fraTab_1__"
		Me._fraTab_1__.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_1__.Size = New System.Drawing.Size(610, 359)
		Me._fraTab_1__.TabIndex = 91
		Me._fraTab_1__.Tag = "0"
		Me._fraTab_1__.Text = "Kontrollgerät"
		'
		'fraEinAus
		'
		Me.fraEinAus.BackColor = System.Drawing.SystemColors.Control
		Me.fraEinAus.Controls.Add(Me.lblShowFreqInputs)
		Me.fraEinAus.Controls.Add(Me.lblFreqInputs)
		Me.fraEinAus.Controls.Add(Me.lblShowDigitalOutputs)
		Me.fraEinAus.Controls.Add(Me.lblShowPWMOutputs)
		Me.fraEinAus.Controls.Add(Me.lblShowDAOutputs)
		Me.fraEinAus.Controls.Add(Me.lblShowDigitalInputs)
		Me.fraEinAus.Controls.Add(Me.lblShowPWMInputs)
		Me.fraEinAus.Controls.Add(Me.lblShowTempInputs)
		Me.fraEinAus.Controls.Add(Me.lblShowADInputs)
		Me.fraEinAus.Controls.Add(Me.lblDigitalOutputs)
		Me.fraEinAus.Controls.Add(Me.lblPWMOutputs)
		Me.fraEinAus.Controls.Add(Me.lblDAOutputs)
		Me.fraEinAus.Controls.Add(Me.lblDigitalInputs)
		Me.fraEinAus.Controls.Add(Me.lblPWMInputs)
		Me.fraEinAus.Controls.Add(Me.lblTempInputs)
		Me.fraEinAus.Controls.Add(Me.lblADInputs)
		Me.fraEinAus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me.fraEinAus, Nothing)
		Me.fraEinAus.Location = New System.Drawing.Point(30, 8)
		Me.fraEinAus.Name = "fraEinAus"
		Me.fraEinAus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraEinAus.Size = New System.Drawing.Size(264, 293)
		Me.fraEinAus.TabIndex = 101
		Me.fraEinAus.TabStop = False
		Me.fraEinAus.Text = "Ein- und Ausgänge"
		'
		'lblShowFreqInputs
		'
		Me.lblShowHWConfig.SetIndex(Me.lblShowFreqInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowFreqInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowFreqInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowFreqInputs, Nothing)
		Me.lblShowFreqInputs.Location = New System.Drawing.Point(191, 143)
		Me.lblShowFreqInputs.Name = "lblShowFreqInputs"
		Me.lblShowFreqInputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowFreqInputs.TabIndex = 117
		Me.lblShowFreqInputs.Text = "0"
		Me.lblShowFreqInputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFreqInputs
		'
		Me.lblFreqInputs.AutoSize = True
		Me.lblShowHWConfig.SetIndex(Me.lblFreqInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblFreqInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblFreqInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblFreqInputs, Nothing)
		Me.lblFreqInputs.Location = New System.Drawing.Point(16, 143)
		Me.lblFreqInputs.Name = "lblFreqInputs"
		Me.lblFreqInputs.Size = New System.Drawing.Size(102, 13)
		Me.lblFreqInputs.TabIndex = 116
		Me.lblFreqInputs.Text = "Frequenz-Eingänge:"
		'
		'lblShowDigitalOutputs
		'
		Me.lblShowDigitalOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowDigitalOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowDigitalOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowDigitalOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowDigitalOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowDigitalOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowDigitalOutputs, Nothing)
		Me.lblShowDigitalOutputs.Location = New System.Drawing.Point(191, 223)
		Me.lblShowDigitalOutputs.Name = "lblShowDigitalOutputs"
		Me.lblShowDigitalOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowDigitalOutputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowDigitalOutputs.TabIndex = 115
		Me.lblShowDigitalOutputs.Text = "0"
		Me.lblShowDigitalOutputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowPWMOutputs
		'
		Me.lblShowPWMOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowPWMOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowPWMOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowPWMOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowPWMOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowPWMOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowPWMOutputs, Nothing)
		Me.lblShowPWMOutputs.Location = New System.Drawing.Point(191, 195)
		Me.lblShowPWMOutputs.Name = "lblShowPWMOutputs"
		Me.lblShowPWMOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowPWMOutputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowPWMOutputs.TabIndex = 114
		Me.lblShowPWMOutputs.Text = "0"
		Me.lblShowPWMOutputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowDAOutputs
		'
		Me.lblShowDAOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowDAOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowDAOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowDAOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowDAOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowDAOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowDAOutputs, Nothing)
		Me.lblShowDAOutputs.Location = New System.Drawing.Point(191, 167)
		Me.lblShowDAOutputs.Name = "lblShowDAOutputs"
		Me.lblShowDAOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowDAOutputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowDAOutputs.TabIndex = 113
		Me.lblShowDAOutputs.Text = "0"
		Me.lblShowDAOutputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowDigitalInputs
		'
		Me.lblShowDigitalInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowDigitalInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowDigitalInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowDigitalInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowDigitalInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowDigitalInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowDigitalInputs, Nothing)
		Me.lblShowDigitalInputs.Location = New System.Drawing.Point(191, 116)
		Me.lblShowDigitalInputs.Name = "lblShowDigitalInputs"
		Me.lblShowDigitalInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowDigitalInputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowDigitalInputs.TabIndex = 112
		Me.lblShowDigitalInputs.Text = "0"
		Me.lblShowDigitalInputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowPWMInputs
		'
		Me.lblShowPWMInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowPWMInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowPWMInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowPWMInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowPWMInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowPWMInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowPWMInputs, Nothing)
		Me.lblShowPWMInputs.Location = New System.Drawing.Point(191, 88)
		Me.lblShowPWMInputs.Name = "lblShowPWMInputs"
		Me.lblShowPWMInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowPWMInputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowPWMInputs.TabIndex = 111
		Me.lblShowPWMInputs.Text = "0"
		Me.lblShowPWMInputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowTempInputs
		'
		Me.lblShowTempInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowTempInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowTempInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowTempInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowTempInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowTempInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowTempInputs, Nothing)
		Me.lblShowTempInputs.Location = New System.Drawing.Point(191, 60)
		Me.lblShowTempInputs.Name = "lblShowTempInputs"
		Me.lblShowTempInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowTempInputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowTempInputs.TabIndex = 110
		Me.lblShowTempInputs.Text = "0"
		Me.lblShowTempInputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowADInputs
		'
		Me.lblShowADInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowADInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowADInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowADInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowADInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowADInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowADInputs, Nothing)
		Me.lblShowADInputs.Location = New System.Drawing.Point(191, 32)
		Me.lblShowADInputs.Name = "lblShowADInputs"
		Me.lblShowADInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowADInputs.Size = New System.Drawing.Size(32, 13)
		Me.lblShowADInputs.TabIndex = 109
		Me.lblShowADInputs.Text = "0"
		Me.lblShowADInputs.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblDigitalOutputs
		'
		Me.lblDigitalOutputs.AutoSize = True
		Me.lblDigitalOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblDigitalOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDigitalOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblDigitalOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblDigitalOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblDigitalOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblDigitalOutputs, Nothing)
		Me.lblDigitalOutputs.Location = New System.Drawing.Point(16, 223)
		Me.lblDigitalOutputs.Name = "lblDigitalOutputs"
		Me.lblDigitalOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDigitalOutputs.Size = New System.Drawing.Size(90, 13)
		Me.lblDigitalOutputs.TabIndex = 108
		Me.lblDigitalOutputs.Text = "Digital-Ausgänge:"
		'
		'lblPWMOutputs
		'
		Me.lblPWMOutputs.AutoSize = True
		Me.lblPWMOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblPWMOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPWMOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblPWMOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblPWMOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblPWMOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblPWMOutputs, Nothing)
		Me.lblPWMOutputs.Location = New System.Drawing.Point(16, 195)
		Me.lblPWMOutputs.Name = "lblPWMOutputs"
		Me.lblPWMOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPWMOutputs.Size = New System.Drawing.Size(88, 13)
		Me.lblPWMOutputs.TabIndex = 107
		Me.lblPWMOutputs.Text = "PWM-Ausgänge:"
		'
		'lblDAOutputs
		'
		Me.lblDAOutputs.AutoSize = True
		Me.lblDAOutputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblDAOutputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDAOutputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblDAOutputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblDAOutputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblDAOutputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblDAOutputs, Nothing)
		Me.lblDAOutputs.Location = New System.Drawing.Point(16, 167)
		Me.lblDAOutputs.Name = "lblDAOutputs"
		Me.lblDAOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDAOutputs.Size = New System.Drawing.Size(150, 13)
		Me.lblDAOutputs.TabIndex = 106
		Me.lblDAOutputs.Text = "Strom-/Spannungs-Ausgänge:"
		'
		'lblDigitalInputs
		'
		Me.lblDigitalInputs.AutoSize = True
		Me.lblDigitalInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblDigitalInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDigitalInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblDigitalInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblDigitalInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblDigitalInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblDigitalInputs, Nothing)
		Me.lblDigitalInputs.Location = New System.Drawing.Point(16, 116)
		Me.lblDigitalInputs.Name = "lblDigitalInputs"
		Me.lblDigitalInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDigitalInputs.Size = New System.Drawing.Size(87, 13)
		Me.lblDigitalInputs.TabIndex = 105
		Me.lblDigitalInputs.Text = "Digital-Eingänge:"
		'
		'lblPWMInputs
		'
		Me.lblPWMInputs.AutoSize = True
		Me.lblPWMInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblPWMInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPWMInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblPWMInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblPWMInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblPWMInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblPWMInputs, Nothing)
		Me.lblPWMInputs.Location = New System.Drawing.Point(16, 88)
		Me.lblPWMInputs.Name = "lblPWMInputs"
		Me.lblPWMInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPWMInputs.Size = New System.Drawing.Size(85, 13)
		Me.lblPWMInputs.TabIndex = 104
		Me.lblPWMInputs.Text = "PWM-Eingänge:"
		'
		'lblTempInputs
		'
		Me.lblTempInputs.AutoSize = True
		Me.lblTempInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblTempInputs.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.lblTempInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblTempInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblTempInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblTempInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblTempInputs, Nothing)
		Me.lblTempInputs.Location = New System.Drawing.Point(16, 60)
		Me.lblTempInputs.Name = "lblTempInputs"
		Me.lblTempInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempInputs.Size = New System.Drawing.Size(108, 13)
		Me.lblTempInputs.TabIndex = 103
		Me.lblTempInputs.Text = "Temperatureingänge:"
		'
		'lblADInputs
		'
		Me.lblADInputs.AutoSize = True
		Me.lblADInputs.BackColor = System.Drawing.SystemColors.Control
		Me.lblADInputs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblADInputs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblADInputs, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblADInputs, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblADInputs, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblADInputs, Nothing)
		Me.lblADInputs.Location = New System.Drawing.Point(16, 32)
		Me.lblADInputs.Name = "lblADInputs"
		Me.lblADInputs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblADInputs.Size = New System.Drawing.Size(147, 13)
		Me.lblADInputs.TabIndex = 102
		Me.lblADInputs.Text = "Strom-/Spannungs-Eingänge:"
		'
		'fraVersion
		'
		Me.fraVersion.BackColor = System.Drawing.SystemColors.Control
		Me.fraVersion.Controls.Add(Me.lblShowBootSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblBootSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblShowUserSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblUserSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblGovSystem)
		Me.fraVersion.Controls.Add(Me.lblSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblHardVersion)
		Me.fraVersion.Controls.Add(Me.lblSerialNumber)
		Me.fraVersion.Controls.Add(Me.lblShowGovSystem)
		Me.fraVersion.Controls.Add(Me.lblShowHardVersion)
		Me.fraVersion.Controls.Add(Me.lblShowSoftVersion)
		Me.fraVersion.Controls.Add(Me.lblShowSerialNumber)
		Me.fraVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUnitConfig.SetIndex(Me.fraVersion, Nothing)
		Me.fraVersion.Location = New System.Drawing.Point(304, 96)
		Me.fraVersion.Name = "fraVersion"
		Me.fraVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraVersion.Size = New System.Drawing.Size(264, 205)
		Me.fraVersion.TabIndex = 90
		Me.fraVersion.TabStop = False
		Me.fraVersion.Text = "Version"
		'
		'lblShowBootSoftVersion
		'
		Me.lblShowBootSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowBootSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowBootSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowBootSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowBootSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowBootSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowBootSoftVersion, Nothing)
		Me.lblShowBootSoftVersion.Location = New System.Drawing.Point(141, 111)
		Me.lblShowBootSoftVersion.Name = "lblShowBootSoftVersion"
		Me.lblShowBootSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowBootSoftVersion.Size = New System.Drawing.Size(117, 13)
		Me.lblShowBootSoftVersion.TabIndex = 388
		Me.lblShowBootSoftVersion.Text = "Software"
		Me.lblShowBootSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblBootSoftVersion
		'
		Me.lblBootSoftVersion.AutoSize = True
		Me.lblBootSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblBootSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBootSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblBootSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblBootSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblBootSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblBootSoftVersion, Nothing)
		Me.lblBootSoftVersion.Location = New System.Drawing.Point(20, 112)
		Me.lblBootSoftVersion.MaximumSize = New System.Drawing.Size(110, 0)
		Me.lblBootSoftVersion.Name = "lblBootSoftVersion"
		Me.lblBootSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBootSoftVersion.Size = New System.Drawing.Size(95, 13)
		Me.lblBootSoftVersion.TabIndex = 387
		Me.lblBootSoftVersion.Text = "Bootloaderversion:"
		'
		'lblShowUserSoftVersion
		'
		Me.lblShowUserSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowUserSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowUserSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowUserSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowUserSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowUserSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowUserSoftVersion, Nothing)
		Me.lblShowUserSoftVersion.Location = New System.Drawing.Point(153, 140)
		Me.lblShowUserSoftVersion.Name = "lblShowUserSoftVersion"
		Me.lblShowUserSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowUserSoftVersion.Size = New System.Drawing.Size(105, 13)
		Me.lblShowUserSoftVersion.TabIndex = 100
		Me.lblShowUserSoftVersion.Text = "User-Software"
		Me.lblShowUserSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUserSoftVersion
		'
		Me.lblUserSoftVersion.AutoSize = True
		Me.lblUserSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblUserSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblUserSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblUserSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblUserSoftVersion, Nothing)
		Me.lblUserSoftVersion.Location = New System.Drawing.Point(20, 140)
		Me.lblUserSoftVersion.Name = "lblUserSoftVersion"
		Me.lblUserSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserSoftVersion.Size = New System.Drawing.Size(111, 13)
		Me.lblUserSoftVersion.TabIndex = 99
		Me.lblUserSoftVersion.Text = "User-Softwareversion:"
		'
		'lblGovSystem
		'
		Me.lblGovSystem.AutoSize = True
		Me.lblGovSystem.BackColor = System.Drawing.SystemColors.Control
		Me.lblGovSystem.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGovSystem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblGovSystem, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblGovSystem, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblGovSystem, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblGovSystem, Nothing)
		Me.lblGovSystem.Location = New System.Drawing.Point(20, 28)
		Me.lblGovSystem.Name = "lblGovSystem"
		Me.lblGovSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGovSystem.Size = New System.Drawing.Size(44, 13)
		Me.lblGovSystem.TabIndex = 98
		Me.lblGovSystem.Text = "System:"
		'
		'lblSoftVersion
		'
		Me.lblSoftVersion.AutoSize = True
		Me.lblSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblSoftVersion, Nothing)
		Me.lblSoftVersion.Location = New System.Drawing.Point(20, 84)
		Me.lblSoftVersion.Name = "lblSoftVersion"
		Me.lblSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSoftVersion.Size = New System.Drawing.Size(86, 13)
		Me.lblSoftVersion.TabIndex = 97
		Me.lblSoftVersion.Text = "Softwareversion:"
		'
		'lblHardVersion
		'
		Me.lblHardVersion.AutoSize = True
		Me.lblHardVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblHardVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHardVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblHardVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblHardVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblHardVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblHardVersion, Nothing)
		Me.lblHardVersion.Location = New System.Drawing.Point(20, 56)
		Me.lblHardVersion.Name = "lblHardVersion"
		Me.lblHardVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHardVersion.Size = New System.Drawing.Size(90, 13)
		Me.lblHardVersion.TabIndex = 96
		Me.lblHardVersion.Text = "Hardwareversion:"
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.ForeColor = System.Drawing.Color.Black
		Me.lblShowHWConfig.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblSerialNumber.Location = New System.Drawing.Point(20, 164)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(77, 13)
		Me.lblSerialNumber.TabIndex = 95
		Me.lblSerialNumber.Text = "Seriennummer:"
		'
		'lblShowGovSystem
		'
		Me.lblShowGovSystem.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowGovSystem.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowGovSystem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowGovSystem, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowGovSystem, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowGovSystem, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowGovSystem, Nothing)
		Me.lblShowGovSystem.Location = New System.Drawing.Point(70, 28)
		Me.lblShowGovSystem.Name = "lblShowGovSystem"
		Me.lblShowGovSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowGovSystem.Size = New System.Drawing.Size(188, 15)
		Me.lblShowGovSystem.TabIndex = 94
		Me.lblShowGovSystem.Text = "Typ"
		Me.lblShowGovSystem.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowHardVersion
		'
		Me.lblShowHardVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowHardVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowHardVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowHardVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowHardVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowHardVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowHardVersion, Nothing)
		Me.lblShowHardVersion.Location = New System.Drawing.Point(135, 55)
		Me.lblShowHardVersion.Name = "lblShowHardVersion"
		Me.lblShowHardVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowHardVersion.Size = New System.Drawing.Size(123, 13)
		Me.lblShowHardVersion.TabIndex = 93
		Me.lblShowHardVersion.Text = "Hardware"
		Me.lblShowHardVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowSoftVersion
		'
		Me.lblShowSoftVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowSoftVersion, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowSoftVersion, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowSoftVersion, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowSoftVersion, Nothing)
		Me.lblShowSoftVersion.Location = New System.Drawing.Point(138, 84)
		Me.lblShowSoftVersion.Name = "lblShowSoftVersion"
		Me.lblShowSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowSoftVersion.Size = New System.Drawing.Size(120, 13)
		Me.lblShowSoftVersion.TabIndex = 92
		Me.lblShowSoftVersion.Text = "Software"
		Me.lblShowSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblShowSerialNumber
		'
		Me.lblShowSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblShowSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblShowSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblShowSerialNumber, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblShowSerialNumber, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblShowSerialNumber, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblShowSerialNumber, Nothing)
		Me.lblShowSerialNumber.Location = New System.Drawing.Point(144, 164)
		Me.lblShowSerialNumber.Name = "lblShowSerialNumber"
		Me.lblShowSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblShowSerialNumber.Size = New System.Drawing.Size(114, 13)
		Me.lblShowSerialNumber.TabIndex = 91
		Me.lblShowSerialNumber.Text = "Nummer"
		Me.lblShowSerialNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblZalnenor
		'
		Me.lblZalnenor.AutoSize = True
		Me.lblZalnenor.BackColor = System.Drawing.SystemColors.Control
		Me.lblZalnenor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZalnenor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblShowHWConfig.SetIndex(Me.lblZalnenor, Nothing)
		Me.lblHWConfig.SetIndex(Me.lblZalnenor, Nothing)
		Me.lblUnitConfigName.SetIndex(Me.lblZalnenor, Nothing)
		Me.lblUnitConfigValue.SetIndex(Me.lblZalnenor, Nothing)
		Me.lblZalnenor.Location = New System.Drawing.Point(396, 68)
		Me.lblZalnenor.Name = "lblZalnenor"
		Me.lblZalnenor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZalnenor.Size = New System.Drawing.Size(139, 13)
		Me.lblZalnenor.TabIndex = 437
		Me.lblZalnenor.Text = "Zalnenor GmbH && Co. KG"
		Me.lblZalnenor.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'picZalnenor
		'
		Me.picZalnenor.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.picZalnenor.BackColor = System.Drawing.SystemColors.Control
		Me.picZalnenor.Cursor = System.Windows.Forms.Cursors.Default
		Me.picZalnenor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picZalnenor.Image = CType(resources.GetObject("picZalnenor.Image"), System.Drawing.Image)
		Me.picZalnenor.Location = New System.Drawing.Point(307, 10)
		Me.picZalnenor.Name = "picZalnenor"
		Me.picZalnenor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picZalnenor.Size = New System.Drawing.Size(234, 75)
		Me.picZalnenor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.picZalnenor.TabIndex = 438
		Me.picZalnenor.TabStop = False
		'
		'tpSensoren
		'
		Me.tpSensoren.Controls.Add(Me.FlxSensoren)
		Me.HelpProvider1.SetHelpKeyword(Me.tpSensoren, "15122")
		Me.HelpProvider1.SetHelpNavigator(Me.tpSensoren, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpSensoren.Location = New System.Drawing.Point(2, 25)
		Me.tpSensoren.Name = "tpSensoren"
		Me.HelpProvider1.SetShowHelp(Me.tpSensoren, True)
		Me.tpSensoren.Size = New System.Drawing.Size(610, 359)
		Me.tpSensoren.TabIndex = 9
		Me.tpSensoren.Text = "Sensoren"
		'
		'FlxSensoren
		'
		Me.FlxSensoren.BackColor = System.Drawing.SystemColors.Control
		Me.FlxSensoren.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxSensoren.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.FlxSensoren.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxSensoren.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxSensoren.Location = New System.Drawing.Point(0, 0)
		Me.FlxSensoren.Name = "FlxSensoren"
		Me.FlxSensoren.Rows.DefaultSize = 19
		Me.FlxSensoren.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxSensoren.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxSensoren.Size = New System.Drawing.Size(610, 359)
		Me.FlxSensoren.StyleInfo = resources.GetString("FlxSensoren.StyleInfo")
		Me.FlxSensoren.TabIndex = 0
		'
		'tpSwitch
		'
		Me.tpSwitch.Controls.Add(Me.FlxSchalter)
		Me.HelpProvider1.SetHelpKeyword(Me.tpSwitch, "15123")
		Me.HelpProvider1.SetHelpNavigator(Me.tpSwitch, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpSwitch.Location = New System.Drawing.Point(2, 25)
		Me.tpSwitch.Name = "tpSwitch"
		Me.HelpProvider1.SetShowHelp(Me.tpSwitch, True)
		Me.tpSwitch.Size = New System.Drawing.Size(610, 359)
		Me.tpSwitch.TabIndex = 10
		Me.tpSwitch.Text = "Schalterfunktionen"
		'
		'FlxSchalter
		'
		Me.FlxSchalter.BackColor = System.Drawing.SystemColors.Control
		Me.FlxSchalter.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxSchalter.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.FlxSchalter.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxSchalter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxSchalter.Location = New System.Drawing.Point(0, 0)
		Me.FlxSchalter.Name = "FlxSchalter"
		Me.FlxSchalter.Rows.DefaultSize = 19
		Me.FlxSchalter.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxSchalter.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxSchalter.Size = New System.Drawing.Size(610, 359)
		Me.FlxSchalter.StyleInfo = resources.GetString("FlxSchalter.StyleInfo")
		Me.FlxSchalter.TabIndex = 1
		'
		'tpHW
		'
		Me.tpHW.Controls.Add(Me.fraHWConfig)
		Me.tpHW.Controls.Add(Me._fraUnitConfig_0)
		Me.tpHW.Controls.Add(Me._fraUnitConfig_3)
		Me.tpHW.Controls.Add(Me.fraHWIdent)
		Me.tpHW.Controls.Add(Me._fraUnitConfig_1)
		Me.tpHW.Controls.Add(Me._fraUnitConfig_2)
		Me.HelpProvider1.SetHelpKeyword(Me.tpHW, "15124")
		Me.HelpProvider1.SetHelpNavigator(Me.tpHW, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpHW.Location = New System.Drawing.Point(2, 25)
		Me.tpHW.Name = "tpHW"
		Me.HelpProvider1.SetShowHelp(Me.tpHW, True)
		Me.tpHW.Size = New System.Drawing.Size(610, 359)
		Me.tpHW.TabIndex = 11
		Me.tpHW.Text = "HW-Identifikation"
		'
		'tpAI
		'
		Me.tpAI.Controls.Add(Me.FlxADChannel)
		Me.HelpProvider1.SetHelpKeyword(Me.tpAI, "15125")
		Me.HelpProvider1.SetHelpNavigator(Me.tpAI, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpAI.Location = New System.Drawing.Point(2, 25)
		Me.tpAI.Name = "tpAI"
		Me.HelpProvider1.SetShowHelp(Me.tpAI, True)
		Me.tpAI.Size = New System.Drawing.Size(610, 359)
		Me.tpAI.TabIndex = 12
		Me.tpAI.Text = "Analoge/PWM-Eingänge"
		'
		'FlxADChannel
		'
		Me.FlxADChannel.BackColor = System.Drawing.SystemColors.Control
		Me.FlxADChannel.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxADChannel.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.FlxADChannel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxADChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxADChannel.Location = New System.Drawing.Point(0, 0)
		Me.FlxADChannel.Name = "FlxADChannel"
		Me.FlxADChannel.Rows.DefaultSize = 19
		Me.FlxADChannel.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxADChannel.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxADChannel.Size = New System.Drawing.Size(610, 359)
		Me.FlxADChannel.StyleInfo = resources.GetString("FlxADChannel.StyleInfo")
		Me.FlxADChannel.TabIndex = 1
		'
		'tpAO
		'
		Me.tpAO.Controls.Add(Me.flxDAChannel)
		Me.HelpProvider1.SetHelpKeyword(Me.tpAO, "15126")
		Me.HelpProvider1.SetHelpNavigator(Me.tpAO, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpAO.Location = New System.Drawing.Point(2, 25)
		Me.tpAO.Name = "tpAO"
		Me.HelpProvider1.SetShowHelp(Me.tpAO, True)
		Me.tpAO.Size = New System.Drawing.Size(610, 359)
		Me.tpAO.TabIndex = 13
		Me.tpAO.Text = "Analoge/PWM-Ausgänge"
		'
		'flxDAChannel
		'
		Me.flxDAChannel.BackColor = System.Drawing.SystemColors.Control
		Me.flxDAChannel.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.flxDAChannel.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.flxDAChannel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxDAChannel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.flxDAChannel.Location = New System.Drawing.Point(0, 0)
		Me.flxDAChannel.Name = "flxDAChannel"
		Me.flxDAChannel.Rows.DefaultSize = 19
		Me.flxDAChannel.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.flxDAChannel.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.flxDAChannel.Size = New System.Drawing.Size(610, 359)
		Me.flxDAChannel.StyleInfo = resources.GetString("flxDAChannel.StyleInfo")
		Me.flxDAChannel.TabIndex = 2
		'
		'tpDI
		'
		Me.tpDI.Controls.Add(Me.FlxDigitalIn)
		Me.HelpProvider1.SetHelpKeyword(Me.tpDI, "15127")
		Me.HelpProvider1.SetHelpNavigator(Me.tpDI, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpDI.Location = New System.Drawing.Point(2, 25)
		Me.tpDI.Name = "tpDI"
		Me.HelpProvider1.SetShowHelp(Me.tpDI, True)
		Me.tpDI.Size = New System.Drawing.Size(610, 359)
		Me.tpDI.TabIndex = 14
		Me.tpDI.Text = "Schalteingänge"
		'
		'FlxDigitalIn
		'
		Me.FlxDigitalIn.BackColor = System.Drawing.SystemColors.Control
		Me.FlxDigitalIn.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxDigitalIn.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.FlxDigitalIn.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxDigitalIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxDigitalIn.Location = New System.Drawing.Point(0, 0)
		Me.FlxDigitalIn.Name = "FlxDigitalIn"
		Me.FlxDigitalIn.Rows.DefaultSize = 19
		Me.FlxDigitalIn.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxDigitalIn.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxDigitalIn.Size = New System.Drawing.Size(610, 359)
		Me.FlxDigitalIn.StyleInfo = resources.GetString("FlxDigitalIn.StyleInfo")
		Me.FlxDigitalIn.TabIndex = 3
		'
		'tptDo
		'
		Me.tptDo.Controls.Add(Me.FlxDigitalOut)
		Me.HelpProvider1.SetHelpKeyword(Me.tptDo, "15128")
		Me.HelpProvider1.SetHelpNavigator(Me.tptDo, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tptDo.Location = New System.Drawing.Point(2, 25)
		Me.tptDo.Name = "tptDo"
		Me.HelpProvider1.SetShowHelp(Me.tptDo, True)
		Me.tptDo.Size = New System.Drawing.Size(610, 359)
		Me.tptDo.TabIndex = 7
		Me.tptDo.Text = "Schaltausgänge"
		'
		'FlxDigitalOut
		'
		Me.FlxDigitalOut.BackColor = System.Drawing.SystemColors.Control
		Me.FlxDigitalOut.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxDigitalOut.ColumnInfo = "10,1,0,0,0,95,Columns:1{Style:""Margins:1, 0, 0, 0;TextEffect:Flat;TextDirection:" & _
	"Normal;Trimming:None;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.FlxDigitalOut.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxDigitalOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxDigitalOut.Location = New System.Drawing.Point(0, 0)
		Me.FlxDigitalOut.Name = "FlxDigitalOut"
		Me.FlxDigitalOut.Rows.DefaultSize = 19
		Me.FlxDigitalOut.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxDigitalOut.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxDigitalOut.Size = New System.Drawing.Size(610, 359)
		Me.FlxDigitalOut.StyleInfo = resources.GetString("FlxDigitalOut.StyleInfo")
		Me.FlxDigitalOut.TabIndex = 4
		'
		'tabControlUnit
		'
		Me.tabControlUnit.Controls.Add(Me.tpKG)
		Me.tabControlUnit.Controls.Add(Me.tpSensoren)
		Me.tabControlUnit.Controls.Add(Me.tpSwitch)
		Me.tabControlUnit.Controls.Add(Me.tpHW)
		Me.tabControlUnit.Controls.Add(Me.tpAI)
		Me.tabControlUnit.Controls.Add(Me.tpAO)
		Me.tabControlUnit.Controls.Add(Me.tpDI)
		Me.tabControlUnit.Controls.Add(Me.tptDo)
		Me.tabControlUnit.Location = New System.Drawing.Point(5, 12)
		Me.tabControlUnit.Name = "tabControlUnit"
		Me.tabControlUnit.Size = New System.Drawing.Size(614, 386)
		Me.tabControlUnit.TabIndex = 458
		Me.tabControlUnit.TabsSpacing = 0
		Me.tabControlUnit.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
		Me.tabControlUnit.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
		Me.tabControlUnit.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
		'
		'frmGovernorInfo
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(627, 428)
		Me.Controls.Add(Me.tabControlUnit)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdPrint)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProvider1.SetHelpKeyword(Me, "15120")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(86, 249)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmGovernorInfo"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Information Kontrollgerät"
		Me.fraHWIdent.ResumeLayout(False)
		Me.fraHWIdent.PerformLayout()
		Me.fraHWConfig.ResumeLayout(False)
		Me.fraHWConfig.PerformLayout()
		Me.fraHWConfig1.ResumeLayout(False)
		Me.fraHWConfig1.PerformLayout()
		Me._fraUnitConfig_0.ResumeLayout(False)
		Me._fraUnitConfig_0.PerformLayout()
		Me._fraUnitConfig_3.ResumeLayout(False)
		Me._fraUnitConfig_3.PerformLayout()
		Me._fraUnitConfig_2.ResumeLayout(False)
		Me._fraUnitConfig_2.PerformLayout()
		Me._fraUnitConfig_1.ResumeLayout(False)
		Me._fraUnitConfig_1.PerformLayout()
		Me.tpKG.ResumeLayout(False)
		Me._fraTab_1__.ResumeLayout(False)
		Me._fraTab_1__.PerformLayout()
		Me.fraEinAus.ResumeLayout(False)
		Me.fraEinAus.PerformLayout()
		Me.fraVersion.ResumeLayout(False)
		Me.fraVersion.PerformLayout()
		CType(Me.picZalnenor, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpSensoren.ResumeLayout(False)
		CType(Me.FlxSensoren, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpSwitch.ResumeLayout(False)
		CType(Me.FlxSchalter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpHW.ResumeLayout(False)
		Me.tpAI.ResumeLayout(False)
		CType(Me.FlxADChannel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpAO.ResumeLayout(False)
		CType(Me.flxDAChannel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpDI.ResumeLayout(False)
		CType(Me.FlxDigitalIn, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tptDo.ResumeLayout(False)
		CType(Me.FlxDigitalOut, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tabControlUnit, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabControlUnit.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
