Partial Class frmOverview
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form Designer generierter Code"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOverview))
        Me.cmdStartStop = New System.Windows.Forms.Button()
        Me.tmrOverview = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me._fraInstrument_0 = New System.Windows.Forms.GroupBox()
        Me._gaugeOverview_0 = New FenneVik.C1GaugeOverview()
        Me._panShowValue_0 = New FenneVik.Label3D()
        Me._panInstrumentName_0 = New FenneVik.Label3D()
        Me._panShowName_0 = New FenneVik.Label3D()
        Me._panInstrumentValue_0 = New FenneVik.Label3D()
        Me._fraInstrument_1 = New System.Windows.Forms.GroupBox()
        Me._gaugeOverview_1 = New FenneVik.C1GaugeOverview()
        Me._panInstrumentName_1 = New FenneVik.Label3D()
        Me._panShowName_1 = New FenneVik.Label3D()
        Me._panShowValue_1 = New FenneVik.Label3D()
        Me._panInstrumentValue_1 = New FenneVik.Label3D()
        Me._fraInstrument_2 = New System.Windows.Forms.GroupBox()
        Me._gaugeOverview_2 = New FenneVik.C1GaugeOverview()
        Me._panInstrumentName_2 = New FenneVik.Label3D()
        Me._panShowValue_2 = New FenneVik.Label3D()
        Me._panShowName_2 = New FenneVik.Label3D()
        Me._panInstrumentValue_2 = New FenneVik.Label3D()
        Me._fraInstrument_3 = New System.Windows.Forms.GroupBox()
        Me._gaugeOverview_3 = New FenneVik.C1GaugeOverview()
        Me._panShowValue_3 = New FenneVik.Label3D()
        Me._panShowName_3 = New FenneVik.Label3D()
        Me._panInstrumentValue_3 = New FenneVik.Label3D()
        Me._panInstrumentName_3 = New FenneVik.Label3D()
        Me._fraInstrument_4 = New System.Windows.Forms.GroupBox()
        Me._gaugeOverview_4 = New FenneVik.C1GaugeOverview()
        Me._panShowValue_4 = New FenneVik.Label3D()
        Me._panShowName_4 = New FenneVik.Label3D()
        Me._panInstrumentValue_4 = New FenneVik.Label3D()
        Me._panInstrumentName_4 = New FenneVik.Label3D()
        Me.fraSensor = New System.Windows.Forms.GroupBox()
        Me._fraSensorElem_0 = New System.Windows.Forms.Panel()
        Me._panSensorUnit_0 = New FenneVik.Label3D()
        Me._panSensorValue_0 = New FenneVik.Label3D()
        Me._panSensorName_0 = New FenneVik.Label3D()
        Me.fraSwitch = New System.Windows.Forms.GroupBox()
        Me._fraSwitchElem_0 = New System.Windows.Forms.Panel()
        Me._panSwitchValue_1 = New FenneVik.Label3D()
        Me._panSwitchName_1 = New FenneVik.Label3D()
        Me._panSwitchValue_0 = New FenneVik.Label3D()
        Me._panSwitchName_0 = New FenneVik.Label3D()
        Me.fraSetParam = New System.Windows.Forms.GroupBox()
        Me.fraFirstSetParam = New System.Windows.Forms.Panel()
        Me._fraFirstSetParamElem_0 = New System.Windows.Forms.Panel()
        Me._panFirstSetParamUnit_0 = New FenneVik.Label3D()
        Me._panFirstSetParamValue_0 = New FenneVik.Label3D()
        Me._panFirstSetParamName_0 = New FenneVik.Label3D()
        Me.fraSecondSetParam = New System.Windows.Forms.Panel()
        Me._fraSecondSetParamElem_0 = New System.Windows.Forms.Panel()
        Me._panSecondSetParamUnit_0 = New FenneVik.Label3D()
        Me._panSecondSetParamValue_0 = New FenneVik.Label3D()
        Me._panSecondSetParamName_0 = New FenneVik.Label3D()
        Me.fraButtons = New System.Windows.Forms.Panel()
        Me.fraStatus = New System.Windows.Forms.GroupBox()
        Me.shpEmergencyStop = New System.Windows.Forms.PictureBox()
        Me.shpCommonAlarm = New System.Windows.Forms.PictureBox()
        Me.panCommonAlarm = New FenneVik.Label3D()
        Me.panEmergencyStop = New FenneVik.Label3D()
        Me.fraPhase = New System.Windows.Forms.GroupBox()
        Me._picPhase_2 = New System.Windows.Forms.PictureBox()
        Me._picPhase_3 = New System.Windows.Forms.PictureBox()
        Me._picPhase_4 = New System.Windows.Forms.PictureBox()
        Me._picPhase_5 = New System.Windows.Forms.PictureBox()
        Me._picPhase_6 = New System.Windows.Forms.PictureBox()
        Me._picPhase_7 = New System.Windows.Forms.PictureBox()
        Me._picPhase_8 = New System.Windows.Forms.PictureBox()
        Me._picPhase_9 = New System.Windows.Forms.PictureBox()
        Me._picPhase_10 = New System.Windows.Forms.PictureBox()
        Me._picPhase_0 = New System.Windows.Forms.PictureBox()
        Me._picPhase_1 = New System.Windows.Forms.PictureBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.C1ToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.fraFirstSetParamElem = New FenneVik.PanelArray()
        Me.fraSwitchElem = New FenneVik.PanelArray()
        Me.picPhase = New FenneVik.PictureBoxArray()
        Me.fraInstrument = New FenneVik.GroupBoxArray()
        Me.panSecondSetParamName = New FenneVik.Label3DArray()
        Me.panInstrumentValue = New FenneVik.Label3DArray()
        Me.panInstrumentName = New FenneVik.Label3DArray()
        Me.panShowValue = New FenneVik.Label3DArray()
        Me.panShowName = New FenneVik.Label3DArray()
        Me.panSensorValue = New FenneVik.Label3DArray()
        Me.panSensorUnit = New FenneVik.Label3DArray()
        Me.panSensorName = New FenneVik.Label3DArray()
        Me.panSecondSetParamValue = New FenneVik.Label3DArray()
        Me.panInstrumentBack = New FenneVik.Label3DArray()
        Me.panSwitchValue = New FenneVik.Label3DArray()
        Me.panSwitchName = New FenneVik.Label3DArray()
        Me.panFirstSetParamValue = New FenneVik.Label3DArray()
        Me.panSecondSetParamUnit = New FenneVik.Label3DArray()
        Me.panFirstSetParamUnit = New FenneVik.Label3DArray()
        Me.fraSensorElem = New FenneVik.PanelArray()
        Me.fraSecondSetParamElem = New FenneVik.PanelArray()
        Me.panFirstSetParamName = New FenneVik.Label3DArray()
        Me.gaugeOverview = New FenneVik.C1GaugeOverviewArray()
        Me._fraInstrument_0.SuspendLayout()
        Me._fraInstrument_1.SuspendLayout()
        Me._fraInstrument_2.SuspendLayout()
        Me._fraInstrument_3.SuspendLayout()
        Me._fraInstrument_4.SuspendLayout()
        Me.fraSensor.SuspendLayout()
        Me._fraSensorElem_0.SuspendLayout()
        Me.fraSwitch.SuspendLayout()
        Me._fraSwitchElem_0.SuspendLayout()
        Me.fraSetParam.SuspendLayout()
        Me.fraFirstSetParam.SuspendLayout()
        Me._fraFirstSetParamElem_0.SuspendLayout()
        Me.fraSecondSetParam.SuspendLayout()
        Me._fraSecondSetParamElem_0.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        Me.fraStatus.SuspendLayout()
        CType(Me.shpEmergencyStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shpCommonAlarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPhase.SuspendLayout()
        CType(Me._picPhase_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._picPhase_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdStartStop
        '
        Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartStop.Location = New System.Drawing.Point(312, 30)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStop.Size = New System.Drawing.Size(127, 25)
        Me.cmdStartStop.TabIndex = 1
        Me.cmdStartStop.Text = "Start"
        Me.cmdStartStop.UseVisualStyleBackColor = False
        '
        'tmrOverview
        '
        Me.tmrOverview.Enabled = True
        Me.tmrOverview.Interval = 150
        '
        '_fraInstrument_0
        '
        Me._fraInstrument_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraInstrument_0.Controls.Add(Me._gaugeOverview_0)
        Me._fraInstrument_0.Controls.Add(Me._panShowValue_0)
        Me._fraInstrument_0.Controls.Add(Me._panInstrumentName_0)
        Me._fraInstrument_0.Controls.Add(Me._panShowName_0)
        Me._fraInstrument_0.Controls.Add(Me._panInstrumentValue_0)
        Me._fraInstrument_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me._fraInstrument_0, Nothing)
        Me._fraInstrument_0.Location = New System.Drawing.Point(4, 0)
        Me._fraInstrument_0.Name = "_fraInstrument_0"
        Me._fraInstrument_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInstrument_0.Size = New System.Drawing.Size(217, 178)
        Me._fraInstrument_0.TabIndex = 65
        Me._fraInstrument_0.TabStop = False
        '
        '_gaugeOverview_0
        '
        Me._gaugeOverview_0.BackColor = System.Drawing.Color.Transparent
        Me.gaugeOverview.SetIndex(Me._gaugeOverview_0, Nothing)
        Me._gaugeOverview_0.Location = New System.Drawing.Point(4, 9)
        Me._gaugeOverview_0.Name = "_gaugeOverview_0"
        Me._gaugeOverview_0.Size = New System.Drawing.Size(209, 125)
        Me._gaugeOverview_0.TabIndex = 74
        '
        '_panShowValue_0
        '
        Me._panShowValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panShowValue_0.BorderSize = 2
        Me._panShowValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowValue_0.Caption = "Panel"
        Me._panShowValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowValue_0.DrawGradient = False
        Me._panShowValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panShowValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowValue_0, Nothing)
        Me._panShowValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_0.Location = New System.Drawing.Point(117, 152)
        Me._panShowValue_0.Name = "_panShowValue_0"
        Me._panShowValue_0.Roundness = 0
        Me._panShowValue_0.Size = New System.Drawing.Size(87, 17)
        Me._panShowValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_0.TabIndex = 140
        Me._panShowValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panShowValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panShowValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentName_0
        '
        Me._panInstrumentName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_0.BorderSize = 2
        Me._panInstrumentName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentName_0.Caption = "Istwert"
        Me._panInstrumentName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentName_0.DrawGradient = False
        Me._panInstrumentName_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentName_0, Nothing)
        Me._panInstrumentName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_0.Location = New System.Drawing.Point(14, 135)
        Me._panInstrumentName_0.Name = "_panInstrumentName_0"
        Me._panInstrumentName_0.Roundness = 0
        Me._panInstrumentName_0.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentName_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_0.TabIndex = 134
        Me._panInstrumentName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panInstrumentName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentName_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowName_0
        '
        Me._panShowName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panShowName_0.BorderSize = 2
        Me._panShowName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowName_0.Caption = "Sollwert"
        Me._panShowName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowName_0.DrawGradient = False
        Me._panShowName_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panShowName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panShowName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowName_0, Nothing)
        Me._panShowName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_0.Location = New System.Drawing.Point(117, 135)
        Me._panShowName_0.Name = "_panShowName_0"
        Me._panShowName_0.Roundness = 0
        Me._panShowName_0.Size = New System.Drawing.Size(87, 17)
        Me._panShowName_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_0.TabIndex = 136
        Me._panShowName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panShowName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panShowName_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentValue_0
        '
        Me._panInstrumentValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panInstrumentValue_0.BorderSize = 2
        Me._panInstrumentValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentValue_0.Caption = "Panel"
        Me._panInstrumentValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentValue_0.DrawGradient = False
        Me._panInstrumentValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panInstrumentValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentValue_0, Nothing)
        Me._panInstrumentValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_0.Location = New System.Drawing.Point(14, 152)
        Me._panInstrumentValue_0.Name = "_panInstrumentValue_0"
        Me._panInstrumentValue_0.Roundness = 0
        Me._panInstrumentValue_0.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_0.TabIndex = 135
        Me._panInstrumentValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panInstrumentValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_fraInstrument_1
        '
        Me._fraInstrument_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraInstrument_1.Controls.Add(Me._gaugeOverview_1)
        Me._fraInstrument_1.Controls.Add(Me._panInstrumentName_1)
        Me._fraInstrument_1.Controls.Add(Me._panShowName_1)
        Me._fraInstrument_1.Controls.Add(Me._panShowValue_1)
        Me._fraInstrument_1.Controls.Add(Me._panInstrumentValue_1)
        Me._fraInstrument_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me._fraInstrument_1, Nothing)
        Me._fraInstrument_1.Location = New System.Drawing.Point(227, 0)
        Me._fraInstrument_1.Name = "_fraInstrument_1"
        Me._fraInstrument_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInstrument_1.Size = New System.Drawing.Size(217, 178)
        Me._fraInstrument_1.TabIndex = 66
        Me._fraInstrument_1.TabStop = False
        '
        '_gaugeOverview_1
        '
        Me._gaugeOverview_1.BackColor = System.Drawing.Color.Transparent
        Me.gaugeOverview.SetIndex(Me._gaugeOverview_1, Nothing)
        Me._gaugeOverview_1.Location = New System.Drawing.Point(4, 9)
        Me._gaugeOverview_1.Name = "_gaugeOverview_1"
        Me._gaugeOverview_1.Size = New System.Drawing.Size(210, 124)
        Me._gaugeOverview_1.TabIndex = 75
        '
        '_panInstrumentName_1
        '
        Me._panInstrumentName_1.BackColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_1.BorderSize = 2
        Me._panInstrumentName_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentName_1.Caption = "Istwert"
        Me._panInstrumentName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentName_1.DrawGradient = False
        Me._panInstrumentName_1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentName_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentName_1, Nothing)
        Me._panInstrumentName_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_1.Location = New System.Drawing.Point(14, 136)
        Me._panInstrumentName_1.Name = "_panInstrumentName_1"
        Me._panInstrumentName_1.Roundness = 0
        Me._panInstrumentName_1.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentName_1.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_1.TabIndex = 135
        Me._panInstrumentName_1.TextColor = System.Drawing.SystemColors.ControlText
        Me._panInstrumentName_1.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentName_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowName_1
        '
        Me._panShowName_1.BackColor = System.Drawing.SystemColors.Control
        Me._panShowName_1.BorderSize = 2
        Me._panShowName_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowName_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowName_1.Caption = "Sollwert"
        Me._panShowName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowName_1.DrawGradient = False
        Me._panShowName_1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panShowName_1, Nothing)
        Me.panSensorName.SetIndex(Me._panShowName_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowName_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowName_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowName_1, Nothing)
        Me.panShowValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowName_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowName_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowName_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowName_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowName_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowName_1, Nothing)
        Me._panShowName_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_1.Location = New System.Drawing.Point(119, 135)
        Me._panShowName_1.Name = "_panShowName_1"
        Me._panShowName_1.Roundness = 0
        Me._panShowName_1.Size = New System.Drawing.Size(87, 17)
        Me._panShowName_1.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_1.TabIndex = 135
        Me._panShowName_1.TextColor = System.Drawing.SystemColors.ControlText
        Me._panShowName_1.TopColor = System.Drawing.SystemColors.Window
        Me._panShowName_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowValue_1
        '
        Me._panShowValue_1.BackColor = System.Drawing.Color.DarkBlue
        Me._panShowValue_1.BorderSize = 2
        Me._panShowValue_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowValue_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowValue_1.Caption = "Panel"
        Me._panShowValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowValue_1.DrawGradient = False
        Me._panShowValue_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panShowValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSensorName.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowValue_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowValue_1, Nothing)
        Me.panShowValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowValue_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowValue_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowValue_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowValue_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowValue_1, Nothing)
        Me._panShowValue_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_1.Location = New System.Drawing.Point(119, 152)
        Me._panShowValue_1.Name = "_panShowValue_1"
        Me._panShowValue_1.Roundness = 0
        Me._panShowValue_1.Size = New System.Drawing.Size(87, 17)
        Me._panShowValue_1.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_1.TabIndex = 136
        Me._panShowValue_1.TextColor = System.Drawing.Color.Yellow
        Me._panShowValue_1.TopColor = System.Drawing.SystemColors.Window
        Me._panShowValue_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentValue_1
        '
        Me._panInstrumentValue_1.BackColor = System.Drawing.Color.DarkBlue
        Me._panInstrumentValue_1.BorderSize = 2
        Me._panInstrumentValue_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentValue_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentValue_1.Caption = "Panel"
        Me._panInstrumentValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentValue_1.DrawGradient = False
        Me._panInstrumentValue_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panInstrumentValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentValue_1, Nothing)
        Me._panInstrumentValue_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_1.Location = New System.Drawing.Point(14, 152)
        Me._panInstrumentValue_1.Name = "_panInstrumentValue_1"
        Me._panInstrumentValue_1.Roundness = 0
        Me._panInstrumentValue_1.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentValue_1.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_1.TabIndex = 136
        Me._panInstrumentValue_1.TextColor = System.Drawing.Color.Yellow
        Me._panInstrumentValue_1.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentValue_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_fraInstrument_2
        '
        Me._fraInstrument_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraInstrument_2.Controls.Add(Me._gaugeOverview_2)
        Me._fraInstrument_2.Controls.Add(Me._panInstrumentName_2)
        Me._fraInstrument_2.Controls.Add(Me._panShowValue_2)
        Me._fraInstrument_2.Controls.Add(Me._panShowName_2)
        Me._fraInstrument_2.Controls.Add(Me._panInstrumentValue_2)
        Me._fraInstrument_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me._fraInstrument_2, Nothing)
        Me._fraInstrument_2.Location = New System.Drawing.Point(450, 0)
        Me._fraInstrument_2.Name = "_fraInstrument_2"
        Me._fraInstrument_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInstrument_2.Size = New System.Drawing.Size(217, 178)
        Me._fraInstrument_2.TabIndex = 67
        Me._fraInstrument_2.TabStop = False
        '
        '_gaugeOverview_2
        '
        Me._gaugeOverview_2.BackColor = System.Drawing.Color.Transparent
        Me.gaugeOverview.SetIndex(Me._gaugeOverview_2, Nothing)
        Me._gaugeOverview_2.Location = New System.Drawing.Point(4, 9)
        Me._gaugeOverview_2.Name = "_gaugeOverview_2"
        Me._gaugeOverview_2.Size = New System.Drawing.Size(210, 124)
        Me._gaugeOverview_2.TabIndex = 74
        '
        '_panInstrumentName_2
        '
        Me._panInstrumentName_2.BackColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_2.BorderSize = 2
        Me._panInstrumentName_2.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_2.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentName_2.Caption = "Istwert"
        Me._panInstrumentName_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentName_2.DrawGradient = False
        Me._panInstrumentName_2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentName_2, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentName_2, Nothing)
        Me._panInstrumentName_2.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_2.Location = New System.Drawing.Point(14, 135)
        Me._panInstrumentName_2.Name = "_panInstrumentName_2"
        Me._panInstrumentName_2.Roundness = 0
        Me._panInstrumentName_2.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentName_2.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_2.TabIndex = 136
        Me._panInstrumentName_2.TextColor = System.Drawing.SystemColors.ControlText
        Me._panInstrumentName_2.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentName_2.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowValue_2
        '
        Me._panShowValue_2.BackColor = System.Drawing.Color.DarkBlue
        Me._panShowValue_2.BorderSize = 2
        Me._panShowValue_2.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowValue_2.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowValue_2.Caption = "Panel"
        Me._panShowValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowValue_2.DrawGradient = False
        Me._panShowValue_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panShowValue_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSensorName.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowValue_2, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowValue_2, Nothing)
        Me.panShowValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowValue_2, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowValue_2, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowValue_2, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowValue_2, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowValue_2, Nothing)
        Me._panShowValue_2.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_2.Location = New System.Drawing.Point(119, 152)
        Me._panShowValue_2.Name = "_panShowValue_2"
        Me._panShowValue_2.Roundness = 0
        Me._panShowValue_2.Size = New System.Drawing.Size(87, 17)
        Me._panShowValue_2.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_2.TabIndex = 137
        Me._panShowValue_2.TextColor = System.Drawing.Color.Yellow
        Me._panShowValue_2.TopColor = System.Drawing.SystemColors.Window
        Me._panShowValue_2.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowName_2
        '
        Me._panShowName_2.BackColor = System.Drawing.SystemColors.Control
        Me._panShowName_2.BorderSize = 2
        Me._panShowName_2.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowName_2.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowName_2.Caption = "Sollwert"
        Me._panShowName_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowName_2.DrawGradient = False
        Me._panShowName_2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panShowName_2, Nothing)
        Me.panSensorName.SetIndex(Me._panShowName_2, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowName_2, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowName_2, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowName_2, Nothing)
        Me.panShowValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowName_2, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowName_2, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowName_2, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowName_2, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowName_2, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowName_2, Nothing)
        Me._panShowName_2.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_2.Location = New System.Drawing.Point(119, 135)
        Me._panShowName_2.Name = "_panShowName_2"
        Me._panShowName_2.Roundness = 0
        Me._panShowName_2.Size = New System.Drawing.Size(87, 17)
        Me._panShowName_2.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_2.TabIndex = 137
        Me._panShowName_2.TextColor = System.Drawing.SystemColors.ControlText
        Me._panShowName_2.TopColor = System.Drawing.SystemColors.Window
        Me._panShowName_2.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentValue_2
        '
        Me._panInstrumentValue_2.BackColor = System.Drawing.Color.DarkBlue
        Me._panInstrumentValue_2.BorderSize = 2
        Me._panInstrumentValue_2.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentValue_2.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentValue_2.Caption = "Panel"
        Me._panInstrumentValue_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentValue_2.DrawGradient = False
        Me._panInstrumentValue_2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panInstrumentValue_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentValue_2, Nothing)
        Me._panInstrumentValue_2.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_2.Location = New System.Drawing.Point(14, 152)
        Me._panInstrumentValue_2.Name = "_panInstrumentValue_2"
        Me._panInstrumentValue_2.Roundness = 0
        Me._panInstrumentValue_2.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentValue_2.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_2.TabIndex = 137
        Me._panInstrumentValue_2.TextColor = System.Drawing.Color.Yellow
        Me._panInstrumentValue_2.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentValue_2.TopEdgeColor = System.Drawing.Color.White
        '
        '_fraInstrument_3
        '
        Me._fraInstrument_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraInstrument_3.Controls.Add(Me._gaugeOverview_3)
        Me._fraInstrument_3.Controls.Add(Me._panShowValue_3)
        Me._fraInstrument_3.Controls.Add(Me._panShowName_3)
        Me._fraInstrument_3.Controls.Add(Me._panInstrumentValue_3)
        Me._fraInstrument_3.Controls.Add(Me._panInstrumentName_3)
        Me._fraInstrument_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me._fraInstrument_3, Nothing)
        Me._fraInstrument_3.Location = New System.Drawing.Point(673, 0)
        Me._fraInstrument_3.Name = "_fraInstrument_3"
        Me._fraInstrument_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInstrument_3.Size = New System.Drawing.Size(217, 178)
        Me._fraInstrument_3.TabIndex = 68
        Me._fraInstrument_3.TabStop = False
        '
        '_gaugeOverview_3
        '
        Me._gaugeOverview_3.BackColor = System.Drawing.Color.Transparent
        Me.gaugeOverview.SetIndex(Me._gaugeOverview_3, Nothing)
        Me._gaugeOverview_3.Location = New System.Drawing.Point(4, 9)
        Me._gaugeOverview_3.Name = "_gaugeOverview_3"
        Me._gaugeOverview_3.Size = New System.Drawing.Size(207, 125)
        Me._gaugeOverview_3.TabIndex = 145
        '
        '_panShowValue_3
        '
        Me._panShowValue_3.BackColor = System.Drawing.Color.DarkBlue
        Me._panShowValue_3.BorderSize = 2
        Me._panShowValue_3.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowValue_3.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowValue_3.Caption = "Panel"
        Me._panShowValue_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowValue_3.DrawGradient = False
        Me._panShowValue_3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panShowValue_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSensorName.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowValue_3, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowValue_3, Nothing)
        Me.panShowValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowValue_3, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowValue_3, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowValue_3, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowValue_3, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowValue_3, Nothing)
        Me._panShowValue_3.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_3.Location = New System.Drawing.Point(119, 152)
        Me._panShowValue_3.Name = "_panShowValue_3"
        Me._panShowValue_3.Roundness = 0
        Me._panShowValue_3.Size = New System.Drawing.Size(87, 17)
        Me._panShowValue_3.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_3.TabIndex = 138
        Me._panShowValue_3.TextColor = System.Drawing.Color.Yellow
        Me._panShowValue_3.TopColor = System.Drawing.SystemColors.Window
        Me._panShowValue_3.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowName_3
        '
        Me._panShowName_3.BackColor = System.Drawing.SystemColors.Control
        Me._panShowName_3.BorderSize = 2
        Me._panShowName_3.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowName_3.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowName_3.Caption = "Sollwert"
        Me._panShowName_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowName_3.DrawGradient = False
        Me._panShowName_3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panShowName_3, Nothing)
        Me.panSensorName.SetIndex(Me._panShowName_3, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowName_3, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowName_3, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowName_3, Nothing)
        Me.panShowValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowName_3, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowName_3, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowName_3, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowName_3, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowName_3, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowName_3, Nothing)
        Me._panShowName_3.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_3.Location = New System.Drawing.Point(119, 135)
        Me._panShowName_3.Name = "_panShowName_3"
        Me._panShowName_3.Roundness = 0
        Me._panShowName_3.Size = New System.Drawing.Size(87, 17)
        Me._panShowName_3.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_3.TabIndex = 138
        Me._panShowName_3.TextColor = System.Drawing.SystemColors.ControlText
        Me._panShowName_3.TopColor = System.Drawing.SystemColors.Window
        Me._panShowName_3.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentValue_3
        '
        Me._panInstrumentValue_3.BackColor = System.Drawing.Color.DarkBlue
        Me._panInstrumentValue_3.BorderSize = 2
        Me._panInstrumentValue_3.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentValue_3.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentValue_3.Caption = "Panel"
        Me._panInstrumentValue_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentValue_3.DrawGradient = False
        Me._panInstrumentValue_3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panInstrumentValue_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentValue_3, Nothing)
        Me._panInstrumentValue_3.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_3.Location = New System.Drawing.Point(14, 152)
        Me._panInstrumentValue_3.Name = "_panInstrumentValue_3"
        Me._panInstrumentValue_3.Roundness = 0
        Me._panInstrumentValue_3.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentValue_3.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_3.TabIndex = 138
        Me._panInstrumentValue_3.TextColor = System.Drawing.Color.Yellow
        Me._panInstrumentValue_3.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentValue_3.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentName_3
        '
        Me._panInstrumentName_3.BackColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_3.BorderSize = 2
        Me._panInstrumentName_3.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_3.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentName_3.Caption = "Istwert"
        Me._panInstrumentName_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentName_3.DrawGradient = False
        Me._panInstrumentName_3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentName_3, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentName_3, Nothing)
        Me._panInstrumentName_3.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_3.Location = New System.Drawing.Point(14, 135)
        Me._panInstrumentName_3.Name = "_panInstrumentName_3"
        Me._panInstrumentName_3.Roundness = 0
        Me._panInstrumentName_3.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentName_3.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_3.TabIndex = 137
        Me._panInstrumentName_3.TextColor = System.Drawing.SystemColors.ControlText
        Me._panInstrumentName_3.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentName_3.TopEdgeColor = System.Drawing.Color.White
        '
        '_fraInstrument_4
        '
        Me._fraInstrument_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraInstrument_4.Controls.Add(Me._gaugeOverview_4)
        Me._fraInstrument_4.Controls.Add(Me._panShowValue_4)
        Me._fraInstrument_4.Controls.Add(Me._panShowName_4)
        Me._fraInstrument_4.Controls.Add(Me._panInstrumentValue_4)
        Me._fraInstrument_4.Controls.Add(Me._panInstrumentName_4)
        Me._fraInstrument_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me._fraInstrument_4, Nothing)
        Me._fraInstrument_4.Location = New System.Drawing.Point(896, 0)
        Me._fraInstrument_4.Name = "_fraInstrument_4"
        Me._fraInstrument_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInstrument_4.Size = New System.Drawing.Size(217, 178)
        Me._fraInstrument_4.TabIndex = 69
        Me._fraInstrument_4.TabStop = False
        '
        '_gaugeOverview_4
        '
        Me._gaugeOverview_4.BackColor = System.Drawing.Color.Transparent
        Me.gaugeOverview.SetIndex(Me._gaugeOverview_4, Nothing)
        Me._gaugeOverview_4.Location = New System.Drawing.Point(4, 9)
        Me._gaugeOverview_4.Name = "_gaugeOverview_4"
        Me._gaugeOverview_4.Size = New System.Drawing.Size(209, 126)
        Me._gaugeOverview_4.TabIndex = 74
        '
        '_panShowValue_4
        '
        Me._panShowValue_4.BackColor = System.Drawing.Color.DarkBlue
        Me._panShowValue_4.BorderSize = 2
        Me._panShowValue_4.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowValue_4.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowValue_4.Caption = "Panel"
        Me._panShowValue_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowValue_4.DrawGradient = False
        Me._panShowValue_4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panShowValue_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSensorName.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowValue_4, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowValue_4, Nothing)
        Me.panShowValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowValue_4, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowValue_4, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowValue_4, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowValue_4, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowValue_4, Nothing)
        Me._panShowValue_4.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_4.Location = New System.Drawing.Point(119, 152)
        Me._panShowValue_4.Name = "_panShowValue_4"
        Me._panShowValue_4.Roundness = 0
        Me._panShowValue_4.Size = New System.Drawing.Size(87, 17)
        Me._panShowValue_4.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowValue_4.TabIndex = 139
        Me._panShowValue_4.TextColor = System.Drawing.Color.Yellow
        Me._panShowValue_4.TopColor = System.Drawing.SystemColors.Window
        Me._panShowValue_4.TopEdgeColor = System.Drawing.Color.White
        '
        '_panShowName_4
        '
        Me._panShowName_4.BackColor = System.Drawing.SystemColors.Control
        Me._panShowName_4.BorderSize = 2
        Me._panShowName_4.BottomColor = System.Drawing.SystemColors.Control
        Me._panShowName_4.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panShowName_4.Caption = "Sollwert"
        Me._panShowName_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._panShowName_4.DrawGradient = False
        Me._panShowName_4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panShowName_4, Nothing)
        Me.panSensorName.SetIndex(Me._panShowName_4, Nothing)
        Me.panSensorUnit.SetIndex(Me._panShowName_4, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panShowName_4, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panInstrumentName.SetIndex(Me._panShowName_4, Nothing)
        Me.panShowValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panShowName_4, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panSwitchName.SetIndex(Me._panShowName_4, Nothing)
        Me.panSwitchValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panSensorValue.SetIndex(Me._panShowName_4, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panShowName_4, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panShowName_4, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panShowName_4, Nothing)
        Me._panShowName_4.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_4.Location = New System.Drawing.Point(119, 135)
        Me._panShowName_4.Name = "_panShowName_4"
        Me._panShowName_4.Roundness = 0
        Me._panShowName_4.Size = New System.Drawing.Size(87, 17)
        Me._panShowName_4.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panShowName_4.TabIndex = 139
        Me._panShowName_4.TextColor = System.Drawing.SystemColors.ControlText
        Me._panShowName_4.TopColor = System.Drawing.SystemColors.Window
        Me._panShowName_4.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentValue_4
        '
        Me._panInstrumentValue_4.BackColor = System.Drawing.Color.DarkBlue
        Me._panInstrumentValue_4.BorderSize = 2
        Me._panInstrumentValue_4.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentValue_4.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentValue_4.Caption = "Panel"
        Me._panInstrumentValue_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentValue_4.DrawGradient = False
        Me._panInstrumentValue_4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panInstrumentValue_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentValue_4, Nothing)
        Me._panInstrumentValue_4.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_4.Location = New System.Drawing.Point(14, 152)
        Me._panInstrumentValue_4.Name = "_panInstrumentValue_4"
        Me._panInstrumentValue_4.Roundness = 0
        Me._panInstrumentValue_4.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentValue_4.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentValue_4.TabIndex = 139
        Me._panInstrumentValue_4.TextColor = System.Drawing.Color.Yellow
        Me._panInstrumentValue_4.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentValue_4.TopEdgeColor = System.Drawing.Color.White
        '
        '_panInstrumentName_4
        '
        Me._panInstrumentName_4.BackColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_4.BorderSize = 2
        Me._panInstrumentName_4.BottomColor = System.Drawing.SystemColors.Control
        Me._panInstrumentName_4.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panInstrumentName_4.Caption = "Istwert"
        Me._panInstrumentName_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._panInstrumentName_4.DrawGradient = False
        Me._panInstrumentName_4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSensorName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSensorUnit.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panInstrumentName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panShowValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSwitchName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSwitchValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSensorValue.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panInstrumentName_4, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panInstrumentName_4, Nothing)
        Me._panInstrumentName_4.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_4.Location = New System.Drawing.Point(14, 136)
        Me._panInstrumentName_4.Name = "_panInstrumentName_4"
        Me._panInstrumentName_4.Roundness = 0
        Me._panInstrumentName_4.Size = New System.Drawing.Size(87, 17)
        Me._panInstrumentName_4.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panInstrumentName_4.TabIndex = 138
        Me._panInstrumentName_4.TextColor = System.Drawing.SystemColors.ControlText
        Me._panInstrumentName_4.TopColor = System.Drawing.SystemColors.Window
        Me._panInstrumentName_4.TopEdgeColor = System.Drawing.Color.White
        '
        'fraSensor
        '
        Me.fraSensor.BackColor = System.Drawing.SystemColors.Control
        Me.fraSensor.Controls.Add(Me._fraSensorElem_0)
        Me.fraSensor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me.fraSensor, Nothing)
        Me.fraSensor.Location = New System.Drawing.Point(4, 184)
        Me.fraSensor.Name = "fraSensor"
        Me.fraSensor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSensor.Size = New System.Drawing.Size(217, 49)
        Me.fraSensor.TabIndex = 70
        Me.fraSensor.TabStop = False
        Me.fraSensor.Text = "Meßwerte"
        '
        '_fraSensorElem_0
        '
        Me._fraSensorElem_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraSensorElem_0.Controls.Add(Me._panSensorUnit_0)
        Me._fraSensorElem_0.Controls.Add(Me._panSensorValue_0)
        Me._fraSensorElem_0.Controls.Add(Me._panSensorName_0)
        Me._fraSensorElem_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraSensorElem_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me._fraSensorElem_0, Nothing)
        Me.fraSwitchElem.SetIndex(Me._fraSensorElem_0, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me._fraSensorElem_0, Nothing)
        Me.fraSensorElem.SetIndex(Me._fraSensorElem_0, Nothing)
        Me._fraSensorElem_0.Location = New System.Drawing.Point(4, 22)
        Me._fraSensorElem_0.Name = "_fraSensorElem_0"
        Me._fraSensorElem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSensorElem_0.Size = New System.Drawing.Size(209, 17)
        Me._fraSensorElem_0.TabIndex = 25
        '
        '_panSensorUnit_0
        '
        Me._panSensorUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._panSensorUnit_0.BorderSize = 2
        Me._panSensorUnit_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSensorUnit_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSensorUnit_0.Caption = "%"
        Me._panSensorUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSensorUnit_0.DrawGradient = False
        Me._panSensorUnit_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSensorUnit_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSensorUnit_0, Nothing)
        Me._panSensorUnit_0.Line_Alignment = System.Drawing.StringAlignment.Near
        Me._panSensorUnit_0.Location = New System.Drawing.Point(161, 0)
        Me._panSensorUnit_0.Name = "_panSensorUnit_0"
        Me._panSensorUnit_0.Roundness = 0
        Me._panSensorUnit_0.Size = New System.Drawing.Size(42, 17)
        Me._panSensorUnit_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSensorUnit_0.TabIndex = 143
        Me._panSensorUnit_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSensorUnit_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSensorUnit_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSensorValue_0
        '
        Me._panSensorValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panSensorValue_0.BorderSize = 2
        Me._panSensorValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSensorValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSensorValue_0.Caption = "13.8"
        Me._panSensorValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSensorValue_0.DrawGradient = False
        Me._panSensorValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panSensorValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSensorValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSensorValue_0, Nothing)
        Me._panSensorValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSensorValue_0.Location = New System.Drawing.Point(118, 0)
        Me._panSensorValue_0.Name = "_panSensorValue_0"
        Me._panSensorValue_0.Roundness = 0
        Me._panSensorValue_0.Size = New System.Drawing.Size(41, 17)
        Me._panSensorValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSensorValue_0.TabIndex = 142
        Me._panSensorValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panSensorValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSensorValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSensorName_0
        '
        Me._panSensorName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panSensorName_0.BorderSize = 2
        Me._panSensorName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSensorName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSensorName_0.Caption = "Mess1"
        Me._panSensorName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSensorName_0.DrawGradient = False
        Me._panSensorName_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSensorName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSensorName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSensorName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSensorName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSensorName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSensorName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSensorName_0, Nothing)
        Me._panSensorName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSensorName_0.Location = New System.Drawing.Point(6, 0)
        Me._panSensorName_0.Name = "_panSensorName_0"
        Me._panSensorName_0.Roundness = 0
        Me._panSensorName_0.Size = New System.Drawing.Size(109, 17)
        Me._panSensorName_0.String_Alignment = System.Drawing.StringAlignment.Near
        Me._panSensorName_0.TabIndex = 141
        Me._panSensorName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSensorName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSensorName_0.TopEdgeColor = System.Drawing.Color.White
        '
        'fraSwitch
        '
        Me.fraSwitch.BackColor = System.Drawing.SystemColors.Control
        Me.fraSwitch.Controls.Add(Me._fraSwitchElem_0)
        Me.fraSwitch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me.fraSwitch, Nothing)
        Me.fraSwitch.Location = New System.Drawing.Point(227, 184)
        Me.fraSwitch.Name = "fraSwitch"
        Me.fraSwitch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSwitch.Size = New System.Drawing.Size(440, 49)
        Me.fraSwitch.TabIndex = 71
        Me.fraSwitch.TabStop = False
        Me.fraSwitch.Text = "Schalterfunktionen"
        '
        '_fraSwitchElem_0
        '
        Me._fraSwitchElem_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraSwitchElem_0.Controls.Add(Me._panSwitchValue_1)
        Me._fraSwitchElem_0.Controls.Add(Me._panSwitchName_1)
        Me._fraSwitchElem_0.Controls.Add(Me._panSwitchValue_0)
        Me._fraSwitchElem_0.Controls.Add(Me._panSwitchName_0)
        Me._fraSwitchElem_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraSwitchElem_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me._fraSwitchElem_0, Nothing)
        Me.fraSwitchElem.SetIndex(Me._fraSwitchElem_0, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me._fraSwitchElem_0, Nothing)
        Me.fraSensorElem.SetIndex(Me._fraSwitchElem_0, Nothing)
        Me._fraSwitchElem_0.Location = New System.Drawing.Point(8, 22)
        Me._fraSwitchElem_0.Name = "_fraSwitchElem_0"
        Me._fraSwitchElem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSwitchElem_0.Size = New System.Drawing.Size(425, 17)
        Me._fraSwitchElem_0.TabIndex = 59
        '
        '_panSwitchValue_1
        '
        Me._panSwitchValue_1.BackColor = System.Drawing.Color.DarkBlue
        Me._panSwitchValue_1.BorderSize = 2
        Me._panSwitchValue_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panSwitchValue_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSwitchValue_1.Caption = "13.8"
        Me._panSwitchValue_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSwitchValue_1.DrawGradient = False
        Me._panSwitchValue_1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panSwitchValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSensorName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panShowValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSwitchValue_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSwitchValue_1, Nothing)
        Me._panSwitchValue_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchValue_1.Location = New System.Drawing.Point(360, 0)
        Me._panSwitchValue_1.Name = "_panSwitchValue_1"
        Me._panSwitchValue_1.Roundness = 0
        Me._panSwitchValue_1.Size = New System.Drawing.Size(59, 17)
        Me._panSwitchValue_1.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchValue_1.TabIndex = 147
        Me._panSwitchValue_1.TextColor = System.Drawing.Color.Yellow
        Me._panSwitchValue_1.TopColor = System.Drawing.SystemColors.Window
        Me._panSwitchValue_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSwitchName_1
        '
        Me._panSwitchName_1.BackColor = System.Drawing.SystemColors.Control
        Me._panSwitchName_1.BorderSize = 2
        Me._panSwitchName_1.BottomColor = System.Drawing.SystemColors.Control
        Me._panSwitchName_1.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSwitchName_1.Caption = "Mess1"
        Me._panSwitchName_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSwitchName_1.DrawGradient = False
        Me._panSwitchName_1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSensorName.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panShowValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSwitchName.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSensorValue.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSwitchName_1, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSwitchName_1, Nothing)
        Me._panSwitchName_1.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchName_1.Location = New System.Drawing.Point(227, 0)
        Me._panSwitchName_1.Name = "_panSwitchName_1"
        Me._panSwitchName_1.Roundness = 0
        Me._panSwitchName_1.Size = New System.Drawing.Size(130, 17)
        Me._panSwitchName_1.String_Alignment = System.Drawing.StringAlignment.Near
        Me._panSwitchName_1.TabIndex = 146
        Me._panSwitchName_1.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSwitchName_1.TopColor = System.Drawing.SystemColors.Window
        Me._panSwitchName_1.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSwitchValue_0
        '
        Me._panSwitchValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panSwitchValue_0.BorderSize = 2
        Me._panSwitchValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSwitchValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSwitchValue_0.Caption = "13.8"
        Me._panSwitchValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSwitchValue_0.DrawGradient = False
        Me._panSwitchValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panSwitchValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSwitchValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSwitchValue_0, Nothing)
        Me._panSwitchValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchValue_0.Location = New System.Drawing.Point(137, 0)
        Me._panSwitchValue_0.Name = "_panSwitchValue_0"
        Me._panSwitchValue_0.Roundness = 0
        Me._panSwitchValue_0.Size = New System.Drawing.Size(59, 17)
        Me._panSwitchValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchValue_0.TabIndex = 145
        Me._panSwitchValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panSwitchValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSwitchValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSwitchName_0
        '
        Me._panSwitchName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panSwitchName_0.BorderSize = 2
        Me._panSwitchName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSwitchName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSwitchName_0.Caption = "Mess1"
        Me._panSwitchName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSwitchName_0.DrawGradient = False
        Me._panSwitchName_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panShowName.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSwitchName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSwitchName_0, Nothing)
        Me._panSwitchName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSwitchName_0.Location = New System.Drawing.Point(4, 0)
        Me._panSwitchName_0.Name = "_panSwitchName_0"
        Me._panSwitchName_0.Roundness = 0
        Me._panSwitchName_0.Size = New System.Drawing.Size(130, 17)
        Me._panSwitchName_0.String_Alignment = System.Drawing.StringAlignment.Near
        Me._panSwitchName_0.TabIndex = 144
        Me._panSwitchName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSwitchName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSwitchName_0.TopEdgeColor = System.Drawing.Color.White
        '
        'fraSetParam
        '
        Me.fraSetParam.BackColor = System.Drawing.SystemColors.Control
        Me.fraSetParam.Controls.Add(Me.fraFirstSetParam)
        Me.fraSetParam.Controls.Add(Me.fraSecondSetParam)
        Me.fraSetParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInstrument.SetIndex(Me.fraSetParam, Nothing)
        Me.fraSetParam.Location = New System.Drawing.Point(673, 184)
        Me.fraSetParam.Name = "fraSetParam"
        Me.fraSetParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSetParam.Size = New System.Drawing.Size(439, 49)
        Me.fraSetParam.TabIndex = 72
        Me.fraSetParam.TabStop = False
        '
        'fraFirstSetParam
        '
        Me.fraFirstSetParam.BackColor = System.Drawing.SystemColors.Control
        Me.fraFirstSetParam.Controls.Add(Me._fraFirstSetParamElem_0)
        Me.fraFirstSetParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFirstSetParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me.fraFirstSetParam, Nothing)
        Me.fraSwitchElem.SetIndex(Me.fraFirstSetParam, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me.fraFirstSetParam, Nothing)
        Me.fraSensorElem.SetIndex(Me.fraFirstSetParam, Nothing)
        Me.fraFirstSetParam.Location = New System.Drawing.Point(5, 22)
        Me.fraFirstSetParam.Name = "fraFirstSetParam"
        Me.fraFirstSetParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFirstSetParam.Size = New System.Drawing.Size(213, 23)
        Me.fraFirstSetParam.TabIndex = 70
        '
        '_fraFirstSetParamElem_0
        '
        Me._fraFirstSetParamElem_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraFirstSetParamElem_0.Controls.Add(Me._panFirstSetParamUnit_0)
        Me._fraFirstSetParamElem_0.Controls.Add(Me._panFirstSetParamValue_0)
        Me._fraFirstSetParamElem_0.Controls.Add(Me._panFirstSetParamName_0)
        Me._fraFirstSetParamElem_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraFirstSetParamElem_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me._fraFirstSetParamElem_0, Nothing)
        Me.fraSwitchElem.SetIndex(Me._fraFirstSetParamElem_0, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me._fraFirstSetParamElem_0, Nothing)
        Me.fraSensorElem.SetIndex(Me._fraFirstSetParamElem_0, Nothing)
        Me._fraFirstSetParamElem_0.Location = New System.Drawing.Point(0, 0)
        Me._fraFirstSetParamElem_0.Name = "_fraFirstSetParamElem_0"
        Me._fraFirstSetParamElem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraFirstSetParamElem_0.Size = New System.Drawing.Size(210, 17)
        Me._fraFirstSetParamElem_0.TabIndex = 71
        '
        '_panFirstSetParamUnit_0
        '
        Me._panFirstSetParamUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._panFirstSetParamUnit_0.BorderSize = 2
        Me._panFirstSetParamUnit_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panFirstSetParamUnit_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panFirstSetParamUnit_0.Caption = "%"
        Me._panFirstSetParamUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panFirstSetParamUnit_0.DrawGradient = False
        Me._panFirstSetParamUnit_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSensorName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panShowValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panFirstSetParamUnit_0, Nothing)
        Me._panFirstSetParamUnit_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panFirstSetParamUnit_0.Location = New System.Drawing.Point(164, 0)
        Me._panFirstSetParamUnit_0.Name = "_panFirstSetParamUnit_0"
        Me._panFirstSetParamUnit_0.Roundness = 0
        Me._panFirstSetParamUnit_0.Size = New System.Drawing.Size(42, 17)
        Me._panFirstSetParamUnit_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panFirstSetParamUnit_0.TabIndex = 140
        Me._panFirstSetParamUnit_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panFirstSetParamUnit_0.TopColor = System.Drawing.SystemColors.Window
        Me._panFirstSetParamUnit_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panFirstSetParamValue_0
        '
        Me._panFirstSetParamValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panFirstSetParamValue_0.BorderSize = 2
        Me._panFirstSetParamValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panFirstSetParamValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panFirstSetParamValue_0.Caption = "13.8"
        Me._panFirstSetParamValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panFirstSetParamValue_0.DrawGradient = False
        Me._panFirstSetParamValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panFirstSetParamValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panFirstSetParamValue_0, Nothing)
        Me._panFirstSetParamValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panFirstSetParamValue_0.Location = New System.Drawing.Point(121, 0)
        Me._panFirstSetParamValue_0.Name = "_panFirstSetParamValue_0"
        Me._panFirstSetParamValue_0.Roundness = 0
        Me._panFirstSetParamValue_0.Size = New System.Drawing.Size(41, 17)
        Me._panFirstSetParamValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panFirstSetParamValue_0.TabIndex = 139
        Me._panFirstSetParamValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panFirstSetParamValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panFirstSetParamValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panFirstSetParamName_0
        '
        Me._panFirstSetParamName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panFirstSetParamName_0.BorderSize = 2
        Me._panFirstSetParamName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panFirstSetParamName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panFirstSetParamName_0.Caption = "Mess1"
        Me._panFirstSetParamName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panFirstSetParamName_0.DrawGradient = False
        Me._panFirstSetParamName_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panFirstSetParamName_0, Nothing)
        Me._panFirstSetParamName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panFirstSetParamName_0.Location = New System.Drawing.Point(7, 0)
        Me._panFirstSetParamName_0.Name = "_panFirstSetParamName_0"
        Me._panFirstSetParamName_0.Roundness = 0
        Me._panFirstSetParamName_0.Size = New System.Drawing.Size(109, 17)
        Me._panFirstSetParamName_0.String_Alignment = System.Drawing.StringAlignment.Near
        Me._panFirstSetParamName_0.TabIndex = 135
        Me._panFirstSetParamName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panFirstSetParamName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panFirstSetParamName_0.TopEdgeColor = System.Drawing.Color.White
        '
        'fraSecondSetParam
        '
        Me.fraSecondSetParam.BackColor = System.Drawing.SystemColors.Control
        Me.fraSecondSetParam.Controls.Add(Me._fraSecondSetParamElem_0)
        Me.fraSecondSetParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraSecondSetParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me.fraSecondSetParam, Nothing)
        Me.fraSwitchElem.SetIndex(Me.fraSecondSetParam, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me.fraSecondSetParam, Nothing)
        Me.fraSensorElem.SetIndex(Me.fraSecondSetParam, Nothing)
        Me.fraSecondSetParam.Location = New System.Drawing.Point(224, 22)
        Me.fraSecondSetParam.Name = "fraSecondSetParam"
        Me.fraSecondSetParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSecondSetParam.Size = New System.Drawing.Size(212, 23)
        Me.fraSecondSetParam.TabIndex = 65
        '
        '_fraSecondSetParamElem_0
        '
        Me._fraSecondSetParamElem_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraSecondSetParamElem_0.Controls.Add(Me._panSecondSetParamUnit_0)
        Me._fraSecondSetParamElem_0.Controls.Add(Me._panSecondSetParamValue_0)
        Me._fraSecondSetParamElem_0.Controls.Add(Me._panSecondSetParamName_0)
        Me._fraSecondSetParamElem_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraSecondSetParamElem_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me._fraSecondSetParamElem_0, Nothing)
        Me.fraSwitchElem.SetIndex(Me._fraSecondSetParamElem_0, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me._fraSecondSetParamElem_0, Nothing)
        Me.fraSensorElem.SetIndex(Me._fraSecondSetParamElem_0, Nothing)
        Me._fraSecondSetParamElem_0.Location = New System.Drawing.Point(2, 0)
        Me._fraSecondSetParamElem_0.Name = "_fraSecondSetParamElem_0"
        Me._fraSecondSetParamElem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSecondSetParamElem_0.Size = New System.Drawing.Size(208, 17)
        Me._fraSecondSetParamElem_0.TabIndex = 66
        '
        '_panSecondSetParamUnit_0
        '
        Me._panSecondSetParamUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._panSecondSetParamUnit_0.BorderSize = 2
        Me._panSecondSetParamUnit_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSecondSetParamUnit_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSecondSetParamUnit_0.Caption = "%"
        Me._panSecondSetParamUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSecondSetParamUnit_0.DrawGradient = False
        Me._panSecondSetParamUnit_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSecondSetParamUnit_0, Nothing)
        Me._panSecondSetParamUnit_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSecondSetParamUnit_0.Location = New System.Drawing.Point(164, 0)
        Me._panSecondSetParamUnit_0.Name = "_panSecondSetParamUnit_0"
        Me._panSecondSetParamUnit_0.Roundness = 0
        Me._panSecondSetParamUnit_0.Size = New System.Drawing.Size(42, 17)
        Me._panSecondSetParamUnit_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSecondSetParamUnit_0.TabIndex = 143
        Me._panSecondSetParamUnit_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSecondSetParamUnit_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSecondSetParamUnit_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSecondSetParamValue_0
        '
        Me._panSecondSetParamValue_0.BackColor = System.Drawing.Color.DarkBlue
        Me._panSecondSetParamValue_0.BorderSize = 2
        Me._panSecondSetParamValue_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSecondSetParamValue_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSecondSetParamValue_0.Caption = "13.8"
        Me._panSecondSetParamValue_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSecondSetParamValue_0.DrawGradient = False
        Me._panSecondSetParamValue_0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._panSecondSetParamValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.panShowName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSecondSetParamValue_0, Nothing)
        Me._panSecondSetParamValue_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSecondSetParamValue_0.Location = New System.Drawing.Point(121, 0)
        Me._panSecondSetParamValue_0.Name = "_panSecondSetParamValue_0"
        Me._panSecondSetParamValue_0.Roundness = 0
        Me._panSecondSetParamValue_0.Size = New System.Drawing.Size(41, 17)
        Me._panSecondSetParamValue_0.String_Alignment = System.Drawing.StringAlignment.Center
        Me._panSecondSetParamValue_0.TabIndex = 142
        Me._panSecondSetParamValue_0.TextColor = System.Drawing.Color.Yellow
        Me._panSecondSetParamValue_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSecondSetParamValue_0.TopEdgeColor = System.Drawing.Color.White
        '
        '_panSecondSetParamName_0
        '
        Me._panSecondSetParamName_0.BackColor = System.Drawing.SystemColors.Control
        Me._panSecondSetParamName_0.BorderSize = 2
        Me._panSecondSetParamName_0.BottomColor = System.Drawing.SystemColors.Control
        Me._panSecondSetParamName_0.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me._panSecondSetParamName_0.Caption = "Mess1"
        Me._panSecondSetParamName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._panSecondSetParamName_0.DrawGradient = False
        Me._panSecondSetParamName_0.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.panShowName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSensorName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSensorUnit.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panInstrumentBack.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panInstrumentName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panShowValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSecondSetParamName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panInstrumentValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSwitchName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSwitchValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSensorValue.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me.panFirstSetParamName.SetIndex(Me._panSecondSetParamName_0, Nothing)
        Me._panSecondSetParamName_0.Line_Alignment = System.Drawing.StringAlignment.Center
        Me._panSecondSetParamName_0.Location = New System.Drawing.Point(7, 0)
        Me._panSecondSetParamName_0.Name = "_panSecondSetParamName_0"
        Me._panSecondSetParamName_0.Roundness = 0
        Me._panSecondSetParamName_0.Size = New System.Drawing.Size(109, 17)
        Me._panSecondSetParamName_0.String_Alignment = System.Drawing.StringAlignment.Near
        Me._panSecondSetParamName_0.TabIndex = 141
        Me._panSecondSetParamName_0.TextColor = System.Drawing.SystemColors.ControlText
        Me._panSecondSetParamName_0.TopColor = System.Drawing.SystemColors.Window
        Me._panSecondSetParamName_0.TopEdgeColor = System.Drawing.Color.White
        '
        'fraButtons
        '
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.fraStatus)
        Me.fraButtons.Controls.Add(Me.fraPhase)
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Controls.Add(Me.cmdStartStop)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSecondSetParamElem.SetIndex(Me.fraButtons, Nothing)
        Me.fraSwitchElem.SetIndex(Me.fraButtons, Nothing)
        Me.fraFirstSetParamElem.SetIndex(Me.fraButtons, Nothing)
        Me.fraSensorElem.SetIndex(Me.fraButtons, Nothing)
        Me.fraButtons.Location = New System.Drawing.Point(227, 239)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(441, 97)
        Me.fraButtons.TabIndex = 73
        '
        'fraStatus
        '
        Me.fraStatus.BackColor = System.Drawing.SystemColors.Control
        Me.fraStatus.Controls.Add(Me.shpEmergencyStop)
        Me.fraStatus.Controls.Add(Me.shpCommonAlarm)
        Me.fraStatus.Controls.Add(Me.panCommonAlarm)
        Me.fraStatus.Controls.Add(Me.panEmergencyStop)
        Me.fraStatus.ForeColor = System.Drawing.Color.Black
        Me.fraInstrument.SetIndex(Me.fraStatus, Nothing)
        Me.fraStatus.Location = New System.Drawing.Point(0, 8)
        Me.fraStatus.Name = "fraStatus"
        Me.fraStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatus.Size = New System.Drawing.Size(217, 81)
        Me.fraStatus.TabIndex = 22
        Me.fraStatus.TabStop = False
        Me.fraStatus.Text = "Status"
        '
        'shpEmergencyStop
        '
        Me.picPhase.SetIndex(Me.shpEmergencyStop, Nothing)
        Me.shpEmergencyStop.Location = New System.Drawing.Point(173, 15)
        Me.shpEmergencyStop.Name = "shpEmergencyStop"
        Me.shpEmergencyStop.Size = New System.Drawing.Size(30, 30)
        Me.shpEmergencyStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.shpEmergencyStop.TabIndex = 146
        Me.shpEmergencyStop.TabStop = False
        '
        'shpCommonAlarm
        '
        Me.picPhase.SetIndex(Me.shpCommonAlarm, Nothing)
        Me.shpCommonAlarm.Location = New System.Drawing.Point(173, 46)
        Me.shpCommonAlarm.Name = "shpCommonAlarm"
        Me.shpCommonAlarm.Size = New System.Drawing.Size(30, 30)
        Me.shpCommonAlarm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shpCommonAlarm.TabIndex = 145
        Me.shpCommonAlarm.TabStop = False
        '
        'panCommonAlarm
        '
        Me.panCommonAlarm.BackColor = System.Drawing.SystemColors.Control
        Me.panCommonAlarm.BorderSize = 2
        Me.panCommonAlarm.BottomColor = System.Drawing.SystemColors.Control
        Me.panCommonAlarm.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panCommonAlarm.Caption = "Summenalarm"
        Me.panCommonAlarm.Cursor = System.Windows.Forms.Cursors.Default
        Me.panCommonAlarm.DrawGradient = False
        Me.panCommonAlarm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panShowName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSensorName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSensorUnit.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panInstrumentBack.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panInstrumentName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panShowValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSecondSetParamName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panInstrumentValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSwitchName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSwitchValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSensorValue.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panFirstSetParamName.SetIndex(Me.panCommonAlarm, Nothing)
        Me.panCommonAlarm.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panCommonAlarm.Location = New System.Drawing.Point(8, 52)
        Me.panCommonAlarm.Name = "panCommonAlarm"
        Me.panCommonAlarm.Roundness = 0
        Me.panCommonAlarm.Size = New System.Drawing.Size(150, 20)
        Me.panCommonAlarm.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panCommonAlarm.TabIndex = 143
        Me.panCommonAlarm.TextColor = System.Drawing.SystemColors.ControlText
        Me.panCommonAlarm.TopColor = System.Drawing.SystemColors.Window
        Me.panCommonAlarm.TopEdgeColor = System.Drawing.Color.White
        '
        'panEmergencyStop
        '
        Me.panEmergencyStop.BackColor = System.Drawing.SystemColors.Control
        Me.panEmergencyStop.BorderSize = 2
        Me.panEmergencyStop.BottomColor = System.Drawing.SystemColors.Control
        Me.panEmergencyStop.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panEmergencyStop.Caption = "Regler bereit"
        Me.panEmergencyStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.panEmergencyStop.DrawGradient = False
        Me.panEmergencyStop.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panShowName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSensorName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSensorUnit.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panFirstSetParamValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panInstrumentBack.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSecondSetParamValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panInstrumentName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panShowValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSecondSetParamName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panInstrumentValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSwitchName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSwitchValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSensorValue.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panSecondSetParamUnit.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panFirstSetParamUnit.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panFirstSetParamName.SetIndex(Me.panEmergencyStop, Nothing)
        Me.panEmergencyStop.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panEmergencyStop.Location = New System.Drawing.Point(8, 21)
        Me.panEmergencyStop.Name = "panEmergencyStop"
        Me.panEmergencyStop.Roundness = 0
        Me.panEmergencyStop.Size = New System.Drawing.Size(150, 20)
        Me.panEmergencyStop.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panEmergencyStop.TabIndex = 142
        Me.panEmergencyStop.TextColor = System.Drawing.SystemColors.ControlText
        Me.panEmergencyStop.TopColor = System.Drawing.SystemColors.Window
        Me.panEmergencyStop.TopEdgeColor = System.Drawing.Color.White
        '
        'fraPhase
        '
        Me.fraPhase.BackColor = System.Drawing.SystemColors.Control
        Me.fraPhase.Controls.Add(Me._picPhase_2)
        Me.fraPhase.Controls.Add(Me._picPhase_3)
        Me.fraPhase.Controls.Add(Me._picPhase_4)
        Me.fraPhase.Controls.Add(Me._picPhase_5)
        Me.fraPhase.Controls.Add(Me._picPhase_6)
        Me.fraPhase.Controls.Add(Me._picPhase_7)
        Me.fraPhase.Controls.Add(Me._picPhase_8)
        Me.fraPhase.Controls.Add(Me._picPhase_9)
        Me.fraPhase.Controls.Add(Me._picPhase_10)
        Me.fraPhase.Controls.Add(Me._picPhase_0)
        Me.fraPhase.Controls.Add(Me._picPhase_1)
        Me.fraPhase.ForeColor = System.Drawing.Color.Black
        Me.fraInstrument.SetIndex(Me.fraPhase, Nothing)
        Me.fraPhase.Location = New System.Drawing.Point(224, 8)
        Me.fraPhase.Name = "fraPhase"
        Me.fraPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPhase.Size = New System.Drawing.Size(81, 81)
        Me.fraPhase.TabIndex = 10
        Me.fraPhase.TabStop = False
        Me.fraPhase.Text = "Phase"
        '
        '_picPhase_2
        '
        Me._picPhase_2.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_2.Image = CType(resources.GetObject("_picPhase_2.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_2, Nothing)
        Me._picPhase_2.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_2.Name = "_picPhase_2"
        Me._picPhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_2.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_2.TabIndex = 19
        Me._picPhase_2.TabStop = False
        Me._picPhase_2.Visible = False
        '
        '_picPhase_3
        '
        Me._picPhase_3.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_3.Image = CType(resources.GetObject("_picPhase_3.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_3, Nothing)
        Me._picPhase_3.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_3.Name = "_picPhase_3"
        Me._picPhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_3.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_3.TabIndex = 18
        Me._picPhase_3.TabStop = False
        Me._picPhase_3.Visible = False
        '
        '_picPhase_4
        '
        Me._picPhase_4.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_4.Image = CType(resources.GetObject("_picPhase_4.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_4, Nothing)
        Me._picPhase_4.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_4.Name = "_picPhase_4"
        Me._picPhase_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_4.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_4.TabIndex = 17
        Me._picPhase_4.TabStop = False
        Me._picPhase_4.Visible = False
        '
        '_picPhase_5
        '
        Me._picPhase_5.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_5.Image = CType(resources.GetObject("_picPhase_5.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_5, Nothing)
        Me._picPhase_5.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_5.Name = "_picPhase_5"
        Me._picPhase_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_5.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_5.TabIndex = 16
        Me._picPhase_5.TabStop = False
        Me._picPhase_5.Visible = False
        '
        '_picPhase_6
        '
        Me._picPhase_6.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_6.Image = CType(resources.GetObject("_picPhase_6.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_6, Nothing)
        Me._picPhase_6.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_6.Name = "_picPhase_6"
        Me._picPhase_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_6.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_6.TabIndex = 15
        Me._picPhase_6.TabStop = False
        Me._picPhase_6.Visible = False
        '
        '_picPhase_7
        '
        Me._picPhase_7.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_7.Image = CType(resources.GetObject("_picPhase_7.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_7, Nothing)
        Me._picPhase_7.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_7.Name = "_picPhase_7"
        Me._picPhase_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_7.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_7.TabIndex = 14
        Me._picPhase_7.TabStop = False
        Me._picPhase_7.Visible = False
        '
        '_picPhase_8
        '
        Me._picPhase_8.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_8.Image = CType(resources.GetObject("_picPhase_8.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_8, Nothing)
        Me._picPhase_8.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_8.Name = "_picPhase_8"
        Me._picPhase_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_8.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_8.TabIndex = 13
        Me._picPhase_8.TabStop = False
        Me._picPhase_8.Visible = False
        '
        '_picPhase_9
        '
        Me._picPhase_9.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_9.Image = CType(resources.GetObject("_picPhase_9.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_9, Nothing)
        Me._picPhase_9.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_9.Name = "_picPhase_9"
        Me._picPhase_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_9.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_9.TabIndex = 12
        Me._picPhase_9.TabStop = False
        Me._picPhase_9.Visible = False
        '
        '_picPhase_10
        '
        Me._picPhase_10.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_10.Image = CType(resources.GetObject("_picPhase_10.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_10, Nothing)
        Me._picPhase_10.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_10.Name = "_picPhase_10"
        Me._picPhase_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_10.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_10.TabIndex = 11
        Me._picPhase_10.TabStop = False
        Me._picPhase_10.Visible = False
        '
        '_picPhase_0
        '
        Me._picPhase_0.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_0.Image = CType(resources.GetObject("_picPhase_0.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_0, Nothing)
        Me._picPhase_0.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_0.Name = "_picPhase_0"
        Me._picPhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_0.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_0.TabIndex = 21
        Me._picPhase_0.TabStop = False
        '
        '_picPhase_1
        '
        Me._picPhase_1.BackColor = System.Drawing.SystemColors.Control
        Me._picPhase_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._picPhase_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picPhase_1.Image = CType(resources.GetObject("_picPhase_1.Image"), System.Drawing.Image)
        Me.picPhase.SetIndex(Me._picPhase_1, Nothing)
        Me._picPhase_1.Location = New System.Drawing.Point(25, 31)
        Me._picPhase_1.Name = "_picPhase_1"
        Me._picPhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picPhase_1.Size = New System.Drawing.Size(32, 32)
        Me._picPhase_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me._picPhase_1.TabIndex = 20
        Me._picPhase_1.TabStop = False
        Me._picPhase_1.Visible = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(312, 63)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(127, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'C1ToolTip
        '
        Me.C1ToolTip.AutomaticDelay = 200
        Me.C1ToolTip.AutoPopDelay = 10000
        Me.C1ToolTip.Border = False
        Me.C1ToolTip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.C1ToolTip.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("icon_smile.gif", CType(resources.GetObject("C1ToolTip.Images"), System.Drawing.Image)))
        Me.C1ToolTip.Images.Add(New C1.Win.C1SuperTooltip.ImageEntry("23402425s.gif", CType(resources.GetObject("C1ToolTip.Images1"), System.Drawing.Image)))
        Me.C1ToolTip.IsBalloon = True
        Me.C1ToolTip.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        Me.C1ToolTip.RoundedCorners = True
        Me.C1ToolTip.Shadow = False
        Me.C1ToolTip.UseFading = False
        '
        'frmOverview
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1116, 422)
        Me.Controls.Add(Me.fraButtons)
        Me.Controls.Add(Me.fraSetParam)
        Me.Controls.Add(Me.fraSwitch)
        Me.Controls.Add(Me.fraSensor)
        Me.Controls.Add(Me._fraInstrument_4)
        Me.Controls.Add(Me._fraInstrument_3)
        Me.Controls.Add(Me._fraInstrument_2)
        Me.Controls.Add(Me._fraInstrument_1)
        Me.Controls.Add(Me._fraInstrument_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HelpProvider1.SetHelpKeyword(Me, "17070")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(100, 119)
        Me.MaximizeBox = False
        Me.Name = "frmOverview"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Überblick"
        Me._fraInstrument_0.ResumeLayout(False)
        Me._fraInstrument_1.ResumeLayout(False)
        Me._fraInstrument_2.ResumeLayout(False)
        Me._fraInstrument_3.ResumeLayout(False)
        Me._fraInstrument_4.ResumeLayout(False)
        Me.fraSensor.ResumeLayout(False)
        Me._fraSensorElem_0.ResumeLayout(False)
        Me.fraSwitch.ResumeLayout(False)
        Me._fraSwitchElem_0.ResumeLayout(False)
        Me.fraSetParam.ResumeLayout(False)
        Me.fraFirstSetParam.ResumeLayout(False)
        Me._fraFirstSetParamElem_0.ResumeLayout(False)
        Me.fraSecondSetParam.ResumeLayout(False)
        Me._fraSecondSetParamElem_0.ResumeLayout(False)
        Me.fraButtons.ResumeLayout(False)
        Me.fraStatus.ResumeLayout(False)
        CType(Me.shpEmergencyStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shpCommonAlarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPhase.ResumeLayout(False)
        Me.fraPhase.PerformLayout()
        CType(Me._picPhase_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._picPhase_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
