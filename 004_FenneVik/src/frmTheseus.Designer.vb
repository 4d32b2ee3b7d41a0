Partial Class frmTheseus
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTheseus))
		Dim C1GaugeMarks1 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks2 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels1 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange1 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle1 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption1 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle2 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption2 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeMarks3 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks4 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeRange2 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle3 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption3 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeCaption4 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeCaption5 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeCaption6 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeCaption7 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle4 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption8 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeMarks5 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks6 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels2 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange3 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle5 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption9 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle6 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption10 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeMarks7 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks8 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels3 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange4 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle7 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption11 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle8 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption12 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeMarks9 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks10 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels4 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange5 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle9 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption13 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle10 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption14 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRange6 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeMarks11 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks12 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels5 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange7 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeEllipse1 As C1.Win.C1Gauge.C1GaugeEllipse = New C1.Win.C1Gauge.C1GaugeEllipse()
		Dim C1GaugeRectangle11 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption15 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeMarks13 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks14 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeLabels6 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeRange8 As C1.Win.C1Gauge.C1GaugeRange = New C1.Win.C1Gauge.C1GaugeRange()
		Dim C1GaugeRectangle12 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption16 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeRectangle13 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption17 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeLabels7 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeMarks15 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks16 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeRectangle14 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption18 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Dim C1GaugeLabels8 As C1.Win.C1Gauge.C1GaugeLabels = New C1.Win.C1Gauge.C1GaugeLabels()
		Dim C1GaugeMarks17 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeMarks18 As C1.Win.C1Gauge.C1GaugeMarks = New C1.Win.C1Gauge.C1GaugeMarks()
		Dim C1GaugeRectangle15 As C1.Win.C1Gauge.C1GaugeRectangle = New C1.Win.C1Gauge.C1GaugeRectangle()
		Dim C1GaugeCaption19 As C1.Win.C1Gauge.C1GaugeCaption = New C1.Win.C1Gauge.C1GaugeCaption()
		Me._lblLegendeComm_0 = New System.Windows.Forms.Label()
		Me._lblLegendeComm_1 = New System.Windows.Forms.Label()
		Me._lblLegendeComm_4 = New System.Windows.Forms.Label()
		Me._lblLegendeComm_3 = New System.Windows.Forms.Label()
		Me._lblLegendeComm_2 = New System.Windows.Forms.Label()
		Me._lblLegendeShare_0 = New System.Windows.Forms.Label()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.fraDisplay = New System.Windows.Forms.Panel()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.fraLoadPhase = New System.Windows.Forms.GroupBox()
		Me.lblLdPhase = New System.Windows.Forms.Label()
		Me.fraTime = New System.Windows.Forms.GroupBox()
		Me._panGovTime_1 = New FenneVik.Label3D()
		Me._panGovTime_0 = New FenneVik.Label3D()
		Me.fraVoltDisplay = New System.Windows.Forms.GroupBox()
		Me._optVoltDisplay_1 = New System.Windows.Forms.RadioButton()
		Me._optVoltDisplay_0 = New System.Windows.Forms.RadioButton()
		Me.lblPlantCount = New System.Windows.Forms.Label()
		Me.fraGenStatus = New System.Windows.Forms.GroupBox()
		Me.flxGrdGenStatus = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me._fraColorCode_1 = New System.Windows.Forms.GroupBox()
		Me.fraPlantCount = New System.Windows.Forms.GroupBox()
		Me._fraColorCode_0 = New System.Windows.Forms.GroupBox()
		Me._fraInstrument_4 = New System.Windows.Forms.GroupBox()
		Me.gau_4 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_4 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_2 = New System.Windows.Forms.GroupBox()
		Me.gau_2 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_2 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_1 = New System.Windows.Forms.GroupBox()
		Me.gau_1 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_1 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_5 = New System.Windows.Forms.GroupBox()
		Me.gau_5 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_5 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_6 = New System.Windows.Forms.GroupBox()
		Me.gau_6 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_6 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_0 = New System.Windows.Forms.GroupBox()
		Me.gau_0 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_0 = New C1.Win.C1Gauge.C1RadialGauge()
		Me._fraInstrument_3 = New System.Windows.Forms.GroupBox()
		Me.gau_3 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauInstrument_3 = New C1.Win.C1Gauge.C1RadialGauge()
		Me.fraState = New System.Windows.Forms.GroupBox()
		Me.FlxGrdStatus_State = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.fraSynchronize = New System.Windows.Forms.GroupBox()
		Me.gau_8 = New C1.Win.C1Gauge.C1Gauge()
		Me.gauGenerator = New C1.Win.C1Gauge.C1LinearGauge()
		Me.gauMains = New C1.Win.C1Gauge.C1LinearGauge()
		Me.CommunicationSet2 = New System.Windows.Forms.TabPage()
		Me.Communication = New System.Windows.Forms.TabPage()
		Me.State_overview = New System.Windows.Forms.TabPage()
		Me.FlxGrdState = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.Mode = New System.Windows.Forms.TabPage()
		Me.C1Sizer2 = New C1.Win.C1Sizer.C1Sizer()
		Me.Synchronisation = New System.Windows.Forms.TabPage()
		Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
		Me.tabTheseuState = New System.Windows.Forms.TabControl()
		Me.Load_Sharing = New System.Windows.Forms.TabPage()
		Me.fraPowerInkW = New System.Windows.Forms.Panel()
		Me.chkPowerInkW = New System.Windows.Forms.CheckBox()
		Me.C1Sizer3 = New C1.Win.C1Sizer.C1Sizer()
		Me.flxGrdGensShareXAchse2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me._fraGensShare_1 = New System.Windows.Forms.GroupBox()
		Me._ChrtGensShare_1 = New C1.Win.C1Chart.C1Chart()
		Me.flxGrdGensShareXAchse1 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me._fraGensShare_2 = New System.Windows.Forms.GroupBox()
		Me._ChrtGensShare_2 = New C1.Win.C1Chart.C1Chart()
		Me._fraGensShare_0 = New System.Windows.Forms.GroupBox()
		Me._ChrtGensShare_0 = New C1.Win.C1Chart.C1Chart()
		Me._fraGensShare_3 = New System.Windows.Forms.GroupBox()
		Me._ChrtGensShare_3 = New C1.Win.C1Chart.C1Chart()
		Me.fraCAN1or2 = New System.Windows.Forms.Panel()
		Me.cmdCAN2 = New System.Windows.Forms.Button()
		Me.cmdCAN1 = New System.Windows.Forms.Button()
		Me.fraLegendeShare = New System.Windows.Forms.Panel()
		Me._lblLegendeShare_3 = New System.Windows.Forms.Label()
		Me._lblLegendeShare_2 = New System.Windows.Forms.Label()
		Me._lblLegendeShare_1 = New System.Windows.Forms.Label()
		Me.sTooltip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
		Me.lblLegendeComm = New FenneVik.LabelArray()
		Me.lblLegendeShare = New FenneVik.LabelArray()
		Me.lblName = New FenneVik.LabelArray()
		Me.optVoltDisplay = New FenneVik.RadioButtonArray()
		Me.fraColorCode = New FenneVik.GroupBoxArray()
		Me.fraHeading = New FenneVik.GroupBoxArray()
		Me.fraInstrument = New FenneVik.GroupBoxArray()
		Me.fraLdSw = New FenneVik.GroupBoxArray()
		Me.fraProt = New FenneVik.GroupBoxArray()
		Me.fraStateLdSw = New FenneVik.PanelArray()
		Me.fraStateLdSwAll = New FenneVik.PanelArray()
		Me.fraStateProt = New FenneVik.PanelArray()
		Me.fraStateProtAll = New FenneVik.PanelArray()
		Me.imgLdSwValue = New FenneVik.PictureBoxArray()
		Me.C1GaugeArray = New FenneVik.C1GaugeArray()
		Me.panGovTime = New FenneVik.Label3DArray()
		Me.fraGensShare = New FenneVik.GroupBoxArray()
		Me.GensShareArray = New FenneVik.C1ChartArray()
		Me.fraPhase_0 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.fraPhase_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.fraDisplay.SuspendLayout()
		Me.fraLoadPhase.SuspendLayout()
		Me.fraTime.SuspendLayout()
		Me.fraVoltDisplay.SuspendLayout()
		Me.fraGenStatus.SuspendLayout()
		CType(Me.flxGrdGenStatus, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraColorCode_1.SuspendLayout()
		Me.fraPlantCount.SuspendLayout()
		Me._fraColorCode_0.SuspendLayout()
		Me._fraInstrument_4.SuspendLayout()
		CType(Me.gau_4, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_2.SuspendLayout()
		CType(Me.gau_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_1.SuspendLayout()
		CType(Me.gau_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_5.SuspendLayout()
		CType(Me.gau_5, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_6.SuspendLayout()
		CType(Me.gau_6, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_0.SuspendLayout()
		CType(Me.gau_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraInstrument_3.SuspendLayout()
		CType(Me.gau_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraState.SuspendLayout()
		CType(Me.FlxGrdStatus_State, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraSynchronize.SuspendLayout()
		CType(Me.gau_8, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Communication.SuspendLayout()
		Me.State_overview.SuspendLayout()
		CType(Me.FlxGrdState, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Mode.SuspendLayout()
		CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.C1Sizer2.SuspendLayout()
		Me.Synchronisation.SuspendLayout()
		CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.C1Sizer1.SuspendLayout()
		Me.tabTheseuState.SuspendLayout()
		Me.Load_Sharing.SuspendLayout()
		Me.fraPowerInkW.SuspendLayout()
		CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.C1Sizer3.SuspendLayout()
		CType(Me.flxGrdGensShareXAchse2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraGensShare_1.SuspendLayout()
		CType(Me._ChrtGensShare_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.flxGrdGensShareXAchse1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraGensShare_2.SuspendLayout()
		CType(Me._ChrtGensShare_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraGensShare_0.SuspendLayout()
		CType(Me._ChrtGensShare_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._fraGensShare_3.SuspendLayout()
		CType(Me._ChrtGensShare_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraCAN1or2.SuspendLayout()
		Me.fraLegendeShare.SuspendLayout()
		CType(Me.fraPhase_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.fraPhase_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_lblLegendeComm_0
		'
		Me._lblLegendeComm_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._lblLegendeComm_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeComm_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeComm_0, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeComm_0, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeComm_0, Nothing)
		Me._lblLegendeComm_0.Location = New System.Drawing.Point(7, 16)
		Me._lblLegendeComm_0.Name = "_lblLegendeComm_0"
		Me._lblLegendeComm_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeComm_0.Size = New System.Drawing.Size(144, 17)
		Me._lblLegendeComm_0.TabIndex = 56
		Me._lblLegendeComm_0.Text = "Online"
		Me._lblLegendeComm_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLegendeComm_1
		'
		Me._lblLegendeComm_1.BackColor = System.Drawing.Color.Red
		Me._lblLegendeComm_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeComm_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeComm_1, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeComm_1, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeComm_1, Nothing)
		Me._lblLegendeComm_1.Location = New System.Drawing.Point(7, 40)
		Me._lblLegendeComm_1.Name = "_lblLegendeComm_1"
		Me._lblLegendeComm_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeComm_1.Size = New System.Drawing.Size(144, 17)
		Me._lblLegendeComm_1.TabIndex = 57
		Me._lblLegendeComm_1.Text = "Offline"
		Me._lblLegendeComm_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLegendeComm_4
		'
		Me._lblLegendeComm_4.BackColor = System.Drawing.Color.Red
		Me._lblLegendeComm_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeComm_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeComm_4, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeComm_4, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeComm_4, Nothing)
		Me._lblLegendeComm_4.Location = New System.Drawing.Point(7, 64)
		Me._lblLegendeComm_4.Name = "_lblLegendeComm_4"
		Me._lblLegendeComm_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeComm_4.Size = New System.Drawing.Size(144, 17)
		Me._lblLegendeComm_4.TabIndex = 59
		Me._lblLegendeComm_4.Text = "Offline"
		Me._lblLegendeComm_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLegendeComm_3
		'
		Me._lblLegendeComm_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._lblLegendeComm_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeComm_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeComm_3, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeComm_3, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeComm_3, Nothing)
		Me._lblLegendeComm_3.Location = New System.Drawing.Point(7, 40)
		Me._lblLegendeComm_3.Name = "_lblLegendeComm_3"
		Me._lblLegendeComm_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeComm_3.Size = New System.Drawing.Size(144, 17)
		Me._lblLegendeComm_3.TabIndex = 60
		Me._lblLegendeComm_3.Text = "Online"
		Me._lblLegendeComm_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLegendeComm_2
		'
		Me._lblLegendeComm_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me._lblLegendeComm_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeComm_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeComm_2, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeComm_2, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeComm_2, Nothing)
		Me._lblLegendeComm_2.Location = New System.Drawing.Point(7, 16)
		Me._lblLegendeComm_2.Name = "_lblLegendeComm_2"
		Me._lblLegendeComm_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeComm_2.Size = New System.Drawing.Size(144, 17)
		Me._lblLegendeComm_2.TabIndex = 61
		Me._lblLegendeComm_2.Text = "Sleep"
		Me._lblLegendeComm_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'_lblLegendeShare_0
		'
		Me._lblLegendeShare_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblLegendeShare_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeShare_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblLegendeShare_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeShare_0, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeShare_0, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeShare_0, Nothing)
		Me._lblLegendeShare_0.Location = New System.Drawing.Point(0, 5)
		Me._lblLegendeShare_0.Name = "_lblLegendeShare_0"
		Me._lblLegendeShare_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeShare_0.Size = New System.Drawing.Size(124, 17)
		Me._lblLegendeShare_0.TabIndex = 52
		Me._lblLegendeShare_0.Text = "Color Codes:"
		'
		'fraDisplay
		'
		Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.fraDisplay.Controls.Add(Me.cmdClose)
		Me.fraDisplay.Controls.Add(Me.fraLoadPhase)
		Me.fraDisplay.Controls.Add(Me.fraTime)
		Me.fraDisplay.Controls.Add(Me.fraVoltDisplay)
		Me.fraDisplay.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraStateProtAll.SetIndex(Me.fraDisplay, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.fraDisplay, Nothing)
		Me.fraStateLdSw.SetIndex(Me.fraDisplay, Nothing)
		Me.fraStateProt.SetIndex(Me.fraDisplay, Nothing)
		Me.fraDisplay.Location = New System.Drawing.Point(0, 395)
		Me.fraDisplay.Name = "fraDisplay"
		Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDisplay.Size = New System.Drawing.Size(588, 75)
		Me.fraDisplay.TabIndex = 129
		Me.fraDisplay.Tag = "0"
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(495, 3)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(77, 21)
		Me.cmdClose.TabIndex = 255
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'fraLoadPhase
		'
		Me.fraLoadPhase.BackColor = System.Drawing.SystemColors.Control
		Me.fraLoadPhase.Controls.Add(Me.fraPhase_1)
		Me.fraLoadPhase.Controls.Add(Me.fraPhase_0)
		Me.fraLoadPhase.Controls.Add(Me.lblLdPhase)
		Me.fraLoadPhase.ForeColor = System.Drawing.Color.Black
		Me.fraInstrument.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraColorCode.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraProt.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraGensShare.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraHeading.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraLdSw.SetIndex(Me.fraLoadPhase, Nothing)
		Me.fraLoadPhase.Location = New System.Drawing.Point(105, 0)
		Me.fraLoadPhase.Name = "fraLoadPhase"
		Me.fraLoadPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLoadPhase.Size = New System.Drawing.Size(235, 69)
		Me.fraLoadPhase.TabIndex = 5
		Me.fraLoadPhase.TabStop = False
		Me.fraLoadPhase.Text = "Load-Phase"
		'
		'lblLdPhase
		'
		Me.lblLdPhase.AutoSize = True
		Me.lblLdPhase.BackColor = System.Drawing.SystemColors.Control
		Me.lblLdPhase.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLdPhase.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLdPhase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me.lblLdPhase, Nothing)
		Me.lblName.SetIndex(Me.lblLdPhase, Nothing)
		Me.lblLegendeComm.SetIndex(Me.lblLdPhase, Nothing)
		Me.lblLdPhase.Location = New System.Drawing.Point(67, 32)
		Me.lblLdPhase.Name = "lblLdPhase"
		Me.lblLdPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLdPhase.Size = New System.Drawing.Size(166, 15)
		Me.lblLdPhase.TabIndex = 6
		Me.lblLdPhase.Text = "Pas de régulation de charge"
		'
		'fraTime
		'
		Me.fraTime.BackColor = System.Drawing.SystemColors.Control
		Me.fraTime.Controls.Add(Me._panGovTime_1)
		Me.fraTime.Controls.Add(Me._panGovTime_0)
		Me.fraTime.ForeColor = System.Drawing.Color.Black
		Me.fraInstrument.SetIndex(Me.fraTime, Nothing)
		Me.fraColorCode.SetIndex(Me.fraTime, Nothing)
		Me.fraProt.SetIndex(Me.fraTime, Nothing)
		Me.fraGensShare.SetIndex(Me.fraTime, Nothing)
		Me.fraHeading.SetIndex(Me.fraTime, Nothing)
		Me.fraLdSw.SetIndex(Me.fraTime, Nothing)
		Me.fraTime.Location = New System.Drawing.Point(0, 0)
		Me.fraTime.Name = "fraTime"
		Me.fraTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTime.Size = New System.Drawing.Size(105, 69)
		Me.fraTime.TabIndex = 4
		Me.fraTime.TabStop = False
		Me.fraTime.Text = "Control unit clock"
		'
		'_panGovTime_1
		'
		Me._panGovTime_1.BackColor = System.Drawing.Color.Black
		Me._panGovTime_1.BorderSize = 2
		Me._panGovTime_1.BottomColor = System.Drawing.SystemColors.Control
		Me._panGovTime_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panGovTime_1.Caption = "RTC-time"
		Me._panGovTime_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._panGovTime_1.DrawGradient = False
		Me._panGovTime_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._panGovTime_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._panGovTime_1.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panGovTime_1.Location = New System.Drawing.Point(9, 41)
		Me._panGovTime_1.Name = "_panGovTime_1"
		Me._panGovTime_1.Roundness = 0
		Me._panGovTime_1.Size = New System.Drawing.Size(84, 20)
		Me._panGovTime_1.String_Alignment = System.Drawing.StringAlignment.Center
		Me._panGovTime_1.TabIndex = 129
		Me._panGovTime_1.TextColor = System.Drawing.Color.Gold
		Me._panGovTime_1.TopColor = System.Drawing.SystemColors.Window
		Me._panGovTime_1.TopEdgeColor = System.Drawing.Color.White
		'
		'_panGovTime_0
		'
		Me._panGovTime_0.BackColor = System.Drawing.Color.Black
		Me._panGovTime_0.BorderSize = 2
		Me._panGovTime_0.BottomColor = System.Drawing.SystemColors.Control
		Me._panGovTime_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
		Me._panGovTime_0.Caption = "RTC-time"
		Me._panGovTime_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._panGovTime_0.DrawGradient = False
		Me._panGovTime_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._panGovTime_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._panGovTime_0.Line_Alignment = System.Drawing.StringAlignment.Center
		Me._panGovTime_0.Location = New System.Drawing.Point(9, 19)
		Me._panGovTime_0.Name = "_panGovTime_0"
		Me._panGovTime_0.Roundness = 0
		Me._panGovTime_0.Size = New System.Drawing.Size(84, 20)
		Me._panGovTime_0.String_Alignment = System.Drawing.StringAlignment.Center
		Me._panGovTime_0.TabIndex = 128
		Me._panGovTime_0.TextColor = System.Drawing.Color.Gold
		Me._panGovTime_0.TopColor = System.Drawing.SystemColors.Window
		Me._panGovTime_0.TopEdgeColor = System.Drawing.Color.White
		'
		'fraVoltDisplay
		'
		Me.fraVoltDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.fraVoltDisplay.Controls.Add(Me._optVoltDisplay_1)
		Me.fraVoltDisplay.Controls.Add(Me._optVoltDisplay_0)
		Me.fraVoltDisplay.ForeColor = System.Drawing.Color.Black
		Me.fraInstrument.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraColorCode.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraProt.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraGensShare.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraHeading.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraLdSw.SetIndex(Me.fraVoltDisplay, Nothing)
		Me.fraVoltDisplay.Location = New System.Drawing.Point(344, 0)
		Me.fraVoltDisplay.Name = "fraVoltDisplay"
		Me.fraVoltDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraVoltDisplay.Size = New System.Drawing.Size(149, 69)
		Me.fraVoltDisplay.TabIndex = 1
		Me.fraVoltDisplay.TabStop = False
		Me.fraVoltDisplay.Text = "Voltage Display"
		'
		'_optVoltDisplay_1
		'
		Me._optVoltDisplay_1.BackColor = System.Drawing.SystemColors.Control
		Me._optVoltDisplay_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optVoltDisplay_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optVoltDisplay.SetIndex(Me._optVoltDisplay_1, Nothing)
		Me._optVoltDisplay_1.Location = New System.Drawing.Point(12, 46)
		Me._optVoltDisplay_1.Name = "_optVoltDisplay_1"
		Me._optVoltDisplay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optVoltDisplay_1.Size = New System.Drawing.Size(129, 19)
		Me._optVoltDisplay_1.TabIndex = 3
		Me._optVoltDisplay_1.TabStop = True
		Me._optVoltDisplay_1.Text = "Phase to Phase"
		Me._optVoltDisplay_1.UseVisualStyleBackColor = False
		'
		'_optVoltDisplay_0
		'
		Me._optVoltDisplay_0.BackColor = System.Drawing.SystemColors.Control
		Me._optVoltDisplay_0.Checked = True
		Me._optVoltDisplay_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optVoltDisplay_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optVoltDisplay.SetIndex(Me._optVoltDisplay_0, Nothing)
		Me._optVoltDisplay_0.Location = New System.Drawing.Point(12, 24)
		Me._optVoltDisplay_0.Name = "_optVoltDisplay_0"
		Me._optVoltDisplay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optVoltDisplay_0.Size = New System.Drawing.Size(133, 23)
		Me._optVoltDisplay_0.TabIndex = 2
		Me._optVoltDisplay_0.TabStop = True
		Me._optVoltDisplay_0.Text = "Phase to Neutral"
		Me._optVoltDisplay_0.UseVisualStyleBackColor = False
		'
		'lblPlantCount
		'
		Me.lblPlantCount.BackColor = System.Drawing.SystemColors.Control
		Me.lblPlantCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPlantCount.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPlantCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLegendeShare.SetIndex(Me.lblPlantCount, Nothing)
		Me.lblName.SetIndex(Me.lblPlantCount, Nothing)
		Me.lblLegendeComm.SetIndex(Me.lblPlantCount, Nothing)
		Me.lblPlantCount.Location = New System.Drawing.Point(40, 16)
		Me.lblPlantCount.Name = "lblPlantCount"
		Me.lblPlantCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPlantCount.Size = New System.Drawing.Size(81, 41)
		Me.lblPlantCount.TabIndex = 63
		Me.lblPlantCount.Text = "0"
		Me.lblPlantCount.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'fraGenStatus
		'
		Me.fraGenStatus.BackColor = System.Drawing.SystemColors.Control
		Me.fraGenStatus.Controls.Add(Me.flxGrdGenStatus)
		Me.fraGenStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraColorCode.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraProt.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraGensShare.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraHeading.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraLdSw.SetIndex(Me.fraGenStatus, Nothing)
		Me.fraGenStatus.Location = New System.Drawing.Point(1, 9)
		Me.fraGenStatus.Name = "fraGenStatus"
		Me.fraGenStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraGenStatus.Size = New System.Drawing.Size(415, 228)
		Me.fraGenStatus.TabIndex = 93
		Me.fraGenStatus.TabStop = False
		Me.fraGenStatus.Tag = "0"
		Me.fraGenStatus.Text = "Gen Status"
		'
		'flxGrdGenStatus
		'
		Me.flxGrdGenStatus.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flxGrdGenStatus.BackColor = System.Drawing.SystemColors.Control
		Me.flxGrdGenStatus.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
		Me.flxGrdGenStatus.ColumnInfo = resources.GetString("flxGrdGenStatus.ColumnInfo")
		Me.flxGrdGenStatus.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.flxGrdGenStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.flxGrdGenStatus.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.flxGrdGenStatus.Location = New System.Drawing.Point(2, 16)
		Me.flxGrdGenStatus.Name = "flxGrdGenStatus"
		Me.flxGrdGenStatus.Rows.Count = 4
		CType(Me.flxGrdGenStatus.Rows, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = 19
		Me.flxGrdGenStatus.Rows.Fixed = 0
		Me.flxGrdGenStatus.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.flxGrdGenStatus.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.flxGrdGenStatus.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
		Me.flxGrdGenStatus.Size = New System.Drawing.Size(406, 85)
		Me.flxGrdGenStatus.StyleInfo = resources.GetString("flxGrdGenStatus.StyleInfo")
		Me.flxGrdGenStatus.TabIndex = 130
		'
		'_fraColorCode_1
		'
		Me._fraColorCode_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraColorCode_1.Controls.Add(Me._lblLegendeComm_1)
		Me._fraColorCode_1.Controls.Add(Me._lblLegendeComm_0)
		Me._fraColorCode_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.SetIndex(Me._fraColorCode_1, Nothing)
		Me.fraColorCode.SetIndex(Me._fraColorCode_1, Nothing)
		Me.fraProt.SetIndex(Me._fraColorCode_1, Nothing)
		Me.fraGensShare.SetIndex(Me._fraColorCode_1, Nothing)
		Me.fraHeading.SetIndex(Me._fraColorCode_1, Nothing)
		Me.fraLdSw.SetIndex(Me._fraColorCode_1, Nothing)
		Me._fraColorCode_1.Location = New System.Drawing.Point(415, 77)
		Me._fraColorCode_1.Name = "_fraColorCode_1"
		Me._fraColorCode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraColorCode_1.Size = New System.Drawing.Size(158, 65)
		Me._fraColorCode_1.TabIndex = 55
		Me._fraColorCode_1.TabStop = False
		Me._fraColorCode_1.Text = "Color codes"
		'
		'fraPlantCount
		'
		Me.fraPlantCount.BackColor = System.Drawing.SystemColors.Control
		Me.fraPlantCount.Controls.Add(Me.lblPlantCount)
		Me.fraPlantCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraColorCode.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraProt.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraGensShare.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraHeading.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraLdSw.SetIndex(Me.fraPlantCount, Nothing)
		Me.fraPlantCount.Location = New System.Drawing.Point(416, 9)
		Me.fraPlantCount.Name = "fraPlantCount"
		Me.fraPlantCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPlantCount.Size = New System.Drawing.Size(158, 65)
		Me.fraPlantCount.TabIndex = 62
		Me.fraPlantCount.TabStop = False
		Me.fraPlantCount.Text = "Gens Sharing Load"
		'
		'_fraColorCode_0
		'
		Me._fraColorCode_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraColorCode_0.Controls.Add(Me._lblLegendeComm_2)
		Me._fraColorCode_0.Controls.Add(Me._lblLegendeComm_3)
		Me._fraColorCode_0.Controls.Add(Me._lblLegendeComm_4)
		Me._fraColorCode_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.SetIndex(Me._fraColorCode_0, Nothing)
		Me.fraColorCode.SetIndex(Me._fraColorCode_0, Nothing)
		Me.fraProt.SetIndex(Me._fraColorCode_0, Nothing)
		Me.fraGensShare.SetIndex(Me._fraColorCode_0, Nothing)
		Me.fraHeading.SetIndex(Me._fraColorCode_0, Nothing)
		Me.fraLdSw.SetIndex(Me._fraColorCode_0, Nothing)
		Me._fraColorCode_0.Location = New System.Drawing.Point(415, 148)
		Me._fraColorCode_0.Name = "_fraColorCode_0"
		Me._fraColorCode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraColorCode_0.Size = New System.Drawing.Size(158, 89)
		Me._fraColorCode_0.TabIndex = 58
		Me._fraColorCode_0.TabStop = False
		Me._fraColorCode_0.Text = "My node color codes"
		'
		'_fraInstrument_4
		'
		Me._fraInstrument_4.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_4.Controls.Add(Me.gau_4)
		Me.fraInstrument.SetIndex(Me._fraInstrument_4, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_4, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_4, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_4, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_4, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_4, Nothing)
		Me._fraInstrument_4.Location = New System.Drawing.Point(196, 4)
		Me._fraInstrument_4.Name = "_fraInstrument_4"
		Me._fraInstrument_4.Size = New System.Drawing.Size(188, 177)
		Me._fraInstrument_4.TabIndex = 1
		Me._fraInstrument_4.TabStop = False
		Me._fraInstrument_4.Text = "Line current"
		'
		'gau_4
		'
		Me.gau_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_4.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_4})
		Me.C1GaugeArray.SetIndex(Me.gau_4, Nothing)
		Me.gau_4.Location = New System.Drawing.Point(3, 16)
		Me.gau_4.Name = "gau_4"
		Me.gau_4.Size = New System.Drawing.Size(182, 158)
		Me.gau_4.TabIndex = 37
		Me.gau_4.ViewTag = CType(690269274432710841, Long)
		'
		'gauInstrument_4
		'
		Me.gauInstrument_4.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_4.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_4.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_4.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_4.Cap.Radius = 3.0R
		Me.gauInstrument_4.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_4.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_4.Cap.Shadow.Visible = True
		C1GaugeMarks1.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks1.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		C1GaugeMarks1.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks1.Interval = 1000.0R
		C1GaugeMarks1.Length = 11.0R
		C1GaugeMarks1.Location = 90.0R
		C1GaugeMarks1.Name = "LongMarks"
		C1GaugeMarks1.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks1.Width = 1.0R
		C1GaugeMarks2.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks2.Border.Color = System.Drawing.Color.White
		C1GaugeMarks2.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks2.Filling.Opacity = 0.5R
		C1GaugeMarks2.Interval = 250.0R
		C1GaugeMarks2.Length = 8.0R
		C1GaugeMarks2.Location = 95.0R
		C1GaugeMarks2.Name = "ShortMarks"
		C1GaugeMarks2.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks2.Width = 0.5R
		C1GaugeLabels1.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Near
		C1GaugeLabels1.Color = System.Drawing.Color.White
		C1GaugeLabels1.FontSize = 8.0R
		C1GaugeLabels1.Interval = 2000.0R
		C1GaugeLabels1.IsRotated = True
		C1GaugeLabels1.Location = 75.0R
		C1GaugeLabels1.Name = "TextMarks"
		C1GaugeLabels1.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange1.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange1.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange1.Location = 95.0R
		C1GaugeRange1.ViewTag = CType(1120691075984953394, Long)
		C1GaugeRange1.Width = 1.0R
		Me.gauInstrument_4.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks1, C1GaugeMarks2, C1GaugeLabels1, C1GaugeRange1})
		C1GaugeRectangle1.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle1.CenterPointX = 0.29R
		C1GaugeRectangle1.CenterPointY = 0.26R
		C1GaugeRectangle1.CornerRadius = 5.0R
		C1GaugeRectangle1.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle1.Height = -0.52R
		C1GaugeRectangle1.Width = -0.57R
		C1GaugeCaption1.CenterPointX = 0.05R
		C1GaugeCaption1.CenterPointY = 0.05R
		C1GaugeCaption1.Color = System.Drawing.Color.White
		C1GaugeCaption1.FontSize = 8.0R
		C1GaugeCaption1.Name = "Unit"
		C1GaugeCaption1.Text = "A"
		C1GaugeRectangle2.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle2.CenterPointX = 0.29R
		C1GaugeRectangle2.CenterPointY = 0.56R
		C1GaugeRectangle2.CornerRadius = 2.0R
		C1GaugeRectangle2.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle2.Height = -0.07R
		C1GaugeRectangle2.Name = "Button"
		C1GaugeRectangle2.Width = -0.57R
		C1GaugeCaption2.CenterPointX = 0.29R
		C1GaugeCaption2.CenterPointY = 0.56R
		C1GaugeCaption2.Color = System.Drawing.Color.White
		C1GaugeCaption2.FontSize = 8.0R
		C1GaugeCaption2.Name = "Value"
		C1GaugeCaption2.Text = "A"
		Me.gauInstrument_4.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle1, C1GaugeCaption1, C1GaugeRectangle2, C1GaugeCaption2})
		Me.gauInstrument_4.Maximum = 10000.0R
		Me.gauInstrument_4.Name = "gauInstrument_4"
		Me.gauInstrument_4.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_4.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_4.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_4.Pointer.Length = 85.0R
		Me.gauInstrument_4.Pointer.Offset = -5.0R
		Me.gauInstrument_4.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_4.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_4.Pointer.Shadow.Visible = True
		Me.gauInstrument_4.Pointer.Width = 1.0R
		Me.gauInstrument_4.PointerOriginX = 0.85R
		Me.gauInstrument_4.PointerOriginY = 0.85R
		Me.gauInstrument_4.Radius = 0.85R
		Me.gauInstrument_4.StartAngle = -90.0R
		Me.gauInstrument_4.SweepAngle = 90.0R
		Me.gauInstrument_4.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_4.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_4.Viewport.AspectRatio = 1.0R
		Me.gauInstrument_4.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_2
		'
		Me._fraInstrument_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_2.Controls.Add(Me.gau_2)
		Me.fraInstrument.SetIndex(Me._fraInstrument_2, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_2, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_2, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_2, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_2, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_2, Nothing)
		Me._fraInstrument_2.Location = New System.Drawing.Point(388, 4)
		Me._fraInstrument_2.Name = "_fraInstrument_2"
		Me._fraInstrument_2.Size = New System.Drawing.Size(188, 177)
		Me._fraInstrument_2.TabIndex = 1
		Me._fraInstrument_2.TabStop = False
		Me._fraInstrument_2.Text = "cos Phi"
		'
		'gau_2
		'
		Me.gau_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_2.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_2})
		Me.C1GaugeArray.SetIndex(Me.gau_2, Nothing)
		Me.gau_2.Location = New System.Drawing.Point(3, 16)
		Me.gau_2.Name = "gau_2"
		Me.gau_2.Size = New System.Drawing.Size(182, 158)
		Me.gau_2.TabIndex = 38
		Me.gau_2.ViewTag = CType(690269274432710841, Long)
		'
		'gauInstrument_2
		'
		Me.gauInstrument_2.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_2.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_2.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_2.Cap.Radius = 3.0R
		Me.gauInstrument_2.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_2.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_2.Cap.Shadow.Visible = True
		C1GaugeMarks3.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks3.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks3.Interval = 0.1R
		C1GaugeMarks3.Length = 11.0R
		C1GaugeMarks3.Location = 90.0R
		C1GaugeMarks3.Name = "LongMarks"
		C1GaugeMarks3.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks3.Width = 1.0R
		C1GaugeMarks4.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks4.Border.Color = System.Drawing.Color.White
		C1GaugeMarks4.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks4.Filling.Opacity = 0.5R
		C1GaugeMarks4.Interval = 0.02R
		C1GaugeMarks4.Length = 8.0R
		C1GaugeMarks4.Location = 95.0R
		C1GaugeMarks4.Name = "ShortMarks"
		C1GaugeMarks4.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks4.Width = 0.5R
		C1GaugeRange2.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange2.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange2.Location = 95.0R
		C1GaugeRange2.ViewTag = CType(1120409599958141267, Long)
		C1GaugeRange2.Width = 1.0R
		Me.gauInstrument_2.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks3, C1GaugeMarks4, C1GaugeRange2})
		C1GaugeRectangle3.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle3.CenterPointX = 0.29R
		C1GaugeRectangle3.CenterPointY = 0.26R
		C1GaugeRectangle3.CornerRadius = 5.0R
		C1GaugeRectangle3.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle3.Height = -0.52R
		C1GaugeRectangle3.Width = -0.57R
		C1GaugeCaption3.Alignment = System.Drawing.StringAlignment.Near
		C1GaugeCaption3.CenterPointX = 0.17R
		C1GaugeCaption3.Color = System.Drawing.Color.White
		C1GaugeCaption3.FontSize = 8.0R
		C1GaugeCaption4.CenterPointX = 0.48R
		C1GaugeCaption4.CenterPointY = 0.13R
		C1GaugeCaption4.Color = System.Drawing.Color.White
		C1GaugeCaption4.FontSize = 8.0R
		C1GaugeCaption5.CenterPointX = 0.23R
		C1GaugeCaption5.CenterPointY = 0.23R
		C1GaugeCaption5.Color = System.Drawing.Color.White
		C1GaugeCaption5.FontSize = 8.0R
		C1GaugeCaption6.CenterPointX = 0.29R
		C1GaugeCaption6.CenterPointY = 0.2R
		C1GaugeCaption6.Color = System.Drawing.Color.White
		C1GaugeCaption6.FontSize = 8.0R
		C1GaugeCaption7.CenterPointX = 0.2R
		C1GaugeCaption7.CenterPointY = 0.28R
		C1GaugeCaption7.Color = System.Drawing.Color.White
		C1GaugeCaption7.FontSize = 8.0R
		C1GaugeRectangle4.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle4.CenterPointX = 0.29R
		C1GaugeRectangle4.CenterPointY = 0.56R
		C1GaugeRectangle4.CornerRadius = 2.0R
		C1GaugeRectangle4.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle4.Height = -0.07R
		C1GaugeRectangle4.Name = "Button"
		C1GaugeRectangle4.Width = -0.57R
		C1GaugeCaption8.CenterPointX = 0.29R
		C1GaugeCaption8.CenterPointY = 0.56R
		C1GaugeCaption8.Color = System.Drawing.Color.White
		C1GaugeCaption8.FontSize = 8.0R
		C1GaugeCaption8.Name = "Value"
		C1GaugeCaption8.Text = "LG"
		Me.gauInstrument_2.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle3, C1GaugeCaption3, C1GaugeCaption4, C1GaugeCaption5, C1GaugeCaption6, C1GaugeCaption7, C1GaugeRectangle4, C1GaugeCaption8})
		Me.gauInstrument_2.Maximum = 0.5R
		Me.gauInstrument_2.Minimum = -0.5R
		Me.gauInstrument_2.Name = "gauInstrument_2"
		Me.gauInstrument_2.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_2.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_2.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_2.Pointer.Length = 85.0R
		Me.gauInstrument_2.Pointer.Offset = -5.0R
		Me.gauInstrument_2.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_2.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_2.Pointer.Shadow.Visible = True
		Me.gauInstrument_2.Pointer.Value = 85.0R
		Me.gauInstrument_2.Pointer.Width = 1.0R
		Me.gauInstrument_2.PointerOriginX = 0.85R
		Me.gauInstrument_2.PointerOriginY = 0.85R
		Me.gauInstrument_2.Radius = 0.85R
		Me.gauInstrument_2.StartAngle = -90.0R
		Me.gauInstrument_2.SweepAngle = 90.0R
		Me.gauInstrument_2.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_2.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_2.Viewport.AspectRatio = 1.0R
		Me.gauInstrument_2.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_1
		'
		Me._fraInstrument_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_1.Controls.Add(Me.gau_1)
		Me.fraInstrument.SetIndex(Me._fraInstrument_1, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_1, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_1, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_1, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_1, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_1, Nothing)
		Me._fraInstrument_1.Location = New System.Drawing.Point(4, 185)
		Me._fraInstrument_1.Name = "_fraInstrument_1"
		Me._fraInstrument_1.Size = New System.Drawing.Size(188, 167)
		Me._fraInstrument_1.TabIndex = 2
		Me._fraInstrument_1.TabStop = False
		Me._fraInstrument_1.Text = "Effective Power"
		'
		'gau_1
		'
		Me.gau_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_1.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_1})
		Me.C1GaugeArray.SetIndex(Me.gau_1, Nothing)
		Me.gau_1.Location = New System.Drawing.Point(3, 16)
		Me.gau_1.Name = "gau_1"
		Me.gau_1.Size = New System.Drawing.Size(182, 148)
		Me.gau_1.TabIndex = 80
		Me.gau_1.ViewTag = CType(1002174750061725140, Long)
		'
		'gauInstrument_1
		'
		Me.gauInstrument_1.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_1.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_1.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_1.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_1.Cap.Radius = 5.0R
		Me.gauInstrument_1.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_1.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_1.Cap.Shadow.Visible = True
		C1GaugeMarks5.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks5.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks5.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks5.Interval = 10000.0R
		C1GaugeMarks5.Length = 13.0R
		C1GaugeMarks5.Location = 95.0R
		C1GaugeMarks5.Name = "LongMarks"
		C1GaugeMarks5.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks5.Width = 1.0R
		C1GaugeMarks6.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks6.Border.Color = System.Drawing.Color.White
		C1GaugeMarks6.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks6.Filling.Opacity = 0.5R
		C1GaugeMarks6.Interval = 2000.0R
		C1GaugeMarks6.Length = 8.0R
		C1GaugeMarks6.Location = 95.0R
		C1GaugeMarks6.Name = "ShortMarks"
		C1GaugeMarks6.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks6.Width = 0.5R
		C1GaugeLabels2.Color = System.Drawing.Color.White
		C1GaugeLabels2.FontSize = 12.0R
		C1GaugeLabels2.Interval = 10000.0R
		C1GaugeLabels2.Name = "TextMarks"
		C1GaugeLabels2.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange3.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange3.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange3.Location = 95.0R
		C1GaugeRange3.ViewTag = CType(1121254151054400980, Long)
		C1GaugeRange3.Width = 1.0R
		Me.gauInstrument_1.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks5, C1GaugeMarks6, C1GaugeLabels2, C1GaugeRange3})
		C1GaugeRectangle5.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle5.CenterPointY = 0.25R
		C1GaugeRectangle5.CornerRadius = 5.0R
		C1GaugeRectangle5.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle5.Height = -0.6R
		C1GaugeCaption9.CenterPointX = 0.1R
		C1GaugeCaption9.CenterPointY = 0.01R
		C1GaugeCaption9.Color = System.Drawing.Color.White
		C1GaugeCaption9.FontSize = 12.0R
		C1GaugeCaption9.Name = "Unit"
		C1GaugeCaption9.Text = "kW"
		C1GaugeRectangle6.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle6.CenterPointY = 0.61R
		C1GaugeRectangle6.CornerRadius = 2.0R
		C1GaugeRectangle6.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle6.Height = -0.1R
		C1GaugeRectangle6.Name = "Button"
		C1GaugeCaption10.CenterPointY = 0.61R
		C1GaugeCaption10.Color = System.Drawing.Color.White
		C1GaugeCaption10.FontSize = 14.0R
		C1GaugeCaption10.Name = "Value"
		C1GaugeCaption10.Text = "kW"
		Me.gauInstrument_1.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle5, C1GaugeCaption9, C1GaugeRectangle6, C1GaugeCaption10})
		Me.gauInstrument_1.Maximum = 30000.0R
		Me.gauInstrument_1.Minimum = -30000.0R
		Me.gauInstrument_1.Name = "gauInstrument_1"
		Me.gauInstrument_1.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_1.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_1.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_1.Pointer.Length = 85.0R
		Me.gauInstrument_1.Pointer.Offset = -5.0R
		Me.gauInstrument_1.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_1.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_1.Pointer.Shadow.Visible = True
		Me.gauInstrument_1.Pointer.Value = 88.0R
		Me.gauInstrument_1.Pointer.Width = 2.0R
		Me.gauInstrument_1.PointerOriginY = 0.8R
		Me.gauInstrument_1.Radius = 0.8R
		Me.gauInstrument_1.StartAngle = -90.0R
		Me.gauInstrument_1.SweepAngle = 180.0R
		Me.gauInstrument_1.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_1.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_1.Viewport.AspectRatio = 1.65R
		Me.gauInstrument_1.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_5
		'
		Me._fraInstrument_5.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_5.Controls.Add(Me.gau_5)
		Me.fraInstrument.SetIndex(Me._fraInstrument_5, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_5, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_5, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_5, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_5, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_5, Nothing)
		Me._fraInstrument_5.Location = New System.Drawing.Point(196, 185)
		Me._fraInstrument_5.Name = "_fraInstrument_5"
		Me._fraInstrument_5.Size = New System.Drawing.Size(188, 167)
		Me._fraInstrument_5.TabIndex = 2
		Me._fraInstrument_5.TabStop = False
		Me._fraInstrument_5.Text = "Reactive Power"
		'
		'gau_5
		'
		Me.gau_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_5.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_5})
		Me.C1GaugeArray.SetIndex(Me.gau_5, Nothing)
		Me.gau_5.Location = New System.Drawing.Point(3, 16)
		Me.gau_5.Name = "gau_5"
		Me.gau_5.Size = New System.Drawing.Size(182, 148)
		Me.gau_5.TabIndex = 81
		Me.gau_5.ViewTag = CType(1002174750061725140, Long)
		'
		'gauInstrument_5
		'
		Me.gauInstrument_5.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_5.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_5.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_5.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_5.Cap.Radius = 5.0R
		Me.gauInstrument_5.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_5.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_5.Cap.Shadow.Visible = True
		C1GaugeMarks7.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks7.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks7.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks7.Interval = 10000.0R
		C1GaugeMarks7.Length = 13.0R
		C1GaugeMarks7.Location = 95.0R
		C1GaugeMarks7.Name = "LongMarks"
		C1GaugeMarks7.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks7.Width = 1.0R
		C1GaugeMarks8.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks8.Border.Color = System.Drawing.Color.White
		C1GaugeMarks8.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks8.Filling.Opacity = 0.5R
		C1GaugeMarks8.Interval = 2000.0R
		C1GaugeMarks8.Length = 8.0R
		C1GaugeMarks8.Location = 95.0R
		C1GaugeMarks8.Name = "ShortMarks"
		C1GaugeMarks8.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks8.Width = 0.5R
		C1GaugeLabels3.Color = System.Drawing.Color.White
		C1GaugeLabels3.FontSize = 12.0R
		C1GaugeLabels3.Interval = 10000.0R
		C1GaugeLabels3.Name = "TextMarks"
		C1GaugeLabels3.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange4.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange4.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange4.Location = 95.0R
		C1GaugeRange4.ViewTag = CType(1120972667391578164, Long)
		C1GaugeRange4.Width = 1.0R
		Me.gauInstrument_5.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks7, C1GaugeMarks8, C1GaugeLabels3, C1GaugeRange4})
		C1GaugeRectangle7.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle7.CenterPointY = 0.25R
		C1GaugeRectangle7.CornerRadius = 5.0R
		C1GaugeRectangle7.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle7.Height = -0.6R
		C1GaugeCaption11.CenterPointX = 0.1R
		C1GaugeCaption11.CenterPointY = 0.01R
		C1GaugeCaption11.Color = System.Drawing.Color.White
		C1GaugeCaption11.FontSize = 12.0R
		C1GaugeCaption11.Name = "Unit"
		C1GaugeCaption11.Text = "kW"
		C1GaugeRectangle8.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle8.CenterPointY = 0.61R
		C1GaugeRectangle8.CornerRadius = 2.0R
		C1GaugeRectangle8.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle8.Height = -0.1R
		C1GaugeRectangle8.Name = "Button"
		C1GaugeCaption12.CenterPointY = 0.61R
		C1GaugeCaption12.Color = System.Drawing.Color.White
		C1GaugeCaption12.FontSize = 14.0R
		C1GaugeCaption12.Name = "Value"
		C1GaugeCaption12.Text = "kW"
		Me.gauInstrument_5.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle7, C1GaugeCaption11, C1GaugeRectangle8, C1GaugeCaption12})
		Me.gauInstrument_5.Maximum = 30000.0R
		Me.gauInstrument_5.Minimum = -30000.0R
		Me.gauInstrument_5.Name = "gauInstrument_5"
		Me.gauInstrument_5.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_5.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_5.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_5.Pointer.Length = 85.0R
		Me.gauInstrument_5.Pointer.Offset = -5.0R
		Me.gauInstrument_5.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_5.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_5.Pointer.Shadow.Visible = True
		Me.gauInstrument_5.Pointer.Value = 88.0R
		Me.gauInstrument_5.Pointer.Width = 2.0R
		Me.gauInstrument_5.PointerOriginY = 0.8R
		Me.gauInstrument_5.Radius = 0.8R
		Me.gauInstrument_5.StartAngle = -90.0R
		Me.gauInstrument_5.SweepAngle = 180.0R
		Me.gauInstrument_5.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_5.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_5.Viewport.AspectRatio = 1.65R
		Me.gauInstrument_5.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_6
		'
		Me._fraInstrument_6.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_6.Controls.Add(Me.gau_6)
		Me.fraInstrument.SetIndex(Me._fraInstrument_6, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_6, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_6, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_6, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_6, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_6, Nothing)
		Me._fraInstrument_6.Location = New System.Drawing.Point(4, 4)
		Me._fraInstrument_6.Name = "_fraInstrument_6"
		Me._fraInstrument_6.Size = New System.Drawing.Size(188, 177)
		Me._fraInstrument_6.TabIndex = 0
		Me._fraInstrument_6.TabStop = False
		Me._fraInstrument_6.Text = "Generator Voltage"
		'
		'gau_6
		'
		Me.gau_6.BackColor = System.Drawing.SystemColors.Control
		Me.gau_6.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_6.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_6})
		Me.C1GaugeArray.SetIndex(Me.gau_6, Nothing)
		Me.gau_6.Location = New System.Drawing.Point(3, 16)
		Me.gau_6.Name = "gau_6"
		Me.gau_6.Size = New System.Drawing.Size(182, 158)
		Me.gau_6.TabIndex = 36
		Me.gau_6.ViewTag = CType(690269274432710841, Long)
		'
		'gauInstrument_6
		'
		Me.gauInstrument_6.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_6.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_6.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_6.Cap.Filling.Color2 = System.Drawing.Color.Silver
		Me.gauInstrument_6.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_6.Cap.Radius = 3.0R
		Me.gauInstrument_6.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_6.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_6.Cap.Shadow.Visible = True
		C1GaugeMarks9.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks9.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks9.Interval = 10000.0R
		C1GaugeMarks9.Length = 11.0R
		C1GaugeMarks9.Location = 90.0R
		C1GaugeMarks9.Name = "LongMarks"
		C1GaugeMarks9.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks9.Width = 1.0R
		C1GaugeMarks10.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks10.Border.Color = System.Drawing.Color.White
		C1GaugeMarks10.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks10.Filling.Opacity = 0.5R
		C1GaugeMarks10.Interval = 1000.0R
		C1GaugeMarks10.Length = 8.0R
		C1GaugeMarks10.Location = 95.0R
		C1GaugeMarks10.Name = "ShortMarks"
		C1GaugeMarks10.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks10.Width = 0.5R
		C1GaugeLabels4.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Near
		C1GaugeLabels4.Color = System.Drawing.Color.White
		C1GaugeLabels4.FontSize = 8.0R
		C1GaugeLabels4.Interval = 20000.0R
		C1GaugeLabels4.IsRotated = True
		C1GaugeLabels4.Location = 75.0R
		C1GaugeLabels4.Name = "TextMarks"
		C1GaugeLabels4.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange5.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeRange5.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange5.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange5.Location = 95.0R
		C1GaugeRange5.ViewTag = CType(662730569924297591, Long)
		C1GaugeRange5.Width = 1.0R
		Me.gauInstrument_6.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks9, C1GaugeMarks10, C1GaugeLabels4, C1GaugeRange5})
		C1GaugeRectangle9.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle9.CenterPointX = 0.29R
		C1GaugeRectangle9.CenterPointY = 0.26R
		C1GaugeRectangle9.CornerRadius = 5.0R
		C1GaugeRectangle9.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle9.Height = -0.52R
		C1GaugeRectangle9.Width = -0.57R
		C1GaugeCaption13.CenterPointX = 0.1R
		C1GaugeCaption13.CenterPointY = 0.05R
		C1GaugeCaption13.Color = System.Drawing.Color.White
		C1GaugeCaption13.FontSize = 8.0R
		C1GaugeCaption13.Name = "Unit"
		C1GaugeCaption13.Text = "V(Ph-Ph)"
		C1GaugeRectangle10.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle10.CenterPointX = 0.29R
		C1GaugeRectangle10.CenterPointY = 0.56R
		C1GaugeRectangle10.CornerRadius = 2.0R
		C1GaugeRectangle10.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle10.Height = -0.07R
		C1GaugeRectangle10.Name = "Button"
		C1GaugeRectangle10.Width = -0.57R
		C1GaugeCaption14.CenterPointX = 0.29R
		C1GaugeCaption14.CenterPointY = 0.56R
		C1GaugeCaption14.Color = System.Drawing.Color.White
		C1GaugeCaption14.FontSize = 8.0R
		C1GaugeCaption14.Name = "Value"
		C1GaugeCaption14.Text = "V"
		Me.gauInstrument_6.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle9, C1GaugeCaption13, C1GaugeRectangle10, C1GaugeCaption14})
		Me.gauInstrument_6.Maximum = 60000.0R
		Me.gauInstrument_6.Name = "gauInstrument_6"
		Me.gauInstrument_6.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_6.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_6.Pointer.Filling.Color2 = System.Drawing.Color.Transparent
		Me.gauInstrument_6.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_6.Pointer.Length = 85.0R
		Me.gauInstrument_6.Pointer.Offset = -5.0R
		Me.gauInstrument_6.Pointer.Offset2 = 0.0R
		Me.gauInstrument_6.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_6.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_6.Pointer.Shadow.Visible = True
		Me.gauInstrument_6.Pointer.Value = 100.0R
		Me.gauInstrument_6.Pointer.Width = 1.0R
		Me.gauInstrument_6.PointerOriginX = 0.85R
		Me.gauInstrument_6.PointerOriginY = 0.85R
		Me.gauInstrument_6.Radius = 0.85R
		Me.gauInstrument_6.StartAngle = -90.0R
		Me.gauInstrument_6.SweepAngle = 90.0R
		Me.gauInstrument_6.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_6.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_6.Viewport.AspectRatio = 1.0R
		Me.gauInstrument_6.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_0
		'
		Me._fraInstrument_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_0.Controls.Add(Me.gau_0)
		Me.fraInstrument.SetIndex(Me._fraInstrument_0, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_0, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_0, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_0, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_0, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_0, Nothing)
		Me._fraInstrument_0.Location = New System.Drawing.Point(196, 4)
		Me._fraInstrument_0.Name = "_fraInstrument_0"
		Me._fraInstrument_0.Size = New System.Drawing.Size(188, 177)
		Me._fraInstrument_0.TabIndex = 1
		Me._fraInstrument_0.TabStop = False
		Me._fraInstrument_0.Text = " Synchronoscope"
		'
		'gau_0
		'
		Me.gau_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_0.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_0})
		Me.C1GaugeArray.SetIndex(Me.gau_0, Nothing)
		Me.gau_0.Location = New System.Drawing.Point(3, 16)
		Me.gau_0.Name = "gau_0"
		Me.gau_0.Size = New System.Drawing.Size(182, 158)
		Me.gau_0.TabIndex = 35
		Me.gau_0.ViewTag = CType(687454484749853058, Long)
		'
		'gauInstrument_0
		'
		Me.gauInstrument_0.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_0.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_0.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_0.Cap.Radius = 5.0R
		Me.gauInstrument_0.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_0.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_0.Cap.Shadow.Visible = True
		C1GaugeRange6.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeRange6.Border.Color = System.Drawing.Color.White
		C1GaugeRange6.Filling.Color = System.Drawing.Color.White
		C1GaugeRange6.From = -5.0R
		C1GaugeRange6.Location = 65.0R
		C1GaugeRange6.To = 5.0R
		C1GaugeRange6.ViewTag = CType(645278297344389862, Long)
		C1GaugeRange6.Width = 60.0R
		C1GaugeRange6.Width2 = 60.0R
		C1GaugeMarks11.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks11.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks11.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks11.Interval = 20.0R
		C1GaugeMarks11.Length = 15.0R
		C1GaugeMarks11.Location = 95.0R
		C1GaugeMarks11.Name = "LongMarks"
		C1GaugeMarks11.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks11.Width = 1.5R
		C1GaugeMarks12.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks12.Border.Color = System.Drawing.Color.White
		C1GaugeMarks12.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks12.Filling.Opacity = 0.5R
		C1GaugeMarks12.Interval = 2.0R
		C1GaugeMarks12.Length = 8.0R
		C1GaugeMarks12.Location = 95.0R
		C1GaugeMarks12.Name = "ShortMarks"
		C1GaugeMarks12.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks12.Width = 0.5R
		C1GaugeLabels5.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeLabels5.AllowFlip = True
		C1GaugeLabels5.Color = System.Drawing.Color.White
		C1GaugeLabels5.FontSize = 12.0R
		C1GaugeLabels5.Interval = 20.0R
		C1GaugeLabels5.IsRotated = True
		C1GaugeLabels5.Location = 80.0R
		C1GaugeLabels5.Name = "TextMarks"
		C1GaugeLabels5.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange7.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange7.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange7.Location = 95.0R
		C1GaugeRange7.ViewTag = CType(1104927857442847782, Long)
		C1GaugeRange7.Width = 1.0R
		Me.gauInstrument_0.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeRange6, C1GaugeMarks11, C1GaugeMarks12, C1GaugeLabels5, C1GaugeRange7})
		C1GaugeEllipse1.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		C1GaugeEllipse1.Filling.BrushType = C1.Win.C1Gauge.C1GaugeBrushType.Gradient
		C1GaugeEllipse1.Filling.Color = System.Drawing.Color.White
		C1GaugeEllipse1.Filling.Color2 = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(240, Byte), Integer))
		C1GaugeEllipse1.Gradient.CenterPointX = 0.8R
		C1GaugeEllipse1.Gradient.CenterPointY = 0.8R
		C1GaugeEllipse1.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromBottomRight
		C1GaugeEllipse1.Height = -0.98R
		C1GaugeEllipse1.HitTestable = False
		C1GaugeEllipse1.Width = -0.98R
		C1GaugeRectangle11.CornerRadius = 5.0R
		C1GaugeRectangle11.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeCaption15.CenterPointX = 0.1R
		C1GaugeCaption15.CenterPointY = 0.05R
		C1GaugeCaption15.Color = System.Drawing.Color.White
		C1GaugeCaption15.FontSize = 16.0R
		C1GaugeCaption15.Name = "Unit"
		C1GaugeCaption15.Text = "°el"
		Me.gauInstrument_0.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeEllipse1, C1GaugeRectangle11, C1GaugeCaption15})
		Me.gauInstrument_0.IsReversed = True
		Me.gauInstrument_0.Maximum = 180.0R
		Me.gauInstrument_0.Minimum = -180.0R
		Me.gauInstrument_0.Name = "gauInstrument_0"
		Me.gauInstrument_0.Pointer.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_0.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_0.Pointer.Length = 85.0R
		Me.gauInstrument_0.Pointer.Offset = -10.0R
		Me.gauInstrument_0.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_0.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_0.Pointer.Shadow.Visible = True
		Me.gauInstrument_0.Pointer.Value = 75.0R
		Me.gauInstrument_0.Pointer.Width = 3.0R
		Me.gauInstrument_0.Radius = 0.49R
		Me.gauInstrument_0.StartAngle = 179.0R
		Me.gauInstrument_0.SweepAngle = 361.0R
		Me.gauInstrument_0.ViewTag = CType(639930353501108013, Long)
		'
		'_fraInstrument_3
		'
		Me._fraInstrument_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraInstrument_3.Controls.Add(Me.gau_3)
		Me.fraInstrument.SetIndex(Me._fraInstrument_3, Nothing)
		Me.fraColorCode.SetIndex(Me._fraInstrument_3, Nothing)
		Me.fraProt.SetIndex(Me._fraInstrument_3, Nothing)
		Me.fraGensShare.SetIndex(Me._fraInstrument_3, Nothing)
		Me.fraHeading.SetIndex(Me._fraInstrument_3, Nothing)
		Me.fraLdSw.SetIndex(Me._fraInstrument_3, Nothing)
		Me._fraInstrument_3.Location = New System.Drawing.Point(388, 4)
		Me._fraInstrument_3.Name = "_fraInstrument_3"
		Me._fraInstrument_3.Size = New System.Drawing.Size(188, 177)
		Me._fraInstrument_3.TabIndex = 1
		Me._fraInstrument_3.TabStop = False
		Me._fraInstrument_3.Text = " Bus Bar Voltage"
		'
		'gau_3
		'
		Me.gau_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_3.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauInstrument_3})
		Me.C1GaugeArray.SetIndex(Me.gau_3, Nothing)
		Me.gau_3.Location = New System.Drawing.Point(3, 16)
		Me.gau_3.Name = "gau_3"
		Me.gau_3.Size = New System.Drawing.Size(182, 158)
		Me.gau_3.TabIndex = 36
		Me.gau_3.ViewTag = CType(690269274432710841, Long)
		'
		'gauInstrument_3
		'
		Me.gauInstrument_3.Cap.Border.Color = System.Drawing.Color.Silver
		Me.gauInstrument_3.Cap.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		Me.gauInstrument_3.Cap.Filling.Color = System.Drawing.Color.Silver
		Me.gauInstrument_3.Cap.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.Down
		Me.gauInstrument_3.Cap.Radius = 3.0R
		Me.gauInstrument_3.Cap.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_3.Cap.Shadow.Opacity = 0.15R
		Me.gauInstrument_3.Cap.Shadow.Visible = True
		C1GaugeMarks13.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks13.Border.LineStyle = C1.Win.C1Gauge.C1GaugeBorderStyle.None
		C1GaugeMarks13.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks13.Interval = 10000.0R
		C1GaugeMarks13.Length = 11.0R
		C1GaugeMarks13.Location = 90.0R
		C1GaugeMarks13.Name = "LongMarks"
		C1GaugeMarks13.ViewTag = CType(647248702895735084, Long)
		C1GaugeMarks13.Width = 1.0R
		C1GaugeMarks14.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Center
		C1GaugeMarks14.Border.Color = System.Drawing.Color.White
		C1GaugeMarks14.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks14.Filling.Opacity = 0.5R
		C1GaugeMarks14.Interval = 1000.0R
		C1GaugeMarks14.Length = 8.0R
		C1GaugeMarks14.Location = 95.0R
		C1GaugeMarks14.Name = "ShortMarks"
		C1GaugeMarks14.ViewTag = CType(647811652849166397, Long)
		C1GaugeMarks14.Width = 0.5R
		C1GaugeLabels6.Alignment = C1.Win.C1Gauge.C1GaugeAlignment.Near
		C1GaugeLabels6.Color = System.Drawing.Color.White
		C1GaugeLabels6.FontSize = 8.0R
		C1GaugeLabels6.Interval = 20000.0R
		C1GaugeLabels6.IsRotated = True
		C1GaugeLabels6.Location = 75.0R
		C1GaugeLabels6.Name = "TextMarks"
		C1GaugeLabels6.ViewTag = CType(648374602802587709, Long)
		C1GaugeRange8.Border.Color = System.Drawing.Color.Yellow
		C1GaugeRange8.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeRange8.Location = 95.0R
		C1GaugeRange8.ViewTag = CType(1113935634376739784, Long)
		C1GaugeRange8.Width = 1.0R
		Me.gauInstrument_3.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeMarks13, C1GaugeMarks14, C1GaugeLabels6, C1GaugeRange8})
		C1GaugeRectangle12.CenterPointX = 0.29R
		C1GaugeRectangle12.CenterPointY = 0.26R
		C1GaugeRectangle12.CornerRadius = 5.0R
		C1GaugeRectangle12.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle12.Height = -0.52R
		C1GaugeRectangle12.Width = -0.57R
		C1GaugeCaption16.CenterPointX = 0.1R
		C1GaugeCaption16.CenterPointY = 0.05R
		C1GaugeCaption16.Color = System.Drawing.Color.White
		C1GaugeCaption16.FontSize = 8.0R
		C1GaugeCaption16.Name = "Unit"
		C1GaugeCaption16.Text = "V(Ph-Ph)"
		C1GaugeRectangle13.Border.Color = System.Drawing.Color.White
		C1GaugeRectangle13.CenterPointX = 0.29R
		C1GaugeRectangle13.CenterPointY = 0.56R
		C1GaugeRectangle13.CornerRadius = 2.0R
		C1GaugeRectangle13.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle13.Height = -0.07R
		C1GaugeRectangle13.Name = "Button"
		C1GaugeRectangle13.Width = -0.57R
		C1GaugeCaption17.CenterPointX = 0.29R
		C1GaugeCaption17.CenterPointY = 0.56R
		C1GaugeCaption17.Color = System.Drawing.Color.White
		C1GaugeCaption17.FontSize = 8.0R
		C1GaugeCaption17.Name = "Value"
		C1GaugeCaption17.Text = "V"
		Me.gauInstrument_3.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle12, C1GaugeCaption16, C1GaugeRectangle13, C1GaugeCaption17})
		Me.gauInstrument_3.Maximum = 60000.0R
		Me.gauInstrument_3.Name = "gauInstrument_3"
		Me.gauInstrument_3.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_3.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauInstrument_3.Pointer.Gradient.Direction = C1.Win.C1Gauge.C1GaugeGradientDirection.FromCenter
		Me.gauInstrument_3.Pointer.Length = 85.0R
		Me.gauInstrument_3.Pointer.Offset = -5.0R
		Me.gauInstrument_3.Pointer.Shadow.Color = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
		Me.gauInstrument_3.Pointer.Shadow.Opacity = 0.15R
		Me.gauInstrument_3.Pointer.Shadow.Visible = True
		Me.gauInstrument_3.Pointer.Value = 88.0R
		Me.gauInstrument_3.Pointer.Width = 1.0R
		Me.gauInstrument_3.PointerOriginX = 0.85R
		Me.gauInstrument_3.PointerOriginY = 0.85R
		Me.gauInstrument_3.Radius = 0.85R
		Me.gauInstrument_3.StartAngle = -90.0R
		Me.gauInstrument_3.SweepAngle = 90.0R
		Me.gauInstrument_3.Viewport.AspectPinX = 0.5R
		Me.gauInstrument_3.Viewport.AspectPinY = 0.5R
		Me.gauInstrument_3.Viewport.AspectRatio = 1.0R
		Me.gauInstrument_3.ViewTag = CType(639930353501108013, Long)
		'
		'fraState
		'
		Me.fraState.BackColor = System.Drawing.SystemColors.Control
		Me.fraState.Controls.Add(Me.FlxGrdStatus_State)
		Me.fraState.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.SetIndex(Me.fraState, Nothing)
		Me.fraColorCode.SetIndex(Me.fraState, Nothing)
		Me.fraProt.SetIndex(Me.fraState, Nothing)
		Me.fraGensShare.SetIndex(Me.fraState, Nothing)
		Me.fraHeading.SetIndex(Me.fraState, Nothing)
		Me.fraLdSw.SetIndex(Me.fraState, Nothing)
		Me.fraState.Location = New System.Drawing.Point(388, 185)
		Me.fraState.Name = "fraState"
		Me.fraState.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraState.Size = New System.Drawing.Size(188, 167)
		Me.fraState.TabIndex = 78
		Me.fraState.TabStop = False
		Me.fraState.Tag = "0"
		Me.fraState.Text = "Status"
		'
		'FlxGrdStatus_State
		'
		Me.FlxGrdStatus_State.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
		Me.FlxGrdStatus_State.ColumnInfo = resources.GetString("FlxGrdStatus_State.ColumnInfo")
		Me.FlxGrdStatus_State.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FlxGrdStatus_State.ExtendLastCol = True
		Me.FlxGrdStatus_State.Location = New System.Drawing.Point(3, 16)
		Me.FlxGrdStatus_State.Name = "FlxGrdStatus_State"
		Me.FlxGrdStatus_State.Rows.Count = 8
		CType(Me.FlxGrdStatus_State.Rows, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = 19
		Me.FlxGrdStatus_State.Rows.Fixed = 0
		Me.FlxGrdStatus_State.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxGrdStatus_State.Size = New System.Drawing.Size(182, 148)
		Me.FlxGrdStatus_State.TabIndex = 1
		'
		'fraSynchronize
		'
		Me.fraSynchronize.BackColor = System.Drawing.SystemColors.Control
		Me.fraSynchronize.Controls.Add(Me.gau_8)
		Me.fraInstrument.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraColorCode.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraProt.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraGensShare.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraHeading.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraLdSw.SetIndex(Me.fraSynchronize, Nothing)
		Me.fraSynchronize.Location = New System.Drawing.Point(4, 185)
		Me.fraSynchronize.Name = "fraSynchronize"
		Me.fraSynchronize.Size = New System.Drawing.Size(380, 167)
		Me.fraSynchronize.TabIndex = 130
		Me.fraSynchronize.TabStop = False
		Me.fraSynchronize.Text = "Frequency detection"
		'
		'gau_8
		'
		Me.gau_8.BackColor = System.Drawing.SystemColors.Control
		Me.gau_8.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gau_8.Gauges.AddRange(New C1.Win.C1Gauge.C1GaugeBase() {Me.gauGenerator, Me.gauMains})
		Me.C1GaugeArray.SetIndex(Me.gau_8, Nothing)
		Me.gau_8.Location = New System.Drawing.Point(3, 16)
		Me.gau_8.Name = "gau_8"
		Me.gau_8.Size = New System.Drawing.Size(374, 148)
		Me.gau_8.TabIndex = 81
		Me.gau_8.ViewTag = CType(673380879308418563, Long)
		'
		'gauGenerator
		'
		Me.gauGenerator.BaseFactor = 0.5R
		Me.gauGenerator.BaseOrigin = 0.5R
		C1GaugeLabels7.Color = System.Drawing.Color.White
		C1GaugeLabels7.FontSize = 16.0R
		C1GaugeLabels7.Interval = 1.0R
		C1GaugeLabels7.Name = "TextMarks"
		C1GaugeLabels7.ViewTag = CType(688832955907896122, Long)
		C1GaugeMarks15.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks15.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks15.Interval = 1.0R
		C1GaugeMarks15.Length = 20.0R
		C1GaugeMarks15.Location = 45.0R
		C1GaugeMarks15.Name = "LongMarks"
		C1GaugeMarks15.ViewTag = CType(689395905861317434, Long)
		C1GaugeMarks15.Width = 1.0R
		C1GaugeMarks16.Border.Color = System.Drawing.Color.White
		C1GaugeMarks16.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks16.Interval = 0.2R
		C1GaugeMarks16.Length = 10.0R
		C1GaugeMarks16.Location = 40.0R
		C1GaugeMarks16.Name = "ShortMarks"
		C1GaugeMarks16.ViewTag = CType(689958855814738746, Long)
		C1GaugeMarks16.Width = 1.0R
		Me.gauGenerator.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeLabels7, C1GaugeMarks15, C1GaugeMarks16})
		C1GaugeRectangle14.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle14.Border.Thickness = 1.0R
		C1GaugeRectangle14.CornerRadius = 5.0R
		C1GaugeRectangle14.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle14.Filling.Color2 = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer))
		C1GaugeRectangle14.HitTestable = False
		C1GaugeRectangle14.Width = -1.1R
		C1GaugeCaption18.CenterPointY = 0.88R
		C1GaugeCaption18.Color = System.Drawing.Color.White
		C1GaugeCaption18.FontSize = 16.0R
		C1GaugeCaption18.Text = "Generator frequency"
		Me.gauGenerator.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle14, C1GaugeCaption18})
		Me.gauGenerator.Maximum = 50.0R
		Me.gauGenerator.Minimum = 40.0R
		Me.gauGenerator.Name = "gauGenerator"
		Me.gauGenerator.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauGenerator.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauGenerator.Pointer.Filling.Color2 = System.Drawing.Color.White
		Me.gauGenerator.Pointer.Length = 36.0R
		Me.gauGenerator.Pointer.Offset = -6.0R
		Me.gauGenerator.Pointer.Width = 11.0R
		Me.gauGenerator.Viewport.AspectRatio = 2.9R
		Me.gauGenerator.ViewTag = CType(688270005954464810, Long)
		'
		'gauMains
		'
		Me.gauMains.BaseFactor = 0.5R
		Me.gauMains.BaseOrigin = 0.0R
		C1GaugeLabels8.Color = System.Drawing.Color.White
		C1GaugeLabels8.FontSize = 16.0R
		C1GaugeLabels8.Interval = 1.0R
		C1GaugeLabels8.Name = "TextMarks"
		C1GaugeLabels8.ViewTag = CType(688832955907896122, Long)
		C1GaugeMarks17.Border.Color = System.Drawing.Color.Yellow
		C1GaugeMarks17.Filling.Color = System.Drawing.Color.Yellow
		C1GaugeMarks17.Interval = 1.0R
		C1GaugeMarks17.Length = 20.0R
		C1GaugeMarks17.Location = 45.0R
		C1GaugeMarks17.Name = "LongMarks"
		C1GaugeMarks17.ViewTag = CType(689395905861317434, Long)
		C1GaugeMarks17.Width = 1.0R
		C1GaugeMarks18.Border.Color = System.Drawing.Color.White
		C1GaugeMarks18.Filling.Color = System.Drawing.Color.White
		C1GaugeMarks18.Interval = 0.2R
		C1GaugeMarks18.Length = 10.0R
		C1GaugeMarks18.Location = 40.0R
		C1GaugeMarks18.Name = "ShortMarks"
		C1GaugeMarks18.ViewTag = CType(689958855814738746, Long)
		C1GaugeMarks18.Width = 1.0R
		Me.gauMains.Decorators.AddRange(New C1.Win.C1Gauge.C1GaugeDecorator() {C1GaugeLabels8, C1GaugeMarks17, C1GaugeMarks18})
		C1GaugeRectangle15.Border.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle15.Border.Thickness = 1.0R
		C1GaugeRectangle15.CornerRadius = 5.0R
		C1GaugeRectangle15.Filling.Color = System.Drawing.Color.DarkBlue
		C1GaugeRectangle15.Filling.Color2 = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer))
		C1GaugeRectangle15.HitTestable = False
		C1GaugeRectangle15.Width = -1.1R
		C1GaugeCaption19.CenterPointY = 0.88R
		C1GaugeCaption19.Color = System.Drawing.Color.White
		C1GaugeCaption19.FontSize = 16.0R
		C1GaugeCaption19.Name = "Label"
		C1GaugeCaption19.Text = "Bus Bar frequency"
		Me.gauMains.FaceShapes.AddRange(New C1.Win.C1Gauge.C1GaugeBaseShape() {C1GaugeRectangle15, C1GaugeCaption19})
		Me.gauMains.Maximum = 50.0R
		Me.gauMains.Minimum = 40.0R
		Me.gauMains.Name = "gauMains"
		Me.gauMains.Pointer.Border.Color = System.Drawing.Color.YellowGreen
		Me.gauMains.Pointer.Filling.Color = System.Drawing.Color.YellowGreen
		Me.gauMains.Pointer.Filling.Color2 = System.Drawing.Color.White
		Me.gauMains.Pointer.Length = 36.0R
		Me.gauMains.Pointer.Offset = -6.0R
		Me.gauMains.Pointer.Width = 11.0R
		Me.gauMains.Viewport.AspectRatio = 2.9R
		Me.gauMains.ViewTag = CType(688270005954464810, Long)
		'
		'CommunicationSet2
		'
		Me.CommunicationSet2.BackColor = System.Drawing.SystemColors.Control
		Me.fraStateProt.SetIndex(Me.CommunicationSet2, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.CommunicationSet2, Nothing)
		Me.fraStateLdSw.SetIndex(Me.CommunicationSet2, Nothing)
		Me.fraStateProtAll.SetIndex(Me.CommunicationSet2, Nothing)
		Me.CommunicationSet2.Location = New System.Drawing.Point(4, 22)
		Me.CommunicationSet2.Name = "CommunicationSet2"
		Me.CommunicationSet2.Size = New System.Drawing.Size(580, 367)
		Me.CommunicationSet2.TabIndex = 5
		Me.CommunicationSet2.Tag = "4"
		Me.CommunicationSet2.Text = "CommunicationSet2"
		'
		'Communication
		'
		Me.Communication.BackColor = System.Drawing.SystemColors.Control
		Me.Communication.Controls.Add(Me._fraColorCode_0)
		Me.Communication.Controls.Add(Me.fraPlantCount)
		Me.Communication.Controls.Add(Me._fraColorCode_1)
		Me.Communication.Controls.Add(Me.fraGenStatus)
		Me.fraStateProt.SetIndex(Me.Communication, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.Communication, Nothing)
		Me.fraStateLdSw.SetIndex(Me.Communication, Nothing)
		Me.fraStateProtAll.SetIndex(Me.Communication, Nothing)
		Me.Communication.Location = New System.Drawing.Point(4, 22)
		Me.Communication.Name = "Communication"
		Me.Communication.Size = New System.Drawing.Size(580, 367)
		Me.Communication.TabIndex = 3
		Me.Communication.Tag = "3"
		Me.Communication.Text = "Communikation"
		'
		'State_overview
		'
		Me.State_overview.Controls.Add(Me.FlxGrdState)
		Me.fraStateProt.SetIndex(Me.State_overview, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.State_overview, Nothing)
		Me.fraStateLdSw.SetIndex(Me.State_overview, Nothing)
		Me.fraStateProtAll.SetIndex(Me.State_overview, Nothing)
		Me.State_overview.Location = New System.Drawing.Point(4, 22)
		Me.State_overview.Name = "State_overview"
		Me.State_overview.Size = New System.Drawing.Size(580, 367)
		Me.State_overview.TabIndex = 2
		Me.State_overview.Tag = "2"
		Me.State_overview.Text = "State overview"
		Me.State_overview.UseVisualStyleBackColor = True
		'
		'FlxGrdState
		'
		Me.FlxGrdState.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
		Me.FlxGrdState.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.FlxGrdState.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FlxGrdState.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
		Me.FlxGrdState.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.FlxGrdState.HighLight = C1.Win.C1FlexGrid.HighLightEnum.[Never]
		Me.FlxGrdState.Location = New System.Drawing.Point(0, 0)
		Me.FlxGrdState.Name = "FlxGrdState"
		Me.FlxGrdState.Rows.Count = 19
		CType(Me.FlxGrdState.Rows, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = 19
		Me.FlxGrdState.Rows.Fixed = 0
		Me.FlxGrdState.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.FlxGrdState.Size = New System.Drawing.Size(577, 367)
		Me.FlxGrdState.TabIndex = 0
		'
		'Mode
		'
		Me.Mode.BackColor = System.Drawing.SystemColors.Control
		Me.Mode.Controls.Add(Me.C1Sizer2)
		Me.fraStateProt.SetIndex(Me.Mode, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.Mode, Nothing)
		Me.fraStateLdSw.SetIndex(Me.Mode, Nothing)
		Me.fraStateProtAll.SetIndex(Me.Mode, Nothing)
		Me.Mode.Location = New System.Drawing.Point(4, 22)
		Me.Mode.Name = "Mode"
		Me.Mode.Size = New System.Drawing.Size(580, 367)
		Me.Mode.TabIndex = 1
		Me.Mode.Tag = "1"
		Me.Mode.Text = "Mode"
		'
		'C1Sizer2
		'
		Me.C1Sizer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.C1Sizer2.BackColor = System.Drawing.SystemColors.Control
		Me.C1Sizer2.Border.Color = System.Drawing.Color.Transparent
		Me.C1Sizer2.Controls.Add(Me._fraInstrument_5)
		Me.C1Sizer2.Controls.Add(Me._fraInstrument_1)
		Me.C1Sizer2.Controls.Add(Me._fraInstrument_2)
		Me.C1Sizer2.Controls.Add(Me._fraInstrument_4)
		Me.C1Sizer2.GridDefinition = "49.7191011235955:False:False;46.9101123595506:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "32.4137931034483:False:False;32.4137931034483:False:False;32.4137931034483:Fa" & _
				"lse:False;"
		Me.C1Sizer2.ImageScaling = C1.Win.C1Sizer.ImageScaling.Proportional
		Me.C1Sizer2.Location = New System.Drawing.Point(0, 5)
		Me.C1Sizer2.Name = "C1Sizer2"
		Me.C1Sizer2.Size = New System.Drawing.Size(580, 356)
		Me.C1Sizer2.TabIndex = 2
		Me.C1Sizer2.Text = "C1Sizer2"
		'
		'Synchronisation
		'
		Me.Synchronisation.BackColor = System.Drawing.SystemColors.Control
		Me.Synchronisation.Controls.Add(Me.C1Sizer1)
		Me.Synchronisation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.fraStateProt.SetIndex(Me.Synchronisation, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.Synchronisation, Nothing)
		Me.fraStateLdSw.SetIndex(Me.Synchronisation, Nothing)
		Me.fraStateProtAll.SetIndex(Me.Synchronisation, Nothing)
		Me.Synchronisation.Location = New System.Drawing.Point(4, 22)
		Me.Synchronisation.Margin = New System.Windows.Forms.Padding(0)
		Me.Synchronisation.Name = "Synchronisation"
		Me.Synchronisation.Size = New System.Drawing.Size(580, 367)
		Me.Synchronisation.TabIndex = 0
		Me.Synchronisation.Tag = "0"
		Me.Synchronisation.Text = "Synchronisation"
		'
		'C1Sizer1
		'
		Me.C1Sizer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.C1Sizer1.BackColor = System.Drawing.SystemColors.Control
		Me.C1Sizer1.Border.Color = System.Drawing.Color.Transparent
		Me.C1Sizer1.Controls.Add(Me.fraSynchronize)
		Me.C1Sizer1.Controls.Add(Me.fraState)
		Me.C1Sizer1.Controls.Add(Me._fraInstrument_3)
		Me.C1Sizer1.Controls.Add(Me._fraInstrument_0)
		Me.C1Sizer1.Controls.Add(Me._fraInstrument_6)
		Me.C1Sizer1.GridDefinition = "49.7191011235955:False:False;46.9101123595506:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "32.4137931034483:False:False;32.4137931034483:False:False;32.4137931034483:Fa" & _
				"lse:False;"
		Me.C1Sizer1.Location = New System.Drawing.Point(0, 5)
		Me.C1Sizer1.Name = "C1Sizer1"
		Me.C1Sizer1.Size = New System.Drawing.Size(580, 356)
		Me.C1Sizer1.TabIndex = 1
		Me.C1Sizer1.Text = "C1Sizer1"
		'
		'tabTheseuState
		'
		Me.tabTheseuState.Controls.Add(Me.Synchronisation)
		Me.tabTheseuState.Controls.Add(Me.Mode)
		Me.tabTheseuState.Controls.Add(Me.State_overview)
		Me.tabTheseuState.Controls.Add(Me.Communication)
		Me.tabTheseuState.Controls.Add(Me.CommunicationSet2)
		Me.tabTheseuState.Controls.Add(Me.Load_Sharing)
		Me.tabTheseuState.Location = New System.Drawing.Point(0, 0)
		Me.tabTheseuState.Name = "tabTheseuState"
		Me.tabTheseuState.Padding = New System.Drawing.Point(0, 0)
		Me.tabTheseuState.SelectedIndex = 0
		Me.tabTheseuState.Size = New System.Drawing.Size(588, 393)
		Me.tabTheseuState.TabIndex = 128
		'
		'Load_Sharing
		'
		Me.Load_Sharing.BackColor = System.Drawing.SystemColors.Control
		Me.Load_Sharing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Load_Sharing.Controls.Add(Me.fraPowerInkW)
		Me.Load_Sharing.Controls.Add(Me.C1Sizer3)
		Me.Load_Sharing.Controls.Add(Me.fraCAN1or2)
		Me.Load_Sharing.Controls.Add(Me.fraLegendeShare)
		Me.fraStateProt.SetIndex(Me.Load_Sharing, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.Load_Sharing, Nothing)
		Me.fraStateLdSw.SetIndex(Me.Load_Sharing, Nothing)
		Me.fraStateProtAll.SetIndex(Me.Load_Sharing, Nothing)
		Me.Load_Sharing.Location = New System.Drawing.Point(4, 22)
		Me.Load_Sharing.Name = "Load_Sharing"
		Me.Load_Sharing.Padding = New System.Windows.Forms.Padding(3)
		Me.Load_Sharing.Size = New System.Drawing.Size(580, 367)
		Me.Load_Sharing.TabIndex = 6
		Me.Load_Sharing.Text = "Load Sharing"
		'
		'fraPowerInkW
		'
		Me.fraPowerInkW.BackColor = System.Drawing.SystemColors.Control
		Me.fraPowerInkW.Controls.Add(Me.chkPowerInkW)
		Me.fraPowerInkW.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraPowerInkW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraStateProtAll.SetIndex(Me.fraPowerInkW, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.fraPowerInkW, Nothing)
		Me.fraStateLdSw.SetIndex(Me.fraPowerInkW, Nothing)
		Me.fraStateProt.SetIndex(Me.fraPowerInkW, Nothing)
		Me.fraPowerInkW.Location = New System.Drawing.Point(0, 5)
		Me.fraPowerInkW.Name = "fraPowerInkW"
		Me.fraPowerInkW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraPowerInkW.Size = New System.Drawing.Size(569, 25)
		Me.fraPowerInkW.TabIndex = 265
		'
		'chkPowerInkW
		'
		Me.chkPowerInkW.BackColor = System.Drawing.SystemColors.Control
		Me.chkPowerInkW.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPowerInkW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPowerInkW.Location = New System.Drawing.Point(8, 4)
		Me.chkPowerInkW.Name = "chkPowerInkW"
		Me.chkPowerInkW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPowerInkW.Size = New System.Drawing.Size(396, 17)
		Me.chkPowerInkW.TabIndex = 265
		Me.chkPowerInkW.Text = "Check1"
		Me.chkPowerInkW.UseVisualStyleBackColor = False
		'
		'C1Sizer3
		'
		Me.C1Sizer3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.C1Sizer3.BackColor = System.Drawing.SystemColors.Control
		Me.C1Sizer3.Border.Color = System.Drawing.Color.Transparent
		Me.C1Sizer3.Controls.Add(Me.flxGrdGensShareXAchse2)
		Me.C1Sizer3.Controls.Add(Me._fraGensShare_1)
		Me.C1Sizer3.Controls.Add(Me.flxGrdGensShareXAchse1)
		Me.C1Sizer3.Controls.Add(Me._fraGensShare_2)
		Me.C1Sizer3.Controls.Add(Me._fraGensShare_0)
		Me.C1Sizer3.Controls.Add(Me._fraGensShare_3)
		Me.C1Sizer3.GridDefinition = "36.7491166077739:False:False;37.1024734982332:False:False;20.4946996466431:False:T" & _
			"rue;" & Global.Microsoft.VisualBasic.ChrW(9) & "48.8656195462478:False:False;49.0401396160558:False:False;"
		Me.C1Sizer3.Location = New System.Drawing.Point(0, 57)
		Me.C1Sizer3.Name = "C1Sizer3"
		Me.C1Sizer3.Size = New System.Drawing.Size(573, 283)
		Me.C1Sizer3.TabIndex = 269
		Me.C1Sizer3.Text = "C1Sizer3"
		'
		'flxGrdGensShareXAchse2
		'
		Me.flxGrdGensShareXAchse2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.flxGrdGensShareXAchse2.ColumnInfo = resources.GetString("flxGrdGensShareXAchse2.ColumnInfo")
		Me.flxGrdGensShareXAchse2.ExtendLastCol = True
		Me.flxGrdGensShareXAchse2.HighLight = C1.Win.C1FlexGrid.HighLightEnum.[Never]
		Me.flxGrdGensShareXAchse2.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.flxGrdGensShareXAchse2.Location = New System.Drawing.Point(288, 221)
		Me.flxGrdGensShareXAchse2.Name = "flxGrdGensShareXAchse2"
		Me.flxGrdGensShareXAchse2.Rows.Count = 3
		CType(Me.flxGrdGensShareXAchse2.Rows, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = 19
		Me.flxGrdGensShareXAchse2.Rows.Fixed = 0
		Me.flxGrdGensShareXAchse2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.flxGrdGensShareXAchse2.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
		Me.flxGrdGensShareXAchse2.Size = New System.Drawing.Size(281, 58)
		Me.flxGrdGensShareXAchse2.TabIndex = 271
		'
		'_fraGensShare_1
		'
		Me._fraGensShare_1.Controls.Add(Me._ChrtGensShare_1)
		Me._fraGensShare_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraInstrument.SetIndex(Me._fraGensShare_1, Nothing)
		Me.fraColorCode.SetIndex(Me._fraGensShare_1, Nothing)
		Me.fraProt.SetIndex(Me._fraGensShare_1, Nothing)
		Me.fraGensShare.SetIndex(Me._fraGensShare_1, Nothing)
		Me.fraHeading.SetIndex(Me._fraGensShare_1, Nothing)
		Me.fraLdSw.SetIndex(Me._fraGensShare_1, Nothing)
		Me._fraGensShare_1.Location = New System.Drawing.Point(4, 112)
		Me._fraGensShare_1.Name = "_fraGensShare_1"
		Me._fraGensShare_1.Size = New System.Drawing.Size(280, 105)
		Me._fraGensShare_1.TabIndex = 274
		Me._fraGensShare_1.TabStop = False
		Me._fraGensShare_1.Text = "GroupBox4"
		'
		'_ChrtGensShare_1
		'
		Me._ChrtGensShare_1.BackColor = System.Drawing.Color.Transparent
		Me._ChrtGensShare_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._ChrtGensShare_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.GensShareArray.SetIndex(Me._ChrtGensShare_1, Nothing)
		Me._ChrtGensShare_1.Location = New System.Drawing.Point(3, 16)
		Me._ChrtGensShare_1.Name = "_ChrtGensShare_1"
		Me._ChrtGensShare_1.PropBag = resources.GetString("_ChrtGensShare_1.PropBag")
		Me._ChrtGensShare_1.Size = New System.Drawing.Size(274, 86)
		Me._ChrtGensShare_1.TabIndex = 274
		'
		'flxGrdGensShareXAchse1
		'
		Me.flxGrdGensShareXAchse1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.flxGrdGensShareXAchse1.ColumnInfo = resources.GetString("flxGrdGensShareXAchse1.ColumnInfo")
		Me.flxGrdGensShareXAchse1.ExtendLastCol = True
		Me.flxGrdGensShareXAchse1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.[Never]
		Me.flxGrdGensShareXAchse1.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.flxGrdGensShareXAchse1.Location = New System.Drawing.Point(4, 221)
		Me.flxGrdGensShareXAchse1.Name = "flxGrdGensShareXAchse1"
		Me.flxGrdGensShareXAchse1.Rows.Count = 3
		CType(Me.flxGrdGensShareXAchse1.Rows, C1.Win.C1FlexGrid.RowColCollection).DefaultSize = 19
		Me.flxGrdGensShareXAchse1.Rows.Fixed = 0
		Me.flxGrdGensShareXAchse1.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.flxGrdGensShareXAchse1.Size = New System.Drawing.Size(280, 58)
		Me.flxGrdGensShareXAchse1.TabIndex = 270
		'
		'_fraGensShare_2
		'
		Me._fraGensShare_2.Controls.Add(Me._ChrtGensShare_2)
		Me._fraGensShare_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraInstrument.SetIndex(Me._fraGensShare_2, Nothing)
		Me.fraColorCode.SetIndex(Me._fraGensShare_2, Nothing)
		Me.fraProt.SetIndex(Me._fraGensShare_2, Nothing)
		Me.fraGensShare.SetIndex(Me._fraGensShare_2, Nothing)
		Me.fraHeading.SetIndex(Me._fraGensShare_2, Nothing)
		Me.fraLdSw.SetIndex(Me._fraGensShare_2, Nothing)
		Me._fraGensShare_2.Location = New System.Drawing.Point(288, 4)
		Me._fraGensShare_2.Name = "_fraGensShare_2"
		Me._fraGensShare_2.Size = New System.Drawing.Size(281, 104)
		Me._fraGensShare_2.TabIndex = 272
		Me._fraGensShare_2.TabStop = False
		Me._fraGensShare_2.Text = "GroupBox2"
		'
		'_ChrtGensShare_2
		'
		Me._ChrtGensShare_2.BackColor = System.Drawing.Color.Transparent
		Me._ChrtGensShare_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me._ChrtGensShare_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.GensShareArray.SetIndex(Me._ChrtGensShare_2, Nothing)
		Me._ChrtGensShare_2.Location = New System.Drawing.Point(3, 16)
		Me._ChrtGensShare_2.Name = "_ChrtGensShare_2"
		Me._ChrtGensShare_2.PropBag = resources.GetString("_ChrtGensShare_2.PropBag")
		Me._ChrtGensShare_2.Size = New System.Drawing.Size(275, 85)
		Me._ChrtGensShare_2.TabIndex = 274
		'
		'_fraGensShare_0
		'
		Me._fraGensShare_0.Controls.Add(Me._ChrtGensShare_0)
		Me._fraGensShare_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraInstrument.SetIndex(Me._fraGensShare_0, Nothing)
		Me.fraColorCode.SetIndex(Me._fraGensShare_0, Nothing)
		Me.fraProt.SetIndex(Me._fraGensShare_0, Nothing)
		Me.fraGensShare.SetIndex(Me._fraGensShare_0, Nothing)
		Me.fraHeading.SetIndex(Me._fraGensShare_0, Nothing)
		Me.fraLdSw.SetIndex(Me._fraGensShare_0, Nothing)
		Me._fraGensShare_0.Location = New System.Drawing.Point(4, 4)
		Me._fraGensShare_0.Name = "_fraGensShare_0"
		Me._fraGensShare_0.Size = New System.Drawing.Size(280, 104)
		Me._fraGensShare_0.TabIndex = 130
		Me._fraGensShare_0.TabStop = False
		Me._fraGensShare_0.Text = "GroupBox1"
		'
		'_ChrtGensShare_0
		'
		Me._ChrtGensShare_0.BackColor = System.Drawing.Color.Transparent
		Me._ChrtGensShare_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me._ChrtGensShare_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.GensShareArray.SetIndex(Me._ChrtGensShare_0, Nothing)
		Me._ChrtGensShare_0.Location = New System.Drawing.Point(3, 16)
		Me._ChrtGensShare_0.Name = "_ChrtGensShare_0"
		Me._ChrtGensShare_0.PropBag = resources.GetString("_ChrtGensShare_0.PropBag")
		Me._ChrtGensShare_0.Size = New System.Drawing.Size(274, 85)
		Me._ChrtGensShare_0.TabIndex = 274
		'
		'_fraGensShare_3
		'
		Me._fraGensShare_3.Controls.Add(Me._ChrtGensShare_3)
		Me._fraGensShare_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraInstrument.SetIndex(Me._fraGensShare_3, Nothing)
		Me.fraColorCode.SetIndex(Me._fraGensShare_3, Nothing)
		Me.fraProt.SetIndex(Me._fraGensShare_3, Nothing)
		Me.fraGensShare.SetIndex(Me._fraGensShare_3, Nothing)
		Me.fraHeading.SetIndex(Me._fraGensShare_3, Nothing)
		Me.fraLdSw.SetIndex(Me._fraGensShare_3, Nothing)
		Me._fraGensShare_3.Location = New System.Drawing.Point(288, 112)
		Me._fraGensShare_3.Name = "_fraGensShare_3"
		Me._fraGensShare_3.Size = New System.Drawing.Size(281, 105)
		Me._fraGensShare_3.TabIndex = 273
		Me._fraGensShare_3.TabStop = False
		Me._fraGensShare_3.Text = "GroupBox3"
		'
		'_ChrtGensShare_3
		'
		Me._ChrtGensShare_3.BackColor = System.Drawing.Color.Transparent
		Me._ChrtGensShare_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._ChrtGensShare_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
		Me.GensShareArray.SetIndex(Me._ChrtGensShare_3, Nothing)
		Me._ChrtGensShare_3.Location = New System.Drawing.Point(3, 16)
		Me._ChrtGensShare_3.Name = "_ChrtGensShare_3"
		Me._ChrtGensShare_3.PropBag = resources.GetString("_ChrtGensShare_3.PropBag")
		Me._ChrtGensShare_3.Size = New System.Drawing.Size(275, 86)
		Me._ChrtGensShare_3.TabIndex = 274
		'
		'fraCAN1or2
		'
		Me.fraCAN1or2.BackColor = System.Drawing.SystemColors.Control
		Me.fraCAN1or2.Controls.Add(Me.cmdCAN2)
		Me.fraCAN1or2.Controls.Add(Me.cmdCAN1)
		Me.fraCAN1or2.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraCAN1or2.Enabled = False
		Me.fraCAN1or2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraStateProtAll.SetIndex(Me.fraCAN1or2, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.fraCAN1or2, Nothing)
		Me.fraStateLdSw.SetIndex(Me.fraCAN1or2, Nothing)
		Me.fraStateProt.SetIndex(Me.fraCAN1or2, Nothing)
		Me.fraCAN1or2.Location = New System.Drawing.Point(0, 31)
		Me.fraCAN1or2.Name = "fraCAN1or2"
		Me.fraCAN1or2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCAN1or2.Size = New System.Drawing.Size(569, 25)
		Me.fraCAN1or2.TabIndex = 266
		'
		'cmdCAN2
		'
		Me.cmdCAN2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCAN2.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCAN2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCAN2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCAN2.Location = New System.Drawing.Point(288, 2)
		Me.cmdCAN2.Name = "cmdCAN2"
		Me.cmdCAN2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCAN2.Size = New System.Drawing.Size(280, 21)
		Me.cmdCAN2.TabIndex = 260
		Me.cmdCAN2.Text = "CAN 2"
		Me.cmdCAN2.UseVisualStyleBackColor = False
		'
		'cmdCAN1
		'
		Me.cmdCAN1.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCAN1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCAN1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCAN1.Location = New System.Drawing.Point(0, 2)
		Me.cmdCAN1.Name = "cmdCAN1"
		Me.cmdCAN1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCAN1.Size = New System.Drawing.Size(280, 21)
		Me.cmdCAN1.TabIndex = 259
		Me.cmdCAN1.Text = "CAN 1"
		Me.cmdCAN1.UseVisualStyleBackColor = False
		'
		'fraLegendeShare
		'
		Me.fraLegendeShare.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.fraLegendeShare.BackColor = System.Drawing.SystemColors.Control
		Me.fraLegendeShare.Controls.Add(Me._lblLegendeShare_0)
		Me.fraLegendeShare.Controls.Add(Me._lblLegendeShare_3)
		Me.fraLegendeShare.Controls.Add(Me._lblLegendeShare_2)
		Me.fraLegendeShare.Controls.Add(Me._lblLegendeShare_1)
		Me.fraLegendeShare.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraLegendeShare.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraStateProtAll.SetIndex(Me.fraLegendeShare, Nothing)
		Me.fraStateLdSwAll.SetIndex(Me.fraLegendeShare, Nothing)
		Me.fraStateLdSw.SetIndex(Me.fraLegendeShare, Nothing)
		Me.fraStateProt.SetIndex(Me.fraLegendeShare, Nothing)
		Me.fraLegendeShare.Location = New System.Drawing.Point(1, 341)
		Me.fraLegendeShare.Name = "fraLegendeShare"
		Me.fraLegendeShare.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraLegendeShare.Size = New System.Drawing.Size(562, 24)
		Me.fraLegendeShare.TabIndex = 49
		'
		'_lblLegendeShare_3
		'
		Me._lblLegendeShare_3.BackColor = System.Drawing.Color.Red
		Me._lblLegendeShare_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeShare_3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeShare_3, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeShare_3, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeShare_3, Nothing)
		Me._lblLegendeShare_3.Location = New System.Drawing.Point(416, 5)
		Me._lblLegendeShare_3.Name = "_lblLegendeShare_3"
		Me._lblLegendeShare_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeShare_3.Size = New System.Drawing.Size(147, 17)
		Me._lblLegendeShare_3.TabIndex = 51
		Me._lblLegendeShare_3.Text = "Not Online"
		Me._lblLegendeShare_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblLegendeShare_2
		'
		Me._lblLegendeShare_2.BackColor = System.Drawing.Color.Black
		Me._lblLegendeShare_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeShare_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeShare_2, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeShare_2, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeShare_2, Nothing)
		Me._lblLegendeShare_2.Location = New System.Drawing.Point(272, 5)
		Me._lblLegendeShare_2.Name = "_lblLegendeShare_2"
		Me._lblLegendeShare_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeShare_2.Size = New System.Drawing.Size(147, 17)
		Me._lblLegendeShare_2.TabIndex = 50
		Me._lblLegendeShare_2.Text = "No Load Sharing"
		Me._lblLegendeShare_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblLegendeShare_1
		'
		Me._lblLegendeShare_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me._lblLegendeShare_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLegendeShare_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLegendeShare.SetIndex(Me._lblLegendeShare_1, Nothing)
		Me.lblName.SetIndex(Me._lblLegendeShare_1, Nothing)
		Me.lblLegendeComm.SetIndex(Me._lblLegendeShare_1, Nothing)
		Me._lblLegendeShare_1.Location = New System.Drawing.Point(128, 5)
		Me._lblLegendeShare_1.Name = "_lblLegendeShare_1"
		Me._lblLegendeShare_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLegendeShare_1.Size = New System.Drawing.Size(147, 17)
		Me._lblLegendeShare_1.TabIndex = 49
		Me._lblLegendeShare_1.Text = "Sharing Load"
		Me._lblLegendeShare_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'sTooltip
		'
		Me.sTooltip.Font = New System.Drawing.Font("Tahoma", 8.0!)
		Me.sTooltip.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
		'
		'fraPhase_0
		'
		Me.fraPhase_0.ColumnInfo = "0,0,0,0,0,-1,Columns:"
		Me.fraPhase_0.Location = New System.Drawing.Point(10, 24)
		Me.fraPhase_0.Name = "fraPhase_0"
		Me.fraPhase_0.Rows.Count = 0
		Me.fraPhase_0.Rows.Fixed = 0
		Me.fraPhase_0.Size = New System.Drawing.Size(23, 30)
		Me.fraPhase_0.TabIndex = 7
		'
		'fraPhase_1
		'
		Me.fraPhase_1.ColumnInfo = "0,0,0,0,0,-1,Columns:"
		Me.fraPhase_1.Location = New System.Drawing.Point(29, 24)
		Me.fraPhase_1.Name = "fraPhase_1"
		Me.fraPhase_1.Rows.Count = 0
		Me.fraPhase_1.Rows.Fixed = 0
		Me.fraPhase_1.Size = New System.Drawing.Size(23, 30)
		Me.fraPhase_1.TabIndex = 8
		'
		'frmTheseus
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(588, 470)
		Me.Controls.Add(Me.fraDisplay)
		Me.Controls.Add(Me.tabTheseuState)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpProvider1.SetHelpKeyword(Me, "17090")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 3)
		Me.Name = "frmTheseus"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = "Generator Management"
		Me.fraDisplay.ResumeLayout(False)
		Me.fraLoadPhase.ResumeLayout(False)
		Me.fraLoadPhase.PerformLayout()
		Me.fraTime.ResumeLayout(False)
		Me.fraVoltDisplay.ResumeLayout(False)
		Me.fraGenStatus.ResumeLayout(False)
		CType(Me.flxGrdGenStatus, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraColorCode_1.ResumeLayout(False)
		Me.fraPlantCount.ResumeLayout(False)
		Me._fraColorCode_0.ResumeLayout(False)
		Me._fraInstrument_4.ResumeLayout(False)
		CType(Me.gau_4, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_2.ResumeLayout(False)
		CType(Me.gau_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_1.ResumeLayout(False)
		CType(Me.gau_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_5.ResumeLayout(False)
		CType(Me.gau_5, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_6.ResumeLayout(False)
		CType(Me.gau_6, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_0.ResumeLayout(False)
		CType(Me.gau_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraInstrument_3.ResumeLayout(False)
		CType(Me.gau_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraState.ResumeLayout(False)
		CType(Me.FlxGrdStatus_State, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraSynchronize.ResumeLayout(False)
		CType(Me.gau_8, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Communication.ResumeLayout(False)
		Me.State_overview.ResumeLayout(False)
		CType(Me.FlxGrdState, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Mode.ResumeLayout(False)
		CType(Me.C1Sizer2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.C1Sizer2.ResumeLayout(False)
		Me.Synchronisation.ResumeLayout(False)
		CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.C1Sizer1.ResumeLayout(False)
		Me.tabTheseuState.ResumeLayout(False)
		Me.Load_Sharing.ResumeLayout(False)
		Me.fraPowerInkW.ResumeLayout(False)
		CType(Me.C1Sizer3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.C1Sizer3.ResumeLayout(False)
		CType(Me.flxGrdGensShareXAchse2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraGensShare_1.ResumeLayout(False)
		CType(Me._ChrtGensShare_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.flxGrdGensShareXAchse1, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraGensShare_2.ResumeLayout(False)
		CType(Me._ChrtGensShare_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraGensShare_0.ResumeLayout(False)
		CType(Me._ChrtGensShare_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me._fraGensShare_3.ResumeLayout(False)
		CType(Me._ChrtGensShare_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraCAN1or2.ResumeLayout(False)
		Me.fraLegendeShare.ResumeLayout(False)
		CType(Me.fraPhase_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.fraPhase_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
