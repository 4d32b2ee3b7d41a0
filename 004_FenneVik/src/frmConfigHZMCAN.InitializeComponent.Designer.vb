Partial Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

#Region "Windows-Form-Designer"
    'Hinweis: Die folgende Prozedur ist für den Windows-Form-Designer erforderlich.
    'Sie kann mit dem Windows-Form-Designer bearbeitet werden.  Die Verwendung des Windows-Form-Designer ist
    'nur möglich innerhalb der InitializeComponent zugewiesenen Routine.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigHZMCAN))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraCMSend = New System.Windows.Forms.GroupBox()
        Me.lblBusLoad = New System.Windows.Forms.Label()
        Me.flxSendCM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdBitColl = New System.Windows.Forms.Button()
        Me.tmrHZMCANConfig = New System.Windows.Forms.Timer(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me._fraHZMCANConfig_6 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_4 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_5 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_3 = New System.Windows.Forms.CheckBox()
        Me.fraCMActiv = New System.Windows.Forms.GroupBox()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me._txtHZMCANConfig_15 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fraCMReceive = New System.Windows.Forms.GroupBox()
        Me.flxReceiveCM = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me._cmdSensor_4 = New System.Windows.Forms.Button()
        Me._cmdSwitch_1 = New System.Windows.Forms.Button()
        Me._fraHZMCANConfig_3 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_1 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_2 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_0 = New System.Windows.Forms.CheckBox()
        Me._chkHZMCANActiv_5 = New System.Windows.Forms.CheckBox()
        Me.fraPEActiv = New System.Windows.Forms.GroupBox()
        Me.fraPEs = New System.Windows.Forms.Panel()
        Me.tsPEModule = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.fraPEConfig = New System.Windows.Forms.GroupBox()
        Me._txtHZMCANConfig_8 = New System.Windows.Forms.TextBox()
        Me.lblNodeNoPE = New System.Windows.Forms.Label()
        Me._lblReset_0 = New System.Windows.Forms.Label()
        Me.fraPESettings = New System.Windows.Forms.Panel()
        Me.fraPEConfigErrors = New System.Windows.Forms.GroupBox()
        Me.cmdPEFehlerKonfiguration = New System.Windows.Forms.Button()
        Me.cmdActuatorError = New System.Windows.Forms.Button()
        Me.fraSend = New System.Windows.Forms.GroupBox()
        Me._chkPEOutOn_0 = New System.Windows.Forms.CheckBox()
        Me.cmdDigOut = New System.Windows.Forms.Button()
        Me.cmdPWMOut = New System.Windows.Forms.Button()
        Me.cmdAnalogOut = New System.Windows.Forms.Button()
        Me._chkPEOutOn_2 = New System.Windows.Forms.CheckBox()
        Me._chkPEOutOn_3 = New System.Windows.Forms.CheckBox()
        Me._chkPEOutOn_1 = New System.Windows.Forms.CheckBox()
        Me.cmbPEType = New System.Windows.Forms.ComboBox()
        Me.fraPEOutOn = New System.Windows.Forms.GroupBox()
        Me._chkPEOutOn_4 = New System.Windows.Forms.CheckBox()
        Me._chkPEOutOn_5 = New System.Windows.Forms.CheckBox()
        Me.lblPEErr = New System.Windows.Forms.Label()
        Me.lblNodeTypePE = New System.Windows.Forms.Label()
        Me.fraPEConfigAll = New System.Windows.Forms.GroupBox()
        Me.fraReceive = New System.Windows.Forms.GroupBox()
        Me.fraPEErrorFatal = New System.Windows.Forms.GroupBox()
        Me.chkPEFatalError = New System.Windows.Forms.CheckBox()
        Me._cmdSensor_0 = New System.Windows.Forms.Button()
        Me._cmdSwitch_0 = New System.Windows.Forms.Button()
        Me.fraSendRate = New System.Windows.Forms.GroupBox()
        Me._txtHZMCANConfig_9 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_10 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_11 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_12 = New System.Windows.Forms.TextBox()
        Me._lblSendRate_0 = New System.Windows.Forms.Label()
        Me._lblSendRate_1 = New System.Windows.Forms.Label()
        Me._lblSendRate_2 = New System.Windows.Forms.Label()
        Me._lblSendRate_3 = New System.Windows.Forms.Label()
        Me._lblSendRateUnit_0 = New System.Windows.Forms.Label()
        Me._lblSendRateUnit_1 = New System.Windows.Forms.Label()
        Me._lblSendRateUnit_2 = New System.Windows.Forms.Label()
        Me._lblSendRateUnit_3 = New System.Windows.Forms.Label()
        Me.sevPETypeList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me._chkHZMCANActiv_2 = New System.Windows.Forms.CheckBox()
        Me.fraHZMCANConfig_1 = New System.Windows.Forms.GroupBox()
        Me.fraHZMCANActiv = New System.Windows.Forms.GroupBox()
        Me._optNORROLIXCanActiv_14 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_13 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_12 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_11 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_10 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_9 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_8 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_7 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_4 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_5 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_6 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_2 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_3 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_1 = New System.Windows.Forms.RadioButton()
        Me._optNORROLIXCanActiv_0 = New System.Windows.Forms.RadioButton()
        Me.fraCanCtrl = New System.Windows.Forms.Panel()
        Me.tsCANControl = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.fraCanBaudrate = New System.Windows.Forms.Panel()
        Me._optSegmentOrBaudrate_1 = New System.Windows.Forms.RadioButton()
        Me._optSegmentOrBaudrate_0 = New System.Windows.Forms.RadioButton()
        Me.fraBaudrate = New System.Windows.Forms.GroupBox()
        Me.cmbBaudrate = New System.Windows.Forms.ComboBox()
        Me.lblBaudrate = New System.Windows.Forms.Label()
        Me.fraSegmente = New System.Windows.Forms.GroupBox()
        Me._txtHZMCANConfig_0 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_5 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_4 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_3 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_2 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_1 = New System.Windows.Forms.TextBox()
        Me._lblSegmentUnit_0 = New System.Windows.Forms.Label()
        Me._lblSegment_0 = New System.Windows.Forms.Label()
        Me._lblSegmentUnit_5 = New System.Windows.Forms.Label()
        Me._lblSegment_5 = New System.Windows.Forms.Label()
        Me._lblSegmentUnit_4 = New System.Windows.Forms.Label()
        Me._lblSegment_4 = New System.Windows.Forms.Label()
        Me._lblSegmentUnit_3 = New System.Windows.Forms.Label()
        Me._lblSegment_3 = New System.Windows.Forms.Label()
        Me._lblSegmentUnit_2 = New System.Windows.Forms.Label()
        Me._lblSegment_2 = New System.Windows.Forms.Label()
        Me._lblSegmentUnit_1 = New System.Windows.Forms.Label()
        Me._lblSegment_1 = New System.Windows.Forms.Label()
        Me.fraConfigGeneral = New System.Windows.Forms.GroupBox()
        Me.cmdSetNodeNumber = New System.Windows.Forms.Button()
        Me._txtHZMCANConfig_14 = New System.Windows.Forms.TextBox()
        Me.lblTxNo = New System.Windows.Forms.Label()
        Me._txtHZMCANConfig_7 = New System.Windows.Forms.TextBox()
        Me._txtHZMCANConfig_6 = New System.Windows.Forms.TextBox()
        Me.lblTimeOutDelayUnit = New System.Windows.Forms.Label()
        Me.lblTimeOutDelay = New System.Windows.Forms.Label()
        Me.lblNodeNo = New System.Windows.Forms.Label()
        Me.fraCANErrors = New System.Windows.Forms.GroupBox()
        Me.sevErrList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraNetworkScan = New System.Windows.Forms.GroupBox()
        Me.sevNetList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraBedeutung = New System.Windows.Forms.GroupBox()
        Me._lblColor_2 = New System.Windows.Forms.Button()
        Me._lblColor_3 = New System.Windows.Forms.Button()
        Me._lblColor_1 = New System.Windows.Forms.Button()
        Me._lblColor_0 = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.fraACActiv = New System.Windows.Forms.GroupBox()
        Me.fraAllACModules = New System.Windows.Forms.GroupBox()
        Me.fraACErrorFatal = New System.Windows.Forms.GroupBox()
        Me.chkACFatalError = New System.Windows.Forms.CheckBox()
        Me.sevACTypeList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraACs = New System.Windows.Forms.Panel()
        Me.tsACModule = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.fraACConfig = New System.Windows.Forms.GroupBox()
        Me.fraACConfigErrors = New System.Windows.Forms.GroupBox()
        Me.cmdACFehlerKonfiguration = New System.Windows.Forms.Button()
        Me._txtHZMCANConfig_13 = New System.Windows.Forms.TextBox()
        Me.lblNodeNoAC = New System.Windows.Forms.Label()
        Me._lblReset_1 = New System.Windows.Forms.Label()
        Me.fraACSettings = New System.Windows.Forms.Panel()
        Me.lblNodeTypeAC = New System.Windows.Forms.Label()
        Me.cmbACType = New System.Windows.Forms.ComboBox()
        Me.lblACErr = New System.Windows.Forms.Label()
        Me._fraHZMCANConfig_9 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_7 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_11 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_8 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_12 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_9 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_13 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_10 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_14 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_11 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_15 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_12 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_16 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_13 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_17 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_14 = New System.Windows.Forms.CheckBox()
        Me.txtAllError = New System.Windows.Forms.TextBox()
        Me._fraAllValue_5 = New System.Windows.Forms.GroupBox()
        Me._chkSenden_6 = New System.Windows.Forms.CheckBox()
        Me._chkSenden_5 = New System.Windows.Forms.CheckBox()
        Me._fraAllValue_4 = New System.Windows.Forms.GroupBox()
        Me._chkEmpfangen_1 = New System.Windows.Forms.CheckBox()
        Me._chkSenden_4 = New System.Windows.Forms.CheckBox()
        Me._fraAllValue_3 = New System.Windows.Forms.GroupBox()
        Me._chkEmpfangen_0 = New System.Windows.Forms.CheckBox()
        Me._chkSenden_3 = New System.Windows.Forms.CheckBox()
        Me._fraAllValue_2 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangen_2 = New System.Windows.Forms.GroupBox()
        Me._cmbKnotenTyp_2 = New System.Windows.Forms.ComboBox()
        Me._txtKnotenNummer_2 = New System.Windows.Forms.TextBox()
        Me._chkAnwenden_2 = New System.Windows.Forms.CheckBox()
        Me._lblTyp_2 = New System.Windows.Forms.Label()
        Me._lblNummer_2 = New System.Windows.Forms.Label()
        Me._lblKnotennummer_2 = New System.Windows.Forms.Label()
        Me._chkSenden_2 = New System.Windows.Forms.CheckBox()
        Me._fraAllValue_1 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangen_1 = New System.Windows.Forms.GroupBox()
        Me._chkAnwenden_1 = New System.Windows.Forms.CheckBox()
        Me._cmbKnotenTyp_1 = New System.Windows.Forms.ComboBox()
        Me._lblTyp_1 = New System.Windows.Forms.Label()
        Me._txtKnotenNummer_1 = New System.Windows.Forms.TextBox()
        Me._lblNummer_1 = New System.Windows.Forms.Label()
        Me._lblKnotennummer_1 = New System.Windows.Forms.Label()
        Me._chkSenden_1 = New System.Windows.Forms.CheckBox()
        Me._fraAllValue_0 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangen_0 = New System.Windows.Forms.GroupBox()
        Me._chkAnwenden_0 = New System.Windows.Forms.CheckBox()
        Me._cmbKnotenTyp_0 = New System.Windows.Forms.ComboBox()
        Me._lblTyp_0 = New System.Windows.Forms.Label()
        Me._txtKnotenNummer_0 = New System.Windows.Forms.TextBox()
        Me._lblNummer_0 = New System.Windows.Forms.Label()
        Me._lblKnotennummer_0 = New System.Windows.Forms.Label()
        Me._chkSenden_0 = New System.Windows.Forms.CheckBox()
        Me._fraHZMCANConfig_18 = New System.Windows.Forms.GroupBox()
        Me._chkHZMCANActiv_15 = New System.Windows.Forms.CheckBox()
        Me.txtAllErrorSensors = New System.Windows.Forms.TextBox()
        Me._fraAllValueSensors_2 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangenSensors_2 = New System.Windows.Forms.GroupBox()
        Me._cmdSensor_3 = New System.Windows.Forms.Button()
        Me._cmbKnotenTypSensors_2 = New System.Windows.Forms.ComboBox()
        Me._lblTypSensors_2 = New System.Windows.Forms.Label()
        Me._txtKnotenNummerSensors_2 = New System.Windows.Forms.TextBox()
        Me._lblNummerSensors_2 = New System.Windows.Forms.Label()
        Me._lblKnotennummerSensors_2 = New System.Windows.Forms.Label()
        Me._chkSendenSensors_2 = New System.Windows.Forms.CheckBox()
        Me._fraAllValueSensors_1 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangenSensors_1 = New System.Windows.Forms.GroupBox()
        Me._cmdSensor_2 = New System.Windows.Forms.Button()
        Me._cmbKnotenTypSensors_1 = New System.Windows.Forms.ComboBox()
        Me._lblTypSensors_1 = New System.Windows.Forms.Label()
        Me._txtKnotenNummerSensors_1 = New System.Windows.Forms.TextBox()
        Me._lblNummerSensors_1 = New System.Windows.Forms.Label()
        Me._lblKnotennummerSensors_1 = New System.Windows.Forms.Label()
        Me._chkSendenSensors_1 = New System.Windows.Forms.CheckBox()
        Me._fraAllValueSensors_0 = New System.Windows.Forms.GroupBox()
        Me._fraEmpfangenSensors_0 = New System.Windows.Forms.GroupBox()
        Me._cmdSensor_1 = New System.Windows.Forms.Button()
        Me._cmbKnotenTypSensors_0 = New System.Windows.Forms.ComboBox()
        Me._lblTypSensors_0 = New System.Windows.Forms.Label()
        Me._txtKnotenNummerSensors_0 = New System.Windows.Forms.TextBox()
        Me._lblNummerSensors_0 = New System.Windows.Forms.Label()
        Me._lblKnotennummerSensors_0 = New System.Windows.Forms.Label()
        Me._chkSendenSensors_0 = New System.Windows.Forms.CheckBox()
        Me.tabHZMCAN = New C1.Win.C1Command.C1DockingTab()
        Me.TabPage0 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage6 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage7 = New C1.Win.C1Command.C1DockingTabPage()
        Me._fraHZMCANConfig_8 = New C1.Win.C1Command.C1DockingTabPage()
        Me._chkHZMCANActiv_6 = New System.Windows.Forms.CheckBox()
        Me.TabPage9 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage10 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage11 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage12 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage13 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage14 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage15 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage16 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage17 = New C1.Win.C1Command.C1DockingTabPage()
        Me.TabPage18 = New C1.Win.C1Command.C1DockingTabPage()
        Me.flxCMSend = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkHZMCANActiv = New FenneVik.CheckBoxArray()
        Me.chkPEOutOn = New FenneVik.CheckBoxArray()
        Me.fraHZMCANConfig = New FenneVik.GroupBoxArray()
        Me.lblReset = New FenneVik.LabelArray()
        Me.lblSegment = New FenneVik.LabelArray()
        Me.lblSegmentUnit = New FenneVik.LabelArray()
        Me.lblSendRate = New FenneVik.LabelArray()
        Me.lblSendRateUnit = New FenneVik.LabelArray()
        Me.optSegmentOrBaudrate = New FenneVik.RadioButtonArray()
        Me.txtHZMCANConfig = New FenneVik.TextBoxArray()
        Me.optHZMCANActiv = New FenneVik.RadioButtonArray()
        Me.fraAllValue = New FenneVik.GroupBoxArray()
        Me.cmdSensor = New FenneVik.ButtonArray()
        Me.fraAllValueSensors = New FenneVik.GroupBoxArray()
        Me.cmbKnotenTypSensors = New FenneVik.ComboBoxArray()
        Me.chkSendenSensors = New FenneVik.CheckBoxArray()
        Me.chkSenden = New FenneVik.CheckBoxArray()
        Me.chkAnwenden = New FenneVik.CheckBoxArray()
        Me.lblKnotennummer = New FenneVik.LabelArray()
        Me.lblNummer = New FenneVik.LabelArray()
        Me.lblTyp = New FenneVik.LabelArray()
        Me.lblTypSensors = New FenneVik.LabelArray()
        Me.lblNummerSensors = New FenneVik.LabelArray()
        Me.lblKnotennummerSensors = New FenneVik.LabelArray()
        Me.chkEmpfangen = New FenneVik.CheckBoxArray()
        Me.cmbKnotenTyp = New FenneVik.ComboBoxArray()
        Me.fraEmpfangen = New FenneVik.GroupBoxArray()
        Me.fraEmpfangenSensors = New FenneVik.GroupBoxArray()
        Me.txtKnotenNummer = New FenneVik.TextBoxArray()
        Me.txtKnotenNummerSensors = New FenneVik.TextBoxArray()
        Me.cmdSwitch = New FenneVik.ButtonArray()
        Me.lblColor = New FenneVik.ButtonArray()
        Me.fraCMSend.SuspendLayout()
        CType(Me.flxSendCM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraHZMCANConfig_6.SuspendLayout()
        Me._fraHZMCANConfig_5.SuspendLayout()
        Me.fraCMActiv.SuspendLayout()
        Me.fraCMReceive.SuspendLayout()
        CType(Me.flxReceiveCM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._fraHZMCANConfig_3.SuspendLayout()
        Me._fraHZMCANConfig_2.SuspendLayout()
        Me.fraPEActiv.SuspendLayout()
        Me.fraPEs.SuspendLayout()
        Me.tsPEModule.SuspendLayout()
        Me.fraPEConfig.SuspendLayout()
        Me.fraPESettings.SuspendLayout()
        Me.fraPEConfigErrors.SuspendLayout()
        Me.fraSend.SuspendLayout()
        Me.fraPEOutOn.SuspendLayout()
        Me.fraPEConfigAll.SuspendLayout()
        Me.fraReceive.SuspendLayout()
        Me.fraPEErrorFatal.SuspendLayout()
        Me.fraSendRate.SuspendLayout()
        CType(Me.sevPETypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHZMCANConfig_1.SuspendLayout()
        Me.fraHZMCANActiv.SuspendLayout()
        Me.fraCanCtrl.SuspendLayout()
        Me.tsCANControl.SuspendLayout()
        Me.fraCanBaudrate.SuspendLayout()
        Me.fraBaudrate.SuspendLayout()
        Me.fraSegmente.SuspendLayout()
        Me.fraConfigGeneral.SuspendLayout()
        Me.fraCANErrors.SuspendLayout()
        CType(Me.sevErrList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNetworkScan.SuspendLayout()
        CType(Me.sevNetList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraBedeutung.SuspendLayout()
        Me.fraACActiv.SuspendLayout()
        Me.fraAllACModules.SuspendLayout()
        Me.fraACErrorFatal.SuspendLayout()
        CType(Me.sevACTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraACs.SuspendLayout()
        Me.tsACModule.SuspendLayout()
        Me.fraACConfig.SuspendLayout()
        Me.fraACConfigErrors.SuspendLayout()
        Me.fraACSettings.SuspendLayout()
        Me._fraHZMCANConfig_9.SuspendLayout()
        Me._fraHZMCANConfig_11.SuspendLayout()
        Me._fraHZMCANConfig_12.SuspendLayout()
        Me._fraHZMCANConfig_13.SuspendLayout()
        Me._fraHZMCANConfig_14.SuspendLayout()
        Me._fraHZMCANConfig_15.SuspendLayout()
        Me._fraHZMCANConfig_16.SuspendLayout()
        Me._fraHZMCANConfig_17.SuspendLayout()
        Me._fraAllValue_5.SuspendLayout()
        Me._fraAllValue_4.SuspendLayout()
        Me._fraAllValue_3.SuspendLayout()
        Me._fraAllValue_2.SuspendLayout()
        Me._fraEmpfangen_2.SuspendLayout()
        Me._fraAllValue_1.SuspendLayout()
        Me._fraEmpfangen_1.SuspendLayout()
        Me._fraAllValue_0.SuspendLayout()
        Me._fraEmpfangen_0.SuspendLayout()
        Me._fraHZMCANConfig_18.SuspendLayout()
        Me._fraAllValueSensors_2.SuspendLayout()
        Me._fraEmpfangenSensors_2.SuspendLayout()
        Me._fraAllValueSensors_1.SuspendLayout()
        Me._fraEmpfangenSensors_1.SuspendLayout()
        Me._fraAllValueSensors_0.SuspendLayout()
        Me._fraEmpfangenSensors_0.SuspendLayout()
        CType(Me.tabHZMCAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHZMCAN.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me._fraHZMCANConfig_8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        CType(Me.flxCMSend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraCMSend
        '
        Me.fraCMSend.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraCMSend.Controls.Add(Me.lblBusLoad)
        Me.fraCMSend.Controls.Add(Me.flxSendCM)
        Me.fraCMSend.Controls.Add(Me.cmdBitColl)
        Me.fraEmpfangen.SetIndex(Me.fraCMSend, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me.fraCMSend, Nothing)
        Me.fraAllValueSensors.SetIndex(Me.fraCMSend, Nothing)
        Me.fraAllValue.SetIndex(Me.fraCMSend, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me.fraCMSend, Nothing)
        Me.fraCMSend.Location = New System.Drawing.Point(291, 65)
        Me.fraCMSend.Name = "fraCMSend"
        Me.fraCMSend.Size = New System.Drawing.Size(410, 411)
        Me.fraCMSend.TabIndex = 107
        Me.fraCMSend.TabStop = False
        Me.fraCMSend.Text = "Datensendung"
        Me.ToolTip1.SetToolTip(Me.fraCMSend, "Telegramm sol/soll nichtl gesendet werden ")
        '
        'lblBusLoad
        '
        Me.lblBusLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSegment.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblReset.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblSendRate.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblKnotennummerSensors.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblSegmentUnit.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblSendRateUnit.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblTyp.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblNummer.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblNummerSensors.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblTypSensors.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblKnotennummer.SetIndex(Me.lblBusLoad, Nothing)
        Me.lblBusLoad.Location = New System.Drawing.Point(228, 382)
        Me.lblBusLoad.Name = "lblBusLoad"
        Me.lblBusLoad.Size = New System.Drawing.Size(173, 21)
        Me.lblBusLoad.TabIndex = 79
        Me.lblBusLoad.Text = "Label3"
        Me.lblBusLoad.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flxSendCM
        '
        Me.flxSendCM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxSendCM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxSendCM.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.flxSendCM.ColumnPickerInfo.SearchMode = CType(0, C1.Win.C1FlexGrid.ColumnPickerSearchMode)
        Me.flxSendCM.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxSendCM.ColumnPickerInfo.ShowToolButton = False
        Me.flxSendCM.Location = New System.Drawing.Point(9, 19)
        Me.flxSendCM.Name = "flxSendCM"
        Me.flxSendCM.Rows.Count = 5
        Me.flxSendCM.Rows.DefaultSize = 19
        Me.flxSendCM.Size = New System.Drawing.Size(392, 350)
        Me.flxSendCM.TabIndex = 3
        '
        'cmdBitColl
        '
        Me.cmdBitColl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBitColl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBitColl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBitColl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColor.SetIndex(Me.cmdBitColl, Nothing)
        Me.cmdSensor.SetIndex(Me.cmdBitColl, Nothing)
        Me.cmdSwitch.SetIndex(Me.cmdBitColl, Nothing)
        Me.cmdBitColl.Location = New System.Drawing.Point(8, 382)
        Me.cmdBitColl.Name = "cmdBitColl"
        Me.cmdBitColl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBitColl.Size = New System.Drawing.Size(135, 21)
        Me.cmdBitColl.TabIndex = 78
        Me.cmdBitColl.Text = "BitCollection"
        Me.cmdBitColl.UseVisualStyleBackColor = False
        '
        'tmrHZMCANConfig
        '
        Me.tmrHZMCANConfig.Enabled = True
        Me.tmrHZMCANConfig.Interval = 10
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblColor.SetIndex(Me.cmdClose, Nothing)
        Me.cmdSensor.SetIndex(Me.cmdClose, Nothing)
        Me.cmdSwitch.SetIndex(Me.cmdClose, Nothing)
        Me.cmdClose.Location = New System.Drawing.Point(589, 545)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(128, 21)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_6
        '
        Me._fraHZMCANConfig_6.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_6.Controls.Add(Me._chkHZMCANActiv_4)
        Me._fraHZMCANConfig_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_6, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_6, Nothing)
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_6, Nothing)
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_6, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_6, Nothing)
        Me._fraHZMCANConfig_6.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_6.Name = "_fraHZMCANConfig_6"
        Me._fraHZMCANConfig_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_6.Size = New System.Drawing.Size(397, 51)
        Me._fraHZMCANConfig_6.TabIndex = 24
        Me._fraHZMCANConfig_6.TabStop = False
        '
        '_chkHZMCANActiv_4
        '
        Me._chkHZMCANActiv_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_4, Nothing)
        Me._chkHZMCANActiv_4.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_4.Name = "_chkHZMCANActiv_4"
        Me._chkHZMCANActiv_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_4.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_4.TabIndex = 25
        Me._chkHZMCANActiv_4.Tag = "access"
        Me._chkHZMCANActiv_4.Text = "Aktivierung der MC Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_4.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_5
        '
        Me._fraHZMCANConfig_5.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_5.Controls.Add(Me._chkHZMCANActiv_3)
        Me._fraHZMCANConfig_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_5, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_5, Nothing)
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_5, Nothing)
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_5, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_5, Nothing)
        Me._fraHZMCANConfig_5.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_5.Name = "_fraHZMCANConfig_5"
        Me._fraHZMCANConfig_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_5.Size = New System.Drawing.Size(390, 49)
        Me._fraHZMCANConfig_5.TabIndex = 22
        Me._fraHZMCANConfig_5.TabStop = False
        '
        '_chkHZMCANActiv_3
        '
        Me._chkHZMCANActiv_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_3, Nothing)
        Me._chkHZMCANActiv_3.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_3.Name = "_chkHZMCANActiv_3"
        Me._chkHZMCANActiv_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_3.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_3.TabIndex = 23
        Me._chkHZMCANActiv_3.Tag = "access"
        Me._chkHZMCANActiv_3.Text = "Aktivierung der IM Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_3.UseVisualStyleBackColor = False
        '
        'fraCMActiv
        '
        Me.fraCMActiv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraCMActiv.BackColor = System.Drawing.SystemColors.Control
        Me.fraCMActiv.Controls.Add(Me.cmdExport)
        Me.fraCMActiv.Controls.Add(Me.fraCMSend)
        Me.fraCMActiv.Controls.Add(Me._txtHZMCANConfig_15)
        Me.fraCMActiv.Controls.Add(Me.Label1)
        Me.fraCMActiv.Controls.Add(Me.Label2)
        Me.fraCMActiv.Controls.Add(Me.fraCMReceive)
        Me.fraCMActiv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraCMActiv, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me.fraCMActiv, Nothing)
        Me.fraAllValueSensors.SetIndex(Me.fraCMActiv, Nothing)
        Me.fraAllValue.SetIndex(Me.fraCMActiv, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me.fraCMActiv, Nothing)
        Me.fraCMActiv.Location = New System.Drawing.Point(6, 10)
        Me.fraCMActiv.Name = "fraCMActiv"
        Me.fraCMActiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCMActiv.Size = New System.Drawing.Size(708, 484)
        Me.fraCMActiv.TabIndex = 20
        Me.fraCMActiv.TabStop = False
        Me.fraCMActiv.Text = "                  "
        '
        'cmdExport
        '
        Me.lblColor.SetIndex(Me.cmdExport, Nothing)
        Me.cmdSensor.SetIndex(Me.cmdExport, Nothing)
        Me.cmdSwitch.SetIndex(Me.cmdExport, Nothing)
        Me.cmdExport.Location = New System.Drawing.Point(469, 30)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(100, 22)
        Me.cmdExport.TabIndex = 109
        Me.cmdExport.Text = "Export "
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        '_txtHZMCANConfig_15
        '
        Me._txtHZMCANConfig_15.AcceptsReturn = True
        Me._txtHZMCANConfig_15.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_15, Nothing)
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_15, Nothing)
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_15, Nothing)
        Me._txtHZMCANConfig_15.Location = New System.Drawing.Point(111, 32)
        Me._txtHZMCANConfig_15.MaxLength = 0
        Me._txtHZMCANConfig_15.Name = "_txtHZMCANConfig_15"
        Me._txtHZMCANConfig_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_15.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_15.TabIndex = 103
        Me._txtHZMCANConfig_15.Tag = "access"
        Me._txtHZMCANConfig_15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.Label1, Nothing)
        Me.lblReset.SetIndex(Me.Label1, Nothing)
        Me.lblSendRate.SetIndex(Me.Label1, Nothing)
        Me.lblKnotennummerSensors.SetIndex(Me.Label1, Nothing)
        Me.lblSegmentUnit.SetIndex(Me.Label1, Nothing)
        Me.lblSendRateUnit.SetIndex(Me.Label1, Nothing)
        Me.lblTyp.SetIndex(Me.Label1, Nothing)
        Me.lblNummer.SetIndex(Me.Label1, Nothing)
        Me.lblNummerSensors.SetIndex(Me.Label1, Nothing)
        Me.lblTypSensors.SetIndex(Me.Label1, Nothing)
        Me.lblKnotennummer.SetIndex(Me.Label1, Nothing)
        Me.Label1.Location = New System.Drawing.Point(16, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Tag = "access"
        Me.Label1.Text = "Knotennummer"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.Label2, Nothing)
        Me.lblReset.SetIndex(Me.Label2, Nothing)
        Me.lblSendRate.SetIndex(Me.Label2, Nothing)
        Me.lblKnotennummerSensors.SetIndex(Me.Label2, Nothing)
        Me.lblSegmentUnit.SetIndex(Me.Label2, Nothing)
        Me.lblSendRateUnit.SetIndex(Me.Label2, Nothing)
        Me.lblTyp.SetIndex(Me.Label2, Nothing)
        Me.lblNummer.SetIndex(Me.Label2, Nothing)
        Me.lblNummerSensors.SetIndex(Me.Label2, Nothing)
        Me.lblTypSensors.SetIndex(Me.Label2, Nothing)
        Me.lblKnotennummer.SetIndex(Me.Label2, Nothing)
        Me.Label2.Location = New System.Drawing.Point(170, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "(Reset erforderlich)"
        '
        'fraCMReceive
        '
        Me.fraCMReceive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraCMReceive.BackColor = System.Drawing.SystemColors.Control
        Me.fraCMReceive.Controls.Add(Me.flxReceiveCM)
        Me.fraCMReceive.Controls.Add(Me._cmdSensor_4)
        Me.fraCMReceive.Controls.Add(Me._cmdSwitch_1)
        Me.fraCMReceive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraCMReceive, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me.fraCMReceive, Nothing)
        Me.fraAllValueSensors.SetIndex(Me.fraCMReceive, Nothing)
        Me.fraAllValue.SetIndex(Me.fraCMReceive, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me.fraCMReceive, Nothing)
        Me.fraCMReceive.Location = New System.Drawing.Point(10, 65)
        Me.fraCMReceive.Name = "fraCMReceive"
        Me.fraCMReceive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCMReceive.Size = New System.Drawing.Size(275, 411)
        Me.fraCMReceive.TabIndex = 102
        Me.fraCMReceive.TabStop = False
        Me.fraCMReceive.Text = "Empfang"
        '
        'flxReceiveCM
        '
        Me.flxReceiveCM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxReceiveCM.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxReceiveCM.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.flxReceiveCM.ColumnPickerInfo.SearchMode = CType(0, C1.Win.C1FlexGrid.ColumnPickerSearchMode)
        Me.flxReceiveCM.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxReceiveCM.ColumnPickerInfo.ShowToolButton = False
        Me.flxReceiveCM.Location = New System.Drawing.Point(9, 19)
        Me.flxReceiveCM.Name = "flxReceiveCM"
        Me.flxReceiveCM.Rows.Count = 5
        Me.flxReceiveCM.Rows.DefaultSize = 19
        Me.flxReceiveCM.Size = New System.Drawing.Size(258, 322)
        Me.flxReceiveCM.TabIndex = 3
        '
        '_cmdSensor_4
        '
        Me._cmdSensor_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._cmdSensor_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSensor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSensor_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColor.SetIndex(Me._cmdSensor_4, Nothing)
        Me.cmdSensor.SetIndex(Me._cmdSensor_4, Nothing)
        Me.cmdSwitch.SetIndex(Me._cmdSensor_4, Nothing)
        Me._cmdSensor_4.Location = New System.Drawing.Point(10, 382)
        Me._cmdSensor_4.Name = "_cmdSensor_4"
        Me._cmdSensor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSensor_4.Size = New System.Drawing.Size(135, 21)
        Me._cmdSensor_4.TabIndex = 78
        Me._cmdSensor_4.Text = "Sensoren"
        Me._cmdSensor_4.UseVisualStyleBackColor = False
        '
        '_cmdSwitch_1
        '
        Me._cmdSwitch_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._cmdSwitch_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSwitch_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSwitch_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblColor.SetIndex(Me._cmdSwitch_1, Nothing)
        Me.cmdSensor.SetIndex(Me._cmdSwitch_1, Nothing)
        Me.cmdSwitch.SetIndex(Me._cmdSwitch_1, Nothing)
        Me._cmdSwitch_1.Location = New System.Drawing.Point(9, 355)
        Me._cmdSwitch_1.Name = "_cmdSwitch_1"
        Me._cmdSwitch_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSwitch_1.Size = New System.Drawing.Size(135, 21)
        Me._cmdSwitch_1.TabIndex = 77
        Me._cmdSwitch_1.Text = "Schalterfunktionen"
        Me._cmdSwitch_1.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_3
        '
        Me._fraHZMCANConfig_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_3.Controls.Add(Me._chkHZMCANActiv_1)
        Me._fraHZMCANConfig_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_3, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_3, Nothing)
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_3, Nothing)
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_3, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_3, Nothing)
        Me._fraHZMCANConfig_3.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_3.Name = "_fraHZMCANConfig_3"
        Me._fraHZMCANConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_3.Size = New System.Drawing.Size(390, 49)
        Me._fraHZMCANConfig_3.TabIndex = 18
        Me._fraHZMCANConfig_3.TabStop = False
        '
        '_chkHZMCANActiv_1
        '
        Me._chkHZMCANActiv_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_1, Nothing)
        Me._chkHZMCANActiv_1.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_1.Name = "_chkHZMCANActiv_1"
        Me._chkHZMCANActiv_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_1.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_1.TabIndex = 19
        Me._chkHZMCANActiv_1.Tag = "access"
        Me._chkHZMCANActiv_1.Text = "Aktivierung der GC Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_1.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_2
        '
        Me._fraHZMCANConfig_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_2.Controls.Add(Me._chkHZMCANActiv_0)
        Me._fraHZMCANConfig_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_2, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_2, Nothing)
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_2, Nothing)
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_2, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_2, Nothing)
        Me._fraHZMCANConfig_2.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_2.Name = "_fraHZMCANConfig_2"
        Me._fraHZMCANConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_2.Size = New System.Drawing.Size(390, 49)
        Me._fraHZMCANConfig_2.TabIndex = 16
        Me._fraHZMCANConfig_2.TabStop = False
        '
        '_chkHZMCANActiv_0
        '
        Me._chkHZMCANActiv_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_0, Nothing)
        Me._chkHZMCANActiv_0.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_0.Name = "_chkHZMCANActiv_0"
        Me._chkHZMCANActiv_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_0.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_0.TabIndex = 17
        Me._chkHZMCANActiv_0.Tag = "access"
        Me._chkHZMCANActiv_0.Text = "Aktivierung der DC Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_0.UseVisualStyleBackColor = False
        '
        '_chkHZMCANActiv_5
        '
        Me._chkHZMCANActiv_5.AutoSize = True
        Me._chkHZMCANActiv_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_5, Nothing)
        Me._chkHZMCANActiv_5.Location = New System.Drawing.Point(18, 8)
        Me._chkHZMCANActiv_5.Name = "_chkHZMCANActiv_5"
        Me._chkHZMCANActiv_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_5.Size = New System.Drawing.Size(281, 17)
        Me._chkHZMCANActiv_5.TabIndex = 57
        Me._chkHZMCANActiv_5.Tag = "access"
        Me._chkHZMCANActiv_5.Text = "Aktivierung der AC Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_5.UseVisualStyleBackColor = False
        '
        'fraPEActiv
        '
        Me.fraPEActiv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraPEActiv.BackColor = System.Drawing.SystemColors.Control
        Me.fraPEActiv.Controls.Add(Me.fraPEs)
        Me.fraPEActiv.Controls.Add(Me.sevPETypeList)
        Me.fraPEActiv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraPEActiv, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me.fraPEActiv, Nothing)
        Me.fraAllValueSensors.SetIndex(Me.fraPEActiv, Nothing)
        Me.fraAllValue.SetIndex(Me.fraPEActiv, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me.fraPEActiv, Nothing)
        Me.fraPEActiv.Location = New System.Drawing.Point(6, 10)
        Me.fraPEActiv.Name = "fraPEActiv"
        Me.fraPEActiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPEActiv.Size = New System.Drawing.Size(709, 484)
        Me.fraPEActiv.TabIndex = 53
        Me.fraPEActiv.TabStop = False
        Me.fraPEActiv.Text = "                                 "
        '
        'fraPEs
        '
        Me.fraPEs.BackColor = System.Drawing.SystemColors.Control
        Me.fraPEs.Controls.Add(Me.tsPEModule)
        Me.fraPEs.Controls.Add(Me.fraPEConfig)
        Me.fraPEs.Controls.Add(Me.fraPEConfigAll)
        Me.fraPEs.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraPEs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPEs.Location = New System.Drawing.Point(6, 132)
        Me.fraPEs.Name = "fraPEs"
        Me.fraPEs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPEs.Size = New System.Drawing.Size(696, 342)
        Me.fraPEs.TabIndex = 62
        '
        'tsPEModule
        '
        Me.tsPEModule.AutoSize = False
        Me.tsPEModule.Dock = System.Windows.Forms.DockStyle.None
        Me.tsPEModule.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsPEModule.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.tsPEModule.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.tsPEModule.Location = New System.Drawing.Point(3, 7)
        Me.tsPEModule.Name = "tsPEModule"
        Me.tsPEModule.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsPEModule.Size = New System.Drawing.Size(51, 344)
        Me.tsPEModule.TabIndex = 102
        Me.tsPEModule.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.Checked = True
        Me.ToolStripButton2.CheckOnClick = True
        Me.ToolStripButton2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(48, 19)
        Me.ToolStripButton2.Text = "PE 1"
        '
        'fraPEConfig
        '
        Me.fraPEConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraPEConfig.Controls.Add(Me._txtHZMCANConfig_8)
        Me.fraPEConfig.Controls.Add(Me.lblNodeNoPE)
        Me.fraPEConfig.Controls.Add(Me._lblReset_0)
        Me.fraPEConfig.Controls.Add(Me.fraPESettings)
        Me.fraPEConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraPEConfig, Nothing)
        Me.fraEmpfangenSensors.SetIndex(Me.fraPEConfig, Nothing)
        Me.fraAllValueSensors.SetIndex(Me.fraPEConfig, Nothing)
        Me.fraAllValue.SetIndex(Me.fraPEConfig, Nothing)
        Me.fraHZMCANConfig.SetIndex(Me.fraPEConfig, Nothing)
        Me.fraPEConfig.Location = New System.Drawing.Point(58, 3)
        Me.fraPEConfig.Name = "fraPEConfig"
        Me.fraPEConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPEConfig.Size = New System.Drawing.Size(379, 336)
        Me.fraPEConfig.TabIndex = 79
        Me.fraPEConfig.TabStop = False
        Me.fraPEConfig.Text = "This Module"
        '
        '_txtHZMCANConfig_8
        '
        Me._txtHZMCANConfig_8.AcceptsReturn = True
        Me._txtHZMCANConfig_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_8, Nothing)
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_8, Nothing)
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_8, Nothing)
        Me._txtHZMCANConfig_8.Location = New System.Drawing.Point(117, 21)
        Me._txtHZMCANConfig_8.MaxLength = 0
        Me._txtHZMCANConfig_8.Name = "_txtHZMCANConfig_8"
        Me._txtHZMCANConfig_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_8.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_8.TabIndex = 93
        Me._txtHZMCANConfig_8.Tag = "access"
        Me._txtHZMCANConfig_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNodeNoPE
        '
        Me.lblNodeNoPE.AutoSize = True
        Me.lblNodeNoPE.BackColor = System.Drawing.SystemColors.Control
        Me.lblNodeNoPE.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNodeNoPE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblReset.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblSendRate.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblKnotennummerSensors.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblSegmentUnit.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblSendRateUnit.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblTyp.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblNummer.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblNummerSensors.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblTypSensors.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblKnotennummer.SetIndex(Me.lblNodeNoPE, Nothing)
        Me.lblNodeNoPE.Location = New System.Drawing.Point(22, 25)
        Me.lblNodeNoPE.Name = "lblNodeNoPE"
        Me.lblNodeNoPE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNodeNoPE.Size = New System.Drawing.Size(78, 13)
        Me.lblNodeNoPE.TabIndex = 97
        Me.lblNodeNoPE.Tag = "access"
        Me.lblNodeNoPE.Text = "Knotennummer"
        '
        '_lblReset_0
        '
        Me._lblReset_0.AutoSize = True
        Me._lblReset_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblReset_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReset_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblReset_0, Nothing)
        Me.lblReset.SetIndex(Me._lblReset_0, Nothing)
        Me.lblSendRate.SetIndex(Me._lblReset_0, Nothing)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region
End Class
