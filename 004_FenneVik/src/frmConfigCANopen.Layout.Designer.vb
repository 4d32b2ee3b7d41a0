Option Strict Off
Option Explicit On

''' <summary>
''' Creates and lays out the controls that frmConfigCANopen declares (frmConfigCANopen.vb, .designer.vb,
''' .Controls.Designer.vb, .ControlEvents.vb): four tab pages (Allgemein, RPDO, TPDO, Status), each with its _fraTab_n panel, the
''' general, supervision, EMCY and COB-ID group boxes, the PDO grids and the TPDO settings. Captions
''' come from SetLanguageText; the control arrays are filled by frmConfigCANopen_Load.
''' </summary>
Partial Friend Class frmConfigCANopen
    Inherits HwParameters.BasicForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tabCanOpenConfig = New System.Windows.Forms.TabControl()
        Me.Allgemein = New System.Windows.Forms.TabPage()
        Me._fraTab_0 = New System.Windows.Forms.Panel()
        Me.RPDO = New System.Windows.Forms.TabPage()
        Me._fraTab_1 = New System.Windows.Forms.Panel()
        Me.TPDO = New System.Windows.Forms.TabPage()
        Me._fraTab_2 = New System.Windows.Forms.Panel()
        Me.Status = New System.Windows.Forms.TabPage()
        Me._fraTab_3 = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me._fraConfigGeneral_0 = New System.Windows.Forms.GroupBox()
        Me.chkCanOpenOn = New System.Windows.Forms.CheckBox()
        Me.lblNodeNo = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_0 = New System.Windows.Forms.TextBox()
        Me.cmdSetNodeNumber = New System.Windows.Forms.Button()
        Me.lblTimeOutDelay = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_1 = New System.Windows.Forms.TextBox()
        Me.lblTimeOutDelayUnit = New System.Windows.Forms.Label()
        Me.fraBaudrate = New System.Windows.Forms.GroupBox()
        Me.lblBaudrate = New System.Windows.Forms.Label()
        Me.cmbBaudrate = New System.Windows.Forms.ComboBox()
        Me._fraConfigGeneral_3 = New System.Windows.Forms.GroupBox()
        Me.chkEMCYOn = New System.Windows.Forms.CheckBox()
        Me.lblID_EMCYProd = New System.Windows.Forms.Label()
        Me._lblID_EMCYProdUnit_0 = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_9 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_2 = New System.Windows.Forms.Label()
        Me.lblEMCYInhibitTime = New System.Windows.Forms.Label()
        Me.txtEMCYInhibitTime = New System.Windows.Forms.TextBox()
        Me.lblEMCYInhibitTimeUnit = New System.Windows.Forms.Label()
        Me._fraConfigGeneral_2 = New System.Windows.Forms.GroupBox()
        Me.fraSYNC = New System.Windows.Forms.GroupBox()
        Me.lblID_SYNCCons = New System.Windows.Forms.Label()
        Me.lblID_SYNCConsUnit = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_10 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_3 = New System.Windows.Forms.Label()
        Me.lblID_ClientSDO = New System.Windows.Forms.Label()
        Me.lblID_ClientSDOUnit = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_11 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_4 = New System.Windows.Forms.Label()
        Me.lblID_ServerSDO = New System.Windows.Forms.Label()
        Me.lblID_ServerSDOUnit = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_12 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_5 = New System.Windows.Forms.Label()
        Me._fraConfigGeneral_1 = New System.Windows.Forms.GroupBox()
        Me.chkSupervisionOn = New System.Windows.Forms.CheckBox()
        Me._optSupervisionOpt_0 = New System.Windows.Forms.RadioButton()
        Me._optSupervisionOpt_1 = New System.Windows.Forms.RadioButton()
        Me._fraSupervisionOpt_0 = New System.Windows.Forms.GroupBox()
        Me.fraNodeNo = New System.Windows.Forms.GroupBox()
        Me.lblPartnerNodeNo = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_2 = New System.Windows.Forms.TextBox()
        Me.lnbPartnerIDKennung = New System.Windows.Forms.Label()
        Me.lblHBeatConsTime = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_3 = New System.Windows.Forms.TextBox()
        Me.lblHBeatConsTimeUnit = New System.Windows.Forms.Label()
        Me.lblHBeatProdTime = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_4 = New System.Windows.Forms.TextBox()
        Me.lblHBeatProdTimeUnit = New System.Windows.Forms.Label()
        Me.lblID_HBeatCons = New System.Windows.Forms.Label()
        Me.lblID_HBeatConsUnit = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_5 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_0 = New System.Windows.Forms.Label()
        Me.lblID_HBeatProd = New System.Windows.Forms.Label()
        Me.lblID_HBeatProdUnit = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_6 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_1 = New System.Windows.Forms.Label()
        Me._fraSupervisionOpt_1 = New System.Windows.Forms.GroupBox()
        Me.lblGuardingTime = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_7 = New System.Windows.Forms.TextBox()
        Me.lblGuardingTimeUnit = New System.Windows.Forms.Label()
        Me.lblLifeTimeFactor = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_8 = New System.Windows.Forms.TextBox()
        Me.lblID_LifeTimeGuarding = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_13 = New System.Windows.Forms.TextBox()
        Me._lblNodeID_6 = New System.Windows.Forms.Label()
        Me.fraEDSFile = New System.Windows.Forms.GroupBox()
        Me._cmdEDSFile_0 = New System.Windows.Forms.Button()
        Me._cmdEDSFile_1 = New System.Windows.Forms.Button()
        Me.cmdExplPDOsFile = New System.Windows.Forms.Button()
        Me._lblChangeValues_0 = New System.Windows.Forms.Label()
        Me.fraRPDO2To4 = New System.Windows.Forms.GroupBox()
        Me.FlxGrdRPDO = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraRPDO1 = New System.Windows.Forms.GroupBox()
        Me.fraReceive = New System.Windows.Forms.GroupBox()
        Me.fraSwitchMask = New System.Windows.Forms.GroupBox()
        Me._lblSwitchMask_0 = New System.Windows.Forms.Label()
        Me._txtSwitchMask_0 = New System.Windows.Forms.TextBox()
        Me._lblSwitchMaskUnit_0 = New System.Windows.Forms.Label()
        Me._lblSwitchMask_1 = New System.Windows.Forms.Label()
        Me._txtSwitchMask_1 = New System.Windows.Forms.TextBox()
        Me._lblSwitchMaskUnit_1 = New System.Windows.Forms.Label()
        Me._lblSwitchMask_2 = New System.Windows.Forms.Label()
        Me._txtSwitchMask_2 = New System.Windows.Forms.TextBox()
        Me._lblSwitchMaskUnit_2 = New System.Windows.Forms.Label()
        Me._lblSwitchMask_3 = New System.Windows.Forms.Label()
        Me._txtSwitchMask_3 = New System.Windows.Forms.TextBox()
        Me._lblSwitchMaskUnit_3 = New System.Windows.Forms.Label()
        Me.fraSensorMask = New System.Windows.Forms.GroupBox()
        Me._lblSensorMask_0 = New System.Windows.Forms.Label()
        Me._txtSensorMask_0 = New System.Windows.Forms.TextBox()
        Me._lblSensorMaskUnit_0 = New System.Windows.Forms.Label()
        Me._lblSensorMask_1 = New System.Windows.Forms.Label()
        Me._txtSensorMask_1 = New System.Windows.Forms.TextBox()
        Me._lblSensorMaskUnit_1 = New System.Windows.Forms.Label()
        Me._lblSensorMask_2 = New System.Windows.Forms.Label()
        Me._txtSensorMask_2 = New System.Windows.Forms.TextBox()
        Me._lblSensorMaskUnit_2 = New System.Windows.Forms.Label()
        Me.cmdSwitch = New System.Windows.Forms.Button()
        Me.cmdSensor = New System.Windows.Forms.Button()
        Me.cmdBitColl = New System.Windows.Forms.Button()
        Me._lblChangeValues_1 = New System.Windows.Forms.Label()
        Me.FlxGrdTPDO = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraTPDOTel = New System.Windows.Forms.GroupBox()
        Me._lblTPDOTxType_0 = New System.Windows.Forms.Label()
        Me.cmbTPDOTxType = New System.Windows.Forms.ComboBox()
        Me._lblTPDOTxType_1 = New System.Windows.Forms.Label()
        Me.txtTPDOTxType = New System.Windows.Forms.TextBox()
        Me._lblTPDOTxType_2 = New System.Windows.Forms.Label()
        Me.fraTransmit = New System.Windows.Forms.GroupBox()
        Me.lblTPDOEvtTim = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_14 = New System.Windows.Forms.TextBox()
        Me.lblTPDOEvtTimUnit = New System.Windows.Forms.Label()
        Me.lblTPDOInhTim = New System.Windows.Forms.Label()
        Me._txtCanOpenConfig_15 = New System.Windows.Forms.TextBox()
        Me.lblTPDOInhTimUnit = New System.Windows.Forms.Label()
        Me.fraTPDOAssign = New System.Windows.Forms.GroupBox()
        Me._lblTPDOAssign_0 = New System.Windows.Forms.Label()
        Me._txtTPDOAssign_0 = New System.Windows.Forms.TextBox()
        Me._lblTPDOAssign_1 = New System.Windows.Forms.Label()
        Me._txtTPDOAssign_1 = New System.Windows.Forms.TextBox()
        Me._lblTPDOAssign_2 = New System.Windows.Forms.Label()
        Me._txtTPDOAssign_2 = New System.Windows.Forms.TextBox()
        Me._lblTPDOAssign_3 = New System.Windows.Forms.Label()
        Me._txtTPDOAssign_3 = New System.Windows.Forms.TextBox()
        Me.fraTPDOHyst = New System.Windows.Forms.GroupBox()
        Me._txtTPDOHyst_0 = New System.Windows.Forms.TextBox()
        Me._lblTPDOHystUnit_0 = New System.Windows.Forms.Label()
        Me._txtTPDOHyst_1 = New System.Windows.Forms.TextBox()
        Me._lblTPDOHystUnit_1 = New System.Windows.Forms.Label()
        Me._txtTPDOHyst_2 = New System.Windows.Forms.TextBox()
        Me._lblTPDOHystUnit_2 = New System.Windows.Forms.Label()
        Me._txtTPDOHyst_3 = New System.Windows.Forms.TextBox()
        Me._lblTPDOHystUnit_3 = New System.Windows.Forms.Label()
        Me._lblChangeValues_2 = New System.Windows.Forms.Label()
        Me.FlxGrd_Status = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtSensorMask = New TextBoxArray()
        Me.txtCanOpenConfig = New TextBoxArray()
        Me.txtTPDOHyst = New TextBoxArray()
        Me.txtTPDOAssign = New TextBoxArray()
        Me.txtSwitchMask = New TextBoxArray()
        Me.lblID_EMCYProdUnit = New LabelArray()
        Me.lblNodeID = New LabelArray()
        Me.lblSensorMask = New LabelArray()
        Me.lblSensorMaskUnit = New LabelArray()
        Me.lblSwitchMask = New LabelArray()
        Me.lblSwitchMaskUnit = New LabelArray()
        Me.lblTPDOAssign = New LabelArray()
        Me.lblTPDOHystUnit = New LabelArray()
        Me.lblTPDOTxType = New LabelArray()
        Me.optSupervisionOpt = New RadioButtonArray()
        Me.fraTab = New PanelArray()
        Me.fraConfigGeneral = New GroupBoxArray()
        Me.fraSupervisionOpt = New GroupBoxArray()
        Me.cmdEDSFile = New ButtonArray()
        Me.lblChangeValues = New LabelArray()
        Me.tabCanOpenConfig.SuspendLayout()
        Me.Allgemein.SuspendLayout()
        Me._fraTab_0.SuspendLayout()
        Me.RPDO.SuspendLayout()
        Me._fraTab_1.SuspendLayout()
        Me.TPDO.SuspendLayout()
        Me._fraTab_2.SuspendLayout()
        Me.Status.SuspendLayout()
        Me._fraTab_3.SuspendLayout()
        Me._fraConfigGeneral_0.SuspendLayout()
        Me.fraBaudrate.SuspendLayout()
        Me._fraConfigGeneral_3.SuspendLayout()
        Me._fraConfigGeneral_2.SuspendLayout()
        Me.fraSYNC.SuspendLayout()
        Me._fraConfigGeneral_1.SuspendLayout()
        Me._fraSupervisionOpt_0.SuspendLayout()
        Me.fraNodeNo.SuspendLayout()
        Me._fraSupervisionOpt_1.SuspendLayout()
        Me.fraEDSFile.SuspendLayout()
        Me.fraRPDO2To4.SuspendLayout()
        Me.fraRPDO1.SuspendLayout()
        Me.fraReceive.SuspendLayout()
        Me.fraSwitchMask.SuspendLayout()
        Me.fraSensorMask.SuspendLayout()
        Me.fraTPDOTel.SuspendLayout()
        Me.fraTransmit.SuspendLayout()
        Me.fraTPDOAssign.SuspendLayout()
        Me.fraTPDOHyst.SuspendLayout()
        CType(Me.FlxGrdRPDO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrdTPDO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxGrd_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabCanOpenConfig
        '
        Me.tabCanOpenConfig.Name = "tabCanOpenConfig"
        Me.tabCanOpenConfig.Location = New System.Drawing.Point(4, 4)
        Me.tabCanOpenConfig.Size = New System.Drawing.Size(612, 470)
        Me.Controls.Add(Me.tabCanOpenConfig)
        '
        'Allgemein
        '
        Me.Allgemein.Name = "Allgemein"
        Me.Allgemein.Text = "Allgemein"
        Me.Allgemein.UseVisualStyleBackColor = True
        Me.tabCanOpenConfig.TabPages.Add(Me.Allgemein)
        '
        '_fraTab_0
        '
        Me._fraTab_0.Name = "_fraTab_0"
        Me._fraTab_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Allgemein.Controls.Add(Me._fraTab_0)
        '
        'RPDO
        '
        Me.RPDO.Name = "RPDO"
        Me.RPDO.Text = "RPDO"
        Me.RPDO.UseVisualStyleBackColor = True
        Me.tabCanOpenConfig.TabPages.Add(Me.RPDO)
        '
        '_fraTab_1
        '
        Me._fraTab_1.Name = "_fraTab_1"
        Me._fraTab_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RPDO.Controls.Add(Me._fraTab_1)
        '
        'TPDO
        '
        Me.TPDO.Name = "TPDO"
        Me.TPDO.Text = "TPDO"
        Me.TPDO.UseVisualStyleBackColor = True
        Me.tabCanOpenConfig.TabPages.Add(Me.TPDO)
        '
        '_fraTab_2
        '
        Me._fraTab_2.Name = "_fraTab_2"
        Me._fraTab_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TPDO.Controls.Add(Me._fraTab_2)
        '
        'Status
        '
        Me.Status.Name = "Status"
        Me.Status.Text = "Status"
        Me.Status.UseVisualStyleBackColor = True
        Me.tabCanOpenConfig.TabPages.Add(Me.Status)
        '
        '_fraTab_3
        '
        Me._fraTab_3.Name = "_fraTab_3"
        Me._fraTab_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Status.Controls.Add(Me._fraTab_3)
        '
        'cmdClose
        '
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Location = New System.Drawing.Point(526, 480)
        Me.cmdClose.Size = New System.Drawing.Size(90, 26)
        Me.cmdClose.Text = "Schliessen"
        Me.Controls.Add(Me.cmdClose)
        '
        '_fraConfigGeneral_0
        '
        Me._fraConfigGeneral_0.Name = "_fraConfigGeneral_0"
        Me._fraConfigGeneral_0.Location = New System.Drawing.Point(6, 4)
        Me._fraConfigGeneral_0.Size = New System.Drawing.Size(292, 152)
        Me._fraConfigGeneral_0.Text = "Allgemein"
        Me._fraTab_0.Controls.Add(Me._fraConfigGeneral_0)
        '
        'chkCanOpenOn
        '
        Me.chkCanOpenOn.Name = "chkCanOpenOn"
        Me.chkCanOpenOn.Location = New System.Drawing.Point(10, 18)
        Me.chkCanOpenOn.Size = New System.Drawing.Size(270, 20)
        Me.chkCanOpenOn.Text = "CANopen aktiv"
        Me._fraConfigGeneral_0.Controls.Add(Me.chkCanOpenOn)
        '
        'lblNodeNo
        '
        Me.lblNodeNo.Name = "lblNodeNo"
        Me.lblNodeNo.Location = New System.Drawing.Point(10, 46)
        Me.lblNodeNo.Size = New System.Drawing.Size(180, 16)
        Me.lblNodeNo.Text = "Knotennummer"
        Me.lblNodeNo.AutoSize = False
        Me._fraConfigGeneral_0.Controls.Add(Me.lblNodeNo)
        '
        '_txtCanOpenConfig_0
        '
        Me._txtCanOpenConfig_0.Name = "_txtCanOpenConfig_0"
        Me._txtCanOpenConfig_0.Location = New System.Drawing.Point(196, 43)
        Me._txtCanOpenConfig_0.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_0.Controls.Add(Me._txtCanOpenConfig_0)
        '
        'cmdSetNodeNumber
        '
        Me.cmdSetNodeNumber.Name = "cmdSetNodeNumber"
        Me.cmdSetNodeNumber.Location = New System.Drawing.Point(256, 42)
        Me.cmdSetNodeNumber.Size = New System.Drawing.Size(26, 22)
        Me.cmdSetNodeNumber.Text = "..."
        Me.cmdSetNodeNumber.Visible = False
        Me._fraConfigGeneral_0.Controls.Add(Me.cmdSetNodeNumber)
        '
        'lblTimeOutDelay
        '
        Me.lblTimeOutDelay.Name = "lblTimeOutDelay"
        Me.lblTimeOutDelay.Location = New System.Drawing.Point(10, 72)
        Me.lblTimeOutDelay.Size = New System.Drawing.Size(180, 16)
        Me.lblTimeOutDelay.Text = "Timeout"
        Me.lblTimeOutDelay.AutoSize = False
        Me._fraConfigGeneral_0.Controls.Add(Me.lblTimeOutDelay)
        '
        '_txtCanOpenConfig_1
        '
        Me._txtCanOpenConfig_1.Name = "_txtCanOpenConfig_1"
        Me._txtCanOpenConfig_1.Location = New System.Drawing.Point(196, 69)
        Me._txtCanOpenConfig_1.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_0.Controls.Add(Me._txtCanOpenConfig_1)
        '
        'lblTimeOutDelayUnit
        '
        Me.lblTimeOutDelayUnit.Name = "lblTimeOutDelayUnit"
        Me.lblTimeOutDelayUnit.Location = New System.Drawing.Point(256, 72)
        Me.lblTimeOutDelayUnit.Size = New System.Drawing.Size(30, 16)
        Me.lblTimeOutDelayUnit.Text = "ms"
        Me.lblTimeOutDelayUnit.AutoSize = False
        Me._fraConfigGeneral_0.Controls.Add(Me.lblTimeOutDelayUnit)
        '
        'fraBaudrate
        '
        Me.fraBaudrate.Name = "fraBaudrate"
        Me.fraBaudrate.Location = New System.Drawing.Point(8, 96)
        Me.fraBaudrate.Size = New System.Drawing.Size(276, 48)
        Me.fraBaudrate.Text = "Baud"
        Me._fraConfigGeneral_0.Controls.Add(Me.fraBaudrate)
        '
        'lblBaudrate
        '
        Me.lblBaudrate.Name = "lblBaudrate"
        Me.lblBaudrate.Location = New System.Drawing.Point(8, 21)
        Me.lblBaudrate.Size = New System.Drawing.Size(100, 16)
        Me.lblBaudrate.Text = "kBit/s"
        Me.lblBaudrate.AutoSize = False
        Me.fraBaudrate.Controls.Add(Me.lblBaudrate)
        '
        'cmbBaudrate
        '
        Me.cmbBaudrate.Name = "cmbBaudrate"
        Me.cmbBaudrate.Location = New System.Drawing.Point(120, 18)
        Me.cmbBaudrate.Size = New System.Drawing.Size(146, 21)
        Me.fraBaudrate.Controls.Add(Me.cmbBaudrate)
        '
        '_fraConfigGeneral_3
        '
        Me._fraConfigGeneral_3.Name = "_fraConfigGeneral_3"
        Me._fraConfigGeneral_3.Location = New System.Drawing.Point(6, 160)
        Me._fraConfigGeneral_3.Size = New System.Drawing.Size(292, 96)
        Me._fraConfigGeneral_3.Text = "EMCY"
        Me._fraTab_0.Controls.Add(Me._fraConfigGeneral_3)
        '
        'chkEMCYOn
        '
        Me.chkEMCYOn.Name = "chkEMCYOn"
        Me.chkEMCYOn.Location = New System.Drawing.Point(10, 18)
        Me.chkEMCYOn.Size = New System.Drawing.Size(270, 20)
        Me.chkEMCYOn.Text = "EMCY aktiv"
        Me._fraConfigGeneral_3.Controls.Add(Me.chkEMCYOn)
        '
        'lblID_EMCYProd
        '
        Me.lblID_EMCYProd.Name = "lblID_EMCYProd"
        Me.lblID_EMCYProd.Location = New System.Drawing.Point(10, 46)
        Me.lblID_EMCYProd.Size = New System.Drawing.Size(128, 16)
        Me.lblID_EMCYProd.Text = "COB-ID"
        Me.lblID_EMCYProd.AutoSize = False
        Me._fraConfigGeneral_3.Controls.Add(Me.lblID_EMCYProd)
        '
        '_lblID_EMCYProdUnit_0
        '
        Me._lblID_EMCYProdUnit_0.Name = "_lblID_EMCYProdUnit_0"
        Me._lblID_EMCYProdUnit_0.Location = New System.Drawing.Point(142, 46)
        Me._lblID_EMCYProdUnit_0.Size = New System.Drawing.Size(22, 16)
        Me._lblID_EMCYProdUnit_0.Text = "0x"
        Me._lblID_EMCYProdUnit_0.AutoSize = False
        Me._fraConfigGeneral_3.Controls.Add(Me._lblID_EMCYProdUnit_0)
        '
        '_txtCanOpenConfig_9
        '
        Me._txtCanOpenConfig_9.Name = "_txtCanOpenConfig_9"
        Me._txtCanOpenConfig_9.Location = New System.Drawing.Point(164, 43)
        Me._txtCanOpenConfig_9.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_3.Controls.Add(Me._txtCanOpenConfig_9)
        '
        '_lblNodeID_2
        '
        Me._lblNodeID_2.Name = "_lblNodeID_2"
        Me._lblNodeID_2.Location = New System.Drawing.Point(222, 46)
        Me._lblNodeID_2.Size = New System.Drawing.Size(46, 16)
        Me._lblNodeID_2.Text = "+$NODEID"
        Me._lblNodeID_2.AutoSize = True
        Me._fraConfigGeneral_3.Controls.Add(Me._lblNodeID_2)
        '
        'lblEMCYInhibitTime
        '
        Me.lblEMCYInhibitTime.Name = "lblEMCYInhibitTime"
        Me.lblEMCYInhibitTime.Location = New System.Drawing.Point(10, 72)
        Me.lblEMCYInhibitTime.Size = New System.Drawing.Size(128, 16)
        Me.lblEMCYInhibitTime.Text = "Inhibit"
        Me.lblEMCYInhibitTime.AutoSize = False
        Me._fraConfigGeneral_3.Controls.Add(Me.lblEMCYInhibitTime)
        '
        'txtEMCYInhibitTime
        '
        Me.txtEMCYInhibitTime.Name = "txtEMCYInhibitTime"
        Me.txtEMCYInhibitTime.Location = New System.Drawing.Point(164, 69)
        Me.txtEMCYInhibitTime.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_3.Controls.Add(Me.txtEMCYInhibitTime)
        '
        'lblEMCYInhibitTimeUnit
        '
        Me.lblEMCYInhibitTimeUnit.Name = "lblEMCYInhibitTimeUnit"
        Me.lblEMCYInhibitTimeUnit.Location = New System.Drawing.Point(222, 72)
        Me.lblEMCYInhibitTimeUnit.Size = New System.Drawing.Size(40, 16)
        Me.lblEMCYInhibitTimeUnit.Text = "100us"
        Me.lblEMCYInhibitTimeUnit.AutoSize = False
        Me._fraConfigGeneral_3.Controls.Add(Me.lblEMCYInhibitTimeUnit)
        '
        '_fraConfigGeneral_2
        '
        Me._fraConfigGeneral_2.Name = "_fraConfigGeneral_2"
        Me._fraConfigGeneral_2.Location = New System.Drawing.Point(6, 260)
        Me._fraConfigGeneral_2.Size = New System.Drawing.Size(292, 128)
        Me._fraConfigGeneral_2.Text = "COB-IDs"
        Me._fraTab_0.Controls.Add(Me._fraConfigGeneral_2)
        '
        'fraSYNC
        '
        Me.fraSYNC.Name = "fraSYNC"
        Me.fraSYNC.Location = New System.Drawing.Point(6, 16)
        Me.fraSYNC.Size = New System.Drawing.Size(280, 40)
        Me.fraSYNC.Text = "SYNC"
        Me._fraConfigGeneral_2.Controls.Add(Me.fraSYNC)
        '
        'lblID_SYNCCons
        '
        Me.lblID_SYNCCons.Name = "lblID_SYNCCons"
        Me.lblID_SYNCCons.Location = New System.Drawing.Point(6, 17)
        Me.lblID_SYNCCons.Size = New System.Drawing.Size(128, 16)
        Me.lblID_SYNCCons.Text = "SYNC"
        Me.lblID_SYNCCons.AutoSize = False
        Me.fraSYNC.Controls.Add(Me.lblID_SYNCCons)
        '
        'lblID_SYNCConsUnit
        '
        Me.lblID_SYNCConsUnit.Name = "lblID_SYNCConsUnit"
        Me.lblID_SYNCConsUnit.Location = New System.Drawing.Point(136, 17)
        Me.lblID_SYNCConsUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblID_SYNCConsUnit.Text = "0x"
        Me.lblID_SYNCConsUnit.AutoSize = False
        Me.fraSYNC.Controls.Add(Me.lblID_SYNCConsUnit)
        '
        '_txtCanOpenConfig_10
        '
        Me._txtCanOpenConfig_10.Name = "_txtCanOpenConfig_10"
        Me._txtCanOpenConfig_10.Location = New System.Drawing.Point(158, 14)
        Me._txtCanOpenConfig_10.Size = New System.Drawing.Size(56, 20)
        Me.fraSYNC.Controls.Add(Me._txtCanOpenConfig_10)
        '
        '_lblNodeID_3
        '
        Me._lblNodeID_3.Name = "_lblNodeID_3"
        Me._lblNodeID_3.Location = New System.Drawing.Point(216, 17)
        Me._lblNodeID_3.Size = New System.Drawing.Size(42, 16)
        Me._lblNodeID_3.Text = "+$NODEID"
        Me._lblNodeID_3.AutoSize = True
        Me.fraSYNC.Controls.Add(Me._lblNodeID_3)
        '
        'lblID_ClientSDO
        '
        Me.lblID_ClientSDO.Name = "lblID_ClientSDO"
        Me.lblID_ClientSDO.Location = New System.Drawing.Point(12, 66)
        Me.lblID_ClientSDO.Size = New System.Drawing.Size(128, 16)
        Me.lblID_ClientSDO.Text = "Client SDO"
        Me.lblID_ClientSDO.AutoSize = False
        Me._fraConfigGeneral_2.Controls.Add(Me.lblID_ClientSDO)
        '
        'lblID_ClientSDOUnit
        '
        Me.lblID_ClientSDOUnit.Name = "lblID_ClientSDOUnit"
        Me.lblID_ClientSDOUnit.Location = New System.Drawing.Point(142, 66)
        Me.lblID_ClientSDOUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblID_ClientSDOUnit.Text = "0x"
        Me.lblID_ClientSDOUnit.AutoSize = False
        Me._fraConfigGeneral_2.Controls.Add(Me.lblID_ClientSDOUnit)
        '
        '_txtCanOpenConfig_11
        '
        Me._txtCanOpenConfig_11.Name = "_txtCanOpenConfig_11"
        Me._txtCanOpenConfig_11.Location = New System.Drawing.Point(164, 63)
        Me._txtCanOpenConfig_11.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_2.Controls.Add(Me._txtCanOpenConfig_11)
        '
        '_lblNodeID_4
        '
        Me._lblNodeID_4.Name = "_lblNodeID_4"
        Me._lblNodeID_4.Location = New System.Drawing.Point(222, 66)
        Me._lblNodeID_4.Size = New System.Drawing.Size(46, 16)
        Me._lblNodeID_4.Text = "+$NODEID"
        Me._lblNodeID_4.AutoSize = True
        Me._fraConfigGeneral_2.Controls.Add(Me._lblNodeID_4)
        '
        'lblID_ServerSDO
        '
        Me.lblID_ServerSDO.Name = "lblID_ServerSDO"
        Me.lblID_ServerSDO.Location = New System.Drawing.Point(12, 94)
        Me.lblID_ServerSDO.Size = New System.Drawing.Size(128, 16)
        Me.lblID_ServerSDO.Text = "Server SDO"
        Me.lblID_ServerSDO.AutoSize = False
        Me._fraConfigGeneral_2.Controls.Add(Me.lblID_ServerSDO)
        '
        'lblID_ServerSDOUnit
        '
        Me.lblID_ServerSDOUnit.Name = "lblID_ServerSDOUnit"
        Me.lblID_ServerSDOUnit.Location = New System.Drawing.Point(142, 94)
        Me.lblID_ServerSDOUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblID_ServerSDOUnit.Text = "0x"
        Me.lblID_ServerSDOUnit.AutoSize = False
        Me._fraConfigGeneral_2.Controls.Add(Me.lblID_ServerSDOUnit)
        '
        '_txtCanOpenConfig_12
        '
        Me._txtCanOpenConfig_12.Name = "_txtCanOpenConfig_12"
        Me._txtCanOpenConfig_12.Location = New System.Drawing.Point(164, 91)
        Me._txtCanOpenConfig_12.Size = New System.Drawing.Size(56, 20)
        Me._fraConfigGeneral_2.Controls.Add(Me._txtCanOpenConfig_12)
        '
        '_lblNodeID_5
        '
        Me._lblNodeID_5.Name = "_lblNodeID_5"
        Me._lblNodeID_5.Location = New System.Drawing.Point(222, 94)
        Me._lblNodeID_5.Size = New System.Drawing.Size(46, 16)
        Me._lblNodeID_5.Text = "+$NODEID"
        Me._lblNodeID_5.AutoSize = True
        Me._fraConfigGeneral_2.Controls.Add(Me._lblNodeID_5)
        '
        '_fraConfigGeneral_1
        '
        Me._fraConfigGeneral_1.Name = "_fraConfigGeneral_1"
        Me._fraConfigGeneral_1.Location = New System.Drawing.Point(304, 4)
        Me._fraConfigGeneral_1.Size = New System.Drawing.Size(296, 322)
        Me._fraConfigGeneral_1.Text = "Ueberwachung"
        Me._fraTab_0.Controls.Add(Me._fraConfigGeneral_1)
        '
        'chkSupervisionOn
        '
        Me.chkSupervisionOn.Name = "chkSupervisionOn"
        Me.chkSupervisionOn.Location = New System.Drawing.Point(10, 18)
        Me.chkSupervisionOn.Size = New System.Drawing.Size(276, 20)
        Me.chkSupervisionOn.Text = "Ueberwachung aktiv"
        Me._fraConfigGeneral_1.Controls.Add(Me.chkSupervisionOn)
        '
        '_optSupervisionOpt_0
        '
        Me._optSupervisionOpt_0.Name = "_optSupervisionOpt_0"
        Me._optSupervisionOpt_0.Location = New System.Drawing.Point(10, 42)
        Me._optSupervisionOpt_0.Size = New System.Drawing.Size(130, 20)
        Me._optSupervisionOpt_0.Text = "Heartbeat"
        Me._fraConfigGeneral_1.Controls.Add(Me._optSupervisionOpt_0)
        '
        '_optSupervisionOpt_1
        '
        Me._optSupervisionOpt_1.Name = "_optSupervisionOpt_1"
        Me._optSupervisionOpt_1.Location = New System.Drawing.Point(150, 42)
        Me._optSupervisionOpt_1.Size = New System.Drawing.Size(130, 20)
        Me._optSupervisionOpt_1.Text = "Node Guarding"
        Me._fraConfigGeneral_1.Controls.Add(Me._optSupervisionOpt_1)
        '
        '_fraSupervisionOpt_0
        '
        Me._fraSupervisionOpt_0.Name = "_fraSupervisionOpt_0"
        Me._fraSupervisionOpt_0.Location = New System.Drawing.Point(6, 66)
        Me._fraSupervisionOpt_0.Size = New System.Drawing.Size(284, 160)
        Me._fraSupervisionOpt_0.Text = "Heartbeat"
        Me._fraConfigGeneral_1.Controls.Add(Me._fraSupervisionOpt_0)
        '
        'fraNodeNo
        '
        Me.fraNodeNo.Name = "fraNodeNo"
        Me.fraNodeNo.Location = New System.Drawing.Point(6, 14)
        Me.fraNodeNo.Size = New System.Drawing.Size(272, 40)
        Me.fraNodeNo.Text = ""
        Me._fraSupervisionOpt_0.Controls.Add(Me.fraNodeNo)
        '
        'lblPartnerNodeNo
        '
        Me.lblPartnerNodeNo.Name = "lblPartnerNodeNo"
        Me.lblPartnerNodeNo.Location = New System.Drawing.Point(6, 16)
        Me.lblPartnerNodeNo.Size = New System.Drawing.Size(170, 16)
        Me.lblPartnerNodeNo.Text = "Partner"
        Me.lblPartnerNodeNo.AutoSize = False
        Me.fraNodeNo.Controls.Add(Me.lblPartnerNodeNo)
        '
        '_txtCanOpenConfig_2
        '
        Me._txtCanOpenConfig_2.Name = "_txtCanOpenConfig_2"
        Me._txtCanOpenConfig_2.Location = New System.Drawing.Point(178, 13)
        Me._txtCanOpenConfig_2.Size = New System.Drawing.Size(56, 20)
        Me.fraNodeNo.Controls.Add(Me._txtCanOpenConfig_2)
        '
        'lnbPartnerIDKennung
        '
        Me.lnbPartnerIDKennung.Name = "lnbPartnerIDKennung"
        Me.lnbPartnerIDKennung.Location = New System.Drawing.Point(236, 16)
        Me.lnbPartnerIDKennung.Size = New System.Drawing.Size(34, 16)
        Me.lnbPartnerIDKennung.Text = ""
        Me.lnbPartnerIDKennung.AutoSize = False
        Me.fraNodeNo.Controls.Add(Me.lnbPartnerIDKennung)
        '
        'lblHBeatConsTime
        '
        Me.lblHBeatConsTime.Name = "lblHBeatConsTime"
        Me.lblHBeatConsTime.Location = New System.Drawing.Point(12, 62)
        Me.lblHBeatConsTime.Size = New System.Drawing.Size(128, 16)
        Me.lblHBeatConsTime.Text = "Consumer time"
        Me.lblHBeatConsTime.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblHBeatConsTime)
        '
        '_txtCanOpenConfig_3
        '
        Me._txtCanOpenConfig_3.Name = "_txtCanOpenConfig_3"
        Me._txtCanOpenConfig_3.Location = New System.Drawing.Point(164, 59)
        Me._txtCanOpenConfig_3.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_0.Controls.Add(Me._txtCanOpenConfig_3)
        '
        'lblHBeatConsTimeUnit
        '
        Me.lblHBeatConsTimeUnit.Name = "lblHBeatConsTimeUnit"
        Me.lblHBeatConsTimeUnit.Location = New System.Drawing.Point(222, 62)
        Me.lblHBeatConsTimeUnit.Size = New System.Drawing.Size(36, 16)
        Me.lblHBeatConsTimeUnit.Text = "ms"
        Me.lblHBeatConsTimeUnit.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblHBeatConsTimeUnit)
        '
        'lblHBeatProdTime
        '
        Me.lblHBeatProdTime.Name = "lblHBeatProdTime"
        Me.lblHBeatProdTime.Location = New System.Drawing.Point(12, 86)
        Me.lblHBeatProdTime.Size = New System.Drawing.Size(128, 16)
        Me.lblHBeatProdTime.Text = "Producer time"
        Me.lblHBeatProdTime.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblHBeatProdTime)
        '
        '_txtCanOpenConfig_4
        '
        Me._txtCanOpenConfig_4.Name = "_txtCanOpenConfig_4"
        Me._txtCanOpenConfig_4.Location = New System.Drawing.Point(164, 83)
        Me._txtCanOpenConfig_4.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_0.Controls.Add(Me._txtCanOpenConfig_4)
        '
        'lblHBeatProdTimeUnit
        '
        Me.lblHBeatProdTimeUnit.Name = "lblHBeatProdTimeUnit"
        Me.lblHBeatProdTimeUnit.Location = New System.Drawing.Point(222, 86)
        Me.lblHBeatProdTimeUnit.Size = New System.Drawing.Size(36, 16)
        Me.lblHBeatProdTimeUnit.Text = "ms"
        Me.lblHBeatProdTimeUnit.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblHBeatProdTimeUnit)
        '
        'lblID_HBeatCons
        '
        Me.lblID_HBeatCons.Name = "lblID_HBeatCons"
        Me.lblID_HBeatCons.Location = New System.Drawing.Point(12, 110)
        Me.lblID_HBeatCons.Size = New System.Drawing.Size(128, 16)
        Me.lblID_HBeatCons.Text = "COB-ID"
        Me.lblID_HBeatCons.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblID_HBeatCons)
        '
        'lblID_HBeatConsUnit
        '
        Me.lblID_HBeatConsUnit.Name = "lblID_HBeatConsUnit"
        Me.lblID_HBeatConsUnit.Location = New System.Drawing.Point(142, 110)
        Me.lblID_HBeatConsUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblID_HBeatConsUnit.Text = "0x"
        Me.lblID_HBeatConsUnit.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblID_HBeatConsUnit)
        '
        '_txtCanOpenConfig_5
        '
        Me._txtCanOpenConfig_5.Name = "_txtCanOpenConfig_5"
        Me._txtCanOpenConfig_5.Location = New System.Drawing.Point(164, 107)
        Me._txtCanOpenConfig_5.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_0.Controls.Add(Me._txtCanOpenConfig_5)
        '
        '_lblNodeID_0
        '
        Me._lblNodeID_0.Name = "_lblNodeID_0"
        Me._lblNodeID_0.Location = New System.Drawing.Point(222, 110)
        Me._lblNodeID_0.Size = New System.Drawing.Size(40, 16)
        Me._lblNodeID_0.Text = "+$NODEID"
        Me._lblNodeID_0.AutoSize = True
        Me._fraSupervisionOpt_0.Controls.Add(Me._lblNodeID_0)
        '
        'lblID_HBeatProd
        '
        Me.lblID_HBeatProd.Name = "lblID_HBeatProd"
        Me.lblID_HBeatProd.Location = New System.Drawing.Point(12, 134)
        Me.lblID_HBeatProd.Size = New System.Drawing.Size(128, 16)
        Me.lblID_HBeatProd.Text = "COB-ID"
        Me.lblID_HBeatProd.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblID_HBeatProd)
        '
        'lblID_HBeatProdUnit
        '
        Me.lblID_HBeatProdUnit.Name = "lblID_HBeatProdUnit"
        Me.lblID_HBeatProdUnit.Location = New System.Drawing.Point(142, 134)
        Me.lblID_HBeatProdUnit.Size = New System.Drawing.Size(22, 16)
        Me.lblID_HBeatProdUnit.Text = "0x"
        Me.lblID_HBeatProdUnit.AutoSize = False
        Me._fraSupervisionOpt_0.Controls.Add(Me.lblID_HBeatProdUnit)
        '
        '_txtCanOpenConfig_6
        '
        Me._txtCanOpenConfig_6.Name = "_txtCanOpenConfig_6"
        Me._txtCanOpenConfig_6.Location = New System.Drawing.Point(164, 131)
        Me._txtCanOpenConfig_6.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_0.Controls.Add(Me._txtCanOpenConfig_6)
        '
        '_lblNodeID_1
        '
        Me._lblNodeID_1.Name = "_lblNodeID_1"
        Me._lblNodeID_1.Location = New System.Drawing.Point(222, 134)
        Me._lblNodeID_1.Size = New System.Drawing.Size(40, 16)
        Me._lblNodeID_1.Text = "+$NODEID"
        Me._lblNodeID_1.AutoSize = True
        Me._fraSupervisionOpt_0.Controls.Add(Me._lblNodeID_1)
        '
        '_fraSupervisionOpt_1
        '
        Me._fraSupervisionOpt_1.Name = "_fraSupervisionOpt_1"
        Me._fraSupervisionOpt_1.Location = New System.Drawing.Point(6, 228)
        Me._fraSupervisionOpt_1.Size = New System.Drawing.Size(284, 88)
        Me._fraSupervisionOpt_1.Text = "Node Guarding"
        Me._fraConfigGeneral_1.Controls.Add(Me._fraSupervisionOpt_1)
        '
        'lblGuardingTime
        '
        Me.lblGuardingTime.Name = "lblGuardingTime"
        Me.lblGuardingTime.Location = New System.Drawing.Point(12, 18)
        Me.lblGuardingTime.Size = New System.Drawing.Size(128, 16)
        Me.lblGuardingTime.Text = "Guard time"
        Me.lblGuardingTime.AutoSize = False
        Me._fraSupervisionOpt_1.Controls.Add(Me.lblGuardingTime)
        '
        '_txtCanOpenConfig_7
        '
        Me._txtCanOpenConfig_7.Name = "_txtCanOpenConfig_7"
        Me._txtCanOpenConfig_7.Location = New System.Drawing.Point(164, 15)
        Me._txtCanOpenConfig_7.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_1.Controls.Add(Me._txtCanOpenConfig_7)
        '
        'lblGuardingTimeUnit
        '
        Me.lblGuardingTimeUnit.Name = "lblGuardingTimeUnit"
        Me.lblGuardingTimeUnit.Location = New System.Drawing.Point(222, 18)
        Me.lblGuardingTimeUnit.Size = New System.Drawing.Size(36, 16)
        Me.lblGuardingTimeUnit.Text = "ms"
        Me.lblGuardingTimeUnit.AutoSize = False
        Me._fraSupervisionOpt_1.Controls.Add(Me.lblGuardingTimeUnit)
        '
        'lblLifeTimeFactor
        '
        Me.lblLifeTimeFactor.Name = "lblLifeTimeFactor"
        Me.lblLifeTimeFactor.Location = New System.Drawing.Point(12, 42)
        Me.lblLifeTimeFactor.Size = New System.Drawing.Size(128, 16)
        Me.lblLifeTimeFactor.Text = "Life time factor"
        Me.lblLifeTimeFactor.AutoSize = False
        Me._fraSupervisionOpt_1.Controls.Add(Me.lblLifeTimeFactor)
        '
        '_txtCanOpenConfig_8
        '
        Me._txtCanOpenConfig_8.Name = "_txtCanOpenConfig_8"
        Me._txtCanOpenConfig_8.Location = New System.Drawing.Point(164, 39)
        Me._txtCanOpenConfig_8.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_1.Controls.Add(Me._txtCanOpenConfig_8)
        '
        'lblID_LifeTimeGuarding
        '
        Me.lblID_LifeTimeGuarding.Name = "lblID_LifeTimeGuarding"
        Me.lblID_LifeTimeGuarding.Location = New System.Drawing.Point(12, 66)
        Me.lblID_LifeTimeGuarding.Size = New System.Drawing.Size(128, 16)
        Me.lblID_LifeTimeGuarding.Text = "COB-ID"
        Me.lblID_LifeTimeGuarding.AutoSize = False
        Me._fraSupervisionOpt_1.Controls.Add(Me.lblID_LifeTimeGuarding)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(142, 66)
        Me.Label1.Size = New System.Drawing.Size(22, 16)
        Me.Label1.Text = "0x"
        Me.Label1.AutoSize = False
        Me._fraSupervisionOpt_1.Controls.Add(Me.Label1)
        '
        '_txtCanOpenConfig_13
        '
        Me._txtCanOpenConfig_13.Name = "_txtCanOpenConfig_13"
        Me._txtCanOpenConfig_13.Location = New System.Drawing.Point(164, 63)
        Me._txtCanOpenConfig_13.Size = New System.Drawing.Size(56, 20)
        Me._fraSupervisionOpt_1.Controls.Add(Me._txtCanOpenConfig_13)
        '
        '_lblNodeID_6
        '
        Me._lblNodeID_6.Name = "_lblNodeID_6"
        Me._lblNodeID_6.Location = New System.Drawing.Point(222, 66)
        Me._lblNodeID_6.Size = New System.Drawing.Size(40, 16)
        Me._lblNodeID_6.Text = "+$NODEID"
        Me._lblNodeID_6.AutoSize = True
        Me._fraSupervisionOpt_1.Controls.Add(Me._lblNodeID_6)
        '
        'fraEDSFile
        '
        Me.fraEDSFile.Name = "fraEDSFile"
        Me.fraEDSFile.Location = New System.Drawing.Point(304, 330)
        Me.fraEDSFile.Size = New System.Drawing.Size(296, 100)
        Me.fraEDSFile.Text = "EDS"
        Me._fraTab_0.Controls.Add(Me.fraEDSFile)
        '
        '_cmdEDSFile_0
        '
        Me._cmdEDSFile_0.Name = "_cmdEDSFile_0"
        Me._cmdEDSFile_0.Location = New System.Drawing.Point(10, 16)
        Me._cmdEDSFile_0.Size = New System.Drawing.Size(276, 24)
        Me._cmdEDSFile_0.Text = "EDS"
        Me.fraEDSFile.Controls.Add(Me._cmdEDSFile_0)
        '
        '_cmdEDSFile_1
        '
        Me._cmdEDSFile_1.Name = "_cmdEDSFile_1"
        Me._cmdEDSFile_1.Location = New System.Drawing.Point(10, 44)
        Me._cmdEDSFile_1.Size = New System.Drawing.Size(276, 24)
        Me._cmdEDSFile_1.Text = "EDS Parameter"
        Me.fraEDSFile.Controls.Add(Me._cmdEDSFile_1)
        '
        'cmdExplPDOsFile
        '
        Me.cmdExplPDOsFile.Name = "cmdExplPDOsFile"
        Me.cmdExplPDOsFile.Location = New System.Drawing.Point(10, 72)
        Me.cmdExplPDOsFile.Size = New System.Drawing.Size(276, 24)
        Me.cmdExplPDOsFile.Text = "PDOs"
        Me.fraEDSFile.Controls.Add(Me.cmdExplPDOsFile)
        '
        '_lblChangeValues_0
        '
        Me._lblChangeValues_0.Name = "_lblChangeValues_0"
        Me._lblChangeValues_0.Location = New System.Drawing.Point(6, 396)
        Me._lblChangeValues_0.Size = New System.Drawing.Size(290, 30)
        Me._lblChangeValues_0.Text = ""
        Me._lblChangeValues_0.AutoSize = False
        Me._lblChangeValues_0.Visible = False
        Me._fraTab_0.Controls.Add(Me._lblChangeValues_0)
        '
        'fraRPDO2To4
        '
        Me.fraRPDO2To4.Name = "fraRPDO2To4"
        Me.fraRPDO2To4.Location = New System.Drawing.Point(6, 4)
        Me.fraRPDO2To4.Size = New System.Drawing.Size(470, 230)
        Me.fraRPDO2To4.Text = "RPDO"
        Me._fraTab_1.Controls.Add(Me.fraRPDO2To4)
        '
        'FlxGrdRPDO
        '
        Me.FlxGrdRPDO.Name = "FlxGrdRPDO"
        Me.FlxGrdRPDO.Location = New System.Drawing.Point(6, 18)
        Me.FlxGrdRPDO.Size = New System.Drawing.Size(457, 205)
        Me.fraRPDO2To4.Controls.Add(Me.FlxGrdRPDO)
        '
        'fraRPDO1
        '
        Me.fraRPDO1.Name = "fraRPDO1"
        Me.fraRPDO1.Location = New System.Drawing.Point(6, 238)
        Me.fraRPDO1.Size = New System.Drawing.Size(594, 170)
        Me.fraRPDO1.Text = "RPDO1"
        Me._fraTab_1.Controls.Add(Me.fraRPDO1)
        '
        'fraReceive
        '
        Me.fraReceive.Name = "fraReceive"
        Me.fraReceive.Location = New System.Drawing.Point(6, 16)
        Me.fraReceive.Size = New System.Drawing.Size(582, 148)
        Me.fraReceive.Text = "Receive"
        Me.fraRPDO1.Controls.Add(Me.fraReceive)
        '
        'fraSwitchMask
        '
        Me.fraSwitchMask.Name = "fraSwitchMask"
        Me.fraSwitchMask.Location = New System.Drawing.Point(6, 16)
        Me.fraSwitchMask.Size = New System.Drawing.Size(250, 126)
        Me.fraSwitchMask.Text = "Switch"
        Me.fraReceive.Controls.Add(Me.fraSwitchMask)
        '
        '_lblSwitchMask_0
        '
        Me._lblSwitchMask_0.Name = "_lblSwitchMask_0"
        Me._lblSwitchMask_0.Location = New System.Drawing.Point(8, 20)
        Me._lblSwitchMask_0.Size = New System.Drawing.Size(120, 16)
        Me._lblSwitchMask_0.Text = "Mask 1"
        Me._lblSwitchMask_0.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMask_0)
        '
        '_txtSwitchMask_0
        '
        Me._txtSwitchMask_0.Name = "_txtSwitchMask_0"
        Me._txtSwitchMask_0.Location = New System.Drawing.Point(130, 17)
        Me._txtSwitchMask_0.Size = New System.Drawing.Size(70, 20)
        Me._txtSwitchMask_0.ReadOnly = True
        Me.fraSwitchMask.Controls.Add(Me._txtSwitchMask_0)
        '
        '_lblSwitchMaskUnit_0
        '
        Me._lblSwitchMaskUnit_0.Name = "_lblSwitchMaskUnit_0"
        Me._lblSwitchMaskUnit_0.Location = New System.Drawing.Point(204, 20)
        Me._lblSwitchMaskUnit_0.Size = New System.Drawing.Size(40, 16)
        Me._lblSwitchMaskUnit_0.Text = "hex"
        Me._lblSwitchMaskUnit_0.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMaskUnit_0)
        '
        '_lblSwitchMask_1
        '
        Me._lblSwitchMask_1.Name = "_lblSwitchMask_1"
        Me._lblSwitchMask_1.Location = New System.Drawing.Point(8, 45)
        Me._lblSwitchMask_1.Size = New System.Drawing.Size(120, 16)
        Me._lblSwitchMask_1.Text = "Mask 2"
        Me._lblSwitchMask_1.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMask_1)
        '
        '_txtSwitchMask_1
        '
        Me._txtSwitchMask_1.Name = "_txtSwitchMask_1"
        Me._txtSwitchMask_1.Location = New System.Drawing.Point(130, 42)
        Me._txtSwitchMask_1.Size = New System.Drawing.Size(70, 20)
        Me._txtSwitchMask_1.ReadOnly = True
        Me.fraSwitchMask.Controls.Add(Me._txtSwitchMask_1)
        '
        '_lblSwitchMaskUnit_1
        '
        Me._lblSwitchMaskUnit_1.Name = "_lblSwitchMaskUnit_1"
        Me._lblSwitchMaskUnit_1.Location = New System.Drawing.Point(204, 45)
        Me._lblSwitchMaskUnit_1.Size = New System.Drawing.Size(40, 16)
        Me._lblSwitchMaskUnit_1.Text = "hex"
        Me._lblSwitchMaskUnit_1.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMaskUnit_1)
        '
        '_lblSwitchMask_2
        '
        Me._lblSwitchMask_2.Name = "_lblSwitchMask_2"
        Me._lblSwitchMask_2.Location = New System.Drawing.Point(8, 70)
        Me._lblSwitchMask_2.Size = New System.Drawing.Size(120, 16)
        Me._lblSwitchMask_2.Text = "Mask 3"
        Me._lblSwitchMask_2.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMask_2)
        '
        '_txtSwitchMask_2
        '
        Me._txtSwitchMask_2.Name = "_txtSwitchMask_2"
        Me._txtSwitchMask_2.Location = New System.Drawing.Point(130, 67)
        Me._txtSwitchMask_2.Size = New System.Drawing.Size(70, 20)
        Me._txtSwitchMask_2.ReadOnly = True
        Me.fraSwitchMask.Controls.Add(Me._txtSwitchMask_2)
        '
        '_lblSwitchMaskUnit_2
        '
        Me._lblSwitchMaskUnit_2.Name = "_lblSwitchMaskUnit_2"
        Me._lblSwitchMaskUnit_2.Location = New System.Drawing.Point(204, 70)
        Me._lblSwitchMaskUnit_2.Size = New System.Drawing.Size(40, 16)
        Me._lblSwitchMaskUnit_2.Text = "hex"
        Me._lblSwitchMaskUnit_2.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMaskUnit_2)
        '
        '_lblSwitchMask_3
        '
        Me._lblSwitchMask_3.Name = "_lblSwitchMask_3"
        Me._lblSwitchMask_3.Location = New System.Drawing.Point(8, 95)
        Me._lblSwitchMask_3.Size = New System.Drawing.Size(120, 16)
        Me._lblSwitchMask_3.Text = "Mask 4"
        Me._lblSwitchMask_3.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMask_3)
        '
        '_txtSwitchMask_3
        '
        Me._txtSwitchMask_3.Name = "_txtSwitchMask_3"
        Me._txtSwitchMask_3.Location = New System.Drawing.Point(130, 92)
        Me._txtSwitchMask_3.Size = New System.Drawing.Size(70, 20)
        Me._txtSwitchMask_3.ReadOnly = True
        Me.fraSwitchMask.Controls.Add(Me._txtSwitchMask_3)
        '
        '_lblSwitchMaskUnit_3
        '
        Me._lblSwitchMaskUnit_3.Name = "_lblSwitchMaskUnit_3"
        Me._lblSwitchMaskUnit_3.Location = New System.Drawing.Point(204, 95)
        Me._lblSwitchMaskUnit_3.Size = New System.Drawing.Size(40, 16)
        Me._lblSwitchMaskUnit_3.Text = "hex"
        Me._lblSwitchMaskUnit_3.AutoSize = False
        Me.fraSwitchMask.Controls.Add(Me._lblSwitchMaskUnit_3)
        '
        'fraSensorMask
        '
        Me.fraSensorMask.Name = "fraSensorMask"
        Me.fraSensorMask.Location = New System.Drawing.Point(262, 16)
        Me.fraSensorMask.Size = New System.Drawing.Size(250, 100)
        Me.fraSensorMask.Text = "Sensor"
        Me.fraReceive.Controls.Add(Me.fraSensorMask)
        '
        '_lblSensorMask_0
        '
        Me._lblSensorMask_0.Name = "_lblSensorMask_0"
        Me._lblSensorMask_0.Location = New System.Drawing.Point(8, 20)
        Me._lblSensorMask_0.Size = New System.Drawing.Size(120, 16)
        Me._lblSensorMask_0.Text = "Mask 1"
        Me._lblSensorMask_0.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMask_0)
        '
        '_txtSensorMask_0
        '
        Me._txtSensorMask_0.Name = "_txtSensorMask_0"
        Me._txtSensorMask_0.Location = New System.Drawing.Point(130, 17)
        Me._txtSensorMask_0.Size = New System.Drawing.Size(70, 20)
        Me._txtSensorMask_0.ReadOnly = True
        Me.fraSensorMask.Controls.Add(Me._txtSensorMask_0)
        '
        '_lblSensorMaskUnit_0
        '
        Me._lblSensorMaskUnit_0.Name = "_lblSensorMaskUnit_0"
        Me._lblSensorMaskUnit_0.Location = New System.Drawing.Point(204, 20)
        Me._lblSensorMaskUnit_0.Size = New System.Drawing.Size(40, 16)
        Me._lblSensorMaskUnit_0.Text = "hex"
        Me._lblSensorMaskUnit_0.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMaskUnit_0)
        '
        '_lblSensorMask_1
        '
        Me._lblSensorMask_1.Name = "_lblSensorMask_1"
        Me._lblSensorMask_1.Location = New System.Drawing.Point(8, 45)
        Me._lblSensorMask_1.Size = New System.Drawing.Size(120, 16)
        Me._lblSensorMask_1.Text = "Mask 2"
        Me._lblSensorMask_1.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMask_1)
        '
        '_txtSensorMask_1
        '
        Me._txtSensorMask_1.Name = "_txtSensorMask_1"
        Me._txtSensorMask_1.Location = New System.Drawing.Point(130, 42)
        Me._txtSensorMask_1.Size = New System.Drawing.Size(70, 20)
        Me._txtSensorMask_1.ReadOnly = True
        Me.fraSensorMask.Controls.Add(Me._txtSensorMask_1)
        '
        '_lblSensorMaskUnit_1
        '
        Me._lblSensorMaskUnit_1.Name = "_lblSensorMaskUnit_1"
        Me._lblSensorMaskUnit_1.Location = New System.Drawing.Point(204, 45)
        Me._lblSensorMaskUnit_1.Size = New System.Drawing.Size(40, 16)
        Me._lblSensorMaskUnit_1.Text = "hex"
        Me._lblSensorMaskUnit_1.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMaskUnit_1)
        '
        '_lblSensorMask_2
        '
        Me._lblSensorMask_2.Name = "_lblSensorMask_2"
        Me._lblSensorMask_2.Location = New System.Drawing.Point(8, 70)
        Me._lblSensorMask_2.Size = New System.Drawing.Size(120, 16)
        Me._lblSensorMask_2.Text = "Mask 3"
        Me._lblSensorMask_2.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMask_2)
        '
        '_txtSensorMask_2
        '
        Me._txtSensorMask_2.Name = "_txtSensorMask_2"
        Me._txtSensorMask_2.Location = New System.Drawing.Point(130, 67)
        Me._txtSensorMask_2.Size = New System.Drawing.Size(70, 20)
        Me._txtSensorMask_2.ReadOnly = True
        Me.fraSensorMask.Controls.Add(Me._txtSensorMask_2)
        '
        '_lblSensorMaskUnit_2
        '
        Me._lblSensorMaskUnit_2.Name = "_lblSensorMaskUnit_2"
        Me._lblSensorMaskUnit_2.Location = New System.Drawing.Point(204, 70)
        Me._lblSensorMaskUnit_2.Size = New System.Drawing.Size(40, 16)
        Me._lblSensorMaskUnit_2.Text = "hex"
        Me._lblSensorMaskUnit_2.AutoSize = False
        Me.fraSensorMask.Controls.Add(Me._lblSensorMaskUnit_2)
        '
        'cmdSwitch
        '
        Me.cmdSwitch.Name = "cmdSwitch"
        Me.cmdSwitch.Location = New System.Drawing.Point(262, 118)
        Me.cmdSwitch.Size = New System.Drawing.Size(100, 24)
        Me.cmdSwitch.Text = "Switch"
        Me.fraReceive.Controls.Add(Me.cmdSwitch)
        '
        'cmdSensor
        '
        Me.cmdSensor.Name = "cmdSensor"
        Me.cmdSensor.Location = New System.Drawing.Point(366, 118)
        Me.cmdSensor.Size = New System.Drawing.Size(100, 24)
        Me.cmdSensor.Text = "Sensor"
        Me.fraReceive.Controls.Add(Me.cmdSensor)
        '
        'cmdBitColl
        '
        Me.cmdBitColl.Name = "cmdBitColl"
        Me.cmdBitColl.Location = New System.Drawing.Point(470, 118)
        Me.cmdBitColl.Size = New System.Drawing.Size(106, 24)
        Me.cmdBitColl.Text = "Bits"
        Me.fraReceive.Controls.Add(Me.cmdBitColl)
        '
        '_lblChangeValues_1
        '
        Me._lblChangeValues_1.Name = "_lblChangeValues_1"
        Me._lblChangeValues_1.Location = New System.Drawing.Point(482, 10)
        Me._lblChangeValues_1.Size = New System.Drawing.Size(118, 60)
        Me._lblChangeValues_1.Text = ""
        Me._lblChangeValues_1.AutoSize = False
        Me._lblChangeValues_1.Visible = False
        Me._fraTab_1.Controls.Add(Me._lblChangeValues_1)
        '
        'FlxGrdTPDO
        '
        Me.FlxGrdTPDO.Name = "FlxGrdTPDO"
        Me.FlxGrdTPDO.Location = New System.Drawing.Point(6, 6)
        Me.FlxGrdTPDO.Size = New System.Drawing.Size(372, 330)
        Me._fraTab_2.Controls.Add(Me.FlxGrdTPDO)
        '
        'fraTPDOTel
        '
        Me.fraTPDOTel.Name = "fraTPDOTel"
        Me.fraTPDOTel.Location = New System.Drawing.Point(386, 4)
        Me.fraTPDOTel.Size = New System.Drawing.Size(214, 108)
        Me.fraTPDOTel.Text = "TPDO"
        Me._fraTab_2.Controls.Add(Me.fraTPDOTel)
        '
        '_lblTPDOTxType_0
        '
        Me._lblTPDOTxType_0.Name = "_lblTPDOTxType_0"
        Me._lblTPDOTxType_0.Location = New System.Drawing.Point(8, 20)
        Me._lblTPDOTxType_0.Size = New System.Drawing.Size(196, 16)
        Me._lblTPDOTxType_0.Text = "Transmission type"
        Me._lblTPDOTxType_0.AutoSize = False
        Me.fraTPDOTel.Controls.Add(Me._lblTPDOTxType_0)
        '
        'cmbTPDOTxType
        '
        Me.cmbTPDOTxType.Name = "cmbTPDOTxType"
        Me.cmbTPDOTxType.Location = New System.Drawing.Point(8, 38)
        Me.cmbTPDOTxType.Size = New System.Drawing.Size(196, 21)
        Me.cmbTPDOTxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fraTPDOTel.Controls.Add(Me.cmbTPDOTxType)
        '
        '_lblTPDOTxType_1
        '
        Me._lblTPDOTxType_1.Name = "_lblTPDOTxType_1"
        Me._lblTPDOTxType_1.Location = New System.Drawing.Point(8, 66)
        Me._lblTPDOTxType_1.Size = New System.Drawing.Size(110, 16)
        Me._lblTPDOTxType_1.Text = "SYNC"
        Me._lblTPDOTxType_1.AutoSize = False
        Me.fraTPDOTel.Controls.Add(Me._lblTPDOTxType_1)
        '
        'txtTPDOTxType
        '
        Me.txtTPDOTxType.Name = "txtTPDOTxType"
        Me.txtTPDOTxType.Location = New System.Drawing.Point(120, 63)
        Me.txtTPDOTxType.Size = New System.Drawing.Size(50, 20)
        Me.fraTPDOTel.Controls.Add(Me.txtTPDOTxType)
        '
        '_lblTPDOTxType_2
        '
        Me._lblTPDOTxType_2.Name = "_lblTPDOTxType_2"
        Me._lblTPDOTxType_2.Location = New System.Drawing.Point(8, 88)
        Me._lblTPDOTxType_2.Size = New System.Drawing.Size(196, 16)
        Me._lblTPDOTxType_2.Text = ""
        Me._lblTPDOTxType_2.AutoSize = False
        Me.fraTPDOTel.Controls.Add(Me._lblTPDOTxType_2)
        '
        'fraTransmit
        '
        Me.fraTransmit.Name = "fraTransmit"
        Me.fraTransmit.Location = New System.Drawing.Point(386, 114)
        Me.fraTransmit.Size = New System.Drawing.Size(214, 70)
        Me.fraTransmit.Text = "Transmit"
        Me._fraTab_2.Controls.Add(Me.fraTransmit)
        '
        'lblTPDOEvtTim
        '
        Me.lblTPDOEvtTim.Name = "lblTPDOEvtTim"
        Me.lblTPDOEvtTim.Location = New System.Drawing.Point(8, 20)
        Me.lblTPDOEvtTim.Size = New System.Drawing.Size(110, 16)
        Me.lblTPDOEvtTim.Text = "Event timer"
        Me.lblTPDOEvtTim.AutoSize = False
        Me.fraTransmit.Controls.Add(Me.lblTPDOEvtTim)
        '
        '_txtCanOpenConfig_14
        '
        Me._txtCanOpenConfig_14.Name = "_txtCanOpenConfig_14"
        Me._txtCanOpenConfig_14.Location = New System.Drawing.Point(120, 17)
        Me._txtCanOpenConfig_14.Size = New System.Drawing.Size(50, 20)
        Me.fraTransmit.Controls.Add(Me._txtCanOpenConfig_14)
        '
        'lblTPDOEvtTimUnit
        '
        Me.lblTPDOEvtTimUnit.Name = "lblTPDOEvtTimUnit"
        Me.lblTPDOEvtTimUnit.Location = New System.Drawing.Point(172, 20)
        Me.lblTPDOEvtTimUnit.Size = New System.Drawing.Size(36, 16)
        Me.lblTPDOEvtTimUnit.Text = "ms"
        Me.lblTPDOEvtTimUnit.AutoSize = False
        Me.fraTransmit.Controls.Add(Me.lblTPDOEvtTimUnit)
        '
        'lblTPDOInhTim
        '
        Me.lblTPDOInhTim.Name = "lblTPDOInhTim"
        Me.lblTPDOInhTim.Location = New System.Drawing.Point(8, 44)
        Me.lblTPDOInhTim.Size = New System.Drawing.Size(110, 16)
        Me.lblTPDOInhTim.Text = "Inhibit"
        Me.lblTPDOInhTim.AutoSize = False
        Me.fraTransmit.Controls.Add(Me.lblTPDOInhTim)
        '
        '_txtCanOpenConfig_15
        '
        Me._txtCanOpenConfig_15.Name = "_txtCanOpenConfig_15"
        Me._txtCanOpenConfig_15.Location = New System.Drawing.Point(120, 41)
        Me._txtCanOpenConfig_15.Size = New System.Drawing.Size(50, 20)
        Me.fraTransmit.Controls.Add(Me._txtCanOpenConfig_15)
        '
        'lblTPDOInhTimUnit
        '
        Me.lblTPDOInhTimUnit.Name = "lblTPDOInhTimUnit"
        Me.lblTPDOInhTimUnit.Location = New System.Drawing.Point(172, 44)
        Me.lblTPDOInhTimUnit.Size = New System.Drawing.Size(36, 16)
        Me.lblTPDOInhTimUnit.Text = "100us"
        Me.lblTPDOInhTimUnit.AutoSize = False
        Me.fraTransmit.Controls.Add(Me.lblTPDOInhTimUnit)
        '
        'fraTPDOAssign
        '
        Me.fraTPDOAssign.Name = "fraTPDOAssign"
        Me.fraTPDOAssign.Location = New System.Drawing.Point(386, 186)
        Me.fraTPDOAssign.Size = New System.Drawing.Size(214, 120)
        Me.fraTPDOAssign.Text = "Assign"
        Me._fraTab_2.Controls.Add(Me.fraTPDOAssign)
        '
        '_lblTPDOAssign_0
        '
        Me._lblTPDOAssign_0.Name = "_lblTPDOAssign_0"
        Me._lblTPDOAssign_0.Location = New System.Drawing.Point(8, 20)
        Me._lblTPDOAssign_0.Size = New System.Drawing.Size(100, 16)
        Me._lblTPDOAssign_0.Text = "1"
        Me._lblTPDOAssign_0.AutoSize = False
        Me.fraTPDOAssign.Controls.Add(Me._lblTPDOAssign_0)
        '
        '_txtTPDOAssign_0
        '
        Me._txtTPDOAssign_0.Name = "_txtTPDOAssign_0"
        Me._txtTPDOAssign_0.Location = New System.Drawing.Point(120, 17)
        Me._txtTPDOAssign_0.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOAssign.Controls.Add(Me._txtTPDOAssign_0)
        '
        '_lblTPDOAssign_1
        '
        Me._lblTPDOAssign_1.Name = "_lblTPDOAssign_1"
        Me._lblTPDOAssign_1.Location = New System.Drawing.Point(8, 44)
        Me._lblTPDOAssign_1.Size = New System.Drawing.Size(100, 16)
        Me._lblTPDOAssign_1.Text = "2"
        Me._lblTPDOAssign_1.AutoSize = False
        Me.fraTPDOAssign.Controls.Add(Me._lblTPDOAssign_1)
        '
        '_txtTPDOAssign_1
        '
        Me._txtTPDOAssign_1.Name = "_txtTPDOAssign_1"
        Me._txtTPDOAssign_1.Location = New System.Drawing.Point(120, 41)
        Me._txtTPDOAssign_1.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOAssign.Controls.Add(Me._txtTPDOAssign_1)
        '
        '_lblTPDOAssign_2
        '
        Me._lblTPDOAssign_2.Name = "_lblTPDOAssign_2"
        Me._lblTPDOAssign_2.Location = New System.Drawing.Point(8, 68)
        Me._lblTPDOAssign_2.Size = New System.Drawing.Size(100, 16)
        Me._lblTPDOAssign_2.Text = "3"
        Me._lblTPDOAssign_2.AutoSize = False
        Me.fraTPDOAssign.Controls.Add(Me._lblTPDOAssign_2)
        '
        '_txtTPDOAssign_2
        '
        Me._txtTPDOAssign_2.Name = "_txtTPDOAssign_2"
        Me._txtTPDOAssign_2.Location = New System.Drawing.Point(120, 65)
        Me._txtTPDOAssign_2.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOAssign.Controls.Add(Me._txtTPDOAssign_2)
        '
        '_lblTPDOAssign_3
        '
        Me._lblTPDOAssign_3.Name = "_lblTPDOAssign_3"
        Me._lblTPDOAssign_3.Location = New System.Drawing.Point(8, 92)
        Me._lblTPDOAssign_3.Size = New System.Drawing.Size(100, 16)
        Me._lblTPDOAssign_3.Text = "4"
        Me._lblTPDOAssign_3.AutoSize = False
        Me.fraTPDOAssign.Controls.Add(Me._lblTPDOAssign_3)
        '
        '_txtTPDOAssign_3
        '
        Me._txtTPDOAssign_3.Name = "_txtTPDOAssign_3"
        Me._txtTPDOAssign_3.Location = New System.Drawing.Point(120, 89)
        Me._txtTPDOAssign_3.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOAssign.Controls.Add(Me._txtTPDOAssign_3)
        '
        'fraTPDOHyst
        '
        Me.fraTPDOHyst.Name = "fraTPDOHyst"
        Me.fraTPDOHyst.Location = New System.Drawing.Point(386, 308)
        Me.fraTPDOHyst.Size = New System.Drawing.Size(214, 120)
        Me.fraTPDOHyst.Text = "Hysteresis"
        Me._fraTab_2.Controls.Add(Me.fraTPDOHyst)
        '
        '_txtTPDOHyst_0
        '
        Me._txtTPDOHyst_0.Name = "_txtTPDOHyst_0"
        Me._txtTPDOHyst_0.Location = New System.Drawing.Point(120, 17)
        Me._txtTPDOHyst_0.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOHyst.Controls.Add(Me._txtTPDOHyst_0)
        '
        '_lblTPDOHystUnit_0
        '
        Me._lblTPDOHystUnit_0.Name = "_lblTPDOHystUnit_0"
        Me._lblTPDOHystUnit_0.Location = New System.Drawing.Point(182, 20)
        Me._lblTPDOHystUnit_0.Size = New System.Drawing.Size(28, 16)
        Me._lblTPDOHystUnit_0.Text = ""
        Me._lblTPDOHystUnit_0.AutoSize = False
        Me.fraTPDOHyst.Controls.Add(Me._lblTPDOHystUnit_0)
        '
        '_txtTPDOHyst_1
        '
        Me._txtTPDOHyst_1.Name = "_txtTPDOHyst_1"
        Me._txtTPDOHyst_1.Location = New System.Drawing.Point(120, 41)
        Me._txtTPDOHyst_1.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOHyst.Controls.Add(Me._txtTPDOHyst_1)
        '
        '_lblTPDOHystUnit_1
        '
        Me._lblTPDOHystUnit_1.Name = "_lblTPDOHystUnit_1"
        Me._lblTPDOHystUnit_1.Location = New System.Drawing.Point(182, 44)
        Me._lblTPDOHystUnit_1.Size = New System.Drawing.Size(28, 16)
        Me._lblTPDOHystUnit_1.Text = ""
        Me._lblTPDOHystUnit_1.AutoSize = False
        Me.fraTPDOHyst.Controls.Add(Me._lblTPDOHystUnit_1)
        '
        '_txtTPDOHyst_2
        '
        Me._txtTPDOHyst_2.Name = "_txtTPDOHyst_2"
        Me._txtTPDOHyst_2.Location = New System.Drawing.Point(120, 65)
        Me._txtTPDOHyst_2.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOHyst.Controls.Add(Me._txtTPDOHyst_2)
        '
        '_lblTPDOHystUnit_2
        '
        Me._lblTPDOHystUnit_2.Name = "_lblTPDOHystUnit_2"
        Me._lblTPDOHystUnit_2.Location = New System.Drawing.Point(182, 68)
        Me._lblTPDOHystUnit_2.Size = New System.Drawing.Size(28, 16)
        Me._lblTPDOHystUnit_2.Text = ""
        Me._lblTPDOHystUnit_2.AutoSize = False
        Me.fraTPDOHyst.Controls.Add(Me._lblTPDOHystUnit_2)
        '
        '_txtTPDOHyst_3
        '
        Me._txtTPDOHyst_3.Name = "_txtTPDOHyst_3"
        Me._txtTPDOHyst_3.Location = New System.Drawing.Point(120, 89)
        Me._txtTPDOHyst_3.Size = New System.Drawing.Size(60, 20)
        Me.fraTPDOHyst.Controls.Add(Me._txtTPDOHyst_3)
        '
        '_lblTPDOHystUnit_3
        '
        Me._lblTPDOHystUnit_3.Name = "_lblTPDOHystUnit_3"
        Me._lblTPDOHystUnit_3.Location = New System.Drawing.Point(182, 92)
        Me._lblTPDOHystUnit_3.Size = New System.Drawing.Size(28, 16)
        Me._lblTPDOHystUnit_3.Text = ""
        Me._lblTPDOHystUnit_3.AutoSize = False
        Me.fraTPDOHyst.Controls.Add(Me._lblTPDOHystUnit_3)
        '
        '_lblChangeValues_2
        '
        Me._lblChangeValues_2.Name = "_lblChangeValues_2"
        Me._lblChangeValues_2.Location = New System.Drawing.Point(6, 340)
        Me._lblChangeValues_2.Size = New System.Drawing.Size(372, 40)
        Me._lblChangeValues_2.Text = ""
        Me._lblChangeValues_2.AutoSize = False
        Me._lblChangeValues_2.Visible = False
        Me._fraTab_2.Controls.Add(Me._lblChangeValues_2)
        '
        'FlxGrd_Status
        '
        Me.FlxGrd_Status.Name = "FlxGrd_Status"
        Me.FlxGrd_Status.Location = New System.Drawing.Point(8, 8)
        Me.FlxGrd_Status.Size = New System.Drawing.Size(352, 222)
        Me._fraTab_3.Controls.Add(Me.FlxGrd_Status)
        '
        'frmConfigCANopen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 512)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.KeyPreview = True
        Me.Name = "frmConfigCANopen"
        Me.Text = "CANopen"
        CType(Me.FlxGrdRPDO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrdTPDO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxGrd_Status, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTPDOHyst.ResumeLayout(False)
        Me.fraTPDOAssign.ResumeLayout(False)
        Me.fraTransmit.ResumeLayout(False)
        Me.fraTPDOTel.ResumeLayout(False)
        Me.fraSensorMask.ResumeLayout(False)
        Me.fraSwitchMask.ResumeLayout(False)
        Me.fraReceive.ResumeLayout(False)
        Me.fraRPDO1.ResumeLayout(False)
        Me.fraRPDO2To4.ResumeLayout(False)
        Me.fraEDSFile.ResumeLayout(False)
        Me._fraSupervisionOpt_1.ResumeLayout(False)
        Me.fraNodeNo.ResumeLayout(False)
        Me._fraSupervisionOpt_0.ResumeLayout(False)
        Me._fraConfigGeneral_1.ResumeLayout(False)
        Me.fraSYNC.ResumeLayout(False)
        Me._fraConfigGeneral_2.ResumeLayout(False)
        Me._fraConfigGeneral_3.ResumeLayout(False)
        Me.fraBaudrate.ResumeLayout(False)
        Me._fraConfigGeneral_0.ResumeLayout(False)
        Me._fraTab_3.ResumeLayout(False)
        Me.Status.ResumeLayout(False)
        Me._fraTab_2.ResumeLayout(False)
        Me.TPDO.ResumeLayout(False)
        Me._fraTab_1.ResumeLayout(False)
        Me.RPDO.ResumeLayout(False)
        Me._fraTab_0.ResumeLayout(False)
        Me.Allgemein.ResumeLayout(False)
        Me.tabCanOpenConfig.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
