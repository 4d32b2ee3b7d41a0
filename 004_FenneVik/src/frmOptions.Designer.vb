Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

#Region "Windows-Form-Designer"
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
		Me.ToolTip1 = New ToolTip(Me.components)
		Me.CMDialogFont = New System.Windows.Forms.FontDialog
		Me.CMDialogColor = New System.Windows.Forms.ColorDialog
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.tpSchnittstelle = New C1.Win.C1Command.C1DockingTabPage()
		Me.Panel4 = New FenneVik.UserPanel(Me.components)
		Me.fraPort = New System.Windows.Forms.GroupBox
		Me.cmdScan = New System.Windows.Forms.Button()
		Me.lvwComPort = New System.Windows.Forms.ListView()
		Me._lvwComPort_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.fraDll = New System.Windows.Forms.GroupBox
		Me.cmbDll = New System.Windows.Forms.ComboBox()
		Me.fraDelay = New System.Windows.Forms.GroupBox
		Me.txtGraphDelay = New System.Windows.Forms.TextBox()
		Me.txtDelay = New System.Windows.Forms.TextBox()
		Me.lblGraphikDelay = New System.Windows.Forms.Label
		Me.lblStartDelay = New System.Windows.Forms.Label
		Me.lblGraphDelay = New System.Windows.Forms.Label
		Me.lblDelay = New System.Windows.Forms.Label
		Me.fraCommType = New System.Windows.Forms.GroupBox
		Me.chkCommLegacySupport = New System.Windows.Forms.CheckBox()
		Me.fraBaudrate = New System.Windows.Forms.GroupBox
		Me.fraBaudrateOpt = New System.Windows.Forms.Panel
		Me.Label3 = New System.Windows.Forms.Label
		Me._optBaudrate_9 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_5 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_4 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_3 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_0 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_1 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_2 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_6 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_7 = New System.Windows.Forms.RadioButton()
		Me._optBaudrate_8 = New System.Windows.Forms.RadioButton()
		Me.chkControlUnitBaudRate = New System.Windows.Forms.CheckBox()
		Me.tpAllgemein = New C1.Win.C1Command.C1DockingTabPage()
		Me.Panel5 = New FenneVik.UserPanel(Me.components)
		Me.Label4 = New System.Windows.Forms.Label
		Me.Panel8 = New FenneVik.UserPanel(Me.components)
		Me.fraNodeNumber = New System.Windows.Forms.GroupBox
		Me.txtNodeNumber = New System.Windows.Forms.TextBox()
		Me.lblPCNodeNumber = New System.Windows.Forms.Label
		Me.fraLanguage = New System.Windows.Forms.GroupBox
		Me._optLanguage_7 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_3 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_6 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_5 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_4 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_1 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_0 = New System.Windows.Forms.RadioButton()
		Me._optLanguage_2 = New System.Windows.Forms.RadioButton()
		Me.fraDesktopFont = New System.Windows.Forms.GroupBox
		Me.cmdDesktopFont = New System.Windows.Forms.Button()
		Me.fraLevel = New System.Windows.Forms.GroupBox
		Me.cmbLevel = New System.Windows.Forms.ComboBox()
		Me.fraGeneral = New System.Windows.Forms.GroupBox
		Me.chkFilterRow = New System.Windows.Forms.CheckBox()
		Me.chkParamUnitAngloAmerican = New System.Windows.Forms.CheckBox()
		Me.chkTranslationMode = New System.Windows.Forms.CheckBox()
		Me.chkTranslateParameterNames = New System.Windows.Forms.CheckBox()
		Me.chkMenuBarBigIcon = New System.Windows.Forms.CheckBox()
		Me.chkBitParamsInClearText = New System.Windows.Forms.CheckBox()
		Me.chkSaveCPUPower = New System.Windows.Forms.CheckBox()
		Me.chkGraphSpeed = New System.Windows.Forms.CheckBox()
		Me.chkColumnHeaders = New System.Windows.Forms.CheckBox()
		Me.chkAutoConnect = New System.Windows.Forms.CheckBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.Panel2 = New FenneVik.UserPanel(Me.components)
		Me.tabOptions = New C1.Win.C1Command.C1DockingTab()
		Me.tpCAN = New C1.Win.C1Command.C1DockingTabPage()
		Me.Panel3 = New FenneVik.UserPanel(Me.components)
		Me.fraCanBaud = New System.Windows.Forms.GroupBox
		Me._txtBaudrate_4 = New System.Windows.Forms.TextBox()
		Me._txtBaudrate_0 = New System.Windows.Forms.TextBox()
		Me._txtBaudrate_1 = New System.Windows.Forms.TextBox()
		Me._txtBaudrate_2 = New System.Windows.Forms.TextBox()
		Me._txtBaudrate_3 = New System.Windows.Forms.TextBox()
		Me.lblSamplingMode = New System.Windows.Forms.Label
		Me.lblCanBaudCaption = New System.Windows.Forms.Label
		Me.lblCanBaud = New System.Windows.Forms.Label
		Me.lblPrescaler = New System.Windows.Forms.Label
		Me.lblSJW = New System.Windows.Forms.Label
		Me.lblTimeSeg1 = New System.Windows.Forms.Label
		Me.lblTimeSeg2 = New System.Windows.Forms.Label
		Me.lblSample = New System.Windows.Forms.Label
		Me.lblSamplePoint = New System.Windows.Forms.Label
		Me.fraIdentifier = New System.Windows.Forms.GroupBox
		Me._txtIdentifier_1 = New System.Windows.Forms.TextBox()
		Me._txtIdentifier_0 = New System.Windows.Forms.TextBox()
		Me.chkExtendedID = New System.Windows.Forms.CheckBox()
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me._lblIdentifier_1 = New System.Windows.Forms.Label
		Me._lblIdentifier_0 = New System.Windows.Forms.Label
		Me.tpUDP = New C1.Win.C1Command.C1DockingTabPage()
		Me.Panel6 = New FenneVik.UserPanel(Me.components)
		Me.fraUDPRemotePort = New System.Windows.Forms.GroupBox
		Me._lblUDPRemotePort_1 = New System.Windows.Forms.Label
		Me._lblUDPRemotePort_0 = New System.Windows.Forms.Label
		Me._txtUDPRemotePort_1 = New System.Windows.Forms.TextBox()
		Me._txtUDPRemotePort_0 = New System.Windows.Forms.TextBox()
		Me.txtTimeOut = New System.Windows.Forms.NumericUpDown
		Me.fraUDPLocalPort = New System.Windows.Forms.GroupBox
		Me._lblUDPLocalPort_1 = New System.Windows.Forms.Label
		Me._lblUDPLocalPort_0 = New System.Windows.Forms.Label
		Me._txtUDPLocalPort_1 = New System.Windows.Forms.TextBox()
		Me._txtUDPLocalPort_0 = New System.Windows.Forms.TextBox()
		Me.lblTimeOut = New System.Windows.Forms.Label
		Me.tpList = New C1.Win.C1Command.C1DockingTabPage()
		Me.Panel7 = New FenneVik.UserPanel(Me.components)
		Me.fraParamFont = New System.Windows.Forms.GroupBox
		Me.cmdParamFont = New System.Windows.Forms.Button()
		Me.fraListZebra = New System.Windows.Forms.GroupBox
		Me.chkListZebra = New System.Windows.Forms.CheckBox()
		Me.fraListColor = New System.Windows.Forms.GroupBox
		Me.picColor = New System.Windows.Forms.PictureBox
		Me.cmdColor = New System.Windows.Forms.Button()
		Me.fraListGrid = New System.Windows.Forms.GroupBox
		Me._chkListGrid_1 = New System.Windows.Forms.CheckBox()
		Me._chkListGrid_0 = New System.Windows.Forms.CheckBox()
		Me.Panel1 = New FenneVik.UserPanel(Me.components)
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.lblCharSetTest = New System.Windows.Forms.Label
		Me.chkListGrid = New FenneVik.CheckBoxArray
		Me.fraTabOptions = New FenneVik.GroupBoxArray
		Me.lblIdentifier = New FenneVik.LabelArray
		Me.linBits = New FenneVik.LabelArray
		Me.optBaudrate = New FenneVik.RadioButtonArray
		Me.optLanguage = New FenneVik.RadioButtonArray
		Me.txtBaudrate = New FenneVik.TextBoxArray
		Me.txtIdentifier = New FenneVik.TextBoxArray
		Me.txtUDPLocalPort = New FenneVik.TextBoxArray
		Me.txtUDPRemotePort = New FenneVik.TextBoxArray
		Me.tpSchnittstelle.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.fraPort.SuspendLayout()
		Me.fraDll.SuspendLayout()
		Me.fraDelay.SuspendLayout()
		Me.fraCommType.SuspendLayout()
		Me.fraBaudrate.SuspendLayout()
		Me.fraBaudrateOpt.SuspendLayout()
		Me.tpAllgemein.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.Panel8.SuspendLayout()
		Me.fraNodeNumber.SuspendLayout()
		Me.fraLanguage.SuspendLayout()
		Me.fraDesktopFont.SuspendLayout()
		Me.fraLevel.SuspendLayout()
		Me.fraGeneral.SuspendLayout()
		Me.Panel2.SuspendLayout()
		CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabOptions.SuspendLayout()
		Me.tpCAN.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.fraCanBaud.SuspendLayout()
		Me.fraIdentifier.SuspendLayout()
		Me.tpUDP.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.fraUDPRemotePort.SuspendLayout()
		CType(Me.txtTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraUDPLocalPort.SuspendLayout()
		Me.tpList.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.fraParamFont.SuspendLayout()
		Me.fraListZebra.SuspendLayout()
		Me.fraListColor.SuspendLayout()
		CType(Me.picColor, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraListGrid.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tpSchnittstelle
		'
		Me.tpSchnittstelle.CaptionText = "Schnittstelle"
		Me.tpSchnittstelle.Controls.Add(Me.Panel4)
		Me.HelpProvider1.SetHelpKeyword(Me.tpSchnittstelle, "26013")
		Me.HelpProvider1.SetHelpNavigator(Me.tpSchnittstelle, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpSchnittstelle.Location = New System.Drawing.Point(2, 25)
		Me.tpSchnittstelle.Name = "tpSchnittstelle"
		Me.HelpProvider1.SetShowHelp(Me.tpSchnittstelle, True)
		Me.tpSchnittstelle.Size = New System.Drawing.Size(374, 370)
		Me.tpSchnittstelle.TabBackColor = System.Drawing.SystemColors.Control
		Me.tpSchnittstelle.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpSchnittstelle.TabIndex = 1
		Me.tpSchnittstelle.Text = "Schnittstelle"
		'
		'Panel4
		'
		Me.Panel4.AutoScroll = True
		Me.Panel4.Controls.Add(Me.fraPort)
		Me.Panel4.Controls.Add(Me.fraDelay)
		Me.Panel4.Controls.Add(Me.fraCommType)
		Me.Panel4.Controls.Add(Me.fraBaudrate)
		Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel4.Location = New System.Drawing.Point(0, 0)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(374, 370)
		Me.Panel4.TabIndex = 73
		'
		'fraPort
		'
		Me.fraPort.BackColor = System.Drawing.SystemColors.Control
		Me.fraPort.Controls.Add(Me.cmdScan)
		Me.fraPort.Controls.Add(Me.lvwComPort)
		Me.fraPort.Controls.Add(Me.fraDll)
		Me.fraPort.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraPort, Nothing)
		Me.fraPort.Location = New System.Drawing.Point(2, 3)
		Me.fraPort.Name = "fraPort"
		Me.fraPort.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPort.Size = New System.Drawing.Size(366, 155)
		Me.fraPort.TabIndex = 71
		Me.fraPort.TabStop = False
		Me.fraPort.Text = "Schnittstelle"
		'
		'cmdScan
		'
		Me.cmdScan.BackColor = System.Drawing.SystemColors.Control
		Me.cmdScan.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdScan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdScan.Location = New System.Drawing.Point(113, 116)
		Me.cmdScan.Name = "cmdScan"
		Me.cmdScan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdScan.Size = New System.Drawing.Size(145, 23)
		Me.cmdScan.TabIndex = 77
		Me.cmdScan.Text = "Steuergerät suchen"
		Me.cmdScan.UseVisualStyleBackColor = False
		'
		'lvwComPort
		'
		Me.lvwComPort.BackColor = System.Drawing.SystemColors.Window
		Me.lvwComPort.CheckBoxes = True
		Me.lvwComPort.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwComPort_ColumnHeader_1})
		Me.lvwComPort.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvwComPort.FullRowSelect = True
		Me.lvwComPort.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
		Me.lvwComPort.HideSelection = False
		Me.lvwComPort.Location = New System.Drawing.Point(4, 19)
		Me.lvwComPort.MultiSelect = False
		Me.lvwComPort.Name = "lvwComPort"
		Me.lvwComPort.RightToLeftLayout = True
		Me.lvwComPort.Size = New System.Drawing.Size(356, 83)
		Me.lvwComPort.TabIndex = 67
		Me.lvwComPort.UseCompatibleStateImageBehavior = False
		Me.lvwComPort.View = System.Windows.Forms.View.Details
		'
		'_lvwComPort_ColumnHeader_1
		'
		Me._lvwComPort_ColumnHeader_1.Text = ""
		Me._lvwComPort_ColumnHeader_1.Width = 212
		'
		'fraDll
		'
		Me.fraDll.BackColor = System.Drawing.SystemColors.Control
		Me.fraDll.Controls.Add(Me.cmbDll)
		Me.fraDll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraDll, Nothing)
		Me.fraDll.Location = New System.Drawing.Point(0, 105)
		Me.fraDll.Name = "fraDll"
		Me.fraDll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDll.Size = New System.Drawing.Size(360, 43)
		Me.fraDll.TabIndex = 54
		Me.fraDll.TabStop = False
		Me.fraDll.Text = "Dll"
		'
		'cmbDll
		'
		Me.cmbDll.BackColor = System.Drawing.SystemColors.Window
		Me.cmbDll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbDll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbDll.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbDll.Location = New System.Drawing.Point(6, 16)
		Me.cmbDll.Name = "cmbDll"
		Me.cmbDll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbDll.Size = New System.Drawing.Size(348, 21)
		Me.cmbDll.TabIndex = 55
		'
		'fraDelay
		'
		Me.fraDelay.BackColor = System.Drawing.SystemColors.Control
		Me.fraDelay.Controls.Add(Me.txtGraphDelay)
		Me.fraDelay.Controls.Add(Me.txtDelay)
		Me.fraDelay.Controls.Add(Me.lblGraphikDelay)
		Me.fraDelay.Controls.Add(Me.lblStartDelay)
		Me.fraDelay.Controls.Add(Me.lblGraphDelay)
		Me.fraDelay.Controls.Add(Me.lblDelay)
		Me.fraDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraDelay, Nothing)
		Me.fraDelay.Location = New System.Drawing.Point(188, 227)
		Me.fraDelay.Name = "fraDelay"
		Me.fraDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDelay.Size = New System.Drawing.Size(180, 95)
		Me.fraDelay.TabIndex = 72
		Me.fraDelay.TabStop = False
		Me.fraDelay.Text = "Verzögerung"
		'
		'txtGraphDelay
		'
		Me.txtGraphDelay.AcceptsReturn = True
		Me.txtGraphDelay.BackColor = System.Drawing.SystemColors.Window
		Me.txtGraphDelay.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGraphDelay.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me.txtGraphDelay, Nothing)
		Me.txtIdentifier.SetIndex(Me.txtGraphDelay, Nothing)
		Me.txtBaudrate.SetIndex(Me.txtGraphDelay, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me.txtGraphDelay, Nothing)
		Me.txtGraphDelay.Location = New System.Drawing.Point(82, 48)
		Me.txtGraphDelay.MaxLength = 0
		Me.txtGraphDelay.Name = "txtGraphDelay"
		Me.txtGraphDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGraphDelay.Size = New System.Drawing.Size(49, 20)
		Me.txtGraphDelay.TabIndex = 70
		'
		'txtDelay
		'
		Me.txtDelay.AcceptsReturn = True
		Me.txtDelay.BackColor = System.Drawing.SystemColors.Window
		Me.txtDelay.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDelay.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me.txtDelay, Nothing)
		Me.txtIdentifier.SetIndex(Me.txtDelay, Nothing)
		Me.txtBaudrate.SetIndex(Me.txtDelay, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me.txtDelay, Nothing)
		Me.txtDelay.Location = New System.Drawing.Point(82, 24)
		Me.txtDelay.MaxLength = 0
		Me.txtDelay.Name = "txtDelay"
		Me.txtDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDelay.Size = New System.Drawing.Size(49, 20)
		Me.txtDelay.TabIndex = 69
		'
		'lblGraphikDelay
		'
		Me.lblGraphikDelay.AutoSize = True
		Me.lblGraphikDelay.BackColor = System.Drawing.SystemColors.Control
		Me.lblGraphikDelay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGraphikDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblGraphikDelay, Nothing)
		Me.linBits.SetIndex(Me.lblGraphikDelay, Nothing)
		Me.lblGraphikDelay.Location = New System.Drawing.Point(12, 52)
		Me.lblGraphikDelay.Name = "lblGraphikDelay"
		Me.lblGraphikDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGraphikDelay.Size = New System.Drawing.Size(35, 13)
		Me.lblGraphikDelay.TabIndex = 74
		Me.lblGraphikDelay.Text = "Grafik"
		'
		'lblStartDelay
		'
		Me.lblStartDelay.AutoSize = True
		Me.lblStartDelay.BackColor = System.Drawing.SystemColors.Control
		Me.lblStartDelay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblStartDelay, Nothing)
		Me.linBits.SetIndex(Me.lblStartDelay, Nothing)
		Me.lblStartDelay.Location = New System.Drawing.Point(12, 28)
		Me.lblStartDelay.Name = "lblStartDelay"
		Me.lblStartDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartDelay.Size = New System.Drawing.Size(29, 13)
		Me.lblStartDelay.TabIndex = 73
		Me.lblStartDelay.Text = "Start"
		'
		'lblGraphDelay
		'
		Me.lblGraphDelay.BackColor = System.Drawing.SystemColors.Control
		Me.lblGraphDelay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGraphDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblGraphDelay, Nothing)
		Me.linBits.SetIndex(Me.lblGraphDelay, Nothing)
		Me.lblGraphDelay.Location = New System.Drawing.Point(134, 52)
		Me.lblGraphDelay.Name = "lblGraphDelay"
		Me.lblGraphDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGraphDelay.Size = New System.Drawing.Size(25, 17)
		Me.lblGraphDelay.TabIndex = 72
		Me.lblGraphDelay.Text = "ms"
		'
		'lblDelay
		'
		Me.lblDelay.BackColor = System.Drawing.SystemColors.Control
		Me.lblDelay.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDelay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblDelay, Nothing)
		Me.linBits.SetIndex(Me.lblDelay, Nothing)
		Me.lblDelay.Location = New System.Drawing.Point(134, 28)
		Me.lblDelay.Name = "lblDelay"
		Me.lblDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDelay.Size = New System.Drawing.Size(21, 17)
		Me.lblDelay.TabIndex = 71
		Me.lblDelay.Text = "ms"
		'
		'fraCommType
		'
		Me.fraCommType.BackColor = System.Drawing.SystemColors.Control
		Me.fraCommType.Controls.Add(Me.chkCommLegacySupport)
		Me.fraCommType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraCommType, Nothing)
		Me.fraCommType.Location = New System.Drawing.Point(188, 158)
		Me.fraCommType.Name = "fraCommType"
		Me.fraCommType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCommType.Size = New System.Drawing.Size(180, 54)
		Me.fraCommType.TabIndex = 70
		Me.fraCommType.TabStop = False
		Me.fraCommType.Text = "Kommunikation"
		'
		'chkCommLegacySupport
		'
		Me.chkCommLegacySupport.BackColor = System.Drawing.SystemColors.Control
		Me.chkCommLegacySupport.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCommLegacySupport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkCommLegacySupport, Nothing)
		Me.chkCommLegacySupport.Location = New System.Drawing.Point(8, 16)
		Me.chkCommLegacySupport.Name = "chkCommLegacySupport"
		Me.chkCommLegacySupport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCommLegacySupport.Size = New System.Drawing.Size(145, 29)
		Me.chkCommLegacySupport.TabIndex = 13
		Me.chkCommLegacySupport.Text = "Legacy Support"
		Me.chkCommLegacySupport.UseVisualStyleBackColor = False
		'
		'fraBaudrate
		'
		Me.fraBaudrate.BackColor = System.Drawing.SystemColors.Control
		Me.fraBaudrate.Controls.Add(Me.fraBaudrateOpt)
		Me.fraBaudrate.Controls.Add(Me.chkControlUnitBaudRate)
		Me.fraBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraBaudrate, Nothing)
		Me.fraBaudrate.Location = New System.Drawing.Point(2, 158)
		Me.fraBaudrate.Name = "fraBaudrate"
		Me.fraBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBaudrate.Size = New System.Drawing.Size(180, 164)
		Me.fraBaudrate.TabIndex = 69
		Me.fraBaudrate.TabStop = False
		Me.fraBaudrate.Text = "Baudrate"
		'
		'fraBaudrateOpt
		'
		Me.fraBaudrateOpt.BackColor = System.Drawing.SystemColors.Control
		Me.fraBaudrateOpt.Controls.Add(Me.Label3)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_9)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_5)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_4)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_3)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_0)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_1)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_2)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_6)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_7)
		Me.fraBaudrateOpt.Controls.Add(Me._optBaudrate_8)
		Me.fraBaudrateOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraBaudrateOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBaudrateOpt.Location = New System.Drawing.Point(8, 46)
		Me.fraBaudrateOpt.Name = "fraBaudrateOpt"
		Me.fraBaudrateOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBaudrateOpt.Size = New System.Drawing.Size(161, 109)
		Me.fraBaudrateOpt.TabIndex = 57
		'
		'Label3
		'
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblIdentifier.SetIndex(Me.Label3, Nothing)
		Me.linBits.SetIndex(Me.Label3, Nothing)
		Me.Label3.Location = New System.Drawing.Point(-2, -9)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(162, 10)
		Me.Label3.TabIndex = 99
		'
		'_optBaudrate_9
		'
		Me._optBaudrate_9.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_9, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_9, Nothing)
		Me._optBaudrate_9.Location = New System.Drawing.Point(79, 88)
		Me._optBaudrate_9.Name = "_optBaudrate_9"
		Me._optBaudrate_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_9.Size = New System.Drawing.Size(66, 17)
		Me._optBaudrate_9.TabIndex = 76
		Me._optBaudrate_9.TabStop = True
		Me._optBaudrate_9.Text = "230400"
		Me._optBaudrate_9.UseVisualStyleBackColor = False
		'
		'_optBaudrate_5
		'
		Me._optBaudrate_5.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_5, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_5, Nothing)
		Me._optBaudrate_5.Location = New System.Drawing.Point(79, 8)
		Me._optBaudrate_5.Name = "_optBaudrate_5"
		Me._optBaudrate_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_5.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_5.TabIndex = 61
		Me._optBaudrate_5.TabStop = True
		Me._optBaudrate_5.Text = "28800"
		Me._optBaudrate_5.UseVisualStyleBackColor = False
		'
		'_optBaudrate_4
		'
		Me._optBaudrate_4.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_4, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_4, Nothing)
		Me._optBaudrate_4.Location = New System.Drawing.Point(8, 88)
		Me._optBaudrate_4.Name = "_optBaudrate_4"
		Me._optBaudrate_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_4.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_4.TabIndex = 62
		Me._optBaudrate_4.TabStop = True
		Me._optBaudrate_4.Text = "19200"
		Me._optBaudrate_4.UseVisualStyleBackColor = False
		'
		'_optBaudrate_3
		'
		Me._optBaudrate_3.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_3, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_3, Nothing)
		Me._optBaudrate_3.Location = New System.Drawing.Point(8, 68)
		Me._optBaudrate_3.Name = "_optBaudrate_3"
		Me._optBaudrate_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_3.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_3.TabIndex = 63
		Me._optBaudrate_3.TabStop = True
		Me._optBaudrate_3.Text = "14400"
		Me._optBaudrate_3.UseVisualStyleBackColor = False
		'
		'_optBaudrate_0
		'
		Me._optBaudrate_0.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_0, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_0, Nothing)
		Me._optBaudrate_0.Location = New System.Drawing.Point(8, 8)
		Me._optBaudrate_0.Name = "_optBaudrate_0"
		Me._optBaudrate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_0.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_0.TabIndex = 66
		Me._optBaudrate_0.TabStop = True
		Me._optBaudrate_0.Text = "2400"
		Me._optBaudrate_0.UseVisualStyleBackColor = False
		'
		'_optBaudrate_1
		'
		Me._optBaudrate_1.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_1, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_1, Nothing)
		Me._optBaudrate_1.Location = New System.Drawing.Point(8, 28)
		Me._optBaudrate_1.Name = "_optBaudrate_1"
		Me._optBaudrate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_1.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_1.TabIndex = 65
		Me._optBaudrate_1.TabStop = True
		Me._optBaudrate_1.Text = "4800"
		Me._optBaudrate_1.UseVisualStyleBackColor = False
		'
		'_optBaudrate_2
		'
		Me._optBaudrate_2.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_2.Checked = True
		Me._optBaudrate_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_2, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_2, Nothing)
		Me._optBaudrate_2.Location = New System.Drawing.Point(8, 48)
		Me._optBaudrate_2.Name = "_optBaudrate_2"
		Me._optBaudrate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_2.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_2.TabIndex = 64
		Me._optBaudrate_2.TabStop = True
		Me._optBaudrate_2.Text = "9600"
		Me._optBaudrate_2.UseVisualStyleBackColor = False
		'
		'_optBaudrate_6
		'
		Me._optBaudrate_6.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_6, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_6, Nothing)
		Me._optBaudrate_6.Location = New System.Drawing.Point(79, 28)
		Me._optBaudrate_6.Name = "_optBaudrate_6"
		Me._optBaudrate_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_6.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_6.TabIndex = 60
		Me._optBaudrate_6.TabStop = True
		Me._optBaudrate_6.Text = "38400"
		Me._optBaudrate_6.UseVisualStyleBackColor = False
		'
		'_optBaudrate_7
		'
		Me._optBaudrate_7.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_7, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_7, Nothing)
		Me._optBaudrate_7.Location = New System.Drawing.Point(79, 48)
		Me._optBaudrate_7.Name = "_optBaudrate_7"
		Me._optBaudrate_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_7.Size = New System.Drawing.Size(57, 17)
		Me._optBaudrate_7.TabIndex = 59
		Me._optBaudrate_7.TabStop = True
		Me._optBaudrate_7.Text = "57600"
		Me._optBaudrate_7.UseVisualStyleBackColor = False
		'
		'_optBaudrate_8
		'
		Me._optBaudrate_8.BackColor = System.Drawing.SystemColors.Control
		Me._optBaudrate_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBaudrate_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optBaudrate_8, Nothing)
		Me.optLanguage.SetIndex(Me._optBaudrate_8, Nothing)
		Me._optBaudrate_8.Location = New System.Drawing.Point(79, 68)
		Me._optBaudrate_8.Name = "_optBaudrate_8"
		Me._optBaudrate_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBaudrate_8.Size = New System.Drawing.Size(66, 17)
		Me._optBaudrate_8.TabIndex = 58
		Me._optBaudrate_8.TabStop = True
		Me._optBaudrate_8.Text = "115200"
		Me._optBaudrate_8.UseVisualStyleBackColor = False
		'
		'chkControlUnitBaudRate
		'
		Me.chkControlUnitBaudRate.BackColor = System.Drawing.SystemColors.Control
		Me.chkControlUnitBaudRate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkControlUnitBaudRate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkControlUnitBaudRate, Nothing)
		Me.chkControlUnitBaudRate.Location = New System.Drawing.Point(8, 12)
		Me.chkControlUnitBaudRate.Name = "chkControlUnitBaudRate"
		Me.chkControlUnitBaudRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkControlUnitBaudRate.Size = New System.Drawing.Size(163, 33)
		Me.chkControlUnitBaudRate.TabIndex = 56
		Me.chkControlUnitBaudRate.Text = "steuergeräteabhängig"
		Me.chkControlUnitBaudRate.UseVisualStyleBackColor = False
		'
		'tpAllgemein
		'
		Me.tpAllgemein.BackColor = System.Drawing.SystemColors.Control
		Me.tpAllgemein.CaptionText = "Allgemein"
		Me.tpAllgemein.Controls.Add(Me.Panel5)
		Me.HelpProvider1.SetHelpKeyword(Me.tpAllgemein, "26012")
		Me.HelpProvider1.SetHelpNavigator(Me.tpAllgemein, System.Windows.Forms.HelpNavigator.TopicId)
		Me.tpAllgemein.Location = New System.Drawing.Point(2, 25)
		Me.tpAllgemein.Name = "tpAllgemein"
		Me.HelpProvider1.SetShowHelp(Me.tpAllgemein, True)
		Me.tpAllgemein.Size = New System.Drawing.Size(374, 370)
		Me.tpAllgemein.TabBackColor = System.Drawing.SystemColors.Control
		Me.tpAllgemein.TabBackColorSelected = System.Drawing.SystemColors.Control
		Me.tpAllgemein.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpAllgemein.TabIndex = 2
		Me.tpAllgemein.Text = "Allgemein"
		'
		'Panel5
		'
		Me.Panel5.AutoScroll = True
		Me.Panel5.Controls.Add(Me.Label4)
		Me.Panel5.Controls.Add(Me.Panel8)
		Me.Panel5.Controls.Add(Me.fraGeneral)
		Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel5.Location = New System.Drawing.Point(0, 0)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(374, 370)
		Me.Panel5.TabIndex = 38
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.lblIdentifier.SetIndex(Me.Label4, Nothing)
		Me.linBits.SetIndex(Me.Label4, Nothing)
		Me.Label4.Location = New System.Drawing.Point(334, 294)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(0, 13)
		Me.Label4.TabIndex = 39
		'
		'Panel8
		'
		Me.Panel8.Controls.Add(Me.fraNodeNumber)
		Me.Panel8.Controls.Add(Me.fraLanguage)
		Me.Panel8.Controls.Add(Me.fraDesktopFont)
		Me.Panel8.Controls.Add(Me.fraLevel)
		Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel8.Location = New System.Drawing.Point(0, 219)
		Me.Panel8.Name = "Panel8"
		Me.Panel8.Size = New System.Drawing.Size(374, 148)
		Me.Panel8.TabIndex = 38
		'
		'fraNodeNumber
		'
		Me.fraNodeNumber.BackColor = System.Drawing.SystemColors.Control
		Me.fraNodeNumber.Controls.Add(Me.txtNodeNumber)
		Me.fraNodeNumber.Controls.Add(Me.lblPCNodeNumber)
		Me.fraNodeNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraNodeNumber, Nothing)
		Me.fraNodeNumber.Location = New System.Drawing.Point(124, 107)
		Me.fraNodeNumber.Name = "fraNodeNumber"
		Me.fraNodeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraNodeNumber.Size = New System.Drawing.Size(153, 35)
		Me.fraNodeNumber.TabIndex = 37
		Me.fraNodeNumber.TabStop = False
		Me.fraNodeNumber.Text = "Node Number"
		Me.fraNodeNumber.Visible = False
		'
		'txtNodeNumber
		'
		Me.txtNodeNumber.AcceptsReturn = True
		Me.txtNodeNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtNodeNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNodeNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me.txtNodeNumber, Nothing)
		Me.txtIdentifier.SetIndex(Me.txtNodeNumber, Nothing)
		Me.txtBaudrate.SetIndex(Me.txtNodeNumber, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me.txtNodeNumber, Nothing)
		Me.txtNodeNumber.Location = New System.Drawing.Point(118, 11)
		Me.txtNodeNumber.MaxLength = 0
		Me.txtNodeNumber.Name = "txtNodeNumber"
		Me.txtNodeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNodeNumber.Size = New System.Drawing.Size(29, 20)
		Me.txtNodeNumber.TabIndex = 33
		'
		'lblPCNodeNumber
		'
		Me.lblPCNodeNumber.AutoSize = True
		Me.lblPCNodeNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblPCNodeNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPCNodeNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblPCNodeNumber, Nothing)
		Me.linBits.SetIndex(Me.lblPCNodeNumber, Nothing)
		Me.lblPCNodeNumber.Location = New System.Drawing.Point(7, 16)
		Me.lblPCNodeNumber.Name = "lblPCNodeNumber"
		Me.lblPCNodeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPCNodeNumber.Size = New System.Drawing.Size(90, 13)
		Me.lblPCNodeNumber.TabIndex = 34
		Me.lblPCNodeNumber.Text = "PC Node Number"
		'
		'fraLanguage
		'
		Me.fraLanguage.BackColor = System.Drawing.SystemColors.Control
		Me.fraLanguage.Controls.Add(Me._optLanguage_7)
		Me.fraLanguage.Controls.Add(Me._optLanguage_3)
		Me.fraLanguage.Controls.Add(Me._optLanguage_6)
		Me.fraLanguage.Controls.Add(Me._optLanguage_5)
		Me.fraLanguage.Controls.Add(Me._optLanguage_4)
		Me.fraLanguage.Controls.Add(Me._optLanguage_1)
		Me.fraLanguage.Controls.Add(Me._optLanguage_0)
		Me.fraLanguage.Controls.Add(Me._optLanguage_2)
		Me.fraLanguage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraLanguage, Nothing)
		Me.fraLanguage.Location = New System.Drawing.Point(3, 3)
		Me.fraLanguage.Name = "fraLanguage"
		Me.fraLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLanguage.Size = New System.Drawing.Size(117, 141)
		Me.fraLanguage.TabIndex = 33
		Me.fraLanguage.TabStop = False
		Me.fraLanguage.Text = "Language"
		'
		'_optLanguage_7
		'
		Me._optLanguage_7.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_7, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_7, Nothing)
		Me._optLanguage_7.Location = New System.Drawing.Point(8, 164)
		Me._optLanguage_7.Name = "_optLanguage_7"
		Me._optLanguage_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_7.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_7.TabIndex = 53
		Me._optLanguage_7.TabStop = True
		Me._optLanguage_7.Text = "Italienisch"
		Me._optLanguage_7.UseVisualStyleBackColor = False
		'
		'_optLanguage_3
		'
		Me._optLanguage_3.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_3, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_3, Nothing)
		Me._optLanguage_3.Location = New System.Drawing.Point(8, 84)
		Me._optLanguage_3.Name = "_optLanguage_3"
		Me._optLanguage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_3.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_3.TabIndex = 39
		Me._optLanguage_3.TabStop = True
		Me._optLanguage_3.Text = "Französisch"
		Me._optLanguage_3.UseVisualStyleBackColor = False
		'
		'_optLanguage_6
		'
		Me._optLanguage_6.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_6, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_6, Nothing)
		Me._optLanguage_6.Location = New System.Drawing.Point(8, 144)
		Me._optLanguage_6.Name = "_optLanguage_6"
		Me._optLanguage_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_6.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_6.TabIndex = 38
		Me._optLanguage_6.TabStop = True
		Me._optLanguage_6.Text = "Italienisch"
		Me._optLanguage_6.UseVisualStyleBackColor = False
		'
		'_optLanguage_5
		'
		Me._optLanguage_5.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_5, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_5, Nothing)
		Me._optLanguage_5.Location = New System.Drawing.Point(8, 124)
		Me._optLanguage_5.Name = "_optLanguage_5"
		Me._optLanguage_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_5.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_5.TabIndex = 37
		Me._optLanguage_5.TabStop = True
		Me._optLanguage_5.Text = "Spanisch"
		Me._optLanguage_5.UseVisualStyleBackColor = False
		'
		'_optLanguage_4
		'
		Me._optLanguage_4.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_4, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_4, Nothing)
		Me._optLanguage_4.Location = New System.Drawing.Point(8, 104)
		Me._optLanguage_4.Name = "_optLanguage_4"
		Me._optLanguage_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_4.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_4.TabIndex = 35
		Me._optLanguage_4.TabStop = True
		Me._optLanguage_4.Text = "Chinesisch"
		Me._optLanguage_4.UseVisualStyleBackColor = False
		'
		'_optLanguage_1
		'
		Me._optLanguage_1.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_1, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_1, Nothing)
		Me._optLanguage_1.Location = New System.Drawing.Point(8, 44)
		Me._optLanguage_1.Name = "_optLanguage_1"
		Me._optLanguage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_1.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_1.TabIndex = 4
		Me._optLanguage_1.TabStop = True
		Me._optLanguage_1.Text = "Englisch"
		Me._optLanguage_1.UseVisualStyleBackColor = False
		'
		'_optLanguage_0
		'
		Me._optLanguage_0.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_0, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_0, Nothing)
		Me._optLanguage_0.Location = New System.Drawing.Point(8, 24)
		Me._optLanguage_0.Name = "_optLanguage_0"
		Me._optLanguage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_0.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_0.TabIndex = 3
		Me._optLanguage_0.TabStop = True
		Me._optLanguage_0.Text = "Deutsch"
		Me._optLanguage_0.UseVisualStyleBackColor = False
		'
		'_optLanguage_2
		'
		Me._optLanguage_2.BackColor = System.Drawing.SystemColors.Control
		Me._optLanguage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optLanguage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBaudrate.SetIndex(Me._optLanguage_2, Nothing)
		Me.optLanguage.SetIndex(Me._optLanguage_2, Nothing)
		Me._optLanguage_2.Location = New System.Drawing.Point(8, 64)
		Me._optLanguage_2.Name = "_optLanguage_2"
		Me._optLanguage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optLanguage_2.Size = New System.Drawing.Size(95, 17)
		Me._optLanguage_2.TabIndex = 5
		Me._optLanguage_2.TabStop = True
		Me._optLanguage_2.Text = "Russisch"
		Me._optLanguage_2.UseVisualStyleBackColor = False
		'
		'fraDesktopFont
		'
		Me.fraDesktopFont.BackColor = System.Drawing.SystemColors.Control
		Me.fraDesktopFont.Controls.Add(Me.cmdDesktopFont)
		Me.fraDesktopFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraDesktopFont, Nothing)
		Me.fraDesktopFont.Location = New System.Drawing.Point(123, 3)
		Me.fraDesktopFont.Name = "fraDesktopFont"
		Me.fraDesktopFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDesktopFont.Size = New System.Drawing.Size(120, 50)
		Me.fraDesktopFont.TabIndex = 35
		Me.fraDesktopFont.TabStop = False
		Me.fraDesktopFont.Text = "Desktop"
		'
		'cmdDesktopFont
		'
		Me.cmdDesktopFont.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDesktopFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDesktopFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDesktopFont.Location = New System.Drawing.Point(11, 17)
		Me.cmdDesktopFont.Name = "cmdDesktopFont"
		Me.cmdDesktopFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDesktopFont.Size = New System.Drawing.Size(94, 23)
		Me.cmdDesktopFont.TabIndex = 9
		Me.cmdDesktopFont.Text = "Schrift..."
		Me.cmdDesktopFont.UseVisualStyleBackColor = False
		'
		'fraLevel
		'
		Me.fraLevel.BackColor = System.Drawing.SystemColors.Control
		Me.fraLevel.Controls.Add(Me.cmbLevel)
		Me.fraLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraLevel, Nothing)
		Me.fraLevel.Location = New System.Drawing.Point(250, 3)
		Me.fraLevel.Name = "fraLevel"
		Me.fraLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLevel.Size = New System.Drawing.Size(121, 50)
		Me.fraLevel.TabIndex = 34
		Me.fraLevel.TabStop = False
		Me.fraLevel.Text = "Level"
		'
		'cmbLevel
		'
		Me.cmbLevel.BackColor = System.Drawing.SystemColors.Window
		Me.cmbLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbLevel.Location = New System.Drawing.Point(11, 17)
		Me.cmbLevel.Name = "cmbLevel"
		Me.cmbLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbLevel.Size = New System.Drawing.Size(92, 21)
		Me.cmbLevel.TabIndex = 7
		'
		'fraGeneral
		'
		Me.fraGeneral.BackColor = System.Drawing.SystemColors.Control
		Me.fraGeneral.Controls.Add(Me.chkFilterRow)
		Me.fraGeneral.Controls.Add(Me.chkParamUnitAngloAmerican)
		Me.fraGeneral.Controls.Add(Me.chkTranslationMode)
		Me.fraGeneral.Controls.Add(Me.chkTranslateParameterNames)
		Me.fraGeneral.Controls.Add(Me.chkMenuBarBigIcon)
		Me.fraGeneral.Controls.Add(Me.chkBitParamsInClearText)
		Me.fraGeneral.Controls.Add(Me.chkSaveCPUPower)
		Me.fraGeneral.Controls.Add(Me.chkGraphSpeed)
		Me.fraGeneral.Controls.Add(Me.chkColumnHeaders)
		Me.fraGeneral.Controls.Add(Me.chkAutoConnect)
		Me.fraGeneral.Dock = System.Windows.Forms.DockStyle.Top
		Me.fraGeneral.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraGeneral, Nothing)
		Me.fraGeneral.Location = New System.Drawing.Point(0, 0)
		Me.fraGeneral.Name = "fraGeneral"
		Me.fraGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraGeneral.Size = New System.Drawing.Size(374, 219)
		Me.fraGeneral.TabIndex = 36
		Me.fraGeneral.TabStop = False
		Me.fraGeneral.Text = "Allgemein"
		'
		'chkFilterRow
		'
		Me.chkFilterRow.BackColor = System.Drawing.SystemColors.Control
		Me.chkFilterRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterRow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkFilterRow, Nothing)
		Me.chkFilterRow.Location = New System.Drawing.Point(8, 196)
		Me.chkFilterRow.Name = "chkFilterRow"
		Me.chkFilterRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterRow.Size = New System.Drawing.Size(333, 19)
		Me.chkFilterRow.TabIndex = 101
		Me.chkFilterRow.Text = "Filter Zeile anzeigen"
		Me.chkFilterRow.UseVisualStyleBackColor = False
		'
		'chkParamUnitAngloAmerican
		'
		Me.chkParamUnitAngloAmerican.BackColor = System.Drawing.SystemColors.Control
		Me.chkParamUnitAngloAmerican.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkParamUnitAngloAmerican.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkParamUnitAngloAmerican, Nothing)
		Me.chkParamUnitAngloAmerican.Location = New System.Drawing.Point(8, 176)
		Me.chkParamUnitAngloAmerican.Name = "chkParamUnitAngloAmerican"
		Me.chkParamUnitAngloAmerican.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkParamUnitAngloAmerican.Size = New System.Drawing.Size(333, 19)
		Me.chkParamUnitAngloAmerican.TabIndex = 100
		Me.chkParamUnitAngloAmerican.Text = "Display values in In American system of units"
		Me.chkParamUnitAngloAmerican.UseVisualStyleBackColor = False
		'
		'chkTranslationMode
		'
		Me.chkTranslationMode.BackColor = System.Drawing.SystemColors.Control
		Me.chkTranslationMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTranslationMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkTranslationMode, Nothing)
		Me.chkTranslationMode.Location = New System.Drawing.Point(8, 157)
		Me.chkTranslationMode.Name = "chkTranslationMode"
		Me.chkTranslationMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTranslationMode.Size = New System.Drawing.Size(137, 19)
		Me.chkTranslationMode.TabIndex = 99
		Me.chkTranslationMode.Text = "Translation Mode"
		Me.chkTranslationMode.UseVisualStyleBackColor = False
		'
		'chkTranslateParameterNames
		'
		Me.chkTranslateParameterNames.BackColor = System.Drawing.SystemColors.Control
		Me.chkTranslateParameterNames.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTranslateParameterNames.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkTranslateParameterNames, Nothing)
		Me.chkTranslateParameterNames.Location = New System.Drawing.Point(8, 137)
		Me.chkTranslateParameterNames.Name = "chkTranslateParameterNames"
		Me.chkTranslateParameterNames.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTranslateParameterNames.Size = New System.Drawing.Size(342, 19)
		Me.chkTranslateParameterNames.TabIndex = 98
		Me.chkTranslateParameterNames.Text = "Use chinese parameter names"
		Me.chkTranslateParameterNames.UseVisualStyleBackColor = False
		'
		'chkMenuBarBigIcon
		'
		Me.chkMenuBarBigIcon.BackColor = System.Drawing.SystemColors.Control
		Me.chkMenuBarBigIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMenuBarBigIcon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkMenuBarBigIcon, Nothing)
		Me.chkMenuBarBigIcon.Location = New System.Drawing.Point(8, 117)
		Me.chkMenuBarBigIcon.Name = "chkMenuBarBigIcon"
		Me.chkMenuBarBigIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMenuBarBigIcon.Size = New System.Drawing.Size(333, 17)
		Me.chkMenuBarBigIcon.TabIndex = 97
		Me.chkMenuBarBigIcon.Text = "Große Bilder in MenuBar"
		Me.chkMenuBarBigIcon.UseVisualStyleBackColor = False
		'
		'chkBitParamsInClearText
		'
		Me.chkBitParamsInClearText.BackColor = System.Drawing.SystemColors.Control
		Me.chkBitParamsInClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBitParamsInClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkBitParamsInClearText, Nothing)
		Me.chkBitParamsInClearText.Location = New System.Drawing.Point(8, 97)
		Me.chkBitParamsInClearText.Name = "chkBitParamsInClearText"
		Me.chkBitParamsInClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBitParamsInClearText.Size = New System.Drawing.Size(333, 17)
		Me.chkBitParamsInClearText.TabIndex = 77
		Me.chkBitParamsInClearText.Text = "Bit-Parameter in Klartext darstellen"
		Me.chkBitParamsInClearText.UseVisualStyleBackColor = False
		'
		'chkSaveCPUPower
		'
		Me.chkSaveCPUPower.BackColor = System.Drawing.SystemColors.Control
		Me.chkSaveCPUPower.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSaveCPUPower.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkSaveCPUPower, Nothing)
		Me.chkSaveCPUPower.Location = New System.Drawing.Point(8, 77)
		Me.chkSaveCPUPower.Name = "chkSaveCPUPower"
		Me.chkSaveCPUPower.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSaveCPUPower.Size = New System.Drawing.Size(333, 17)
		Me.chkSaveCPUPower.TabIndex = 52
		Me.chkSaveCPUPower.Text = "CPU-Nutzung reduzieren"
		Me.chkSaveCPUPower.UseVisualStyleBackColor = False
		Me.chkSaveCPUPower.Visible = False
		'
		'chkGraphSpeed
		'
		Me.chkGraphSpeed.BackColor = System.Drawing.SystemColors.Control
		Me.chkGraphSpeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGraphSpeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkGraphSpeed, Nothing)
		Me.chkGraphSpeed.Location = New System.Drawing.Point(8, 57)
		Me.chkGraphSpeed.Name = "chkGraphSpeed"
		Me.chkGraphSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGraphSpeed.Size = New System.Drawing.Size(333, 17)
		Me.chkGraphSpeed.TabIndex = 40
		Me.chkGraphSpeed.Text = "Slow Graphic in Background"
		Me.chkGraphSpeed.UseVisualStyleBackColor = False
		'
		'chkColumnHeaders
		'
		Me.chkColumnHeaders.BackColor = System.Drawing.SystemColors.Control
		Me.chkColumnHeaders.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkColumnHeaders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkColumnHeaders, Nothing)
		Me.chkColumnHeaders.Location = New System.Drawing.Point(8, 37)
		Me.chkColumnHeaders.Name = "chkColumnHeaders"
		Me.chkColumnHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkColumnHeaders.Size = New System.Drawing.Size(334, 17)
		Me.chkColumnHeaders.TabIndex = 16
		Me.chkColumnHeaders.Text = "Spaltenbezeichnungen anzeigen"
		Me.chkColumnHeaders.UseVisualStyleBackColor = False
		'
		'chkAutoConnect
		'
		Me.chkAutoConnect.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutoConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoConnect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkAutoConnect, Nothing)
		Me.chkAutoConnect.Location = New System.Drawing.Point(8, 17)
		Me.chkAutoConnect.Name = "chkAutoConnect"
		Me.chkAutoConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoConnect.Size = New System.Drawing.Size(334, 19)
		Me.chkAutoConnect.TabIndex = 17
		Me.chkAutoConnect.Text = "Verbindungsaufbau bei Programmstart"
		Me.chkAutoConnect.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(191, 9)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(106, 23)
		Me.cmdCancel.TabIndex = 18
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.tabOptions)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel2.Location = New System.Drawing.Point(0, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(378, 397)
		Me.Panel2.TabIndex = 100
		'
		'tabOptions
		'
		Me.tabOptions.Animate = False
		Me.tabOptions.Controls.Add(Me.tpCAN)
		Me.tabOptions.Controls.Add(Me.tpSchnittstelle)
		Me.tabOptions.Controls.Add(Me.tpAllgemein)
		Me.tabOptions.Controls.Add(Me.tpUDP)
		Me.tabOptions.Controls.Add(Me.tpList)
		Me.tabOptions.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabOptions.Indent = 3
		Me.tabOptions.Location = New System.Drawing.Point(0, 0)
		Me.tabOptions.Name = "tabOptions"
		Me.tabOptions.Size = New System.Drawing.Size(378, 397)
		Me.tabOptions.TabIndex = 99
		Me.tabOptions.TabsCanFocus = False
		Me.tabOptions.TabsShowFocusCues = False
		Me.tabOptions.TabsSpacing = 0
		Me.tabOptions.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
		Me.tabOptions.VisualStyle = CType(8, C1.Win.C1Command.VisualStyle)
		Me.tabOptions.VisualStyleBase = CType(8, C1.Win.C1Command.VisualStyle)
		'
		'tpCAN
		'
		Me.tpCAN.CaptionText = "Can"
		Me.tpCAN.Controls.Add(Me.Panel3)
		Me.tpCAN.Location = New System.Drawing.Point(2, 25)
		Me.tpCAN.Name = "tpCAN"
		Me.tpCAN.Size = New System.Drawing.Size(374, 370)
		Me.tpCAN.TabBackColor = System.Drawing.SystemColors.Control
		Me.tpCAN.TabBackColorSelected = System.Drawing.SystemColors.Control
		Me.tpCAN.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpCAN.TabIndex = 0
		Me.tpCAN.Text = "Can"
		'
		'Panel3
		'
		Me.Panel3.AutoScroll = True
		Me.Panel3.Controls.Add(Me.fraCanBaud)
		Me.Panel3.Controls.Add(Me.fraIdentifier)
		Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel3.Location = New System.Drawing.Point(0, 0)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(374, 370)
		Me.Panel3.TabIndex = 83
		'
		'fraCanBaud
		'
		Me.fraCanBaud.BackColor = System.Drawing.SystemColors.Control
		Me.fraCanBaud.Controls.Add(Me._txtBaudrate_4)
		Me.fraCanBaud.Controls.Add(Me._txtBaudrate_0)
		Me.fraCanBaud.Controls.Add(Me._txtBaudrate_1)
		Me.fraCanBaud.Controls.Add(Me._txtBaudrate_2)
		Me.fraCanBaud.Controls.Add(Me._txtBaudrate_3)
		Me.fraCanBaud.Controls.Add(Me.lblSamplingMode)
		Me.fraCanBaud.Controls.Add(Me.lblCanBaudCaption)
		Me.fraCanBaud.Controls.Add(Me.lblCanBaud)
		Me.fraCanBaud.Controls.Add(Me.lblPrescaler)
		Me.fraCanBaud.Controls.Add(Me.lblSJW)
		Me.fraCanBaud.Controls.Add(Me.lblTimeSeg1)
		Me.fraCanBaud.Controls.Add(Me.lblTimeSeg2)
		Me.fraCanBaud.Controls.Add(Me.lblSample)
		Me.fraCanBaud.Controls.Add(Me.lblSamplePoint)
		Me.fraCanBaud.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraCanBaud, Nothing)
		Me.fraCanBaud.Location = New System.Drawing.Point(3, 3)
		Me.fraCanBaud.Name = "fraCanBaud"
		Me.fraCanBaud.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCanBaud.Size = New System.Drawing.Size(180, 173)
		Me.fraCanBaud.TabIndex = 81
		Me.fraCanBaud.TabStop = False
		Me.fraCanBaud.Text = "Baudrate"
		'
		'_txtBaudrate_4
		'
		Me._txtBaudrate_4.AcceptsReturn = True
		Me._txtBaudrate_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtBaudrate_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBaudrate_4.Enabled = False
		Me._txtBaudrate_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtBaudrate_4, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtBaudrate_4, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtBaudrate_4, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtBaudrate_4, Nothing)
		Me._txtBaudrate_4.Location = New System.Drawing.Point(132, 80)
		Me._txtBaudrate_4.MaxLength = 0
		Me._txtBaudrate_4.Name = "_txtBaudrate_4"
		Me._txtBaudrate_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBaudrate_4.Size = New System.Drawing.Size(33, 20)
		Me._txtBaudrate_4.TabIndex = 43
		Me._txtBaudrate_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBaudrate_0
		'
		Me._txtBaudrate_0.AcceptsReturn = True
		Me._txtBaudrate_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtBaudrate_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBaudrate_0.Enabled = False
		Me._txtBaudrate_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtBaudrate_0, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtBaudrate_0, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtBaudrate_0, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtBaudrate_0, Nothing)
		Me._txtBaudrate_0.Location = New System.Drawing.Point(132, 40)
		Me._txtBaudrate_0.MaxLength = 0
		Me._txtBaudrate_0.Name = "_txtBaudrate_0"
		Me._txtBaudrate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBaudrate_0.Size = New System.Drawing.Size(33, 20)
		Me._txtBaudrate_0.TabIndex = 25
		Me._txtBaudrate_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBaudrate_1
		'
		Me._txtBaudrate_1.AcceptsReturn = True
		Me._txtBaudrate_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtBaudrate_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBaudrate_1.Enabled = False
		Me._txtBaudrate_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtBaudrate_1, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtBaudrate_1, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtBaudrate_1, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtBaudrate_1, Nothing)
		Me._txtBaudrate_1.Location = New System.Drawing.Point(132, 60)
		Me._txtBaudrate_1.MaxLength = 0
		Me._txtBaudrate_1.Name = "_txtBaudrate_1"
		Me._txtBaudrate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBaudrate_1.Size = New System.Drawing.Size(33, 20)
		Me._txtBaudrate_1.TabIndex = 24
		Me._txtBaudrate_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBaudrate_2
		'
		Me._txtBaudrate_2.AcceptsReturn = True
		Me._txtBaudrate_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtBaudrate_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBaudrate_2.Enabled = False
		Me._txtBaudrate_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtBaudrate_2, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtBaudrate_2, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtBaudrate_2, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtBaudrate_2, Nothing)
		Me._txtBaudrate_2.Location = New System.Drawing.Point(132, 100)
		Me._txtBaudrate_2.MaxLength = 0
		Me._txtBaudrate_2.Name = "_txtBaudrate_2"
		Me._txtBaudrate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBaudrate_2.Size = New System.Drawing.Size(33, 20)
		Me._txtBaudrate_2.TabIndex = 23
		Me._txtBaudrate_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtBaudrate_3
		'
		Me._txtBaudrate_3.AcceptsReturn = True
		Me._txtBaudrate_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtBaudrate_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBaudrate_3.Enabled = False
		Me._txtBaudrate_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtBaudrate_3, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtBaudrate_3, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtBaudrate_3, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtBaudrate_3, Nothing)
		Me._txtBaudrate_3.Location = New System.Drawing.Point(132, 120)
		Me._txtBaudrate_3.MaxLength = 0
		Me._txtBaudrate_3.Name = "_txtBaudrate_3"
		Me._txtBaudrate_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBaudrate_3.Size = New System.Drawing.Size(33, 20)
		Me._txtBaudrate_3.TabIndex = 22
		Me._txtBaudrate_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblSamplingMode
		'
		Me.lblSamplingMode.AutoSize = True
		Me.lblSamplingMode.BackColor = System.Drawing.SystemColors.Control
		Me.lblSamplingMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSamplingMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblSamplingMode, Nothing)
		Me.linBits.SetIndex(Me.lblSamplingMode, Nothing)
		Me.lblSamplingMode.Location = New System.Drawing.Point(8, 84)
		Me.lblSamplingMode.Name = "lblSamplingMode"
		Me.lblSamplingMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSamplingMode.Size = New System.Drawing.Size(80, 13)
		Me.lblSamplingMode.TabIndex = 44
		Me.lblSamplingMode.Text = "Sampling Mode"
		'
		'lblCanBaudCaption
		'
		Me.lblCanBaudCaption.AutoSize = True
		Me.lblCanBaudCaption.BackColor = System.Drawing.SystemColors.Control
		Me.lblCanBaudCaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCanBaudCaption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblCanBaudCaption, Nothing)
		Me.linBits.SetIndex(Me.lblCanBaudCaption, Nothing)
		Me.lblCanBaudCaption.Location = New System.Drawing.Point(8, 23)
		Me.lblCanBaudCaption.Name = "lblCanBaudCaption"
		Me.lblCanBaudCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCanBaudCaption.Size = New System.Drawing.Size(50, 13)
		Me.lblCanBaudCaption.TabIndex = 42
		Me.lblCanBaudCaption.Text = "Baudrate"
		'
		'lblCanBaud
		'
		Me.lblCanBaud.BackColor = System.Drawing.SystemColors.Control
		Me.lblCanBaud.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCanBaud.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCanBaud.Enabled = False
		Me.lblCanBaud.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblCanBaud, Nothing)
		Me.linBits.SetIndex(Me.lblCanBaud, Nothing)
		Me.lblCanBaud.Location = New System.Drawing.Point(96, 20)
		Me.lblCanBaud.Name = "lblCanBaud"
		Me.lblCanBaud.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCanBaud.Size = New System.Drawing.Size(69, 17)
		Me.lblCanBaud.TabIndex = 41
		Me.lblCanBaud.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPrescaler
		'
		Me.lblPrescaler.AutoSize = True
		Me.lblPrescaler.BackColor = System.Drawing.SystemColors.Control
		Me.lblPrescaler.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrescaler.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblPrescaler, Nothing)
		Me.linBits.SetIndex(Me.lblPrescaler, Nothing)
		Me.lblPrescaler.Location = New System.Drawing.Point(8, 44)
		Me.lblPrescaler.Name = "lblPrescaler"
		Me.lblPrescaler.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrescaler.Size = New System.Drawing.Size(51, 13)
		Me.lblPrescaler.TabIndex = 31
		Me.lblPrescaler.Text = "Prescaler"
		'
		'lblSJW
		'
		Me.lblSJW.AutoSize = True
		Me.lblSJW.BackColor = System.Drawing.SystemColors.Control
		Me.lblSJW.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSJW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblSJW, Nothing)
		Me.linBits.SetIndex(Me.lblSJW, Nothing)
		Me.lblSJW.Location = New System.Drawing.Point(8, 64)
		Me.lblSJW.Name = "lblSJW"
		Me.lblSJW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSJW.Size = New System.Drawing.Size(90, 13)
		Me.lblSJW.TabIndex = 30
		Me.lblSJW.Text = "Sync-Jump-Witdh"
		'
		'lblTimeSeg1
		'
		Me.lblTimeSeg1.AutoSize = True
		Me.lblTimeSeg1.BackColor = System.Drawing.SystemColors.Control
		Me.lblTimeSeg1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeSeg1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblTimeSeg1, Nothing)
		Me.linBits.SetIndex(Me.lblTimeSeg1, Nothing)
		Me.lblTimeSeg1.Location = New System.Drawing.Point(8, 104)
		Me.lblTimeSeg1.Name = "lblTimeSeg1"
		Me.lblTimeSeg1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeSeg1.Size = New System.Drawing.Size(84, 13)
		Me.lblTimeSeg1.TabIndex = 29
		Me.lblTimeSeg1.Text = "Time Segment 1"
		'
		'lblTimeSeg2
		'
		Me.lblTimeSeg2.AutoSize = True
		Me.lblTimeSeg2.BackColor = System.Drawing.SystemColors.Control
		Me.lblTimeSeg2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeSeg2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblTimeSeg2, Nothing)
		Me.linBits.SetIndex(Me.lblTimeSeg2, Nothing)
		Me.lblTimeSeg2.Location = New System.Drawing.Point(8, 124)
		Me.lblTimeSeg2.Name = "lblTimeSeg2"
		Me.lblTimeSeg2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeSeg2.Size = New System.Drawing.Size(84, 13)
		Me.lblTimeSeg2.TabIndex = 28
		Me.lblTimeSeg2.Text = "Time Segment 2"
		'
		'lblSample
		'
		Me.lblSample.AutoSize = True
		Me.lblSample.BackColor = System.Drawing.SystemColors.Control
		Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSample.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblSample, Nothing)
		Me.linBits.SetIndex(Me.lblSample, Nothing)
		Me.lblSample.Location = New System.Drawing.Point(8, 147)
		Me.lblSample.Name = "lblSample"
		Me.lblSample.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSample.Size = New System.Drawing.Size(69, 13)
		Me.lblSample.TabIndex = 27
		Me.lblSample.Text = "Sample Point"
		'
		'lblSamplePoint
		'
		Me.lblSamplePoint.BackColor = System.Drawing.SystemColors.Control
		Me.lblSamplePoint.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSamplePoint.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSamplePoint.Enabled = False
		Me.lblSamplePoint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblSamplePoint, Nothing)
		Me.linBits.SetIndex(Me.lblSamplePoint, Nothing)
		Me.lblSamplePoint.Location = New System.Drawing.Point(112, 144)
		Me.lblSamplePoint.Name = "lblSamplePoint"
		Me.lblSamplePoint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSamplePoint.Size = New System.Drawing.Size(53, 17)
		Me.lblSamplePoint.TabIndex = 26
		Me.lblSamplePoint.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'fraIdentifier
		'
		Me.fraIdentifier.BackColor = System.Drawing.SystemColors.Control
		Me.fraIdentifier.Controls.Add(Me._txtIdentifier_1)
		Me.fraIdentifier.Controls.Add(Me._txtIdentifier_0)
		Me.fraIdentifier.Controls.Add(Me.chkExtendedID)
		Me.fraIdentifier.Controls.Add(Me.Label2)
		Me.fraIdentifier.Controls.Add(Me.Label1)
		Me.fraIdentifier.Controls.Add(Me._lblIdentifier_1)
		Me.fraIdentifier.Controls.Add(Me._lblIdentifier_0)
		Me.fraIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraIdentifier, Nothing)
		Me.fraIdentifier.Location = New System.Drawing.Point(188, 3)
		Me.fraIdentifier.Name = "fraIdentifier"
		Me.fraIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraIdentifier.Size = New System.Drawing.Size(180, 105)
		Me.fraIdentifier.TabIndex = 82
		Me.fraIdentifier.TabStop = False
		Me.fraIdentifier.Text = "Identifier"
		Me.fraIdentifier.Visible = False
		'
		'_txtIdentifier_1
		'
		Me._txtIdentifier_1.AcceptsReturn = True
		Me._txtIdentifier_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtIdentifier_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtIdentifier_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtIdentifier_1, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtIdentifier_1, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtIdentifier_1, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtIdentifier_1, Nothing)
		Me._txtIdentifier_1.Location = New System.Drawing.Point(90, 72)
		Me._txtIdentifier_1.MaxLength = 0
		Me._txtIdentifier_1.Name = "_txtIdentifier_1"
		Me._txtIdentifier_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtIdentifier_1.Size = New System.Drawing.Size(58, 20)
		Me._txtIdentifier_1.TabIndex = 83
		Me._txtIdentifier_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtIdentifier_0
		'
		Me._txtIdentifier_0.AcceptsReturn = True
		Me._txtIdentifier_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtIdentifier_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtIdentifier_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtUDPRemotePort.SetIndex(Me._txtIdentifier_0, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtIdentifier_0, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtIdentifier_0, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtIdentifier_0, Nothing)
		Me._txtIdentifier_0.Location = New System.Drawing.Point(90, 48)
		Me._txtIdentifier_0.MaxLength = 0
		Me._txtIdentifier_0.Name = "_txtIdentifier_0"
		Me._txtIdentifier_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtIdentifier_0.Size = New System.Drawing.Size(58, 20)
		Me._txtIdentifier_0.TabIndex = 82
		Me._txtIdentifier_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkExtendedID
		'
		Me.chkExtendedID.BackColor = System.Drawing.SystemColors.Control
		Me.chkExtendedID.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExtendedID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkExtendedID, Nothing)
		Me.chkExtendedID.Location = New System.Drawing.Point(10, 20)
		Me.chkExtendedID.Name = "chkExtendedID"
		Me.chkExtendedID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkExtendedID.Size = New System.Drawing.Size(120, 18)
		Me.chkExtendedID.TabIndex = 79
		Me.chkExtendedID.Text = "Extended"
		Me.chkExtendedID.UseVisualStyleBackColor = False
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.Label2, Nothing)
		Me.linBits.SetIndex(Me.Label2, Nothing)
		Me.Label2.Location = New System.Drawing.Point(71, 76)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(24, 17)
		Me.Label2.TabIndex = 85
		Me.Label2.Text = "0x"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.Label1, Nothing)
		Me.linBits.SetIndex(Me.Label1, Nothing)
		Me.Label1.Location = New System.Drawing.Point(71, 52)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(24, 17)
		Me.Label1.TabIndex = 84
		Me.Label1.Text = "0x"
		'
		'_lblIdentifier_1
		'
		Me._lblIdentifier_1.AutoSize = True
		Me._lblIdentifier_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblIdentifier_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblIdentifier_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me._lblIdentifier_1, Nothing)
		Me.linBits.SetIndex(Me._lblIdentifier_1, Nothing)
		Me._lblIdentifier_1.Location = New System.Drawing.Point(8, 76)
		Me._lblIdentifier_1.Name = "_lblIdentifier_1"
		Me._lblIdentifier_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblIdentifier_1.Size = New System.Drawing.Size(62, 13)
		Me._lblIdentifier_1.TabIndex = 81
		Me._lblIdentifier_1.Text = "Tx-Identifier"
		'
		'_lblIdentifier_0
		'
		Me._lblIdentifier_0.AutoSize = True
		Me._lblIdentifier_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblIdentifier_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblIdentifier_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me._lblIdentifier_0, Nothing)
		Me.linBits.SetIndex(Me._lblIdentifier_0, Nothing)
		Me._lblIdentifier_0.Location = New System.Drawing.Point(8, 52)
		Me._lblIdentifier_0.Name = "_lblIdentifier_0"
		Me._lblIdentifier_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblIdentifier_0.Size = New System.Drawing.Size(63, 13)
		Me._lblIdentifier_0.TabIndex = 80
		Me._lblIdentifier_0.Text = "Rx-Identifier"
		'
		'tpUDP
		'
		Me.tpUDP.CaptionText = "UDP"
		Me.tpUDP.Controls.Add(Me.Panel6)
		Me.tpUDP.Location = New System.Drawing.Point(2, 25)
		Me.tpUDP.Name = "tpUDP"
		Me.tpUDP.Size = New System.Drawing.Size(374, 370)
		Me.tpUDP.TabBackColor = System.Drawing.SystemColors.Control
		Me.tpUDP.TabBackColorSelected = System.Drawing.SystemColors.Control
		Me.tpUDP.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpUDP.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.tpUDP.TabIndex = 3
		Me.tpUDP.Text = "UDP"
		'
		'Panel6
		'
		Me.Panel6.AutoScroll = True
		Me.Panel6.Controls.Add(Me.fraUDPRemotePort)
		Me.Panel6.Controls.Add(Me.txtTimeOut)
		Me.Panel6.Controls.Add(Me.fraUDPLocalPort)
		Me.Panel6.Controls.Add(Me.lblTimeOut)
		Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel6.Location = New System.Drawing.Point(0, 0)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Size = New System.Drawing.Size(374, 370)
		Me.Panel6.TabIndex = 6
		'
		'fraUDPRemotePort
		'
		Me.fraUDPRemotePort.BackColor = System.Drawing.SystemColors.Control
		Me.fraUDPRemotePort.Controls.Add(Me._lblUDPRemotePort_1)
		Me.fraUDPRemotePort.Controls.Add(Me._lblUDPRemotePort_0)
		Me.fraUDPRemotePort.Controls.Add(Me._txtUDPRemotePort_1)
		Me.fraUDPRemotePort.Controls.Add(Me._txtUDPRemotePort_0)
		Me.fraTabOptions.SetIndex(Me.fraUDPRemotePort, Nothing)
		Me.fraUDPRemotePort.Location = New System.Drawing.Point(3, 3)
		Me.fraUDPRemotePort.Name = "fraUDPRemotePort"
		Me.fraUDPRemotePort.Size = New System.Drawing.Size(364, 85)
		Me.fraUDPRemotePort.TabIndex = 2
		Me.fraUDPRemotePort.TabStop = False
		Me.fraUDPRemotePort.Text = "Remote Port"
		'
		'_lblUDPRemotePort_1
		'
		Me._lblUDPRemotePort_1.AutoSize = True
		Me.lblIdentifier.SetIndex(Me._lblUDPRemotePort_1, Nothing)
		Me.linBits.SetIndex(Me._lblUDPRemotePort_1, Nothing)
		Me._lblUDPRemotePort_1.Location = New System.Drawing.Point(10, 55)
		Me._lblUDPRemotePort_1.Name = "_lblUDPRemotePort_1"
		Me._lblUDPRemotePort_1.Size = New System.Drawing.Size(104, 13)
		Me._lblUDPRemotePort_1.TabIndex = 1
		Me._lblUDPRemotePort_1.Text = "Communication Port:"
		'
		'_lblUDPRemotePort_0
		'
		Me._lblUDPRemotePort_0.AutoSize = True
		Me._lblUDPRemotePort_0.BackColor = System.Drawing.SystemColors.Control
		Me.lblIdentifier.SetIndex(Me._lblUDPRemotePort_0, Nothing)
		Me.linBits.SetIndex(Me._lblUDPRemotePort_0, Nothing)
		Me._lblUDPRemotePort_0.Location = New System.Drawing.Point(10, 27)
		Me._lblUDPRemotePort_0.Name = "_lblUDPRemotePort_0"
		Me._lblUDPRemotePort_0.Size = New System.Drawing.Size(80, 13)
		Me._lblUDPRemotePort_0.TabIndex = 0
		Me._lblUDPRemotePort_0.Text = "Broadcast Port:"
		'
		'_txtUDPRemotePort_1
		'
		Me.txtUDPRemotePort.SetIndex(Me._txtUDPRemotePort_1, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtUDPRemotePort_1, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtUDPRemotePort_1, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtUDPRemotePort_1, Nothing)
		Me._txtUDPRemotePort_1.Location = New System.Drawing.Point(162, 51)
		Me._txtUDPRemotePort_1.Name = "_txtUDPRemotePort_1"
		Me._txtUDPRemotePort_1.Size = New System.Drawing.Size(70, 20)
		Me._txtUDPRemotePort_1.TabIndex = 3
		Me._txtUDPRemotePort_1.Text = "2829"
		Me._txtUDPRemotePort_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtUDPRemotePort_0
		'
		Me.txtUDPRemotePort.SetIndex(Me._txtUDPRemotePort_0, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtUDPRemotePort_0, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtUDPRemotePort_0, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtUDPRemotePort_0, Nothing)
		Me._txtUDPRemotePort_0.Location = New System.Drawing.Point(162, 23)
		Me._txtUDPRemotePort_0.Name = "_txtUDPRemotePort_0"
		Me._txtUDPRemotePort_0.Size = New System.Drawing.Size(70, 20)
		Me._txtUDPRemotePort_0.TabIndex = 2
		Me._txtUDPRemotePort_0.Text = "2828"
		Me._txtUDPRemotePort_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTimeOut
		'
		Me.txtTimeOut.Location = New System.Drawing.Point(165, 212)
		Me.txtTimeOut.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
		Me.txtTimeOut.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
		Me.txtTimeOut.Name = "txtTimeOut"
		Me.txtTimeOut.Size = New System.Drawing.Size(70, 20)
		Me.txtTimeOut.TabIndex = 5
		Me.txtTimeOut.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'fraUDPLocalPort
		'
		Me.fraUDPLocalPort.BackColor = System.Drawing.SystemColors.Control
		Me.fraUDPLocalPort.Controls.Add(Me._lblUDPLocalPort_1)
		Me.fraUDPLocalPort.Controls.Add(Me._lblUDPLocalPort_0)
		Me.fraUDPLocalPort.Controls.Add(Me._txtUDPLocalPort_1)
		Me.fraUDPLocalPort.Controls.Add(Me._txtUDPLocalPort_0)
		Me.fraTabOptions.SetIndex(Me.fraUDPLocalPort, Nothing)
		Me.fraUDPLocalPort.Location = New System.Drawing.Point(3, 99)
		Me.fraUDPLocalPort.Name = "fraUDPLocalPort"
		Me.fraUDPLocalPort.Size = New System.Drawing.Size(364, 85)
		Me.fraUDPLocalPort.TabIndex = 3
		Me.fraUDPLocalPort.TabStop = False
		Me.fraUDPLocalPort.Text = "Local Port"
		'
		'_lblUDPLocalPort_1
		'
		Me._lblUDPLocalPort_1.AutoSize = True
		Me.lblIdentifier.SetIndex(Me._lblUDPLocalPort_1, Nothing)
		Me.linBits.SetIndex(Me._lblUDPLocalPort_1, Nothing)
		Me._lblUDPLocalPort_1.Location = New System.Drawing.Point(10, 55)
		Me._lblUDPLocalPort_1.Name = "_lblUDPLocalPort_1"
		Me._lblUDPLocalPort_1.Size = New System.Drawing.Size(104, 13)
		Me._lblUDPLocalPort_1.TabIndex = 1
		Me._lblUDPLocalPort_1.Text = "Communication Port:"
		'
		'_lblUDPLocalPort_0
		'
		Me._lblUDPLocalPort_0.AutoSize = True
		Me.lblIdentifier.SetIndex(Me._lblUDPLocalPort_0, Nothing)
		Me.linBits.SetIndex(Me._lblUDPLocalPort_0, Nothing)
		Me._lblUDPLocalPort_0.Location = New System.Drawing.Point(10, 27)
		Me._lblUDPLocalPort_0.Name = "_lblUDPLocalPort_0"
		Me._lblUDPLocalPort_0.Size = New System.Drawing.Size(81, 13)
		Me._lblUDPLocalPort_0.TabIndex = 0
		Me._lblUDPLocalPort_0.Text = "BroadCast Port:"
		'
		'_txtUDPLocalPort_1
		'
		Me.txtUDPRemotePort.SetIndex(Me._txtUDPLocalPort_1, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtUDPLocalPort_1, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtUDPLocalPort_1, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtUDPLocalPort_1, Nothing)
		Me._txtUDPLocalPort_1.Location = New System.Drawing.Point(162, 51)
		Me._txtUDPLocalPort_1.Name = "_txtUDPLocalPort_1"
		Me._txtUDPLocalPort_1.Size = New System.Drawing.Size(70, 20)
		Me._txtUDPLocalPort_1.TabIndex = 3
		Me._txtUDPLocalPort_1.Text = "2829"
		Me._txtUDPLocalPort_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtUDPLocalPort_0
		'
		Me.txtUDPRemotePort.SetIndex(Me._txtUDPLocalPort_0, Nothing)
		Me.txtIdentifier.SetIndex(Me._txtUDPLocalPort_0, Nothing)
		Me.txtBaudrate.SetIndex(Me._txtUDPLocalPort_0, Nothing)
		Me.txtUDPLocalPort.SetIndex(Me._txtUDPLocalPort_0, Nothing)
		Me._txtUDPLocalPort_0.Location = New System.Drawing.Point(162, 23)
		Me._txtUDPLocalPort_0.Name = "_txtUDPLocalPort_0"
		Me._txtUDPLocalPort_0.Size = New System.Drawing.Size(70, 20)
		Me._txtUDPLocalPort_0.TabIndex = 2
		Me._txtUDPLocalPort_0.Text = "2828"
		Me._txtUDPLocalPort_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblTimeOut
		'
		Me.lblTimeOut.AutoSize = True
		Me.lblTimeOut.BackColor = System.Drawing.SystemColors.Control
		Me.lblIdentifier.SetIndex(Me.lblTimeOut, Nothing)
		Me.linBits.SetIndex(Me.lblTimeOut, Nothing)
		Me.lblTimeOut.Location = New System.Drawing.Point(13, 212)
		Me.lblTimeOut.Name = "lblTimeOut"
		Me.lblTimeOut.Size = New System.Drawing.Size(51, 13)
		Me.lblTimeOut.TabIndex = 4
		Me.lblTimeOut.Text = "Time out:"
		'
		'tpList
		'
		Me.tpList.CaptionText = "List"
		Me.tpList.Controls.Add(Me.Panel7)
		Me.tpList.Location = New System.Drawing.Point(2, 25)
		Me.tpList.Name = "tpList"
		Me.tpList.Size = New System.Drawing.Size(374, 370)
		Me.tpList.TabBackColorSelected = System.Drawing.SystemColors.Control
		Me.tpList.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.tpList.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.tpList.TabIndex = 4
		Me.tpList.Text = "List"
		'
		'Panel7
		'
		Me.Panel7.AutoScroll = True
		Me.Panel7.Controls.Add(Me.fraParamFont)
		Me.Panel7.Controls.Add(Me.fraListZebra)
		Me.Panel7.Controls.Add(Me.fraListColor)
		Me.Panel7.Controls.Add(Me.fraListGrid)
		Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel7.Location = New System.Drawing.Point(0, 0)
		Me.Panel7.Name = "Panel7"
		Me.Panel7.Size = New System.Drawing.Size(374, 370)
		Me.Panel7.TabIndex = 99
		'
		'fraParamFont
		'
		Me.fraParamFont.BackColor = System.Drawing.SystemColors.Control
		Me.fraParamFont.Controls.Add(Me.cmdParamFont)
		Me.fraParamFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraParamFont, Nothing)
		Me.fraParamFont.Location = New System.Drawing.Point(2, 3)
		Me.fraParamFont.Name = "fraParamFont"
		Me.fraParamFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraParamFont.Size = New System.Drawing.Size(178, 67)
		Me.fraParamFont.TabIndex = 95
		Me.fraParamFont.TabStop = False
		Me.fraParamFont.Text = "Parameter"
		'
		'cmdParamFont
		'
		Me.cmdParamFont.BackColor = System.Drawing.SystemColors.Control
		Me.cmdParamFont.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdParamFont.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParamFont.Location = New System.Drawing.Point(16, 27)
		Me.cmdParamFont.Name = "cmdParamFont"
		Me.cmdParamFont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdParamFont.Size = New System.Drawing.Size(144, 23)
		Me.cmdParamFont.TabIndex = 88
		Me.cmdParamFont.Text = "Schrift..."
		Me.cmdParamFont.UseVisualStyleBackColor = False
		'
		'fraListZebra
		'
		Me.fraListZebra.BackColor = System.Drawing.SystemColors.Control
		Me.fraListZebra.Controls.Add(Me.chkListZebra)
		Me.fraListZebra.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraListZebra, Nothing)
		Me.fraListZebra.Location = New System.Drawing.Point(186, 3)
		Me.fraListZebra.Name = "fraListZebra"
		Me.fraListZebra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraListZebra.Size = New System.Drawing.Size(178, 67)
		Me.fraListZebra.TabIndex = 97
		Me.fraListZebra.TabStop = False
		Me.fraListZebra.Text = "Streifenmuster"
		'
		'chkListZebra
		'
		Me.chkListZebra.BackColor = System.Drawing.SystemColors.Control
		Me.chkListZebra.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkListZebra.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me.chkListZebra, Nothing)
		Me.chkListZebra.Location = New System.Drawing.Point(16, 31)
		Me.chkListZebra.Name = "chkListZebra"
		Me.chkListZebra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkListZebra.Size = New System.Drawing.Size(137, 17)
		Me.chkListZebra.TabIndex = 93
		Me.chkListZebra.Text = "Aktivieren"
		Me.chkListZebra.UseVisualStyleBackColor = False
		'
		'fraListColor
		'
		Me.fraListColor.BackColor = System.Drawing.SystemColors.Control
		Me.fraListColor.Controls.Add(Me.picColor)
		Me.fraListColor.Controls.Add(Me.cmdColor)
		Me.fraListColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraListColor, Nothing)
		Me.fraListColor.Location = New System.Drawing.Point(186, 76)
		Me.fraListColor.Name = "fraListColor"
		Me.fraListColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraListColor.Size = New System.Drawing.Size(178, 67)
		Me.fraListColor.TabIndex = 98
		Me.fraListColor.TabStop = False
		Me.fraListColor.Text = "Musterfarbe"
		'
		'picColor
		'
		Me.picColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.picColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.picColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picColor.Image = CType(resources.GetObject("picColor.Image"), System.Drawing.Image)
		Me.picColor.Location = New System.Drawing.Point(24, 34)
		Me.picColor.Margin = New System.Windows.Forms.Padding(0)
		Me.picColor.Name = "picColor"
		Me.picColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picColor.Size = New System.Drawing.Size(33, 9)
		Me.picColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picColor.TabIndex = 96
		Me.picColor.TabStop = False
		'
		'cmdColor
		'
		Me.cmdColor.BackColor = System.Drawing.SystemColors.Control
		Me.cmdColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdColor.Location = New System.Drawing.Point(16, 27)
		Me.cmdColor.Name = "cmdColor"
		Me.cmdColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdColor.Size = New System.Drawing.Size(144, 23)
		Me.cmdColor.TabIndex = 97
		Me.cmdColor.Text = "Ändern..."
		Me.cmdColor.UseVisualStyleBackColor = False
		'
		'fraListGrid
		'
		Me.fraListGrid.BackColor = System.Drawing.SystemColors.Control
		Me.fraListGrid.Controls.Add(Me._chkListGrid_1)
		Me.fraListGrid.Controls.Add(Me._chkListGrid_0)
		Me.fraListGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTabOptions.SetIndex(Me.fraListGrid, Nothing)
		Me.fraListGrid.Location = New System.Drawing.Point(2, 76)
		Me.fraListGrid.Name = "fraListGrid"
		Me.fraListGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraListGrid.Size = New System.Drawing.Size(178, 67)
		Me.fraListGrid.TabIndex = 96
		Me.fraListGrid.TabStop = False
		Me.fraListGrid.Text = "Gitternetzlinien"
		'
		'_chkListGrid_1
		'
		Me._chkListGrid_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkListGrid_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkListGrid_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me._chkListGrid_1, Nothing)
		Me._chkListGrid_1.Location = New System.Drawing.Point(16, 39)
		Me._chkListGrid_1.Name = "_chkListGrid_1"
		Me._chkListGrid_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkListGrid_1.Size = New System.Drawing.Size(153, 22)
		Me._chkListGrid_1.TabIndex = 91
		Me._chkListGrid_1.Text = "vertikale Linien"
		Me._chkListGrid_1.UseVisualStyleBackColor = False
		'
		'_chkListGrid_0
		'
		Me._chkListGrid_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkListGrid_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkListGrid_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkListGrid.SetIndex(Me._chkListGrid_0, Nothing)
		Me._chkListGrid_0.Location = New System.Drawing.Point(16, 19)
		Me._chkListGrid_0.Name = "_chkListGrid_0"
		Me._chkListGrid_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkListGrid_0.Size = New System.Drawing.Size(153, 18)
		Me._chkListGrid_0.TabIndex = 90
		Me._chkListGrid_0.Text = "horizontale Linien"
		Me._chkListGrid_0.UseVisualStyleBackColor = False
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.cmdCancel)
		Me.Panel1.Controls.Add(Me.cmdOk)
		Me.Panel1.Controls.Add(Me.lblCharSetTest)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 397)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(378, 36)
		Me.Panel1.TabIndex = 83
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(79, 9)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(106, 23)
		Me.cmdOk.TabIndex = 19
		Me.cmdOk.Text = "Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'lblCharSetTest
		'
		Me.lblCharSetTest.BackColor = System.Drawing.SystemColors.Control
		Me.lblCharSetTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCharSetTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCharSetTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.SetIndex(Me.lblCharSetTest, Nothing)
		Me.linBits.SetIndex(Me.lblCharSetTest, Nothing)
		Me.lblCharSetTest.Location = New System.Drawing.Point(12, 3)
		Me.lblCharSetTest.Name = "lblCharSetTest"
		Me.lblCharSetTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCharSetTest.Size = New System.Drawing.Size(77, 17)
		Me.lblCharSetTest.TabIndex = 36
		Me.lblCharSetTest.Text = "CharSetTest"
		Me.lblCharSetTest.Visible = False
		'
		'frmOptions
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(378, 433)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpProvider1.SetHelpKeyword(Me, "103")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(166, 166)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOptions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Optionen"
		Me.tpSchnittstelle.ResumeLayout(False)
		Me.Panel4.ResumeLayout(False)
		Me.fraPort.ResumeLayout(False)
		Me.fraDll.ResumeLayout(False)
		Me.fraDelay.ResumeLayout(False)
		Me.fraDelay.PerformLayout()
		Me.fraCommType.ResumeLayout(False)
		Me.fraBaudrate.ResumeLayout(False)
		Me.fraBaudrateOpt.ResumeLayout(False)
		Me.tpAllgemein.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.Panel5.PerformLayout()
		Me.Panel8.ResumeLayout(False)
		Me.fraNodeNumber.ResumeLayout(False)
		Me.fraNodeNumber.PerformLayout()
		Me.fraLanguage.ResumeLayout(False)
		Me.fraDesktopFont.ResumeLayout(False)
		Me.fraLevel.ResumeLayout(False)
		Me.fraGeneral.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabOptions.ResumeLayout(False)
		Me.tpCAN.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.fraCanBaud.ResumeLayout(False)
		Me.fraCanBaud.PerformLayout()
		Me.fraIdentifier.ResumeLayout(False)
		Me.fraIdentifier.PerformLayout()
		Me.tpUDP.ResumeLayout(False)
		Me.Panel6.ResumeLayout(False)
		Me.Panel6.PerformLayout()
		Me.fraUDPRemotePort.ResumeLayout(False)
		Me.fraUDPRemotePort.PerformLayout()
		CType(Me.txtTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraUDPLocalPort.ResumeLayout(False)
		Me.fraUDPLocalPort.PerformLayout()
		Me.tpList.ResumeLayout(False)
		Me.Panel7.ResumeLayout(False)
		Me.fraParamFont.ResumeLayout(False)
		Me.fraListZebra.ResumeLayout(False)
		Me.fraListColor.ResumeLayout(False)
		CType(Me.picColor, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraListGrid.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
