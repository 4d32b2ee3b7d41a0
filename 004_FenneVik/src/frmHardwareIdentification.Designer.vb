Partial Class frmHardwareIdentification
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHardwareIdentification))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.lblStatusBar = New System.Windows.Forms.StatusStrip()
		Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.ssSerie = New System.Windows.Forms.GroupBox()
		Me._lblMacAddress_0 = New System.Windows.Forms.Label()
		Me._txtMacAddress_1 = New System.Windows.Forms.TextBox()
		Me.txtLMBIdentNumber = New System.Windows.Forms.TextBox()
		Me._txtMacAddress_0 = New System.Windows.Forms.TextBox()
		Me._lblMacAddress_1 = New System.Windows.Forms.Label()
		Me.txtBarcode = New System.Windows.Forms.TextBox()
		Me._txtBoard_0 = New System.Windows.Forms.TextBox()
		Me._txtBoard_1 = New System.Windows.Forms.TextBox()
		Me._txtBoard_2 = New System.Windows.Forms.TextBox()
		Me._txtPPS_4 = New System.Windows.Forms.TextBox()
		Me._txtSerialDate_1 = New System.Windows.Forms.TextBox()
		Me._txtPPS_0 = New System.Windows.Forms.TextBox()
		Me._txtPPS_1 = New System.Windows.Forms.TextBox()
		Me._txtPPS_2 = New System.Windows.Forms.TextBox()
		Me._txtPPS_3 = New System.Windows.Forms.TextBox()
		Me._txtSerialDate_0 = New System.Windows.Forms.TextBox()
		Me.txtSerialNumber = New System.Windows.Forms.TextBox()
		Me.lblLMBIdentNumber = New System.Windows.Forms.Label()
		Me.lblBarcode = New System.Windows.Forms.Label()
		Me._lblMinus_5 = New System.Windows.Forms.Label()
		Me._lblMinus_7 = New System.Windows.Forms.Label()
		Me._lblMinus_4 = New System.Windows.Forms.Label()
		Me._lblMinus_3 = New System.Windows.Forms.Label()
		Me._lblMinus_0 = New System.Windows.Forms.Label()
		Me.lblBoardNumber = New System.Windows.Forms.Label()
		Me.lblPPSNumber = New System.Windows.Forms.Label()
		Me.lblSerialDate = New System.Windows.Forms.Label()
		Me.lblSerialNumber = New System.Windows.Forms.Label()
		Me._optStage_0 = New System.Windows.Forms.RadioButton()
		Me._optStage_1 = New System.Windows.Forms.RadioButton()
		Me.lblStage = New System.Windows.Forms.Label()
		Me.txtDisplayLevel = New System.Windows.Forms.TextBox()
		Me.lblDisplayLevel = New System.Windows.Forms.Label()
		Me.fraButtons = New System.Windows.Forms.Panel()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.fraHWDC11 = New System.Windows.Forms.GroupBox()
		Me.Panel3 = New System.Windows.Forms.Panel()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.fraAmplifier = New System.Windows.Forms.Panel()
		Me._optAmplifier_1 = New System.Windows.Forms.RadioButton()
		Me._optAmplifier_0 = New System.Windows.Forms.RadioButton()
		Me._optFeedback_1 = New System.Windows.Forms.RadioButton()
		Me.chkFeedbackElysion = New System.Windows.Forms.CheckBox()
		Me.chkFeedback = New System.Windows.Forms.CheckBox()
		Me._optFeedback_0 = New System.Windows.Forms.RadioButton()
		Me.fraHWDC12 = New System.Windows.Forms.GroupBox()
		Me._optFeedbackDC12_1 = New System.Windows.Forms.RadioButton()
		Me._optFeedbackDC12_0 = New System.Windows.Forms.RadioButton()
		Me.fraHWDC10_4Q = New System.Windows.Forms.GroupBox()
		Me.fraDC10_4Q_PU = New System.Windows.Forms.Panel()
		Me._optPU1_HallOrInductive_1 = New System.Windows.Forms.RadioButton()
		Me._optPU1_HallOrInductive_0 = New System.Windows.Forms.RadioButton()
		Me.fraDC10_4Q_CAN = New System.Windows.Forms.Panel()
		Me._optAIOrCAN_1 = New System.Windows.Forms.RadioButton()
		Me._optAIOrCAN_0 = New System.Windows.Forms.RadioButton()
		Me.fraDC10_4Q_FB = New System.Windows.Forms.Panel()
		Me._optFB_DigitalOrAnalog_1 = New System.Windows.Forms.RadioButton()
		Me._optFB_DigitalOrAnalog_0 = New System.Windows.Forms.RadioButton()
		Me.fraSMC = New System.Windows.Forms.GroupBox()
		Me._lblLEDsOnBoardSmc_1 = New System.Windows.Forms.Label()
		Me.Panel7 = New System.Windows.Forms.Panel()
		Me.Label8 = New System.Windows.Forms.Label()
		Me._lblLEDsOnBoardSmc_0 = New System.Windows.Forms.Label()
		Me._lblCANBusSMC_1 = New System.Windows.Forms.Label()
		Me._lblCANBusSMC_0 = New System.Windows.Forms.Label()
		Me.fraHWDC10 = New System.Windows.Forms.GroupBox()
		Me.Panel6 = New System.Windows.Forms.Panel()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Panel4 = New System.Windows.Forms.Panel()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Panel5 = New System.Windows.Forms.Panel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.chkActuatorAvailable = New System.Windows.Forms.CheckBox()
		Me._lblLEDsOnBoard_1 = New System.Windows.Forms.Label()
		Me._lblCANBus_1 = New System.Windows.Forms.Label()
		Me._lblFeedbackDigOrAnl_1 = New System.Windows.Forms.Label()
		Me._lblLEDsOnBoard_0 = New System.Windows.Forms.Label()
		Me._lblCANBus_0 = New System.Windows.Forms.Label()
		Me._lblFeedbackDigOrAnl_0 = New System.Windows.Forms.Label()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.fraDisplayLevel = New System.Windows.Forms.Panel()
		Me.fraHW2101 = New System.Windows.Forms.Panel()
		Me.fraHW_MVC01_3G = New System.Windows.Forms.Panel()
		Me._optAmpVolt_1 = New System.Windows.Forms.RadioButton()
		Me._optAmpVolt_0 = New System.Windows.Forms.RadioButton()
		Me.lblAmpVolt = New System.Windows.Forms.Label()
		Me.lblCANBus = New FenneVik.LabelArray()
		Me.lblFeedbackDigOrAnl = New FenneVik.LabelArray()
		Me.lblLEDsOnBoard = New FenneVik.LabelArray()
		Me.lblMinus = New FenneVik.LabelArray()
		Me.lblMacAddress = New FenneVik.LabelArray()
		Me.optFeedback = New FenneVik.RadioButtonArray()
		Me.optStage = New FenneVik.RadioButtonArray()
		Me.txtBoard = New FenneVik.TextBoxArray()
		Me.txtPPS = New FenneVik.TextBoxArray()
		Me.txtSerialDate = New FenneVik.TextBoxArray()
		Me.optAmplifier = New FenneVik.RadioButtonArray()
		Me.lblLEDsOnBoardSMC = New FenneVik.LabelArray()
		Me.lblCANBusSMC = New FenneVik.LabelArray()
		Me.txtMacAddress = New FenneVik.TextBoxArray()
		Me.optFeedbackDC12 = New FenneVik.RadioButtonArray()
		Me.optAmpVolt = New FenneVik.RadioButtonArray()
		Me.optFB_DigitalOrAnalog = New FenneVik.RadioButtonArray()
		Me.optPU1_HallOrInductive = New FenneVik.RadioButtonArray()
		Me.optAIOrCAN = New FenneVik.RadioButtonArray()
		Me.C1ToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(components)
		Me.lblStatusBar.SuspendLayout()
		Me.ssSerie.SuspendLayout()
		Me.fraButtons.SuspendLayout()
		Me.fraHWDC11.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.fraAmplifier.SuspendLayout()
		Me.fraHWDC12.SuspendLayout()
		Me.fraHWDC10_4Q.SuspendLayout()
		Me.fraDC10_4Q_PU.SuspendLayout()
		Me.fraDC10_4Q_CAN.SuspendLayout()
		Me.fraDC10_4Q_FB.SuspendLayout()
		Me.fraSMC.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.fraHWDC10.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.Panel4.SuspendLayout()
		Me.Panel5.SuspendLayout()
		Me.fraDisplayLevel.SuspendLayout()
		Me.fraHW2101.SuspendLayout()
		Me.fraHW_MVC01_3G.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblStatusBar
		'
		Me.lblStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
		Me.lblStatusBar.Location = New System.Drawing.Point(0, 256)
		Me.lblStatusBar.Name = "lblStatusBar"
		Me.lblStatusBar.Size = New System.Drawing.Size(350, 24)
		Me.lblStatusBar.SizingGrip = False
		Me.lblStatusBar.TabIndex = 22
		'
		'lblStatus
		'
		Me.lblStatus.AutoSize = False
		Me.lblStatus.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
		Me.lblStatus.Margin = New System.Windows.Forms.Padding(0)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(340, 24)
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ssSerie
		'
		Me.ssSerie.BackColor = System.Drawing.SystemColors.Control
		Me.ssSerie.Controls.Add(Me._lblMacAddress_0)
		Me.ssSerie.Controls.Add(Me._txtMacAddress_1)
		Me.ssSerie.Controls.Add(Me.txtLMBIdentNumber)
		Me.ssSerie.Controls.Add(Me._txtMacAddress_0)
		Me.ssSerie.Controls.Add(Me._lblMacAddress_1)
		Me.ssSerie.Controls.Add(Me.txtBarcode)
		Me.ssSerie.Controls.Add(Me._txtBoard_0)
		Me.ssSerie.Controls.Add(Me._txtBoard_1)
		Me.ssSerie.Controls.Add(Me._txtBoard_2)
		Me.ssSerie.Controls.Add(Me._txtPPS_4)
		Me.ssSerie.Controls.Add(Me._txtSerialDate_1)
		Me.ssSerie.Controls.Add(Me._txtPPS_0)
		Me.ssSerie.Controls.Add(Me._txtPPS_1)
		Me.ssSerie.Controls.Add(Me._txtPPS_2)
		Me.ssSerie.Controls.Add(Me._txtPPS_3)
		Me.ssSerie.Controls.Add(Me._txtSerialDate_0)
		Me.ssSerie.Controls.Add(Me.txtSerialNumber)
		Me.ssSerie.Controls.Add(Me.lblLMBIdentNumber)
		Me.ssSerie.Controls.Add(Me.lblBarcode)
		Me.ssSerie.Controls.Add(Me._lblMinus_5)
		Me.ssSerie.Controls.Add(Me._lblMinus_7)
		Me.ssSerie.Controls.Add(Me._lblMinus_4)
		Me.ssSerie.Controls.Add(Me._lblMinus_3)
		Me.ssSerie.Controls.Add(Me._lblMinus_0)
		Me.ssSerie.Controls.Add(Me.lblBoardNumber)
		Me.ssSerie.Controls.Add(Me.lblPPSNumber)
		Me.ssSerie.Controls.Add(Me.lblSerialDate)
		Me.ssSerie.Controls.Add(Me.lblSerialNumber)
		Me.ssSerie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ssSerie.Location = New System.Drawing.Point(4, 4)
		Me.ssSerie.Name = "ssSerie"
		Me.ssSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ssSerie.Size = New System.Drawing.Size(341, 207)
		Me.ssSerie.TabIndex = 12
		Me.ssSerie.TabStop = False
		Me.ssSerie.Text = "Hardware-Identifikation"
		'
		'_lblMacAddress_0
		'
		Me._lblMacAddress_0.AccessibleDescription = "lblMacAddress"
		Me._lblMacAddress_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMacAddress_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMacAddress_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMacAddress_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMacAddress_0, Nothing)
		Me._lblMacAddress_0.Location = New System.Drawing.Point(17, 183)
		Me._lblMacAddress_0.Name = "_lblMacAddress_0"
		Me._lblMacAddress_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMacAddress_0.Size = New System.Drawing.Size(109, 13)
		Me._lblMacAddress_0.TabIndex = 52
		Me._lblMacAddress_0.Text = "MAC-Adresse 1:"
		Me._lblMacAddress_0.Visible = False
		'
		'_txtMacAddress_1
		'
		Me._txtMacAddress_1.AcceptsReturn = True
		Me._txtMacAddress_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMacAddress_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMacAddress_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtMacAddress_1, Nothing)
		Me.txtPPS.SetIndex(Me._txtMacAddress_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtMacAddress_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtMacAddress_1, Nothing)
		Me._txtMacAddress_1.Location = New System.Drawing.Point(150, 213)
		Me._txtMacAddress_1.MaxLength = 0
		Me._txtMacAddress_1.Name = "_txtMacAddress_1"
		Me._txtMacAddress_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMacAddress_1.Size = New System.Drawing.Size(185, 20)
		Me._txtMacAddress_1.TabIndex = 55
		Me._txtMacAddress_1.Visible = False
		'
		'txtTORBETECIdentNumber
		'
		Me.txtLMBIdentNumber.AcceptsReturn = True
		Me.txtLMBIdentNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtLMBIdentNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLMBIdentNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me.txtLMBIdentNumber, Nothing)
		Me.txtPPS.SetIndex(Me.txtLMBIdentNumber, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtLMBIdentNumber, Nothing)
		Me.txtBoard.SetIndex(Me.txtLMBIdentNumber, Nothing)
		Me.txtLMBIdentNumber.Location = New System.Drawing.Point(150, 181)
		Me.txtLMBIdentNumber.MaxLength = 0
		Me.txtLMBIdentNumber.Name = "txtTORBETECIdentNumber"
		Me.txtLMBIdentNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLMBIdentNumber.Size = New System.Drawing.Size(185, 20)
		Me.txtLMBIdentNumber.TabIndex = 50
		Me.txtLMBIdentNumber.Visible = False
		'
		'_txtMacAddress_0
		'
		Me._txtMacAddress_0.AcceptsReturn = True
		Me._txtMacAddress_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMacAddress_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMacAddress_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtMacAddress_0, Nothing)
		Me.txtPPS.SetIndex(Me._txtMacAddress_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtMacAddress_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtMacAddress_0, Nothing)
		Me._txtMacAddress_0.Location = New System.Drawing.Point(150, 181)
		Me._txtMacAddress_0.MaxLength = 0
		Me._txtMacAddress_0.Name = "_txtMacAddress_0"
		Me._txtMacAddress_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMacAddress_0.Size = New System.Drawing.Size(185, 20)
		Me._txtMacAddress_0.TabIndex = 54
		Me._txtMacAddress_0.Visible = False
		'
		'_lblMacAddress_1
		'
		Me._lblMacAddress_1.AccessibleDescription = "lblMacAddress"
		Me._lblMacAddress_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMacAddress_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMacAddress_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMacAddress_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMacAddress_1, Nothing)
		Me._lblMacAddress_1.Location = New System.Drawing.Point(17, 216)
		Me._lblMacAddress_1.Name = "_lblMacAddress_1"
		Me._lblMacAddress_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMacAddress_1.Size = New System.Drawing.Size(109, 13)
		Me._lblMacAddress_1.TabIndex = 53
		Me._lblMacAddress_1.Text = "MAC-Adresse 2:"
		Me._lblMacAddress_1.Visible = False
		'
		'txtBarcode
		'
		Me.txtBarcode.AcceptsReturn = True
		Me.txtBarcode.BackColor = System.Drawing.SystemColors.Window
		Me.txtBarcode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBarcode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me.txtBarcode, Nothing)
		Me.txtPPS.SetIndex(Me.txtBarcode, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtBarcode, Nothing)
		Me.txtBoard.SetIndex(Me.txtBarcode, Nothing)
		Me.txtBarcode.Location = New System.Drawing.Point(150, 148)
		Me.txtBarcode.MaxLength = 0
		Me.txtBarcode.Name = "txtBarcode"
		Me.txtBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBarcode.Size = New System.Drawing.Size(185, 20)
		Me.txtBarcode.TabIndex = 30
		'
		'_txtBoard_0
		'
		Me._txtBoard_0.AcceptsReturn = True
		Me._txtBoard_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtBoard_0, Nothing)
		Me.txtPPS.SetIndex(Me._txtBoard_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_0, Nothing)
		Me._txtBoard_0.Location = New System.Drawing.Point(150, 116)
		Me._txtBoard_0.MaxLength = 2
		Me._txtBoard_0.Name = "_txtBoard_0"
		Me._txtBoard_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_0.Size = New System.Drawing.Size(24, 20)
		Me._txtBoard_0.TabIndex = 8
		'
		'_txtBoard_1
		'
		Me._txtBoard_1.AcceptsReturn = True
		Me._txtBoard_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtBoard_1, Nothing)
		Me.txtPPS.SetIndex(Me._txtBoard_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_1, Nothing)
		Me._txtBoard_1.Location = New System.Drawing.Point(178, 116)
		Me._txtBoard_1.MaxLength = 2
		Me._txtBoard_1.Name = "_txtBoard_1"
		Me._txtBoard_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_1.Size = New System.Drawing.Size(24, 20)
		Me._txtBoard_1.TabIndex = 9
		'
		'_txtBoard_2
		'
		Me._txtBoard_2.AcceptsReturn = True
		Me._txtBoard_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtBoard_2, Nothing)
		Me.txtPPS.SetIndex(Me._txtBoard_2, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_2, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_2, Nothing)
		Me._txtBoard_2.Location = New System.Drawing.Point(206, 116)
		Me._txtBoard_2.MaxLength = 6
		Me._txtBoard_2.Name = "_txtBoard_2"
		Me._txtBoard_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_2.Size = New System.Drawing.Size(60, 20)
		Me._txtBoard_2.TabIndex = 10
		'
		'_txtPPS_4
		'
		Me._txtPPS_4.AcceptsReturn = True
		Me._txtPPS_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtPPS_4, Nothing)
		Me.txtPPS.SetIndex(Me._txtPPS_4, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_4, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_4, Nothing)
		Me._txtPPS_4.Location = New System.Drawing.Point(310, 84)
		Me._txtPPS_4.MaxLength = 1
		Me._txtPPS_4.Name = "_txtPPS_4"
		Me._txtPPS_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_4.Size = New System.Drawing.Size(20, 20)
		Me._txtPPS_4.TabIndex = 7
		'
		'_txtSerialDate_1
		'
		Me._txtSerialDate_1.AcceptsReturn = True
		Me._txtSerialDate_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtSerialDate_1, Nothing)
		Me.txtPPS.SetIndex(Me._txtSerialDate_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtSerialDate_1, Nothing)
		Me._txtSerialDate_1.Location = New System.Drawing.Point(183, 20)
		Me._txtSerialDate_1.MaxLength = 2
		Me._txtSerialDate_1.Name = "_txtSerialDate_1"
		Me._txtSerialDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_1.Size = New System.Drawing.Size(28, 20)
		Me._txtSerialDate_1.TabIndex = 1
		'
		'_txtPPS_0
		'
		Me._txtPPS_0.AcceptsReturn = True
		Me._txtPPS_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtPPS_0, Nothing)
		Me.txtPPS.SetIndex(Me._txtPPS_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_0, Nothing)
		Me._txtPPS_0.Location = New System.Drawing.Point(150, 84)
		Me._txtPPS_0.MaxLength = 3
		Me._txtPPS_0.Name = "_txtPPS_0"
		Me._txtPPS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_0.Size = New System.Drawing.Size(36, 20)
		Me._txtPPS_0.TabIndex = 3
		'
		'_txtPPS_1
		'
		Me._txtPPS_1.AcceptsReturn = True
		Me._txtPPS_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtPPS_1, Nothing)
		Me.txtPPS.SetIndex(Me._txtPPS_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_1, Nothing)
		Me._txtPPS_1.Location = New System.Drawing.Point(190, 84)
		Me._txtPPS_1.MaxLength = 2
		Me._txtPPS_1.Name = "_txtPPS_1"
		Me._txtPPS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_1.Size = New System.Drawing.Size(24, 20)
		Me._txtPPS_1.TabIndex = 4
		'
		'_txtPPS_2
		'
		Me._txtPPS_2.AcceptsReturn = True
		Me._txtPPS_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtPPS_2, Nothing)
		Me.txtPPS.SetIndex(Me._txtPPS_2, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_2, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_2, Nothing)
		Me._txtPPS_2.Location = New System.Drawing.Point(218, 84)
		Me._txtPPS_2.MaxLength = 3
		Me._txtPPS_2.Name = "_txtPPS_2"
		Me._txtPPS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_2.Size = New System.Drawing.Size(36, 20)
		Me._txtPPS_2.TabIndex = 5
		'
		'_txtPPS_3
		'
		Me._txtPPS_3.AcceptsReturn = True
		Me._txtPPS_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtPPS_3, Nothing)
		Me.txtPPS.SetIndex(Me._txtPPS_3, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_3, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_3, Nothing)
		Me._txtPPS_3.Location = New System.Drawing.Point(258, 84)
		Me._txtPPS_3.MaxLength = 4
		Me._txtPPS_3.Name = "_txtPPS_3"
		Me._txtPPS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_3.Size = New System.Drawing.Size(48, 20)
		Me._txtPPS_3.TabIndex = 6
		'
		'_txtSerialDate_0
		'
		Me._txtSerialDate_0.AcceptsReturn = True
		Me._txtSerialDate_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me._txtSerialDate_0, Nothing)
		Me.txtPPS.SetIndex(Me._txtSerialDate_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtSerialDate_0, Nothing)
		Me._txtSerialDate_0.Location = New System.Drawing.Point(151, 20)
		Me._txtSerialDate_0.MaxLength = 2
		Me._txtSerialDate_0.Name = "_txtSerialDate_0"
		Me._txtSerialDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_0.Size = New System.Drawing.Size(28, 20)
		Me._txtSerialDate_0.TabIndex = 0
		'
		'txtSerialNumber
		'
		Me.txtSerialNumber.AcceptsReturn = True
		Me.txtSerialNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerialNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtPPS.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtBoard.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialNumber.Location = New System.Drawing.Point(151, 52)
		Me.txtSerialNumber.MaxLength = 5
		Me.txtSerialNumber.Name = "txtSerialNumber"
		Me.txtSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSerialNumber.Size = New System.Drawing.Size(60, 20)
		Me.txtSerialNumber.TabIndex = 2
		'
		'lblTORBETECIdentNumber
		'
		Me.lblLMBIdentNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblLMBIdentNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLMBIdentNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblCANBus.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblMinus.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblLMBIdentNumber, Nothing)
		Me.lblLMBIdentNumber.Location = New System.Drawing.Point(17, 183)
		Me.lblLMBIdentNumber.Name = "lblTORBETECIdentNumber"
		Me.lblLMBIdentNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLMBIdentNumber.Size = New System.Drawing.Size(109, 13)
		Me.lblLMBIdentNumber.TabIndex = 51
		Me.lblLMBIdentNumber.Text = "TORBETEC-Identnummer:"
		Me.lblLMBIdentNumber.Visible = False
		'
		'lblBarcode
		'
		Me.lblBarcode.BackColor = System.Drawing.SystemColors.Control
		Me.lblBarcode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBarcode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblBarcode, Nothing)
		Me.lblCANBus.SetIndex(Me.lblBarcode, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblBarcode, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblBarcode, Nothing)
		Me.lblMinus.SetIndex(Me.lblBarcode, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblBarcode, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblBarcode, Nothing)
		Me.lblBarcode.Location = New System.Drawing.Point(17, 150)
		Me.lblBarcode.Name = "lblBarcode"
		Me.lblBarcode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBarcode.Size = New System.Drawing.Size(109, 13)
		Me.lblBarcode.TabIndex = 29
		Me.lblBarcode.Text = "Barcode/DataMatrix:"
		'
		'_lblMinus_5
		'
		Me._lblMinus_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblMinus.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMinus_5, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMinus_5, Nothing)
		Me._lblMinus_5.Location = New System.Drawing.Point(302, 88)
		Me._lblMinus_5.Name = "_lblMinus_5"
		Me._lblMinus_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_5.Size = New System.Drawing.Size(12, 17)
		Me._lblMinus_5.TabIndex = 21
		Me._lblMinus_5.Text = "-"
		Me._lblMinus_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_7
		'
		Me._lblMinus_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblMinus.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMinus_7, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMinus_7, Nothing)
		Me._lblMinus_7.Location = New System.Drawing.Point(198, 120)
		Me._lblMinus_7.Name = "_lblMinus_7"
		Me._lblMinus_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_7.Size = New System.Drawing.Size(12, 17)
		Me._lblMinus_7.TabIndex = 20
		Me._lblMinus_7.Text = "-"
		Me._lblMinus_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_4
		'
		Me._lblMinus_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblMinus.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMinus_4, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMinus_4, Nothing)
		Me._lblMinus_4.Location = New System.Drawing.Point(250, 88)
		Me._lblMinus_4.Name = "_lblMinus_4"
		Me._lblMinus_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_4.Size = New System.Drawing.Size(12, 17)
		Me._lblMinus_4.TabIndex = 19
		Me._lblMinus_4.Text = "-"
		Me._lblMinus_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_3
		'
		Me._lblMinus_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblMinus.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMinus_3, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMinus_3, Nothing)
		Me._lblMinus_3.Location = New System.Drawing.Point(210, 88)
		Me._lblMinus_3.Name = "_lblMinus_3"
		Me._lblMinus_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_3.Size = New System.Drawing.Size(12, 17)
		Me._lblMinus_3.TabIndex = 18
		Me._lblMinus_3.Text = "-"
		Me._lblMinus_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_0
		'
		Me._lblMinus_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblMinus_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblMinus_0, Nothing)
		Me._lblMinus_0.Location = New System.Drawing.Point(182, 88)
		Me._lblMinus_0.Name = "_lblMinus_0"
		Me._lblMinus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_0.Size = New System.Drawing.Size(12, 17)
		Me._lblMinus_0.TabIndex = 17
		Me._lblMinus_0.Text = "-"
		Me._lblMinus_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblBoardNumber
		'
		Me.lblBoardNumber.AutoSize = True
		Me.lblBoardNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblBoardNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBoardNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblCANBus.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblMinus.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblBoardNumber.Location = New System.Drawing.Point(17, 120)
		Me.lblBoardNumber.Name = "lblBoardNumber"
		Me.lblBoardNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBoardNumber.Size = New System.Drawing.Size(106, 13)
		Me.lblBoardNumber.TabIndex = 16
		Me.lblBoardNumber.Text = "Platinenr (JJ WW-Nr)"
		'
		'lblPPSNumber
		'
		Me.lblPPSNumber.AutoSize = True
		Me.lblPPSNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblPPSNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPPSNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblCANBus.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblMinus.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblPPSNumber.Location = New System.Drawing.Point(16, 88)
		Me.lblPPSNumber.Name = "lblPPSNumber"
		Me.lblPPSNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPPSNumber.Size = New System.Drawing.Size(70, 13)
		Me.lblPPSNumber.TabIndex = 15
		Me.lblPPSNumber.Text = "PPS-Nummer"
		'
		'lblSerialDate
		'
		Me.lblSerialDate.AutoSize = True
		Me.lblSerialDate.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSerialDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblCANBus.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblMinus.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblSerialDate.Location = New System.Drawing.Point(16, 24)
		Me.lblSerialDate.Name = "lblSerialDate"
		Me.lblSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialDate.Size = New System.Drawing.Size(106, 13)
		Me.lblSerialDate.TabIndex = 14
		Me.lblSerialDate.Text = "Seriendatum (JJ MM)"
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblCANBus.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblMinus.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblSerialNumber.Location = New System.Drawing.Point(16, 56)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(74, 13)
		Me.lblSerialNumber.TabIndex = 13
		Me.lblSerialNumber.Text = "Seriennummer"
		'
		'_optStage_0
		'
		Me._optStage_0.BackColor = System.Drawing.SystemColors.Control
		Me._optStage_0.Checked = True
		Me._optStage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optStage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optStage_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optStage_0, Nothing)
		Me.optFeedback.SetIndex(Me._optStage_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optStage_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optStage_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optStage_0, Nothing)
		Me.optStage.SetIndex(Me._optStage_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optStage_0, Nothing)
		Me._optStage_0.Location = New System.Drawing.Point(138, 11)
		Me._optStage_0.Name = "_optStage_0"
		Me._optStage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optStage_0.Size = New System.Drawing.Size(57, 17)
		Me._optStage_0.TabIndex = 27
		Me._optStage_0.TabStop = True
		Me._optStage_0.Text = "voll"
		Me._optStage_0.UseVisualStyleBackColor = False
		'
		'_optStage_1
		'
		Me._optStage_1.BackColor = System.Drawing.SystemColors.Control
		Me._optStage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optStage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optStage_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optStage_1, Nothing)
		Me.optFeedback.SetIndex(Me._optStage_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optStage_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optStage_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optStage_1, Nothing)
		Me.optStage.SetIndex(Me._optStage_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optStage_1, Nothing)
		Me._optStage_1.Location = New System.Drawing.Point(222, 8)
		Me._optStage_1.Name = "_optStage_1"
		Me._optStage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optStage_1.Size = New System.Drawing.Size(101, 22)
		Me._optStage_1.TabIndex = 26
		Me._optStage_1.TabStop = True
		Me._optStage_1.Text = "PLD 6-Zylinder"
		Me._optStage_1.UseVisualStyleBackColor = False
		'
		'lblStage
		'
		Me.lblStage.AutoSize = True
		Me.lblStage.BackColor = System.Drawing.SystemColors.Control
		Me.lblStage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblStage, Nothing)
		Me.lblCANBus.SetIndex(Me.lblStage, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblStage, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblStage, Nothing)
		Me.lblMinus.SetIndex(Me.lblStage, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblStage, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblStage, Nothing)
		Me.lblStage.Location = New System.Drawing.Point(4, 11)
		Me.lblStage.Name = "lblStage"
		Me.lblStage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStage.Size = New System.Drawing.Size(69, 13)
		Me.lblStage.TabIndex = 28
		Me.lblStage.Text = "Ausbaustufe:"
		'
		'txtDisplayLevel
		'
		Me.txtDisplayLevel.AcceptsReturn = True
		Me.txtDisplayLevel.BackColor = System.Drawing.SystemColors.Window
		Me.txtDisplayLevel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDisplayLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMacAddress.SetIndex(Me.txtDisplayLevel, Nothing)
		Me.txtPPS.SetIndex(Me.txtDisplayLevel, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtDisplayLevel, Nothing)
		Me.txtBoard.SetIndex(Me.txtDisplayLevel, Nothing)
		Me.txtDisplayLevel.Location = New System.Drawing.Point(138, 6)
		Me.txtDisplayLevel.MaxLength = 1
		Me.txtDisplayLevel.Name = "txtDisplayLevel"
		Me.txtDisplayLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDisplayLevel.Size = New System.Drawing.Size(17, 20)
		Me.txtDisplayLevel.TabIndex = 11
		'
		'lblDisplayLevel
		'
		Me.lblDisplayLevel.AutoSize = True
		Me.lblDisplayLevel.BackColor = System.Drawing.SystemColors.Control
		Me.lblDisplayLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDisplayLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblCANBus.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblMinus.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblDisplayLevel, Nothing)
		Me.lblDisplayLevel.Location = New System.Drawing.Point(5, 9)
		Me.lblDisplayLevel.Name = "lblDisplayLevel"
		Me.lblDisplayLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDisplayLevel.Size = New System.Drawing.Size(70, 13)
		Me.lblDisplayLevel.TabIndex = 24
		Me.lblDisplayLevel.Text = "Display Level"
		'
		'fraButtons
		'
		Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
		Me.fraButtons.Controls.Add(Me.cmdCancel)
		Me.fraButtons.Controls.Add(Me.cmdOk)
		Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraButtons.Location = New System.Drawing.Point(72, 224)
		Me.fraButtons.Name = "fraButtons"
		Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraButtons.Size = New System.Drawing.Size(185, 27)
		Me.fraButtons.TabIndex = 36
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(96, 0)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(85, 24)
		Me.cmdCancel.TabIndex = 38
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(0, 0)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(85, 24)
		Me.cmdOk.TabIndex = 37
		Me.cmdOk.Text = "OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'fraHWDC11
		'
		Me.fraHWDC11.BackColor = System.Drawing.SystemColors.Control
		Me.fraHWDC11.Controls.Add(Me.Panel3)
		Me.fraHWDC11.Controls.Add(Me.Panel2)
		Me.fraHWDC11.Controls.Add(Me.Panel1)
		Me.fraHWDC11.Controls.Add(Me.fraAmplifier)
		Me.fraHWDC11.Controls.Add(Me._optFeedback_1)
		Me.fraHWDC11.Controls.Add(Me.chkFeedbackElysion)
		Me.fraHWDC11.Controls.Add(Me.chkFeedback)
		Me.fraHWDC11.Controls.Add(Me._optFeedback_0)
		Me.fraHWDC11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHWDC11.Location = New System.Drawing.Point(4, 217)
		Me.fraHWDC11.Name = "fraHWDC11"
		Me.fraHWDC11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHWDC11.Size = New System.Drawing.Size(341, 233)
		Me.fraHWDC11.TabIndex = 31
		Me.fraHWDC11.TabStop = False
		Me.fraHWDC11.Text = "Steuergerät DC 11"
		'
		'Panel3
		'
		Me.Panel3.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel3.Controls.Add(Me.Label2)
		Me.Panel3.Location = New System.Drawing.Point(8, 155)
		Me.Panel3.Name = "Panel3"
		Me.Panel3.Size = New System.Drawing.Size(316, 2)
		Me.Panel3.TabIndex = 45
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Window
		Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label2, Nothing)
		Me.lblCANBus.SetIndex(Me.Label2, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label2, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label2, Nothing)
		Me.lblMinus.SetIndex(Me.Label2, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label2, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label2, Nothing)
		Me.Label2.Location = New System.Drawing.Point(0, 1)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(316, 1)
		Me.Label2.TabIndex = 0
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel2.Controls.Add(Me.Label1)
		Me.Panel2.Location = New System.Drawing.Point(8, 72)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(316, 2)
		Me.Panel2.TabIndex = 44
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Window
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label1, Nothing)
		Me.lblCANBus.SetIndex(Me.Label1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label1, Nothing)
		Me.lblMinus.SetIndex(Me.Label1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label1, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label1, Nothing)
		Me.Label1.Location = New System.Drawing.Point(0, 1)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(316, 1)
		Me.Label1.TabIndex = 0
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Location = New System.Drawing.Point(8, 115)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(316, 2)
		Me.Panel1.TabIndex = 43
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Window
		Me.Label3.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label3, Nothing)
		Me.lblCANBus.SetIndex(Me.Label3, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label3, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label3, Nothing)
		Me.lblMinus.SetIndex(Me.Label3, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label3, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label3, Nothing)
		Me.Label3.Location = New System.Drawing.Point(0, 1)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(316, 1)
		Me.Label3.TabIndex = 0
		'
		'fraAmplifier
		'
		Me.fraAmplifier.BackColor = System.Drawing.SystemColors.Control
		Me.fraAmplifier.Controls.Add(Me._optAmplifier_1)
		Me.fraAmplifier.Controls.Add(Me._optAmplifier_0)
		Me.fraAmplifier.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraAmplifier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraAmplifier.Location = New System.Drawing.Point(8, 163)
		Me.fraAmplifier.Name = "fraAmplifier"
		Me.fraAmplifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAmplifier.Size = New System.Drawing.Size(304, 62)
		Me.fraAmplifier.TabIndex = 39
		Me.fraAmplifier.Text = "Frame1"
		'
		'_optAmplifier_1
		'
		Me._optAmplifier_1.BackColor = System.Drawing.SystemColors.Control
		Me._optAmplifier_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAmplifier_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optFeedback.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optStage.SetIndex(Me._optAmplifier_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAmplifier_1, Nothing)
		Me._optAmplifier_1.Location = New System.Drawing.Point(3, 32)
		Me._optAmplifier_1.Name = "_optAmplifier_1"
		Me._optAmplifier_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAmplifier_1.Size = New System.Drawing.Size(265, 17)
		Me._optAmplifier_1.TabIndex = 41
		Me._optAmplifier_1.TabStop = True
		Me._optAmplifier_1.Text = "Verstärker 4Q"
		Me._optAmplifier_1.UseVisualStyleBackColor = False
		'
		'_optAmplifier_0
		'
		Me._optAmplifier_0.BackColor = System.Drawing.SystemColors.Control
		Me._optAmplifier_0.Checked = True
		Me._optAmplifier_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAmplifier_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optFeedback.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optStage.SetIndex(Me._optAmplifier_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAmplifier_0, Nothing)
		Me._optAmplifier_0.Location = New System.Drawing.Point(3, 9)
		Me._optAmplifier_0.Name = "_optAmplifier_0"
		Me._optAmplifier_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAmplifier_0.Size = New System.Drawing.Size(265, 17)
		Me._optAmplifier_0.TabIndex = 40
		Me._optAmplifier_0.TabStop = True
		Me._optAmplifier_0.Text = "Verstärker 2Q"
		Me._optAmplifier_0.UseVisualStyleBackColor = False
		'
		'_optFeedback_1
		'
		Me._optFeedback_1.BackColor = System.Drawing.SystemColors.Control
		Me._optFeedback_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optFeedback_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optFeedback_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFeedback_1, Nothing)
		Me.optFeedback.SetIndex(Me._optFeedback_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFeedback_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFeedback_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFeedback_1, Nothing)
		Me.optStage.SetIndex(Me._optFeedback_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFeedback_1, Nothing)
		Me._optFeedback_1.Location = New System.Drawing.Point(16, 48)
		Me._optFeedback_1.Name = "_optFeedback_1"
		Me._optFeedback_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optFeedback_1.Size = New System.Drawing.Size(281, 17)
		Me._optFeedback_1.TabIndex = 35
		Me._optFeedback_1.TabStop = True
		Me._optFeedback_1.Text = "Rückführung steigend "
		Me._optFeedback_1.UseVisualStyleBackColor = False
		'
		'chkFeedbackElysion
		'
		Me.chkFeedbackElysion.BackColor = System.Drawing.SystemColors.Control
		Me.chkFeedbackElysion.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFeedbackElysion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFeedbackElysion.Location = New System.Drawing.Point(16, 132)
		Me.chkFeedbackElysion.Name = "chkFeedbackElysion"
		Me.chkFeedbackElysion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFeedbackElysion.Size = New System.Drawing.Size(297, 17)
		Me.chkFeedbackElysion.TabIndex = 34
		Me.chkFeedbackElysion.Text = "Elysion-Rückführung "
		Me.chkFeedbackElysion.UseVisualStyleBackColor = False
		'
		'chkFeedback
		'
		Me.chkFeedback.BackColor = System.Drawing.SystemColors.Control
		Me.chkFeedback.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFeedback.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFeedback.Location = New System.Drawing.Point(16, 88)
		Me.chkFeedback.Name = "chkFeedback"
		Me.chkFeedback.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFeedback.Size = New System.Drawing.Size(297, 17)
		Me.chkFeedback.TabIndex = 33
		Me.chkFeedback.Text = "Rückführung mit 5 V Referenz"
		Me.chkFeedback.UseVisualStyleBackColor = False
		'
		'_optFeedback_0
		'
		Me._optFeedback_0.BackColor = System.Drawing.SystemColors.Control
		Me._optFeedback_0.Checked = True
		Me._optFeedback_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optFeedback_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optFeedback_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFeedback_0, Nothing)
		Me.optFeedback.SetIndex(Me._optFeedback_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFeedback_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFeedback_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFeedback_0, Nothing)
		Me.optStage.SetIndex(Me._optFeedback_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFeedback_0, Nothing)
		Me._optFeedback_0.Location = New System.Drawing.Point(16, 24)
		Me._optFeedback_0.Name = "_optFeedback_0"
		Me._optFeedback_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optFeedback_0.Size = New System.Drawing.Size(281, 17)
		Me._optFeedback_0.TabIndex = 32
		Me._optFeedback_0.TabStop = True
		Me._optFeedback_0.Text = "Rückführung fallend "
		Me._optFeedback_0.UseVisualStyleBackColor = False
		'
		'fraHWDC12
		'
		Me.fraHWDC12.Controls.Add(Me._optFeedbackDC12_1)
		Me.fraHWDC12.Controls.Add(Me._optFeedbackDC12_0)
		Me.fraHWDC12.Location = New System.Drawing.Point(4, 217)
		Me.fraHWDC12.Name = "fraHWDC12"
		Me.fraHWDC12.Size = New System.Drawing.Size(341, 65)
		Me.fraHWDC12.TabIndex = 56
		Me.fraHWDC12.TabStop = False
		Me.fraHWDC12.Text = "Steuergerät DC 12"
		'
		'_optFeedbackDC12_1
		'
		Me._optFeedbackDC12_1.BackColor = System.Drawing.SystemColors.Control
		Me._optFeedbackDC12_1.Checked = True
		Me._optFeedbackDC12_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optFeedbackDC12_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optFeedback.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optStage.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFeedbackDC12_1, Nothing)
		Me._optFeedbackDC12_1.Location = New System.Drawing.Point(11, 42)
		Me._optFeedbackDC12_1.Name = "_optFeedbackDC12_1"
		Me._optFeedbackDC12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optFeedbackDC12_1.Size = New System.Drawing.Size(281, 17)
		Me._optFeedbackDC12_1.TabIndex = 34
		Me._optFeedbackDC12_1.TabStop = True
		Me._optFeedbackDC12_1.Text = "Rückführung analog"
		Me._optFeedbackDC12_1.UseVisualStyleBackColor = False
		'
		'_optFeedbackDC12_0
		'
		Me._optFeedbackDC12_0.BackColor = System.Drawing.SystemColors.Control
		Me._optFeedbackDC12_0.Checked = True
		Me._optFeedbackDC12_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optFeedbackDC12_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optFeedback.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optStage.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFeedbackDC12_0, Nothing)
		Me._optFeedbackDC12_0.Location = New System.Drawing.Point(12, 19)
		Me._optFeedbackDC12_0.Name = "_optFeedbackDC12_0"
		Me._optFeedbackDC12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optFeedbackDC12_0.Size = New System.Drawing.Size(281, 17)
		Me._optFeedbackDC12_0.TabIndex = 33
		Me._optFeedbackDC12_0.TabStop = True
		Me._optFeedbackDC12_0.Text = "Rückführung digital"
		Me._optFeedbackDC12_0.UseVisualStyleBackColor = False
		'
		'fraHWDC10_4Q
		'
		Me.fraHWDC10_4Q.Controls.Add(Me.fraDC10_4Q_PU)
		Me.fraHWDC10_4Q.Controls.Add(Me.fraDC10_4Q_CAN)
		Me.fraHWDC10_4Q.Controls.Add(Me.fraDC10_4Q_FB)
		Me.fraHWDC10_4Q.Location = New System.Drawing.Point(4, 217)
		Me.fraHWDC10_4Q.Name = "fraHWDC10_4Q"
		Me.fraHWDC10_4Q.Size = New System.Drawing.Size(341, 94)
		Me.fraHWDC10_4Q.TabIndex = 57
		Me.fraHWDC10_4Q.TabStop = False
		Me.fraHWDC10_4Q.Text = "Steuergerät DC 10 4Q"
		'
		'fraDC10_4Q_PU
		'
		Me.fraDC10_4Q_PU.Controls.Add(Me._optPU1_HallOrInductive_1)
		Me.fraDC10_4Q_PU.Controls.Add(Me._optPU1_HallOrInductive_0)
		Me.fraDC10_4Q_PU.Location = New System.Drawing.Point(8, 18)
		Me.fraDC10_4Q_PU.Name = "fraDC10_4Q_PU"
		Me.fraDC10_4Q_PU.Size = New System.Drawing.Size(327, 22)
		Me.fraDC10_4Q_PU.TabIndex = 6
		'
		'_optPU1_HallOrInductive_1
		'
		Me._optPU1_HallOrInductive_1.AutoSize = True
		Me._optPU1_HallOrInductive_1.Checked = True
		Me.optAmplifier.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optFeedback.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optStage.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optPU1_HallOrInductive_1, Nothing)
		Me._optPU1_HallOrInductive_1.Location = New System.Drawing.Point(4, 2)
		Me._optPU1_HallOrInductive_1.Name = "_optPU1_HallOrInductive_1"
		Me._optPU1_HallOrInductive_1.Size = New System.Drawing.Size(107, 17)
		Me._optPU1_HallOrInductive_1.TabIndex = 0
		Me._optPU1_HallOrInductive_1.TabStop = True
		Me._optPU1_HallOrInductive_1.Text = "PickUp1 Induktiv"
		Me._optPU1_HallOrInductive_1.UseVisualStyleBackColor = True
		'
		'_optPU1_HallOrInductive_0
		'
		Me._optPU1_HallOrInductive_0.AutoSize = True
		Me.optAmplifier.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optFeedback.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optStage.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optPU1_HallOrInductive_0, Nothing)
		Me._optPU1_HallOrInductive_0.Location = New System.Drawing.Point(175, 3)
		Me._optPU1_HallOrInductive_0.Name = "_optPU1_HallOrInductive_0"
		Me._optPU1_HallOrInductive_0.Size = New System.Drawing.Size(87, 17)
		Me._optPU1_HallOrInductive_0.TabIndex = 3
		Me._optPU1_HallOrInductive_0.TabStop = True
		Me._optPU1_HallOrInductive_0.Text = "PickUp1 Hall"
		Me._optPU1_HallOrInductive_0.UseVisualStyleBackColor = True
		'
		'fraDC10_4Q_CAN
		'
		Me.fraDC10_4Q_CAN.Controls.Add(Me._optAIOrCAN_1)
		Me.fraDC10_4Q_CAN.Controls.Add(Me._optAIOrCAN_0)
		Me.fraDC10_4Q_CAN.Location = New System.Drawing.Point(8, 43)
		Me.fraDC10_4Q_CAN.Name = "fraDC10_4Q_CAN"
		Me.fraDC10_4Q_CAN.Size = New System.Drawing.Size(327, 22)
		Me.fraDC10_4Q_CAN.TabIndex = 7
		'
		'_optAIOrCAN_1
		'
		Me._optAIOrCAN_1.AutoSize = True
		Me._optAIOrCAN_1.Checked = True
		Me.optAmplifier.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optFeedback.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optStage.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAIOrCAN_1, Nothing)
		Me._optAIOrCAN_1.Location = New System.Drawing.Point(4, 3)
		Me._optAIOrCAN_1.Name = "_optAIOrCAN_1"
		Me._optAIOrCAN_1.Size = New System.Drawing.Size(126, 17)
		Me._optAIOrCAN_1.TabIndex = 1
		Me._optAIOrCAN_1.TabStop = True
		Me._optAIOrCAN_1.Text = "Channel 3+4 als CAN"
		Me._optAIOrCAN_1.UseVisualStyleBackColor = True
		'
		'_optAIOrCAN_0
		'
		Me._optAIOrCAN_0.AutoSize = True
		Me.optAmplifier.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optFeedback.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optStage.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAIOrCAN_0, Nothing)
		Me._optAIOrCAN_0.Location = New System.Drawing.Point(175, 3)
		Me._optAIOrCAN_0.Name = "_optAIOrCAN_0"
		Me._optAIOrCAN_0.Size = New System.Drawing.Size(114, 17)
		Me._optAIOrCAN_0.TabIndex = 4
		Me._optAIOrCAN_0.TabStop = True
		Me._optAIOrCAN_0.Text = "Channel 3+4 als AI"
		Me._optAIOrCAN_0.UseVisualStyleBackColor = True
		'
		'fraDC10_4Q_FB
		'
		Me.fraDC10_4Q_FB.Controls.Add(Me._optFB_DigitalOrAnalog_1)
		Me.fraDC10_4Q_FB.Controls.Add(Me._optFB_DigitalOrAnalog_0)
		Me.fraDC10_4Q_FB.Location = New System.Drawing.Point(7, 69)
		Me.fraDC10_4Q_FB.Name = "fraDC10_4Q_FB"
		Me.fraDC10_4Q_FB.Size = New System.Drawing.Size(327, 22)
		Me.fraDC10_4Q_FB.TabIndex = 8
		'
		'_optFB_DigitalOrAnalog_1
		'
		Me._optFB_DigitalOrAnalog_1.AutoSize = True
		Me.optAmplifier.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optFeedback.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optStage.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFB_DigitalOrAnalog_1, Nothing)
		Me._optFB_DigitalOrAnalog_1.Location = New System.Drawing.Point(176, 3)
		Me._optFB_DigitalOrAnalog_1.Name = "_optFB_DigitalOrAnalog_1"
		Me._optFB_DigitalOrAnalog_1.Size = New System.Drawing.Size(122, 17)
		Me._optFB_DigitalOrAnalog_1.TabIndex = 5
		Me._optFB_DigitalOrAnalog_1.TabStop = True
		Me._optFB_DigitalOrAnalog_1.Text = "Rückführung analog"
		Me._optFB_DigitalOrAnalog_1.UseVisualStyleBackColor = True
		'
		'_optFB_DigitalOrAnalog_0
		'
		Me._optFB_DigitalOrAnalog_0.AutoSize = True
		Me._optFB_DigitalOrAnalog_0.Checked = True
		Me.optAmplifier.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optFeedback.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optStage.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optFB_DigitalOrAnalog_0, Nothing)
		Me._optFB_DigitalOrAnalog_0.Location = New System.Drawing.Point(3, 3)
		Me._optFB_DigitalOrAnalog_0.Name = "_optFB_DigitalOrAnalog_0"
		Me._optFB_DigitalOrAnalog_0.Size = New System.Drawing.Size(117, 17)
		Me._optFB_DigitalOrAnalog_0.TabIndex = 2
		Me._optFB_DigitalOrAnalog_0.TabStop = True
		Me._optFB_DigitalOrAnalog_0.Text = "Rückführung digital"
		Me._optFB_DigitalOrAnalog_0.UseVisualStyleBackColor = True
		'
		'fraSMC
		'
		Me.fraSMC.Controls.Add(Me._lblLEDsOnBoardSmc_1)
		Me.fraSMC.Controls.Add(Me.Panel7)
		Me.fraSMC.Controls.Add(Me._lblLEDsOnBoardSmc_0)
		Me.fraSMC.Controls.Add(Me._lblCANBusSMC_1)
		Me.fraSMC.Controls.Add(Me._lblCANBusSMC_0)
		Me.fraSMC.Location = New System.Drawing.Point(4, 217)
		Me.fraSMC.Name = "fraSMC"
		Me.fraSMC.Size = New System.Drawing.Size(341, 96)
		Me.fraSMC.TabIndex = 46
		Me.fraSMC.TabStop = False
		Me.fraSMC.Text = "fraSMC"
		'
		'_lblLEDsOnBoardSmc_1
		'
		Me._lblLEDsOnBoardSmc_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblLEDsOnBoardSmc_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLEDsOnBoardSmc_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblLEDsOnBoardSmc_1, Nothing)
		Me._lblLEDsOnBoardSmc_1.Location = New System.Drawing.Point(214, 66)
		Me._lblLEDsOnBoardSmc_1.Name = "_lblLEDsOnBoardSmc_1"
		Me._lblLEDsOnBoardSmc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLEDsOnBoardSmc_1.Size = New System.Drawing.Size(120, 13)
		Me._lblLEDsOnBoardSmc_1.TabIndex = 53
		Me._lblLEDsOnBoardSmc_1.Text = "On"
		Me._lblLEDsOnBoardSmc_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Panel7
		'
		Me.Panel7.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel7.Controls.Add(Me.Label8)
		Me.Panel7.Location = New System.Drawing.Point(12, 47)
		Me.Panel7.Name = "Panel7"
		Me.Panel7.Size = New System.Drawing.Size(316, 2)
		Me.Panel7.TabIndex = 54
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Window
		Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label8, Nothing)
		Me.lblCANBus.SetIndex(Me.Label8, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label8, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label8, Nothing)
		Me.lblMinus.SetIndex(Me.Label8, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label8, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label8, Nothing)
		Me.Label8.Location = New System.Drawing.Point(0, 1)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(316, 1)
		Me.Label8.TabIndex = 0
		'
		'_lblLEDsOnBoardSmc_0
		'
		Me._lblLEDsOnBoardSmc_0.AutoSize = True
		Me._lblLEDsOnBoardSmc_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblLEDsOnBoardSmc_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLEDsOnBoardSmc_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblLEDsOnBoardSmc_0, Nothing)
		Me._lblLEDsOnBoardSmc_0.Location = New System.Drawing.Point(9, 66)
		Me._lblLEDsOnBoardSmc_0.Name = "_lblLEDsOnBoardSmc_0"
		Me._lblLEDsOnBoardSmc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLEDsOnBoardSmc_0.Size = New System.Drawing.Size(81, 13)
		Me._lblLEDsOnBoardSmc_0.TabIndex = 53
		Me._lblLEDsOnBoardSmc_0.Text = "On-Board LEDs"
		'
		'_lblCANBusSMC_1
		'
		Me._lblCANBusSMC_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCANBusSMC_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCANBusSMC_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblCANBusSMC_1, Nothing)
		Me._lblCANBusSMC_1.Location = New System.Drawing.Point(214, 26)
		Me._lblCANBusSMC_1.Name = "_lblCANBusSMC_1"
		Me._lblCANBusSMC_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCANBusSMC_1.Size = New System.Drawing.Size(120, 13)
		Me._lblCANBusSMC_1.TabIndex = 53
		Me._lblCANBusSMC_1.Text = "On"
		Me._lblCANBusSMC_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblCANBusSMC_0
		'
		Me._lblCANBusSMC_0.AutoSize = True
		Me._lblCANBusSMC_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCANBusSMC_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCANBusSMC_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblCANBusSMC_0, Nothing)
		Me._lblCANBusSMC_0.Location = New System.Drawing.Point(9, 26)
		Me._lblCANBusSMC_0.Name = "_lblCANBusSMC_0"
		Me._lblCANBusSMC_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCANBusSMC_0.Size = New System.Drawing.Size(50, 13)
		Me._lblCANBusSMC_0.TabIndex = 46
		Me._lblCANBusSMC_0.Text = "CAN-Bus"
		'
		'fraHWDC10
		'
		Me.fraHWDC10.BackColor = System.Drawing.SystemColors.Control
		Me.fraHWDC10.Controls.Add(Me.Panel6)
		Me.fraHWDC10.Controls.Add(Me.Panel4)
		Me.fraHWDC10.Controls.Add(Me.Panel5)
		Me.fraHWDC10.Controls.Add(Me.chkActuatorAvailable)
		Me.fraHWDC10.Controls.Add(Me._lblLEDsOnBoard_1)
		Me.fraHWDC10.Controls.Add(Me._lblCANBus_1)
		Me.fraHWDC10.Controls.Add(Me._lblFeedbackDigOrAnl_1)
		Me.fraHWDC10.Controls.Add(Me._lblLEDsOnBoard_0)
		Me.fraHWDC10.Controls.Add(Me._lblCANBus_0)
		Me.fraHWDC10.Controls.Add(Me._lblFeedbackDigOrAnl_0)
		Me.fraHWDC10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHWDC10.Location = New System.Drawing.Point(4, 217)
		Me.fraHWDC10.Name = "fraHWDC10"
		Me.fraHWDC10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHWDC10.Size = New System.Drawing.Size(341, 156)
		Me.fraHWDC10.TabIndex = 42
		Me.fraHWDC10.TabStop = False
		Me.fraHWDC10.Text = "Steuergerät DC 10"
		'
		'Panel6
		'
		Me.Panel6.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel6.Controls.Add(Me.Label6)
		Me.Panel6.Location = New System.Drawing.Point(12, 120)
		Me.Panel6.Name = "Panel6"
		Me.Panel6.Size = New System.Drawing.Size(316, 2)
		Me.Panel6.TabIndex = 58
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Window
		Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label6, Nothing)
		Me.lblCANBus.SetIndex(Me.Label6, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label6, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label6, Nothing)
		Me.lblMinus.SetIndex(Me.Label6, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label6, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label6, Nothing)
		Me.Label6.Location = New System.Drawing.Point(0, 1)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(316, 1)
		Me.Label6.TabIndex = 0
		'
		'Panel4
		'
		Me.Panel4.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel4.Controls.Add(Me.Label5)
		Me.Panel4.Location = New System.Drawing.Point(12, 47)
		Me.Panel4.Name = "Panel4"
		Me.Panel4.Size = New System.Drawing.Size(316, 2)
		Me.Panel4.TabIndex = 57
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Window
		Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label5, Nothing)
		Me.lblCANBus.SetIndex(Me.Label5, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label5, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label5, Nothing)
		Me.lblMinus.SetIndex(Me.Label5, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label5, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label5, Nothing)
		Me.Label5.Location = New System.Drawing.Point(0, 1)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(316, 1)
		Me.Label5.TabIndex = 0
		'
		'Panel5
		'
		Me.Panel5.BackColor = System.Drawing.SystemColors.ControlText
		Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel5.Controls.Add(Me.Label4)
		Me.Panel5.Location = New System.Drawing.Point(12, 84)
		Me.Panel5.Name = "Panel5"
		Me.Panel5.Size = New System.Drawing.Size(316, 2)
		Me.Panel5.TabIndex = 56
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Window
		Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.lblLEDsOnBoardSMC.SetIndex(Me.Label4, Nothing)
		Me.lblCANBus.SetIndex(Me.Label4, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.Label4, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.Label4, Nothing)
		Me.lblMinus.SetIndex(Me.Label4, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.Label4, Nothing)
		Me.lblMacAddress.SetIndex(Me.Label4, Nothing)
		Me.Label4.Location = New System.Drawing.Point(0, 1)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(316, 1)
		Me.Label4.TabIndex = 0
		'
		'chkActuatorAvailable
		'
		Me.chkActuatorAvailable.BackColor = System.Drawing.SystemColors.Control
		Me.chkActuatorAvailable.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkActuatorAvailable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkActuatorAvailable.Location = New System.Drawing.Point(10, 19)
		Me.chkActuatorAvailable.Name = "chkActuatorAvailable"
		Me.chkActuatorAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkActuatorAvailable.Size = New System.Drawing.Size(297, 17)
		Me.chkActuatorAvailable.TabIndex = 43
		Me.chkActuatorAvailable.Text = "Stellgerät vorhanden"
		Me.chkActuatorAvailable.UseVisualStyleBackColor = False
		'
		'_lblLEDsOnBoard_1
		'
		Me._lblLEDsOnBoard_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblLEDsOnBoard_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLEDsOnBoard_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblLEDsOnBoard_1, Nothing)
		Me._lblLEDsOnBoard_1.Location = New System.Drawing.Point(214, 132)
		Me._lblLEDsOnBoard_1.Name = "_lblLEDsOnBoard_1"
		Me._lblLEDsOnBoard_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLEDsOnBoard_1.Size = New System.Drawing.Size(120, 13)
		Me._lblLEDsOnBoard_1.TabIndex = 49
		Me._lblLEDsOnBoard_1.Text = "On"
		Me._lblLEDsOnBoard_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'_lblCANBus_1
		'
		Me._lblCANBus_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCANBus_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCANBus_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblCANBus_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblCANBus_1, Nothing)
		Me._lblCANBus_1.Location = New System.Drawing.Point(214, 97)
		Me._lblCANBus_1.Name = "_lblCANBus_1"
		Me._lblCANBus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCANBus_1.Size = New System.Drawing.Size(120, 13)
		Me._lblCANBus_1.TabIndex = 48
		Me._lblCANBus_1.Text = "On"
		Me._lblCANBus_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'_lblFeedbackDigOrAnl_1
		'
		Me._lblFeedbackDigOrAnl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblFeedbackDigOrAnl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFeedbackDigOrAnl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblCANBus.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblMinus.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblFeedbackDigOrAnl_1, Nothing)
		Me._lblFeedbackDigOrAnl_1.Location = New System.Drawing.Point(144, 61)
		Me._lblFeedbackDigOrAnl_1.Name = "_lblFeedbackDigOrAnl_1"
		Me._lblFeedbackDigOrAnl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFeedbackDigOrAnl_1.Size = New System.Drawing.Size(184, 13)
		Me._lblFeedbackDigOrAnl_1.TabIndex = 47
		Me._lblFeedbackDigOrAnl_1.Text = "Digitaleg"
		Me._lblFeedbackDigOrAnl_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'_lblLEDsOnBoard_0
		'
		Me._lblLEDsOnBoard_0.AutoSize = True
		Me._lblLEDsOnBoard_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblLEDsOnBoard_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLEDsOnBoard_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblLEDsOnBoard_0, Nothing)
		Me._lblLEDsOnBoard_0.Location = New System.Drawing.Point(9, 132)
		Me._lblLEDsOnBoard_0.Name = "_lblLEDsOnBoard_0"
		Me._lblLEDsOnBoard_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLEDsOnBoard_0.Size = New System.Drawing.Size(81, 13)
		Me._lblLEDsOnBoard_0.TabIndex = 46
		Me._lblLEDsOnBoard_0.Text = "On-Board LEDs"
		'
		'_lblCANBus_0
		'
		Me._lblCANBus_0.AutoSize = True
		Me._lblCANBus_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCANBus_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCANBus_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblCANBus_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblCANBus_0, Nothing)
		Me._lblCANBus_0.Location = New System.Drawing.Point(9, 99)
		Me._lblCANBus_0.Name = "_lblCANBus_0"
		Me._lblCANBus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCANBus_0.Size = New System.Drawing.Size(50, 13)
		Me._lblCANBus_0.TabIndex = 45
		Me._lblCANBus_0.Text = "CAN-Bus"
		'
		'_lblFeedbackDigOrAnl_0
		'
		Me._lblFeedbackDigOrAnl_0.AutoSize = True
		Me._lblFeedbackDigOrAnl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblFeedbackDigOrAnl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblFeedbackDigOrAnl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblCANBus.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblCANBusSMC.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblMinus.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me.lblMacAddress.SetIndex(Me._lblFeedbackDigOrAnl_0, Nothing)
		Me._lblFeedbackDigOrAnl_0.Location = New System.Drawing.Point(9, 61)
		Me._lblFeedbackDigOrAnl_0.Name = "_lblFeedbackDigOrAnl_0"
		Me._lblFeedbackDigOrAnl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblFeedbackDigOrAnl_0.Size = New System.Drawing.Size(63, 13)
		Me._lblFeedbackDigOrAnl_0.TabIndex = 44
		Me._lblFeedbackDigOrAnl_0.Text = "Rückfürung"
		'
		'HelpProvider1
		'
		'
		'fraDisplayLevel
		'
		Me.fraDisplayLevel.Controls.Add(Me.lblDisplayLevel)
		Me.fraDisplayLevel.Controls.Add(Me.txtDisplayLevel)
		Me.fraDisplayLevel.Location = New System.Drawing.Point(16, 172)
		Me.fraDisplayLevel.Name = "fraDisplayLevel"
		Me.fraDisplayLevel.Size = New System.Drawing.Size(323, 33)
		Me.fraDisplayLevel.TabIndex = 47
		'
		'fraHW2101
		'
		Me.fraHW2101.Controls.Add(Me._optStage_1)
		Me.fraHW2101.Controls.Add(Me._optStage_0)
		Me.fraHW2101.Controls.Add(Me.lblStage)
		Me.fraHW2101.Location = New System.Drawing.Point(16, 172)
		Me.fraHW2101.Name = "fraHW2101"
		Me.fraHW2101.Size = New System.Drawing.Size(323, 33)
		Me.fraHW2101.TabIndex = 48
		'
		'fraHW_MVC01_3G
		'
		Me.fraHW_MVC01_3G.Controls.Add(Me._optAmpVolt_1)
		Me.fraHW_MVC01_3G.Controls.Add(Me._optAmpVolt_0)
		Me.fraHW_MVC01_3G.Controls.Add(Me.lblAmpVolt)
		Me.fraHW_MVC01_3G.Location = New System.Drawing.Point(16, 172)
		Me.fraHW_MVC01_3G.Name = "fraHW_MVC01_3G"
		Me.fraHW_MVC01_3G.Size = New System.Drawing.Size(323, 33)
		Me.fraHW_MVC01_3G.TabIndex = 49
		'
		'_optAmpVolt_1
		'
		Me._optAmpVolt_1.BackColor = System.Drawing.SystemColors.Control
		Me._optAmpVolt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAmpVolt_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optFeedback.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optStage.SetIndex(Me._optAmpVolt_1, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAmpVolt_1, Nothing)
		Me._optAmpVolt_1.Location = New System.Drawing.Point(222, 8)
		Me._optAmpVolt_1.Name = "_optAmpVolt_1"
		Me._optAmpVolt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAmpVolt_1.Size = New System.Drawing.Size(101, 22)
		Me._optAmpVolt_1.TabIndex = 26
		Me._optAmpVolt_1.TabStop = True
		Me._optAmpVolt_1.Text = "24..110V"
		Me._optAmpVolt_1.UseVisualStyleBackColor = False
		'
		'_optAmpVolt_0
		'
		Me._optAmpVolt_0.BackColor = System.Drawing.SystemColors.Control
		Me._optAmpVolt_0.Checked = True
		Me._optAmpVolt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optAmpVolt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optAmplifier.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optFeedbackDC12.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optFeedback.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optPU1_HallOrInductive.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optAIOrCAN.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optAmpVolt.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optStage.SetIndex(Me._optAmpVolt_0, Nothing)
		Me.optFB_DigitalOrAnalog.SetIndex(Me._optAmpVolt_0, Nothing)
		Me._optAmpVolt_0.Location = New System.Drawing.Point(138, 11)
		Me._optAmpVolt_0.Name = "_optAmpVolt_0"
		Me._optAmpVolt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optAmpVolt_0.Size = New System.Drawing.Size(72, 19)
		Me._optAmpVolt_0.TabIndex = 27
		Me._optAmpVolt_0.TabStop = True
		Me._optAmpVolt_0.Text = "48..110V"
		Me._optAmpVolt_0.UseVisualStyleBackColor = False
		'
		'lblAmpVolt
		'
		Me.lblAmpVolt.AutoSize = True
		Me.lblAmpVolt.BackColor = System.Drawing.SystemColors.Control
		Me.lblAmpVolt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmpVolt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLEDsOnBoardSMC.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblCANBus.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblFeedbackDigOrAnl.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblCANBusSMC.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblMinus.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblLEDsOnBoard.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblMacAddress.SetIndex(Me.lblAmpVolt, Nothing)
		Me.lblAmpVolt.Location = New System.Drawing.Point(4, 11)
		Me.lblAmpVolt.Name = "lblAmpVolt"
		Me.lblAmpVolt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmpVolt.Size = New System.Drawing.Size(105, 13)
		Me.lblAmpVolt.TabIndex = 28
		Me.lblAmpVolt.Text = "Endstufenspannung:"
		'
		'optFeedback
		'
		'
		'optStage
		'
		'
		'txtBoard
		'
		'
		'txtPPS
		'
		'
		'txtSerialDate
		'
		'
		'optAmplifier
		'
		'
		'lblLEDsOnBoardSMC
		'
		'
		'lblCANBusSMC
		'
		'
		'txtMacAddress
		'
		'
		'optFeedbackDC12
		'
		'
		'optAmpVolt
		'
		'
		'optFB_DigitalOrAnalog
		'
		'
		'optPU1_HallOrInductive
		'
		'
		'optAIOrCAN
		'
		'
		'C1ToolTip
		'
		Me.C1ToolTip.AutomaticDelay = 5000
		Me.C1ToolTip.Font = New System.Drawing.Font("Tahoma", 8.0!)
		Me.C1ToolTip.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Standartmounting.png", CType(resources.GetObject("C1ToolTip.Images"), System.Drawing.Image)))
		Me.C1ToolTip.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("Rotatedmounting.png", CType(resources.GetObject("C1ToolTip.Images1"), System.Drawing.Image)))
		Me.C1ToolTip.IsBalloon = True
		Me.C1ToolTip.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
		Me.C1ToolTip.Shadow = False
		Me.C1ToolTip.UseFading = False
		'
		'frmHardwareIdentification
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(350, 280)
		Me.Controls.Add(Me.fraHW_MVC01_3G)
		Me.Controls.Add(Me.fraHW2101)
		Me.Controls.Add(Me.fraDisplayLevel)
		Me.Controls.Add(Me.lblStatusBar)
		Me.Controls.Add(Me.ssSerie)
		Me.Controls.Add(Me.fraButtons)
		Me.Controls.Add(Me.fraHWDC10_4Q)
		Me.Controls.Add(Me.fraSMC)
		Me.Controls.Add(Me.fraHWDC10)
		Me.Controls.Add(Me.fraHWDC12)
		Me.Controls.Add(Me.fraHWDC11)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHardwareIdentification"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Hardware-Identifikation Steuergerät"
		Me.lblStatusBar.ResumeLayout(False)
		Me.lblStatusBar.PerformLayout()
		Me.ssSerie.ResumeLayout(False)
		Me.ssSerie.PerformLayout()
		Me.fraButtons.ResumeLayout(False)
		Me.fraHWDC11.ResumeLayout(False)
		Me.Panel3.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.fraAmplifier.ResumeLayout(False)
		Me.fraHWDC12.ResumeLayout(False)
		Me.fraHWDC10_4Q.ResumeLayout(False)
		Me.fraDC10_4Q_PU.ResumeLayout(False)
		Me.fraDC10_4Q_PU.PerformLayout()
		Me.fraDC10_4Q_CAN.ResumeLayout(False)
		Me.fraDC10_4Q_CAN.PerformLayout()
		Me.fraDC10_4Q_FB.ResumeLayout(False)
		Me.fraDC10_4Q_FB.PerformLayout()
		Me.fraSMC.ResumeLayout(False)
		Me.fraSMC.PerformLayout()
		Me.Panel7.ResumeLayout(False)
		Me.fraHWDC10.ResumeLayout(False)
		Me.fraHWDC10.PerformLayout()
		Me.Panel6.ResumeLayout(False)
		Me.Panel4.ResumeLayout(False)
		Me.Panel5.ResumeLayout(False)
		Me.fraDisplayLevel.ResumeLayout(False)
		Me.fraDisplayLevel.PerformLayout()
		Me.fraHW2101.ResumeLayout(False)
		Me.fraHW2101.PerformLayout()
		Me.fraHW_MVC01_3G.ResumeLayout(False)
		Me.fraHW_MVC01_3G.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
