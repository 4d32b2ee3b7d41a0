Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblOnline = New System.Windows.Forms.Label()
        Me.picConnect = New System.Windows.Forms.PictureBox()
        Me.fraOnline = New System.Windows.Forms.Panel()
        Me.txtParaValue = New System.Windows.Forms.TextBox()
        Me.txtParaName = New System.Windows.Forms.TextBox()
        Me.txtParaNummer = New System.Windows.Forms.TextBox()
        Me.txtParaUnit = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgSevList = New System.Windows.Forms.ImageList(Me.components)
        Me.mbrMain = New System.Windows.Forms.ToolStrip()
        Me.btnBackToStart = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStartStop = New System.Windows.Forms.ToolStripButton()
        Me.btnOffline = New System.Windows.Forms.ToolStripButton()
        Me.btnScanNetwork = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAccess = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnComm = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuSeriell = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUdp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRemote = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLoadParam = New System.Windows.Forms.ToolStripSplitButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnProgInGov = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.btnToggleMask = New System.Windows.Forms.ToolStripButton()
        Me.btnClearMask = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSaveParam = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnClickTest = New System.Windows.Forms.ToolStripButton()
        Me.btnAutoKnockAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnSetpAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnDataLogger = New System.Windows.Forms.ToolStripButton()
        Me.btnReset = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnConfig = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCurveT = New System.Windows.Forms.ToolStripButton()
        Me.btnCurveX = New System.Windows.Forms.ToolStripButton()
        Me.btnCurve = New System.Windows.Forms.ToolStripButton()
        Me.btnMap = New System.Windows.Forms.ToolStripButton()
        Me.btnDBViewer = New System.Windows.Forms.ToolStripButton()
        Me.btnPlcEditor = New System.Windows.Forms.ToolStripButton()
        Me.btnWinDashboard = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnErr = New System.Windows.Forms.ToolStripButton()
        Me.btnErrSaved = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOver = New System.Windows.Forms.ToolStripButton()
        Me.btnMVC = New System.Windows.Forms.ToolStripButton()
        Me.btnThes = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPage = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSettings = New System.Windows.Forms.ToolStripButton()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnInfo = New System.Windows.Forms.ToolStripButton()
        Me.btnSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemLoadParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveTestSW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveParamAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemConvertFileFormat = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemRecToDataBaseConverter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCSVToRecDBConverter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCSSDataloggerConverter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveParamsToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemLoadConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileEmpty2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrintParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileEmpty3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemLoadProg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemLoadUserProg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEraseProgInGov = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileEmpty4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemUnload = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRegler = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemStartStopComm = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemUDPComm = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCanComm = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOffline = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty11 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAdjustment = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAnalogOutConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPWMOutConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemConfigDigOutputs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSensorConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSwitchConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInitEMR = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSerialNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemVCPAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSetDisplayLevel = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHardwareIdent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCylinderClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemBitColl = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEngineConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemConfigInputs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCANopen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHZMCAN = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemRefOrWorPage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemXIOSConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCommonOutputConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMVC01_3G_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDC10_4Q_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSensorMonitoring = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOmdSensor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemStG_EC_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemeBike_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGMCU_II_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHPCV_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDC11_II_Config = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDOCollection = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemUpdateMeas = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSaveParam = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveConfigData = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemToggleMask = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClearMask = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCommonFilterOnOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAutoAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAutoKnockAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClickTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSetpointAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemAdjustEngineOperationTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClearWorkingData = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPLCEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty12 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemDataLogger = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemResetControlUnit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemGovernorInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemChangePin = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClearPin = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemReglerEmpty8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSetClock = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuGrafik = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikT = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikX = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikRecordViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemCurve = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikEmpty2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemMeasCurve = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMeasMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGrafikEmpty3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemOverview = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMVC = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTheseus = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemVCP = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCrankSpeed = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPickupOscilloscope = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGetRecordedData = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMVCurrent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDashboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemIgnitionCoils = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuError = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCurrentErrors = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemStoredErrors = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemErrorEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemClearError = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEraseError = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOptionsEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemRecorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOptionsEmpty2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemHandProg = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOptionsEmpty3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemCommDebug = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMemory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemEcuTest = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCSSTimeStampAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWinCascade = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWinTile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWin1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemWinFurther = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemParametrizing = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemLangEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemConfigEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuParamsDescriptionEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelpTopicID = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemManualFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemHelpEmpty1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCheckForUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNews = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSessionInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MsgBoxMainTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TestPort = New System.IO.Ports.SerialPort(Me.components)
        Me.ModalTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tmrEcuTest = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuItemGrafikOscilloscope = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraOnline.SuspendLayout()
        Me.mbrMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblError)
        Me.Panel1.Controls.Add(Me.lblOnline)
        Me.Panel1.Controls.Add(Me.picConnect)
        Me.Panel1.Controls.Add(Me.fraOnline)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 430)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1260, 24)
        Me.Panel1.TabIndex = 1
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.lblError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblError.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.SystemColors.Window
        Me.lblError.Location = New System.Drawing.Point(997, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(259, 20)
        Me.lblError.TabIndex = 6
        Me.lblError.Text = "Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblError.Visible = False
        '
        'lblOnline
        '
        Me.lblOnline.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOnline.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblOnline.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOnline.Location = New System.Drawing.Point(0, 0)
        Me.lblOnline.Name = "lblOnline"
        Me.lblOnline.Size = New System.Drawing.Size(121, 20)
        Me.lblOnline.TabIndex = 0
        Me.lblOnline.Text = "Offline"
        Me.lblOnline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picConnect
        '
        Me.picConnect.Location = New System.Drawing.Point(3, -2)
        Me.picConnect.Name = "picConnect"
        Me.picConnect.Size = New System.Drawing.Size(100, 24)
        Me.picConnect.TabIndex = 5
        Me.picConnect.TabStop = False
        '
        'fraOnline
        '
        Me.fraOnline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraOnline.Controls.Add(Me.txtParaValue)
        Me.fraOnline.Controls.Add(Me.txtParaName)
        Me.fraOnline.Controls.Add(Me.txtParaNummer)
        Me.fraOnline.Controls.Add(Me.txtParaUnit)
        Me.fraOnline.Location = New System.Drawing.Point(123, 0)
        Me.fraOnline.Name = "fraOnline"
        Me.fraOnline.Size = New System.Drawing.Size(404, 22)
        Me.fraOnline.TabIndex = 17
        '
        'txtParaValue
        '
        Me.txtParaValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.HelpProvider1.SetHelpKeyword(Me.txtParaValue, "13040")
        Me.HelpProvider1.SetHelpNavigator(Me.txtParaValue, System.Windows.Forms.HelpNavigator.TopicId)
        Me.txtParaValue.Location = New System.Drawing.Point(282, 0)
        Me.txtParaValue.Name = "txtParaValue"
        Me.HelpProvider1.SetShowHelp(Me.txtParaValue, True)
        Me.txtParaValue.Size = New System.Drawing.Size(55, 20)
        Me.txtParaValue.TabIndex = 21
        Me.txtParaValue.TabStop = False
        Me.txtParaValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaName
        '
        Me.txtParaName.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtParaName.Dock = System.Windows.Forms.DockStyle.Left
        Me.HelpProvider1.SetHelpKeyword(Me.txtParaName, "13040")
        Me.HelpProvider1.SetHelpNavigator(Me.txtParaName, System.Windows.Forms.HelpNavigator.TopicId)
        Me.txtParaName.Location = New System.Drawing.Point(54, 0)
        Me.txtParaName.Name = "txtParaName"
        Me.HelpProvider1.SetShowHelp(Me.txtParaName, True)
        Me.txtParaName.Size = New System.Drawing.Size(228, 20)
        Me.txtParaName.TabIndex = 22
        Me.txtParaName.TabStop = False
        '
        'txtParaNummer
        '
        Me.txtParaNummer.Dock = System.Windows.Forms.DockStyle.Left
        Me.HelpProvider1.SetHelpKeyword(Me.txtParaNummer, "13040")
        Me.HelpProvider1.SetHelpNavigator(Me.txtParaNummer, System.Windows.Forms.HelpNavigator.TopicId)
        Me.txtParaNummer.Location = New System.Drawing.Point(0, 0)
        Me.txtParaNummer.Name = "txtParaNummer"
        Me.HelpProvider1.SetShowHelp(Me.txtParaNummer, True)
        Me.txtParaNummer.Size = New System.Drawing.Size(54, 20)
        Me.txtParaNummer.TabIndex = 20
        Me.txtParaNummer.TabStop = False
        Me.txtParaNummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParaUnit
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtParaUnit, "13040")
        Me.HelpProvider1.SetHelpNavigator(Me.txtParaUnit, System.Windows.Forms.HelpNavigator.TopicId)
        Me.txtParaUnit.Location = New System.Drawing.Point(337, 0)
        Me.txtParaUnit.Name = "txtParaUnit"
        Me.txtParaUnit.ReadOnly = True
        Me.HelpProvider1.SetShowHelp(Me.txtParaUnit, True)
        Me.txtParaUnit.Size = New System.Drawing.Size(55, 20)
        Me.txtParaUnit.TabIndex = 23
        Me.txtParaUnit.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "tcp.ico")
        '
        'ImgSevList
        '
        Me.ImgSevList.ImageStream = CType(resources.GetObject("ImgSevList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgSevList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgSevList.Images.SetKeyName(0, "Plus")
        Me.ImgSevList.Images.SetKeyName(1, "Up")
        Me.ImgSevList.Images.SetKeyName(2, "Down")
        Me.ImgSevList.Images.SetKeyName(3, "Minus")
        Me.ImgSevList.Images.SetKeyName(4, "Plus_Select")
        Me.ImgSevList.Images.SetKeyName(5, "Minus_Select")
        '
        'mbrMain
        '
        Me.mbrMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBackToStart, Me.btnSeparator12, Me.btnStartStop, Me.btnOffline, Me.btnScanNetwork, Me.btnSeparator2, Me.btnAccess, Me.btnSeparator11, Me.btnComm, Me.btnSeparator3, Me.btnLoadParam, Me.btnSave, Me.btnPrint, Me.btnSeparator1, Me.btnProgInGov, Me.btnSeparator5, Me.btnSearch, Me.btnToggleMask, Me.btnClearMask, Me.btnSeparator6, Me.btnSaveParam, Me.btnAutoAdjust, Me.btnClickTest, Me.btnAutoKnockAdjust, Me.btnSetpAdjust, Me.btnDataLogger, Me.btnReset, Me.btnSeparator7, Me.btnConfig, Me.btnCurveT, Me.btnCurveX, Me.btnCurve, Me.btnMap, Me.btnDBViewer, Me.btnPlcEditor, Me.btnWinDashboard, Me.btnSeparator9, Me.btnErr, Me.btnErrSaved, Me.btnSeparator10, Me.btnOver, Me.btnMVC, Me.btnThes, Me.btnSeparator4, Me.btnPage, Me.btnSeparator8, Me.btnSettings, Me.btnHelp, Me.btnInfo})
        Me.mbrMain.Location = New System.Drawing.Point(0, 24)
        Me.mbrMain.Name = "mbrMain"
        Me.mbrMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mbrMain.Size = New System.Drawing.Size(1260, 27)
        Me.mbrMain.TabIndex = 14
        Me.mbrMain.Text = "ToolStrip1"
        '
        'btnBackToStart
        '
        Me.btnBackToStart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnBackToStart.Image = CType(resources.GetObject("btnBackToStart.Image"), System.Drawing.Image)
        Me.btnBackToStart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBackToStart.Name = "btnBackToStart"
        Me.btnBackToStart.Size = New System.Drawing.Size(24, 24)
        Me.btnBackToStart.Text = "ToolStripButton1"
        Me.btnBackToStart.ToolTipText = "Zurück"
        '
        'btnSeparator12
        '
        Me.btnSeparator12.Name = "btnSeparator12"
        Me.btnSeparator12.Size = New System.Drawing.Size(6, 27)
        '
        'btnStartStop
        '
        Me.btnStartStop.Image = CType(resources.GetObject("btnStartStop.Image"), System.Drawing.Image)
        Me.btnStartStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(54, 24)
        Me.btnStartStop.Text = "start"
        '
        'btnOffline
        '
        Me.btnOffline.Image = CType(resources.GetObject("btnOffline.Image"), System.Drawing.Image)
        Me.btnOffline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOffline.Name = "btnOffline"
        Me.btnOffline.Size = New System.Drawing.Size(65, 24)
        Me.btnOffline.Text = "offline"
        '
        'btnScanNetwork
        '
        Me.btnScanNetwork.Image = CType(resources.GetObject("btnScanNetwork.Image"), System.Drawing.Image)
        Me.btnScanNetwork.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnScanNetwork.Name = "btnScanNetwork"
        Me.btnScanNetwork.Size = New System.Drawing.Size(50, 24)
        Me.btnScanNetwork.Text = "can"
        '
        'btnSeparator2
        '
        Me.btnSeparator2.Name = "btnSeparator2"
        Me.btnSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnAccess
        '
        Me.btnAccess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAccess.Image = CType(resources.GetObject("btnAccess.Image"), System.Drawing.Image)
        Me.btnAccess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAccess.Name = "btnAccess"
        Me.btnAccess.Size = New System.Drawing.Size(24, 24)
        Me.btnAccess.Text = "Read Only"
        '
        'btnSeparator11
        '
        Me.btnSeparator11.Name = "btnSeparator11"
        Me.btnSeparator11.Size = New System.Drawing.Size(6, 27)
        '
        'btnComm
        '
        Me.btnComm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeriell, Me.mnuCan, Me.mnuUdp, Me.mnuRemote})
        Me.btnComm.Image = CType(resources.GetObject("btnComm.Image"), System.Drawing.Image)
        Me.btnComm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnComm.Name = "btnComm"
        Me.btnComm.Size = New System.Drawing.Size(75, 24)
        Me.btnComm.Text = "comm"
        '
        'mnuSeriell
        '
        Me.mnuSeriell.Name = "mnuSeriell"
        Me.mnuSeriell.Size = New System.Drawing.Size(115, 22)
        Me.mnuSeriell.Text = "Seriell"
        '
        'mnuCan
        '
        Me.mnuCan.Name = "mnuCan"
        Me.mnuCan.Size = New System.Drawing.Size(115, 22)
        Me.mnuCan.Text = "Can"
        '
        'mnuUdp
        '
        Me.mnuUdp.Name = "mnuUdp"
        Me.mnuUdp.Size = New System.Drawing.Size(115, 22)
        Me.mnuUdp.Text = "Udp"
        '
        'mnuRemote
        '
        Me.mnuRemote.Name = "mnuRemote"
        Me.mnuRemote.Size = New System.Drawing.Size(115, 22)
        Me.mnuRemote.Text = "Remote"
        '
        'btnSeparator3
        '
        Me.btnSeparator3.Name = "btnSeparator3"
        Me.btnSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnLoadParam
        '
        Me.btnLoadParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLoadParam.Image = CType(resources.GetObject("btnLoadParam.Image"), System.Drawing.Image)
        Me.btnLoadParam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLoadParam.Name = "btnLoadParam"
        Me.btnLoadParam.Size = New System.Drawing.Size(36, 24)
        Me.btnLoadParam.Text = "open"
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.Text = "save"
        '
        'btnPrint
        '
        Me.btnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(24, 24)
        Me.btnPrint.Text = "print"
        '
        'btnSeparator1
        '
        Me.btnSeparator1.Name = "btnSeparator1"
        Me.btnSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnProgInGov
        '
        Me.btnProgInGov.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProgInGov.Image = CType(resources.GetObject("btnProgInGov.Image"), System.Drawing.Image)
        Me.btnProgInGov.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProgInGov.Name = "btnProgInGov"
        Me.btnProgInGov.Size = New System.Drawing.Size(24, 24)
        Me.btnProgInGov.Text = "loadprog"
        '
        'btnSeparator5
        '
        Me.btnSeparator5.Name = "btnSeparator5"
        Me.btnSeparator5.Size = New System.Drawing.Size(6, 27)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(24, 24)
        Me.btnSearch.Text = "search"
        '
        'btnToggleMask
        '
        Me.btnToggleMask.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnToggleMask.Image = CType(resources.GetObject("btnToggleMask.Image"), System.Drawing.Image)
        Me.btnToggleMask.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToggleMask.Name = "btnToggleMask"
        Me.btnToggleMask.Size = New System.Drawing.Size(24, 24)
        Me.btnToggleMask.Text = "maskon"
        '
        'btnClearMask
        '
        Me.btnClearMask.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClearMask.Image = CType(resources.GetObject("btnClearMask.Image"), System.Drawing.Image)
        Me.btnClearMask.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClearMask.Name = "btnClearMask"
        Me.btnClearMask.Size = New System.Drawing.Size(24, 24)
        Me.btnClearMask.Text = "maskdel"
        '
        'btnSeparator6
        '
        Me.btnSeparator6.Name = "btnSeparator6"
        Me.btnSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'btnSaveParam
        '
        Me.btnSaveParam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSaveParam.Image = CType(resources.GetObject("btnSaveParam.Image"), System.Drawing.Image)
        Me.btnSaveParam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSaveParam.Name = "btnSaveParam"
        Me.btnSaveParam.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveParam.Text = "savepar"
        '
        'btnAutoAdjust
        '
        Me.btnAutoAdjust.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAutoAdjust.Image = CType(resources.GetObject("btnAutoAdjust.Image"), System.Drawing.Image)
        Me.btnAutoAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoAdjust.Name = "btnAutoAdjust"
        Me.btnAutoAdjust.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoAdjust.Text = "adjust"
        '
        'btnClickTest
        '
        Me.btnClickTest.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClickTest.Image = CType(resources.GetObject("btnClickTest.Image"), System.Drawing.Image)
        Me.btnClickTest.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClickTest.Name = "btnClickTest"
        Me.btnClickTest.Size = New System.Drawing.Size(24, 24)
        Me.btnClickTest.Text = "ClickTest"
        '
        'btnAutoKnockAdjust
        '
        Me.btnAutoKnockAdjust.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAutoKnockAdjust.Image = CType(resources.GetObject("btnAutoKnockAdjust.Image"), System.Drawing.Image)
        Me.btnAutoKnockAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAutoKnockAdjust.Name = "btnAutoKnockAdjust"
        Me.btnAutoKnockAdjust.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoKnockAdjust.Text = "AutoKnockAdjust"
        '
        'btnSetpAdjust
        '
        Me.btnSetpAdjust.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSetpAdjust.Image = CType(resources.GetObject("btnSetpAdjust.Image"), System.Drawing.Image)
        Me.btnSetpAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSetpAdjust.Name = "btnSetpAdjust"
        Me.btnSetpAdjust.Size = New System.Drawing.Size(24, 24)
        Me.btnSetpAdjust.Text = "SetpAdjust"
        '
        'btnDataLogger
        '
        Me.btnDataLogger.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDataLogger.Image = CType(resources.GetObject("btnDataLogger.Image"), System.Drawing.Image)
        Me.btnDataLogger.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDataLogger.Name = "btnDataLogger"
        Me.btnDataLogger.Size = New System.Drawing.Size(24, 24)
        Me.btnDataLogger.Text = "ToolStripButton1"
        '
        'btnReset
        '
        Me.btnReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnReset.Image = CType(resources.GetObject("btnReset.Image"), System.Drawing.Image)
        Me.btnReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(24, 24)
        Me.btnReset.Text = "reset"
        '
        'btnSeparator7
        '
        Me.btnSeparator7.Name = "btnSeparator7"
        Me.btnSeparator7.Size = New System.Drawing.Size(6, 27)
        '
        'btnConfig
        '
        Me.btnConfig.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.btnConfig.Image = CType(resources.GetObject("btnConfig.Image"), System.Drawing.Image)
        Me.btnConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(94, 24)
        Me.btnConfig.Text = "btnConfig"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'btnCurveT
        '
        Me.btnCurveT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCurveT.Image = CType(resources.GetObject("btnCurveT.Image"), System.Drawing.Image)
        Me.btnCurveT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCurveT.Name = "btnCurveT"
        Me.btnCurveT.Size = New System.Drawing.Size(24, 24)
        Me.btnCurveT.Text = "graphT"
        '
        'btnCurveX
        '
        Me.btnCurveX.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCurveX.Image = CType(resources.GetObject("btnCurveX.Image"), System.Drawing.Image)
        Me.btnCurveX.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCurveX.Name = "btnCurveX"
        Me.btnCurveX.Size = New System.Drawing.Size(24, 24)
        Me.btnCurveX.Text = "graphX"
        '
        'btnCurve
        '
        Me.btnCurve.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCurve.Image = CType(resources.GetObject("btnCurve.Image"), System.Drawing.Image)
        Me.btnCurve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCurve.Name = "btnCurve"
        Me.btnCurve.Size = New System.Drawing.Size(24, 24)
        Me.btnCurve.Text = "curve"
        '
        'btnMap
        '
        Me.btnMap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMap.Image = CType(resources.GetObject("btnMap.Image"), System.Drawing.Image)
        Me.btnMap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMap.Name = "btnMap"
        Me.btnMap.Size = New System.Drawing.Size(24, 24)
        Me.btnMap.Text = "map"
        '
        'btnDBViewer
        '
        Me.btnDBViewer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDBViewer.Image = CType(resources.GetObject("btnDBViewer.Image"), System.Drawing.Image)
        Me.btnDBViewer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDBViewer.Name = "btnDBViewer"
        Me.btnDBViewer.Size = New System.Drawing.Size(24, 24)
        Me.btnDBViewer.Text = "Recorder Viewer"
        '
        'btnPlcEditor
        '
        Me.btnPlcEditor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPlcEditor.Image = CType(resources.GetObject("btnPlcEditor.Image"), System.Drawing.Image)
        Me.btnPlcEditor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPlcEditor.Name = "btnPlcEditor"
        Me.btnPlcEditor.Size = New System.Drawing.Size(24, 24)
        Me.btnPlcEditor.Text = "PLC_Editor"
        '
        'btnWinDashboard
        '
        Me.btnWinDashboard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnWinDashboard.Image = CType(resources.GetObject("btnWinDashboard.Image"), System.Drawing.Image)
        Me.btnWinDashboard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWinDashboard.Name = "btnWinDashboard"
        Me.btnWinDashboard.Size = New System.Drawing.Size(24, 24)
        Me.btnWinDashboard.Tag = "btnWinDashboard"
        Me.btnWinDashboard.Text = "WinDashboard"
        '
        'btnSeparator9
        '
        Me.btnSeparator9.Name = "btnSeparator9"
        Me.btnSeparator9.Size = New System.Drawing.Size(6, 27)
        '
        'btnErr
        '
        Me.btnErr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnErr.Image = CType(resources.GetObject("btnErr.Image"), System.Drawing.Image)
        Me.btnErr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnErr.Name = "btnErr"
        Me.btnErr.Size = New System.Drawing.Size(24, 24)
        Me.btnErr.Text = "err"
        '
        'btnErrSaved
        '
        Me.btnErrSaved.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnErrSaved.Image = CType(resources.GetObject("btnErrSaved.Image"), System.Drawing.Image)
        Me.btnErrSaved.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnErrSaved.Name = "btnErrSaved"
        Me.btnErrSaved.Size = New System.Drawing.Size(24, 24)
        Me.btnErrSaved.Text = "errsaved"
        '
        'btnSeparator10
        '
        Me.btnSeparator10.Name = "btnSeparator10"
        Me.btnSeparator10.Size = New System.Drawing.Size(6, 27)
        '
        'btnOver
        '
        Me.btnOver.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOver.Image = CType(resources.GetObject("btnOver.Image"), System.Drawing.Image)
        Me.btnOver.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOver.Name = "btnOver"
        Me.btnOver.Size = New System.Drawing.Size(24, 24)
        Me.btnOver.Text = "btnOver"
        '
        'btnMVC
        '
        Me.btnMVC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMVC.Image = CType(resources.GetObject("btnMVC.Image"), System.Drawing.Image)
        Me.btnMVC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMVC.Name = "btnMVC"
        Me.btnMVC.Size = New System.Drawing.Size(24, 24)
        Me.btnMVC.Text = "btnMVC"
        '
        'btnThes
        '
        Me.btnThes.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnThes.Image = CType(resources.GetObject("btnThes.Image"), System.Drawing.Image)
        Me.btnThes.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnThes.Name = "btnThes"
        Me.btnThes.Size = New System.Drawing.Size(24, 24)
        Me.btnThes.Text = "btnThes"
        '
        'btnSeparator4
        '
        Me.btnSeparator4.Name = "btnSeparator4"
        Me.btnSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'btnPage
        '
        Me.btnPage.CheckOnClick = True
        Me.btnPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPage.Image = CType(resources.GetObject("btnPage.Image"), System.Drawing.Image)
        Me.btnPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPage.Name = "btnPage"
        Me.btnPage.Size = New System.Drawing.Size(24, 24)
        Me.btnPage.Text = "work"
        '
        'btnSeparator8
        '
        Me.btnSeparator8.Name = "btnSeparator8"
        Me.btnSeparator8.Size = New System.Drawing.Size(6, 27)
        '
        'btnSettings
        '
        Me.btnSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSettings.Image = CType(resources.GetObject("btnSettings.Image"), System.Drawing.Image)
        Me.btnSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(24, 24)
        Me.btnSettings.Text = "settings"
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(24, 24)
        Me.btnHelp.Text = "help"
        '
        'btnInfo
        '
        Me.btnInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnInfo.Image = CType(resources.GetObject("btnInfo.Image"), System.Drawing.Image)
        Me.btnInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(24, 24)
        Me.btnInfo.Text = "info"
        '
        'btnSeparator14
        '
        Me.btnSeparator14.Name = "btnSeparator14"
        Me.btnSeparator14.Size = New System.Drawing.Size(6, 27)
        Me.btnSeparator14.Visible = False
        '
        'mnuMain
        '
        Me.mnuMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuRegler, Me.MenuGrafik, Me.MenuError, Me.MenuOptions, Me.MenuWindow, Me.MenuInfo})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.MdiWindowListItem = Me.MenuWindow
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1260, 24)
        Me.mnuMain.TabIndex = 16
        Me.mnuMain.Text = "MenuStrip1"
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemLoadParam, Me.MenuItemSaveAll, Me.MenuItemSaveSelection, Me.MenuItemSaveTestSW, Me.MenuItemSaveParamAddress, Me.MenuItemConvertFileFormat, Me.MenuItemRecToDataBaseConverter, Me.MenuItemCSVToRecDBConverter, Me.MenuItemCSSDataloggerConverter, Me.MenuItemSaveParamsToFile, Me.MenuItemFileEmpty1, Me.MenuItemLoadConfig, Me.MenuItemSaveConfig, Me.MenuItemFileEmpty2, Me.MenuItemPrintParam, Me.MenuItemFileEmpty3, Me.MenuItemLoadProg, Me.MenuItemLoadUserProg, Me.MenuItemEraseProgInGov, Me.MenuItemFileEmpty4, Me.MenuItemUnload})
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(35, 20)
        Me.MenuFile.Text = "File"
        '
        'MenuItemLoadParam
        '
        Me.MenuItemLoadParam.Name = "MenuItemLoadParam"
        Me.MenuItemLoadParam.ShortcutKeyDisplayString = ""
        Me.MenuItemLoadParam.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MenuItemLoadParam.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemLoadParam.Text = "Parameterwerte laden"
        '
        'MenuItemSaveAll
        '
        Me.MenuItemSaveAll.Name = "MenuItemSaveAll"
        Me.MenuItemSaveAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemSaveAll.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveAll.Text = "Alle Parameterwerte speichern"
        '
        'MenuItemSaveSelection
        '
        Me.MenuItemSaveSelection.Name = "MenuItemSaveSelection"
        Me.MenuItemSaveSelection.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveSelection.Text = "Parameterwerte der Auswahl speichern"
        '
        'MenuItemSaveTestSW
        '
        Me.MenuItemSaveTestSW.Name = "MenuItemSaveTestSW"
        Me.MenuItemSaveTestSW.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveTestSW.Text = "Testparameter speichern"
        '
        'MenuItemSaveParamAddress
        '
        Me.MenuItemSaveParamAddress.Name = "MenuItemSaveParamAddress"
        Me.MenuItemSaveParamAddress.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveParamAddress.Text = "Parameteradressen speichern"
        '
        'MenuItemConvertFileFormat
        '
        Me.MenuItemConvertFileFormat.Name = "MenuItemConvertFileFormat"
        Me.MenuItemConvertFileFormat.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemConvertFileFormat.Text = "Konvertiere Dateien *.norrolix <--> *.hzc"
        '
        'MenuItemRecToDataBaseConverter
        '
        Me.MenuItemRecToDataBaseConverter.Name = "MenuItemRecToDataBaseConverter"
        Me.MenuItemRecToDataBaseConverter.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemRecToDataBaseConverter.Text = "Rec To Data Base Converter"
        '
        'MenuItemCSVToRecDBConverter
        '
        Me.MenuItemCSVToRecDBConverter.Name = "MenuItemCSVToRecDBConverter"
        Me.MenuItemCSVToRecDBConverter.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemCSVToRecDBConverter.Text = "CSV To RecDB Converter"
        '
        'MenuItemCSSDataloggerConverter
        '
        Me.MenuItemCSSDataloggerConverter.Name = "MenuItemCSSDataloggerConverter"
        Me.MenuItemCSSDataloggerConverter.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemCSSDataloggerConverter.Text = "CSS Datalogger Converter"
        '
        'MenuItemSaveParamsToFile
        '
        Me.MenuItemSaveParamsToFile.Name = "MenuItemSaveParamsToFile"
        Me.MenuItemSaveParamsToFile.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveParamsToFile.Text = "Alle Parameter mit Beschreibung speichern"
        '
        'MenuItemFileEmpty1
        '
        Me.MenuItemFileEmpty1.Name = "MenuItemFileEmpty1"
        Me.MenuItemFileEmpty1.Size = New System.Drawing.Size(272, 6)
        '
        'MenuItemLoadConfig
        '
        Me.MenuItemLoadConfig.Name = "MenuItemLoadConfig"
        Me.MenuItemLoadConfig.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemLoadConfig.Text = "Auswahl &laden"
        '
        'MenuItemSaveConfig
        '
        Me.MenuItemSaveConfig.Name = "MenuItemSaveConfig"
        Me.MenuItemSaveConfig.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemSaveConfig.Text = "Auswahl &speichern"
        '
        'MenuItemFileEmpty2
        '
        Me.MenuItemFileEmpty2.Name = "MenuItemFileEmpty2"
        Me.MenuItemFileEmpty2.Size = New System.Drawing.Size(272, 6)
        '
        'MenuItemPrintParam
        '
        Me.MenuItemPrintParam.Name = "MenuItemPrintParam"
        Me.MenuItemPrintParam.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemPrintParam.Text = "Drucken"
        '
        'MenuItemFileEmpty3
        '
        Me.MenuItemFileEmpty3.Name = "MenuItemFileEmpty3"
        Me.MenuItemFileEmpty3.Size = New System.Drawing.Size(272, 6)
        '
        'MenuItemLoadProg
        '
        Me.MenuItemLoadProg.Name = "MenuItemLoadProg"
        Me.MenuItemLoadProg.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.MenuItemLoadProg.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemLoadProg.Text = "&Programm in Regler"
        '
        'MenuItemLoadUserProg
        '
        Me.MenuItemLoadUserProg.Name = "MenuItemLoadUserProg"
        Me.MenuItemLoadUserProg.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.MenuItemLoadUserProg.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemLoadUserProg.Text = "&Userprogramm in Regler"
        '
        'MenuItemEraseProgInGov
        '
        Me.MenuItemEraseProgInGov.Name = "MenuItemEraseProgInGov"
        Me.MenuItemEraseProgInGov.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.MenuItemEraseProgInGov.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemEraseProgInGov.Text = "Programm in Regler löschen"
        '
        'MenuItemFileEmpty4
        '
        Me.MenuItemFileEmpty4.Name = "MenuItemFileEmpty4"
        Me.MenuItemFileEmpty4.Size = New System.Drawing.Size(272, 6)
        '
        'MenuItemUnload
        '
        Me.MenuItemUnload.Name = "MenuItemUnload"
        Me.MenuItemUnload.Size = New System.Drawing.Size(275, 22)
        Me.MenuItemUnload.Text = "&Beenden"
        '
        'MenuRegler
        '
        Me.MenuRegler.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStartStopComm, Me.MenuItemUDPComm, Me.MenuItemCanComm, Me.MenuItemOffline, Me.MenuItemReglerEmpty11, Me.MenuItemAccess, Me.MenuItemReglerEmpty1, Me.MenuItemAdjustment, Me.MenuItemReglerEmpty2, Me.MenuItemUpdateMeas, Me.MenuItemReglerEmpty3, Me.MenuItemSaveParam, Me.MenuItemSaveConfigData, Me.MenuItemReglerEmpty4, Me.MenuItemToggleMask, Me.MenuItemClearMask, Me.MenuItemCommonFilterOnOff, Me.MenuItemFilter, Me.MenuItemReglerEmpty5, Me.MenuItemAutoAdjust, Me.MenuItemAutoKnockAdjust, Me.MenuItemClickTest, Me.MenuItemSetpointAdjust, Me.MenuItemAdjustEngineOperationTime, Me.MenuItemClearWorkingData, Me.MenuItemReglerEmpty10, Me.MenuItemPLCEditor, Me.MenuItemReglerEmpty12, Me.MenuItemDataLogger, Me.MenuItemReglerEmpty6, Me.MenuItemResetControlUnit, Me.MenuItemReglerEmpty7, Me.MenuItemGovernorInfo, Me.MenuItemReglerEmpty9, Me.MenuItemChangePin, Me.MenuItemClearPin, Me.MenuItemReglerEmpty8, Me.MenuItemSetClock})
        Me.MenuRegler.Name = "MenuRegler"
        Me.MenuRegler.Size = New System.Drawing.Size(50, 20)
        Me.MenuRegler.Text = "Regler"
        '
        'MenuItemStartStopComm
        '
        Me.MenuItemStartStopComm.Name = "MenuItemStartStopComm"
        Me.MenuItemStartStopComm.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.MenuItemStartStopComm.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemStartStopComm.Text = "&Verbindung herstellen"
        '
        'MenuItemUDPComm
        '
        Me.MenuItemUDPComm.Name = "MenuItemUDPComm"
        Me.MenuItemUDPComm.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemUDPComm.Text = "&UDP-Verbindung"
        '
        'MenuItemCanComm
        '
        Me.MenuItemCanComm.Name = "MenuItemCanComm"
        Me.MenuItemCanComm.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemCanComm.Text = "&CAN-Verbindung"
        '
        'MenuItemOffline
        '
        Me.MenuItemOffline.Name = "MenuItemOffline"
        Me.MenuItemOffline.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemOffline.Text = "&Ohne Regler"
        '
        'MenuItemReglerEmpty11
        '
        Me.MenuItemReglerEmpty11.Name = "MenuItemReglerEmpty11"
        Me.MenuItemReglerEmpty11.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemAccess
        '
        Me.MenuItemAccess.Checked = True
        Me.MenuItemAccess.CheckOnClick = True
        Me.MenuItemAccess.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuItemAccess.Name = "MenuItemAccess"
        Me.MenuItemAccess.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemAccess.Text = "Nur-Lesen-Zugriff"
        '
        'MenuItemReglerEmpty1
        '
        Me.MenuItemReglerEmpty1.Name = "MenuItemReglerEmpty1"
        Me.MenuItemReglerEmpty1.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemAdjustment
        '
        Me.MenuItemAdjustment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemAnalogOutConfig, Me.MenuItemPWMOutConfig, Me.MenuItemConfigDigOutputs, Me.MenuItemSensorConfig, Me.MenuItemSwitchConfig, Me.MenuItemInitEMR, Me.MenuItemSerialNumber, Me.MenuItemVCPAdjust, Me.MenuItemSetDisplayLevel, Me.MenuItemHardwareIdent, Me.MenuItemCylinderClass, Me.MenuItemBitColl, Me.MenuItemEngineConfig, Me.MenuItemConfigInputs, Me.MenuItemCANopen, Me.MenuItemHZMCAN, Me.MenuItemRefOrWorPage, Me.MenuItemXIOSConfig, Me.MenuItemCommonOutputConfig, Me.MenuItemMVC01_3G_Config, Me.MenuItemDC10_4Q_Config, Me.MenuItemSensorMonitoring, Me.MenuItemOmdSensor, Me.MenuItemStG_EC_Config, Me.MenuItemeBike_Config, Me.MenuItemGMCU_II_Config, Me.MenuItemHPCV_Config, Me.MenuItemDC11_II_Config, Me.MenuItemDOCollection})
        Me.MenuItemAdjustment.Name = "MenuItemAdjustment"
        Me.MenuItemAdjustment.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemAdjustment.Text = "&Konfiguration"
        '
        'MenuItemAnalogOutConfig
        '
        Me.MenuItemAnalogOutConfig.Name = "MenuItemAnalogOutConfig"
        Me.MenuItemAnalogOutConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemAnalogOutConfig.Text = "Analoge Ausgänge"
        '
        'MenuItemPWMOutConfig
        '
        Me.MenuItemPWMOutConfig.Name = "MenuItemPWMOutConfig"
        Me.MenuItemPWMOutConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemPWMOutConfig.Text = "PWM Ausgänge"
        '
        'MenuItemConfigDigOutputs
        '
        Me.MenuItemConfigDigOutputs.Name = "MenuItemConfigDigOutputs"
        Me.MenuItemConfigDigOutputs.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemConfigDigOutputs.Text = "Digitale Ausgänge"
        '
        'MenuItemSensorConfig
        '
        Me.MenuItemSensorConfig.Name = "MenuItemSensorConfig"
        Me.MenuItemSensorConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemSensorConfig.Text = "Sensoren"
        '
        'MenuItemSwitchConfig
        '
        Me.MenuItemSwitchConfig.Name = "MenuItemSwitchConfig"
        Me.MenuItemSwitchConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemSwitchConfig.Text = "Schalterfunktionen"
        '
        'MenuItemInitEMR
        '
        Me.MenuItemInitEMR.Name = "MenuItemInitEMR"
        Me.MenuItemInitEMR.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemInitEMR.Text = "Initialisierung EMR"
        '
        'MenuItemSerialNumber
        '
        Me.MenuItemSerialNumber.Name = "MenuItemSerialNumber"
        Me.MenuItemSerialNumber.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemSerialNumber.Text = "Seriennummer Steuergerät"
        '
        'MenuItemVCPAdjust
        '
        Me.MenuItemVCPAdjust.Name = "MenuItemVCPAdjust"
        Me.MenuItemVCPAdjust.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemVCPAdjust.Text = "VCP Adjust"
        '
        'MenuItemSetDisplayLevel
        '
        Me.MenuItemSetDisplayLevel.Name = "MenuItemSetDisplayLevel"
        Me.MenuItemSetDisplayLevel.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemSetDisplayLevel.Text = "Level Integriertes Display"
        '
        'MenuItemHardwareIdent
        '
        Me.MenuItemHardwareIdent.Name = "MenuItemHardwareIdent"
        Me.MenuItemHardwareIdent.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemHardwareIdent.Text = "HW-Identifikation"
        '
        'MenuItemCylinderClass
        '
        Me.MenuItemCylinderClass.Name = "MenuItemCylinderClass"
        Me.MenuItemCylinderClass.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemCylinderClass.Text = "Injektorcode"
        '
        'MenuItemBitColl
        '
        Me.MenuItemBitColl.Name = "MenuItemBitColl"
        Me.MenuItemBitColl.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemBitColl.Text = "Bit collection"
        '
        'MenuItemEngineConfig
        '
        Me.MenuItemEngineConfig.Name = "MenuItemEngineConfig"
        Me.MenuItemEngineConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemEngineConfig.Text = "Motorkonfiguration"
        '
        'MenuItemConfigInputs
        '
        Me.MenuItemConfigInputs.Name = "MenuItemConfigInputs"
        Me.MenuItemConfigInputs.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemConfigInputs.Text = "Inputs"
        '
        'MenuItemCANopen
        '
        Me.MenuItemCANopen.Name = "MenuItemCANopen"
        Me.MenuItemCANopen.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemCANopen.Text = "CANopenConfig"
        '
        'MenuItemHZMCAN
        '
        Me.MenuItemHZMCAN.Name = "MenuItemHZMCAN"
        Me.MenuItemHZMCAN.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemHZMCAN.Text = "HZMCANConfig"
        '
        'MenuItemRefOrWorPage
        '
        Me.MenuItemRefOrWorPage.Name = "MenuItemRefOrWorPage"
        Me.MenuItemRefOrWorPage.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemRefOrWorPage.Text = "Reference Page"
        '
        'MenuItemXIOSConfig
        '
        Me.MenuItemXIOSConfig.Name = "MenuItemXIOSConfig"
        Me.MenuItemXIOSConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemXIOSConfig.Text = "XIOS Configuration"
        '
        'MenuItemCommonOutputConfig
        '
        Me.MenuItemCommonOutputConfig.Name = "MenuItemCommonOutputConfig"
        Me.MenuItemCommonOutputConfig.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemCommonOutputConfig.Text = "CommonOutput Configuration"
        '
        'MenuItemMVC01_3G_Config
        '
        Me.MenuItemMVC01_3G_Config.Name = "MenuItemMVC01_3G_Config"
        Me.MenuItemMVC01_3G_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemMVC01_3G_Config.Text = "MenuItemCommonOutputConfig"
        '
        'MenuItemDC10_4Q_Config
        '
        Me.MenuItemDC10_4Q_Config.Name = "MenuItemDC10_4Q_Config"
        Me.MenuItemDC10_4Q_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemDC10_4Q_Config.Text = "DC10-4Q Configuration"
        '
        'MenuItemSensorMonitoring
        '
        Me.MenuItemSensorMonitoring.Name = "MenuItemSensorMonitoring"
        Me.MenuItemSensorMonitoring.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemSensorMonitoring.Text = "SensorMonitoring"
        '
        'MenuItemOmdSensor
        '
        Me.MenuItemOmdSensor.Name = "MenuItemOmdSensor"
        Me.MenuItemOmdSensor.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemOmdSensor.Text = "OmdSensor Memory"
        '
        'MenuItemStG_EC_Config
        '
        Me.MenuItemStG_EC_Config.Name = "MenuItemStG_EC_Config"
        Me.MenuItemStG_EC_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemStG_EC_Config.Text = "StG EC Configuration"
        '
        'MenuItemeBike_Config
        '
        Me.MenuItemeBike_Config.Name = "MenuItemeBike_Config"
        Me.MenuItemeBike_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemeBike_Config.Text = "eBike Configuration"
        '
        'MenuItemGMCU_II_Config
        '
        Me.MenuItemGMCU_II_Config.Name = "MenuItemGMCU_II_Config"
        Me.MenuItemGMCU_II_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemGMCU_II_Config.Text = "GMCU II Configuration"
        '
        'MenuItemHPCV_Config
        '
        Me.MenuItemHPCV_Config.Name = "MenuItemHPCV_Config"
        Me.MenuItemHPCV_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemHPCV_Config.Text = "HPCV Configuration"
        '
        'MenuItemDC11_II_Config
        '
        Me.MenuItemDC11_II_Config.Name = "MenuItemDC11_II_Config"
        Me.MenuItemDC11_II_Config.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemDC11_II_Config.Text = "DC11 II Configuration"
        '
        'MenuItemDOCollection
        '
        Me.MenuItemDOCollection.Name = "MenuItemDOCollection"
        Me.MenuItemDOCollection.Size = New System.Drawing.Size(224, 22)
        Me.MenuItemDOCollection.Text = "DO Collection"
        '
        'MenuItemReglerEmpty2
        '
        Me.MenuItemReglerEmpty2.Name = "MenuItemReglerEmpty2"
        Me.MenuItemReglerEmpty2.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemUpdateMeas
        '
        Me.MenuItemUpdateMeas.Name = "MenuItemUpdateMeas"
        Me.MenuItemUpdateMeas.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemUpdateMeas.Text = "Messwerte aktualisieren"
        '
        'MenuItemReglerEmpty3
        '
        Me.MenuItemReglerEmpty3.Name = "MenuItemReglerEmpty3"
        Me.MenuItemReglerEmpty3.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemSaveParam
        '
        Me.MenuItemSaveParam.Name = "MenuItemSaveParam"
        Me.MenuItemSaveParam.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.MenuItemSaveParam.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemSaveParam.Text = "&Daten im Regler speichern"
        '
        'MenuItemSaveConfigData
        '
        Me.MenuItemSaveConfigData.Name = "MenuItemSaveConfigData"
        Me.MenuItemSaveConfigData.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemSaveConfigData.Text = "Kalibrierdaten speichern"
        '
        'MenuItemReglerEmpty4
        '
        Me.MenuItemReglerEmpty4.Name = "MenuItemReglerEmpty4"
        Me.MenuItemReglerEmpty4.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemToggleMask
        '
        Me.MenuItemToggleMask.CheckOnClick = True
        Me.MenuItemToggleMask.Name = "MenuItemToggleMask"
        Me.MenuItemToggleMask.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.MenuItemToggleMask.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemToggleMask.Text = "&Maske an/aus"
        '
        'MenuItemClearMask
        '
        Me.MenuItemClearMask.Name = "MenuItemClearMask"
        Me.MenuItemClearMask.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemClearMask.Text = "Maske &löschen"
        '
        'MenuItemCommonFilterOnOff
        '
        Me.MenuItemCommonFilterOnOff.Name = "MenuItemCommonFilterOnOff"
        Me.MenuItemCommonFilterOnOff.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemCommonFilterOnOff.Text = "Common filter for  tables"
        '
        'MenuItemFilter
        '
        Me.MenuItemFilter.Name = "MenuItemFilter"
        Me.MenuItemFilter.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MenuItemFilter.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemFilter.Text = "Filter"
        '
        'MenuItemReglerEmpty5
        '
        Me.MenuItemReglerEmpty5.Name = "MenuItemReglerEmpty5"
        Me.MenuItemReglerEmpty5.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemAutoAdjust
        '
        Me.MenuItemAutoAdjust.Name = "MenuItemAutoAdjust"
        Me.MenuItemAutoAdjust.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemAutoAdjust.Text = "Autoabgleich"
        '
        'MenuItemAutoKnockAdjust
        '
        Me.MenuItemAutoKnockAdjust.Name = "MenuItemAutoKnockAdjust"
        Me.MenuItemAutoKnockAdjust.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemAutoKnockAdjust.Text = "Automatic knock adjust"
        '
        'MenuItemClickTest
        '
        Me.MenuItemClickTest.Name = "MenuItemClickTest"
        Me.MenuItemClickTest.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemClickTest.Text = "Click-Test"
        '
        'MenuItemSetpointAdjust
        '
        Me.MenuItemSetpointAdjust.Name = "MenuItemSetpointAdjust"
        Me.MenuItemSetpointAdjust.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemSetpointAdjust.Text = "Sollwertabgleich"
        '
        'MenuItemAdjustEngineOperationTime
        '
        Me.MenuItemAdjustEngineOperationTime.Name = "MenuItemAdjustEngineOperationTime"
        Me.MenuItemAdjustEngineOperationTime.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemAdjustEngineOperationTime.Text = "Betriebsstunden anpassen"
        '
        'MenuItemClearWorkingData
        '
        Me.MenuItemClearWorkingData.Name = "MenuItemClearWorkingData"
        Me.MenuItemClearWorkingData.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemClearWorkingData.Text = "Betriebsdaten löschen"
        '
        'MenuItemReglerEmpty10
        '
        Me.MenuItemReglerEmpty10.Name = "MenuItemReglerEmpty10"
        Me.MenuItemReglerEmpty10.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemPLCEditor
        '
        Me.MenuItemPLCEditor.Name = "MenuItemPLCEditor"
        Me.MenuItemPLCEditor.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemPLCEditor.Text = "PLC Editor"
        '
        'MenuItemReglerEmpty12
        '
        Me.MenuItemReglerEmpty12.Name = "MenuItemReglerEmpty12"
        Me.MenuItemReglerEmpty12.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemDataLogger
        '
        Me.MenuItemDataLogger.Name = "MenuItemDataLogger"
        Me.MenuItemDataLogger.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemDataLogger.Text = "DataLogger"
        '
        'MenuItemReglerEmpty6
        '
        Me.MenuItemReglerEmpty6.Name = "MenuItemReglerEmpty6"
        Me.MenuItemReglerEmpty6.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemResetControlUnit
        '
        Me.MenuItemResetControlUnit.Name = "MenuItemResetControlUnit"
        Me.MenuItemResetControlUnit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MenuItemResetControlUnit.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemResetControlUnit.Text = "Reset Control Unit"
        '
        'MenuItemReglerEmpty7
        '
        Me.MenuItemReglerEmpty7.Name = "MenuItemReglerEmpty7"
        Me.MenuItemReglerEmpty7.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemGovernorInfo
        '
        Me.MenuItemGovernorInfo.Name = "MenuItemGovernorInfo"
        Me.MenuItemGovernorInfo.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemGovernorInfo.Text = "Info"
        '
        'MenuItemReglerEmpty9
        '
        Me.MenuItemReglerEmpty9.Name = "MenuItemReglerEmpty9"
        Me.MenuItemReglerEmpty9.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemChangePin
        '
        Me.MenuItemChangePin.Name = "MenuItemChangePin"
        Me.MenuItemChangePin.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemChangePin.Text = "Change Pin"
        Me.MenuItemChangePin.Visible = False
        '
        'MenuItemClearPin
        '
        Me.MenuItemClearPin.Name = "MenuItemClearPin"
        Me.MenuItemClearPin.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemClearPin.Text = "Clear PIN"
        '
        'MenuItemReglerEmpty8
        '
        Me.MenuItemReglerEmpty8.Name = "MenuItemReglerEmpty8"
        Me.MenuItemReglerEmpty8.Size = New System.Drawing.Size(215, 6)
        '
        'MenuItemSetClock
        '
        Me.MenuItemSetClock.Name = "MenuItemSetClock"
        Me.MenuItemSetClock.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.MenuItemSetClock.Size = New System.Drawing.Size(218, 22)
        Me.MenuItemSetClock.Text = "&Uhrzeit Kontrollgerät"
        '
        'MenuGrafik
        '
        Me.MenuGrafik.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemGrafikT, Me.MenuItemGrafikX, Me.MenuItemGrafikRecordViewer, Me.MenuItemGrafikOscilloscope, Me.MenuItemGrafikEmpty1, Me.MenuItemCurve, Me.MenuItemMap, Me.MenuItemGrafikEmpty2, Me.MenuItemMeasCurve, Me.MenuItemMeasMap, Me.MenuItemGrafikEmpty3, Me.MenuItemOverview, Me.MenuItemMVC, Me.MenuItemTheseus, Me.MenuItemVCP, Me.MenuItemCrankSpeed, Me.MenuItemPickupOscilloscope, Me.MenuItemGetRecordedData, Me.MenuItemMVCurrent, Me.MenuItemDashboard, Me.MenuItemIgnitionCoils})
        Me.MenuGrafik.Name = "MenuGrafik"
        Me.MenuGrafik.ShortcutKeys = System.Windows.Forms.Keys.None
        Me.MenuGrafik.Size = New System.Drawing.Size(47, 20)
        Me.MenuGrafik.Text = "Grafik"
        '
        'MenuItemGrafikT
        '
        Me.MenuItemGrafikT.Name = "MenuItemGrafikT"
        Me.MenuItemGrafikT.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.MenuItemGrafikT.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemGrafikT.Text = "Kurve über &Zeit"
        '
        'MenuItemGrafikX
        '
        Me.MenuItemGrafikX.Name = "MenuItemGrafikX"
        Me.MenuItemGrafikX.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.MenuItemGrafikX.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemGrafikX.Text = "Kurve über &X"
        '
        'MenuItemGrafikRecordViewer
        '
        Me.MenuItemGrafikRecordViewer.Name = "MenuItemGrafikRecordViewer"
        Me.MenuItemGrafikRecordViewer.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemGrafikRecordViewer.Text = "Recorder Viewer"
        Me.MenuItemGrafikRecordViewer.Visible = False
        '
        'MenuItemGrafikEmpty1
        '
        Me.MenuItemGrafikEmpty1.Name = "MenuItemGrafikEmpty1"
        Me.MenuItemGrafikEmpty1.Size = New System.Drawing.Size(180, 6)
        '
        'MenuItemCurve
        '
        Me.MenuItemCurve.Name = "MenuItemCurve"
        Me.MenuItemCurve.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemCurve.Text = "Kenn&linie"
        '
        'MenuItemMap
        '
        Me.MenuItemMap.Name = "MenuItemMap"
        Me.MenuItemMap.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemMap.Text = "&Kennfeld"
        '
        'MenuItemGrafikEmpty2
        '
        Me.MenuItemGrafikEmpty2.Name = "MenuItemGrafikEmpty2"
        Me.MenuItemGrafikEmpty2.Size = New System.Drawing.Size(180, 6)
        '
        'MenuItemMeasCurve
        '
        Me.MenuItemMeasCurve.Name = "MenuItemMeasCurve"
        Me.MenuItemMeasCurve.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemMeasCurve.Text = "Messwert-Kennline"
        '
        'MenuItemMeasMap
        '
        Me.MenuItemMeasMap.Name = "MenuItemMeasMap"
        Me.MenuItemMeasMap.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemMeasMap.Text = "Mess&wertfeld"
        '
        'MenuItemGrafikEmpty3
        '
        Me.MenuItemGrafikEmpty3.Name = "MenuItemGrafikEmpty3"
        Me.MenuItemGrafikEmpty3.Size = New System.Drawing.Size(180, 6)
        '
        'MenuItemOverview
        '
        Me.MenuItemOverview.Name = "MenuItemOverview"
        Me.MenuItemOverview.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuItemOverview.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemOverview.Text = "&Überblick"
        '
        'MenuItemMVC
        '
        Me.MenuItemMVC.Name = "MenuItemMVC"
        Me.MenuItemMVC.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemMVC.Text = "&Magnetventile"
        '
        'MenuItemTheseus
        '
        Me.MenuItemTheseus.Name = "MenuItemTheseus"
        Me.MenuItemTheseus.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemTheseus.Text = "&Theseus"
        '
        'MenuItemVCP
        '
        Me.MenuItemVCP.Name = "MenuItemVCP"
        Me.MenuItemVCP.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemVCP.Text = "Theseus &VCP"
        '
        'MenuItemCrankSpeed
        '
        Me.MenuItemCrankSpeed.Name = "MenuItemCrankSpeed"
        Me.MenuItemCrankSpeed.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemCrankSpeed.Text = "&Speed Examination"
        '
        'MenuItemPickupOscilloscope
        '
        Me.MenuItemPickupOscilloscope.Name = "MenuItemPickupOscilloscope"
        Me.MenuItemPickupOscilloscope.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemPickupOscilloscope.Text = "Pickup Oscilloscope"
        '
        'MenuItemGetRecordedData
        '
        Me.MenuItemGetRecordedData.Name = "MenuItemGetRecordedData"
        Me.MenuItemGetRecordedData.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemGetRecordedData.Text = "GetRecordedData"
        '
        'MenuItemMVCurrent
        '
        Me.MenuItemMVCurrent.Name = "MenuItemMVCurrent"
        Me.MenuItemMVCurrent.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemMVCurrent.Text = "Valve Current"
        '
        'MenuItemDashboard
        '
        Me.MenuItemDashboard.Name = "MenuItemDashboard"
        Me.MenuItemDashboard.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemDashboard.Text = "Dashboard"
        '
        'MenuItemIgnitionCoils
        '
        Me.MenuItemIgnitionCoils.Name = "MenuItemIgnitionCoils"
        Me.MenuItemIgnitionCoils.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemIgnitionCoils.Text = "Ignition Coils Triggering"
        '
        'MenuError
        '
        Me.MenuError.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCurrentErrors, Me.MenuItemStoredErrors, Me.MenuItemErrorEmpty1, Me.MenuItemClearError, Me.MenuItemEraseError})
        Me.MenuError.Name = "MenuError"
        Me.MenuError.Size = New System.Drawing.Size(41, 20)
        Me.MenuError.Text = "Error"
        '
        'MenuItemCurrentErrors
        '
        Me.MenuItemCurrentErrors.Name = "MenuItemCurrentErrors"
        Me.MenuItemCurrentErrors.Size = New System.Drawing.Size(209, 22)
        Me.MenuItemCurrentErrors.Text = "Aktuelle Fehler"
        '
        'MenuItemStoredErrors
        '
        Me.MenuItemStoredErrors.Name = "MenuItemStoredErrors"
        Me.MenuItemStoredErrors.Size = New System.Drawing.Size(209, 22)
        Me.MenuItemStoredErrors.Text = "Fehlerspeicher"
        '
        'MenuItemErrorEmpty1
        '
        Me.MenuItemErrorEmpty1.Name = "MenuItemErrorEmpty1"
        Me.MenuItemErrorEmpty1.Size = New System.Drawing.Size(206, 6)
        '
        'MenuItemClearError
        '
        Me.MenuItemClearError.Name = "MenuItemClearError"
        Me.MenuItemClearError.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.MenuItemClearError.Size = New System.Drawing.Size(209, 22)
        Me.MenuItemClearError.Text = "&Aktuelle Fehler löschen"
        '
        'MenuItemEraseError
        '
        Me.MenuItemEraseError.Name = "MenuItemEraseError"
        Me.MenuItemEraseError.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.MenuItemEraseError.Size = New System.Drawing.Size(209, 22)
        Me.MenuItemEraseError.Text = "&Fehlerspeicher löschen"
        '
        'MenuOptions
        '
        Me.MenuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemOptions, Me.MenuItemOptionsEmpty1, Me.MenuItemRecorder, Me.MenuItemOptionsEmpty2, Me.MenuItemHandProg, Me.MenuItemOptionsEmpty3, Me.MenuItemCommDebug, Me.MenuItemMemory, Me.MenuItemEcuTest, Me.MenuItemCSSTimeStampAdjust})
        Me.MenuOptions.Name = "MenuOptions"
        Me.MenuOptions.Size = New System.Drawing.Size(55, 20)
        Me.MenuOptions.Text = "Options"
        '
        'MenuItemOptions
        '
        Me.MenuItemOptions.Name = "MenuItemOptions"
        Me.MenuItemOptions.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemOptions.Text = "&Einstellungen"
        '
        'MenuItemOptionsEmpty1
        '
        Me.MenuItemOptionsEmpty1.Name = "MenuItemOptionsEmpty1"
        Me.MenuItemOptionsEmpty1.Size = New System.Drawing.Size(233, 6)
        '
        'MenuItemRecorder
        '
        Me.MenuItemRecorder.Name = "MenuItemRecorder"
        Me.MenuItemRecorder.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemRecorder.Text = "Kurve-Aufzeichnung"
        '
        'MenuItemOptionsEmpty2
        '
        Me.MenuItemOptionsEmpty2.Name = "MenuItemOptionsEmpty2"
        Me.MenuItemOptionsEmpty2.Size = New System.Drawing.Size(233, 6)
        '
        'MenuItemHandProg
        '
        Me.MenuItemHandProg.Name = "MenuItemHandProg"
        Me.MenuItemHandProg.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemHandProg.Text = "Handprogrammer"
        '
        'MenuItemOptionsEmpty3
        '
        Me.MenuItemOptionsEmpty3.Name = "MenuItemOptionsEmpty3"
        Me.MenuItemOptionsEmpty3.Size = New System.Drawing.Size(233, 6)
        '
        'MenuItemCommDebug
        '
        Me.MenuItemCommDebug.Name = "MenuItemCommDebug"
        Me.MenuItemCommDebug.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemCommDebug.Text = "Comm Data Logger"
        '
        'MenuItemMemory
        '
        Me.MenuItemMemory.Name = "MenuItemMemory"
        Me.MenuItemMemory.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemMemory.Text = "Show Memory"
        '
        'MenuItemEcuTest
        '
        Me.MenuItemEcuTest.Name = "MenuItemEcuTest"
        Me.MenuItemEcuTest.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemEcuTest.Text = "ECU Test"
        '
        'MenuItemCSSTimeStampAdjust
        '
        Me.MenuItemCSSTimeStampAdjust.Name = "MenuItemCSSTimeStampAdjust"
        Me.MenuItemCSSTimeStampAdjust.Size = New System.Drawing.Size(236, 22)
        Me.MenuItemCSSTimeStampAdjust.Text = "CSS Datalogger Timestamp Adjust"
        '
        'MenuWindow
        '
        Me.MenuWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemWinCascade, Me.MenuItemWinTile, Me.MenuItemWin1, Me.MenuItemWinFurther})
        Me.MenuWindow.Name = "MenuWindow"
        Me.MenuWindow.Size = New System.Drawing.Size(58, 20)
        Me.MenuWindow.Text = "Window"
        '
        'MenuItemWinCascade
        '
        Me.MenuItemWinCascade.Name = "MenuItemWinCascade"
        Me.MenuItemWinCascade.Size = New System.Drawing.Size(147, 22)
        Me.MenuItemWinCascade.Text = "Überlappend"
        '
        'MenuItemWinTile
        '
        Me.MenuItemWinTile.Name = "MenuItemWinTile"
        Me.MenuItemWinTile.Size = New System.Drawing.Size(147, 22)
        Me.MenuItemWinTile.Text = "Nebeneinander"
        '
        'MenuItemWin1
        '
        Me.MenuItemWin1.Name = "MenuItemWin1"
        Me.MenuItemWin1.Size = New System.Drawing.Size(144, 6)
        '
        'MenuItemWinFurther
        '
        Me.MenuItemWinFurther.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemParametrizing, Me.MenuItemLangEdit, Me.MenuItemConfigEdit, Me.mnuParamsDescriptionEditor})
        Me.MenuItemWinFurther.Name = "MenuItemWinFurther"
        Me.MenuItemWinFurther.Size = New System.Drawing.Size(147, 22)
        Me.MenuItemWinFurther.Text = "Extrafenster"
        '
        'MenuItemParametrizing
        '
        Me.MenuItemParametrizing.Name = "MenuItemParametrizing"
        Me.MenuItemParametrizing.Size = New System.Drawing.Size(195, 22)
        Me.MenuItemParametrizing.Text = "Parametrierung"
        '
        'MenuItemLangEdit
        '
        Me.MenuItemLangEdit.Name = "MenuItemLangEdit"
        Me.MenuItemLangEdit.Size = New System.Drawing.Size(195, 22)
        Me.MenuItemLangEdit.Text = "Language Editor"
        '
        'MenuItemConfigEdit
        '
        Me.MenuItemConfigEdit.Name = "MenuItemConfigEdit"
        Me.MenuItemConfigEdit.Size = New System.Drawing.Size(195, 22)
        Me.MenuItemConfigEdit.Text = "Config Errors Editor"
        '
        'mnuParamsDescriptionEditor
        '
        Me.mnuParamsDescriptionEditor.Name = "mnuParamsDescriptionEditor"
        Me.mnuParamsDescriptionEditor.Size = New System.Drawing.Size(195, 22)
        Me.mnuParamsDescriptionEditor.Text = "Params Description Editor"
        '
        'MenuInfo
        '
        Me.MenuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemHelpTopicID, Me.MenuItemManualFile, Me.MenuItemHelpEmpty1, Me.MenuItemInfo, Me.MenuItemCheckForUpdate, Me.MenuItemNews, Me.MenuItemSessionInfo})
        Me.MenuInfo.Name = "MenuInfo"
        Me.MenuInfo.Size = New System.Drawing.Size(37, 20)
        Me.MenuInfo.Text = "Info"
        '
        'MenuItemHelpTopicID
        '
        Me.MenuItemHelpTopicID.Name = "MenuItemHelpTopicID"
        Me.MenuItemHelpTopicID.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemHelpTopicID.Text = "&FenneVik"
        '
        'MenuItemManualFile
        '
        Me.MenuItemManualFile.Name = "MenuItemManualFile"
        Me.MenuItemManualFile.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemManualFile.Text = "Manual"
        '
        'MenuItemHelpEmpty1
        '
        Me.MenuItemHelpEmpty1.Name = "MenuItemHelpEmpty1"
        Me.MenuItemHelpEmpty1.Size = New System.Drawing.Size(155, 6)
        '
        'MenuItemInfo
        '
        Me.MenuItemInfo.Name = "MenuItemInfo"
        Me.MenuItemInfo.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemInfo.Text = "&Info"
        '
        'MenuItemCheckForUpdate
        '
        Me.MenuItemCheckForUpdate.Name = "MenuItemCheckForUpdate"
        Me.MenuItemCheckForUpdate.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemCheckForUpdate.Text = "Check for Update"
        '
        'MenuItemNews
        '
        Me.MenuItemNews.Name = "MenuItemNews"
        Me.MenuItemNews.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemNews.Text = "Was ist neu?"
        '
        'MenuItemSessionInfo
        '
        Me.MenuItemSessionInfo.Name = "MenuItemSessionInfo"
        Me.MenuItemSessionInfo.Size = New System.Drawing.Size(158, 22)
        Me.MenuItemSessionInfo.Text = "Sitzung Info"
        '
        'MainTimer
        '
        Me.MainTimer.Interval = 50
        '
        'MsgBoxMainTimer
        '
        Me.MsgBoxMainTimer.Interval = 50
        '
        'SerialPort
        '
        Me.SerialPort.ReadBufferSize = 1024
        Me.SerialPort.WriteBufferSize = 1024
        '
        'TestPort
        '
        Me.TestPort.ReadBufferSize = 1024
        Me.TestPort.WriteBufferSize = 1024
        '
        'ModalTimer
        '
        Me.ModalTimer.Enabled = True
        Me.ModalTimer.Interval = 50
        '
        'tmrEcuTest
        '
        Me.tmrEcuTest.Interval = 1
        '
        'MenuItemGrafikOscilloscope
        '
        Me.MenuItemGrafikOscilloscope.Name = "MenuItemGrafikOscilloscope"
        Me.MenuItemGrafikOscilloscope.Size = New System.Drawing.Size(183, 22)
        Me.MenuItemGrafikOscilloscope.Text = "Oscilloscope"
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1260, 454)
        Me.Controls.Add(Me.mbrMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FenneVik"
        Me.Panel1.ResumeLayout(False)
        CType(Me.picConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraOnline.ResumeLayout(False)
        Me.fraOnline.PerformLayout()
        Me.mbrMain.ResumeLayout(False)
        Me.mbrMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
