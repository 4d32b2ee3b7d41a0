Partial Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm
#Region "Windows-Form-Designer-generierter Code"
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		'
		'lblKnotennummerSensors
		'
		Me.lblKnotennummerSensors.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblSegmentUnit
		'
		Me.lblSegmentUnit.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblSendRateUnit
		'
		Me.lblSendRateUnit.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblTyp
		'
		Me.lblTyp.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblNummer
		'
		Me.lblNummer.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblNummerSensors
		'
		Me.lblNummerSensors.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblTypSensors
		'
		Me.lblTypSensors.SetIndex(Me._lblReset_0, Nothing)
		'
		'lblKnotennummer
		'
		Me.lblKnotennummer.SetIndex(Me._lblReset_0, Nothing)
		'
		'_lblReset_0
		'
		Me._lblReset_0.Location = New Global.System.Drawing.Point(168, 25)
		Me._lblReset_0.Name = "_lblReset_0"
		Me._lblReset_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblReset_0.Size = New Global.System.Drawing.Size(96, 13)
		Me._lblReset_0.TabIndex = 94
		Me._lblReset_0.Text = "(Reset erforderlich)"
		'
		'fraPESettings
		'
		Me.fraPESettings.Controls.Add(Me.fraPEConfigErrors)
		Me.fraPESettings.Controls.Add(Me.fraSend)
		Me.fraPESettings.Controls.Add(Me.cmbPEType)
		Me.fraPESettings.Controls.Add(Me.fraPEOutOn)
		Me.fraPESettings.Controls.Add(Me.lblPEErr)
		Me.fraPESettings.Controls.Add(Me.lblNodeTypePE)
		Me.fraPESettings.Location = New Global.System.Drawing.Point(6, 50)
		Me.fraPESettings.Name = "fraPESettings"
		Me.fraPESettings.Size = New Global.System.Drawing.Size(367, 280)
		Me.fraPESettings.TabIndex = 101
		'
		'fraPEConfigErrors
		'
		Me.fraPEConfigErrors.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraPEConfigErrors.Controls.Add(Me.cmdPEFehlerKonfiguration)
		Me.fraPEConfigErrors.Controls.Add(Me.cmdActuatorError)
		Me.fraPEConfigErrors.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraPEConfigErrors, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraPEConfigErrors, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraPEConfigErrors, Nothing)
		Me.fraAllValue.SetIndex(Me.fraPEConfigErrors, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraPEConfigErrors, Nothing)
		Me.fraPEConfigErrors.Location = New Global.System.Drawing.Point(3, 49)
		Me.fraPEConfigErrors.Name = "fraPEConfigErrors"
		Me.fraPEConfigErrors.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraPEConfigErrors.Size = New Global.System.Drawing.Size(360, 44)
		Me.fraPEConfigErrors.TabIndex = 79
		Me.fraPEConfigErrors.TabStop = False
		Me.fraPEConfigErrors.Text = "Fehlermaske"
		'
		'cmdPEFehlerKonfiguration
		'
		Me.cmdPEFehlerKonfiguration.BackColor = Global.System.Drawing.SystemColors.Control
		Me.cmdPEFehlerKonfiguration.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmdPEFehlerKonfiguration.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.cmdPEFehlerKonfiguration, Nothing)
		Me.cmdSensor.SetIndex(Me.cmdPEFehlerKonfiguration, Nothing)
		Me.cmdSwitch.SetIndex(Me.cmdPEFehlerKonfiguration, Nothing)
		Me.cmdPEFehlerKonfiguration.Location = New Global.System.Drawing.Point(189, 17)
		Me.cmdPEFehlerKonfiguration.Name = "cmdPEFehlerKonfiguration"
		Me.cmdPEFehlerKonfiguration.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmdPEFehlerKonfiguration.Size = New Global.System.Drawing.Size(154, 21)
		Me.cmdPEFehlerKonfiguration.TabIndex = 78
		Me.cmdPEFehlerKonfiguration.Text = "Fehlerkonfiguration"
		Me.cmdPEFehlerKonfiguration.UseVisualStyleBackColor = False
		'
		'cmdActuatorError
		'
		Me.cmdActuatorError.BackColor = Global.System.Drawing.SystemColors.Control
		Me.cmdActuatorError.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmdActuatorError.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.cmdActuatorError, Nothing)
		Me.cmdSensor.SetIndex(Me.cmdActuatorError, Nothing)
		Me.cmdSwitch.SetIndex(Me.cmdActuatorError, Nothing)
		Me.cmdActuatorError.Location = New Global.System.Drawing.Point(16, 17)
		Me.cmdActuatorError.Name = "cmdActuatorError"
		Me.cmdActuatorError.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmdActuatorError.Size = New Global.System.Drawing.Size(154, 21)
		Me.cmdActuatorError.TabIndex = 77
		Me.cmdActuatorError.Text = "Stellgeräte-Fehler"
		Me.cmdActuatorError.UseVisualStyleBackColor = False
		'
		'fraSend
		'
		Me.fraSend.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraSend.Controls.Add(Me._chkPEOutOn_0)
		Me.fraSend.Controls.Add(Me.cmdDigOut)
		Me.fraSend.Controls.Add(Me.cmdPWMOut)
		Me.fraSend.Controls.Add(Me.cmdAnalogOut)
		Me.fraSend.Controls.Add(Me._chkPEOutOn_2)
		Me.fraSend.Controls.Add(Me._chkPEOutOn_3)
		Me.fraSend.Controls.Add(Me._chkPEOutOn_1)
		Me.fraSend.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraSend, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraSend, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraSend, Nothing)
		Me.fraAllValue.SetIndex(Me.fraSend, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraSend, Nothing)
		Me.fraSend.Location = New Global.System.Drawing.Point(3, 142)
		Me.fraSend.Name = "fraSend"
		Me.fraSend.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraSend.Size = New Global.System.Drawing.Size(361, 138)
		Me.fraSend.TabIndex = 80
		Me.fraSend.TabStop = False
		Me.fraSend.Text = "Datensendung"
		'
		'_chkPEOutOn_0
		'
		Me._chkPEOutOn_0.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_0.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_0.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_0, Nothing)
		Me._chkPEOutOn_0.Location = New Global.System.Drawing.Point(16, 27)
		Me._chkPEOutOn_0.Name = "_chkPEOutOn_0"
		Me._chkPEOutOn_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_0.Size = New Global.System.Drawing.Size(167, 17)
		Me._chkPEOutOn_0.TabIndex = 91
		Me._chkPEOutOn_0.Tag = "access"
		Me._chkPEOutOn_0.Text = "PEFuelSetpointOn"
		Me._chkPEOutOn_0.UseVisualStyleBackColor = False
		'
		'cmdDigOut
		'
		Me.cmdDigOut.BackColor = Global.System.Drawing.SystemColors.Control
		Me.cmdDigOut.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmdDigOut.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.cmdDigOut, Nothing)
		Me.cmdSensor.SetIndex(Me.cmdDigOut, Nothing)
		Me.cmdSwitch.SetIndex(Me.cmdDigOut, Nothing)
		Me.cmdDigOut.Location = New Global.System.Drawing.Point(160, 52)
		Me.cmdDigOut.Name = "cmdDigOut"
		Me.cmdDigOut.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmdDigOut.Size = New Global.System.Drawing.Size(189, 21)
		Me.cmdDigOut.TabIndex = 81
		Me.cmdDigOut.Text = "Digitalausgänge"
		Me.cmdDigOut.UseVisualStyleBackColor = False
		'
		'cmdPWMOut
		'
		Me.cmdPWMOut.BackColor = Global.System.Drawing.SystemColors.Control
		Me.cmdPWMOut.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmdPWMOut.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.cmdPWMOut, Nothing)
		Me.cmdSensor.SetIndex(Me.cmdPWMOut, Nothing)
		Me.cmdSwitch.SetIndex(Me.cmdPWMOut, Nothing)
		Me.cmdPWMOut.Location = New Global.System.Drawing.Point(160, 108)
		Me.cmdPWMOut.Name = "cmdPWMOut"
		Me.cmdPWMOut.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmdPWMOut.Size = New Global.System.Drawing.Size(189, 21)
		Me.cmdPWMOut.TabIndex = 83
		Me.cmdPWMOut.Text = "PWM-Ausgänge "
		Me.cmdPWMOut.UseVisualStyleBackColor = False
		'
		'cmdAnalogOut
		'
		Me.cmdAnalogOut.BackColor = Global.System.Drawing.SystemColors.Control
		Me.cmdAnalogOut.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmdAnalogOut.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.cmdAnalogOut, Nothing)
		Me.cmdSensor.SetIndex(Me.cmdAnalogOut, Nothing)
		Me.cmdSwitch.SetIndex(Me.cmdAnalogOut, Nothing)
		Me.cmdAnalogOut.Location = New Global.System.Drawing.Point(160, 80)
		Me.cmdAnalogOut.Name = "cmdAnalogOut"
		Me.cmdAnalogOut.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmdAnalogOut.Size = New Global.System.Drawing.Size(189, 21)
		Me.cmdAnalogOut.TabIndex = 84
		Me.cmdAnalogOut.Text = "Analogausgänge "
		Me.cmdAnalogOut.UseVisualStyleBackColor = False
		'
		'_chkPEOutOn_2
		'
		Me._chkPEOutOn_2.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_2.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_2.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_2, Nothing)
		Me._chkPEOutOn_2.Location = New Global.System.Drawing.Point(16, 83)
		Me._chkPEOutOn_2.Name = "_chkPEOutOn_2"
		Me._chkPEOutOn_2.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_2.Size = New Global.System.Drawing.Size(169, 17)
		Me._chkPEOutOn_2.TabIndex = 86
		Me._chkPEOutOn_2.Tag = "access"
		Me._chkPEOutOn_2.Text = "PEAnalogOutOn     "
		Me._chkPEOutOn_2.UseVisualStyleBackColor = False
		'
		'_chkPEOutOn_3
		'
		Me._chkPEOutOn_3.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_3.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_3.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_3, Nothing)
		Me._chkPEOutOn_3.Location = New Global.System.Drawing.Point(16, 111)
		Me._chkPEOutOn_3.Name = "_chkPEOutOn_3"
		Me._chkPEOutOn_3.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_3.Size = New Global.System.Drawing.Size(169, 17)
		Me._chkPEOutOn_3.TabIndex = 85
		Me._chkPEOutOn_3.Tag = "access"
		Me._chkPEOutOn_3.Text = "PEPWMOutOn        "
		Me._chkPEOutOn_3.UseVisualStyleBackColor = False
		'
		'_chkPEOutOn_1
		'
		Me._chkPEOutOn_1.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_1.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_1.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_1, Nothing)
		Me._chkPEOutOn_1.Location = New Global.System.Drawing.Point(16, 55)
		Me._chkPEOutOn_1.Name = "_chkPEOutOn_1"
		Me._chkPEOutOn_1.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_1.Size = New Global.System.Drawing.Size(169, 17)
		Me._chkPEOutOn_1.TabIndex = 82
		Me._chkPEOutOn_1.Tag = "access"
		Me._chkPEOutOn_1.Text = "PEDigOutOn        "
		Me._chkPEOutOn_1.UseVisualStyleBackColor = False
		'
		'cmbPEType
		'
		Me.cmbPEType.BackColor = Global.System.Drawing.SystemColors.Window
		Me.cmbPEType.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.cmbPEType.DropDownStyle = Global.System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbPEType.ForeColor = Global.System.Drawing.SystemColors.WindowText
		Me.cmbKnotenTyp.SetIndex(Me.cmbPEType, Nothing)
		Me.cmbKnotenTypSensors.SetIndex(Me.cmbPEType, Nothing)
		Me.cmbPEType.Location = New Global.System.Drawing.Point(111, 5)
		Me.cmbPEType.Name = "cmbPEType"
		Me.cmbPEType.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.cmbPEType.Size = New Global.System.Drawing.Size(252, 21)
		Me.cmbPEType.TabIndex = 92
		Me.cmbPEType.Tag = "access"
		'
		'fraPEOutOn
		'
		Me.fraPEOutOn.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraPEOutOn.Controls.Add(Me._chkPEOutOn_4)
		Me.fraPEOutOn.Controls.Add(Me._chkPEOutOn_5)
		Me.fraPEOutOn.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraPEOutOn, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraPEOutOn, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraPEOutOn, Nothing)
		Me.fraAllValue.SetIndex(Me.fraPEOutOn, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraPEOutOn, Nothing)
		Me.fraPEOutOn.Location = New Global.System.Drawing.Point(2, 99)
		Me.fraPEOutOn.Name = "fraPEOutOn"
		Me.fraPEOutOn.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraPEOutOn.Size = New Global.System.Drawing.Size(361, 42)
		Me.fraPEOutOn.TabIndex = 87
		Me.fraPEOutOn.TabStop = False
		Me.fraPEOutOn.Text = "Funktionssendung"
		'
		'_chkPEOutOn_4
		'
		Me._chkPEOutOn_4.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_4.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_4.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_4, Nothing)
		Me._chkPEOutOn_4.Location = New Global.System.Drawing.Point(17, 21)
		Me._chkPEOutOn_4.Name = "_chkPEOutOn_4"
		Me._chkPEOutOn_4.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_4.Size = New Global.System.Drawing.Size(167, 17)
		Me._chkPEOutOn_4.TabIndex = 90
		Me._chkPEOutOn_4.Tag = "access"
		Me._chkPEOutOn_4.Text = "PEPWMOutOn        "
		Me._chkPEOutOn_4.UseVisualStyleBackColor = False
		'
		'_chkPEOutOn_5
		'
		Me._chkPEOutOn_5.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkPEOutOn_5.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkPEOutOn_5.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me.chkSenden.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkPEOutOn_5, Nothing)
		Me._chkPEOutOn_5.Location = New Global.System.Drawing.Point(190, 21)
		Me._chkPEOutOn_5.Name = "_chkPEOutOn_5"
		Me._chkPEOutOn_5.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkPEOutOn_5.Size = New Global.System.Drawing.Size(167, 17)
		Me._chkPEOutOn_5.TabIndex = 89
		Me._chkPEOutOn_5.Tag = "access"
		Me._chkPEOutOn_5.Text = "PEPWMOutOn        "
		Me._chkPEOutOn_5.UseVisualStyleBackColor = False
		'
		'lblPEErr
		'
		Me.lblPEErr.AutoSize = True
		Me.lblPEErr.BackColor = Global.System.Drawing.SystemColors.Control
		Me.lblPEErr.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.lblPEErr.ForeColor = Global.System.Drawing.Color.Red
		Me.lblSegment.SetIndex(Me.lblPEErr, Nothing)
		Me.lblReset.SetIndex(Me.lblPEErr, Nothing)
		Me.lblSendRate.SetIndex(Me.lblPEErr, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me.lblPEErr, Nothing)
		Me.lblSegmentUnit.SetIndex(Me.lblPEErr, Nothing)
		Me.lblSendRateUnit.SetIndex(Me.lblPEErr, Nothing)
		Me.lblTyp.SetIndex(Me.lblPEErr, Nothing)
		Me.lblNummer.SetIndex(Me.lblPEErr, Nothing)
		Me.lblNummerSensors.SetIndex(Me.lblPEErr, Nothing)
		Me.lblTypSensors.SetIndex(Me.lblPEErr, Nothing)
		Me.lblKnotennummer.SetIndex(Me.lblPEErr, Nothing)
		Me.lblPEErr.Location = New Global.System.Drawing.Point(16, 33)
		Me.lblPEErr.Name = "lblPEErr"
		Me.lblPEErr.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.lblPEErr.Size = New Global.System.Drawing.Size(141, 13)
		Me.lblPEErr.TabIndex = 95
		Me.lblPEErr.Text = "der Typ XXX ist nicht erlaubt"
		'
		'lblNodeTypePE
		'
		Me.lblNodeTypePE.BackColor = Global.System.Drawing.SystemColors.Control
		Me.lblNodeTypePE.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.lblNodeTypePE.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblReset.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblSendRate.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblSegmentUnit.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblSendRateUnit.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblTyp.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblNummer.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblNummerSensors.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblTypSensors.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblKnotennummer.SetIndex(Me.lblNodeTypePE, Nothing)
		Me.lblNodeTypePE.Location = New Global.System.Drawing.Point(16, 9)
		Me.lblNodeTypePE.Name = "lblNodeTypePE"
		Me.lblNodeTypePE.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.lblNodeTypePE.Size = New Global.System.Drawing.Size(97, 17)
		Me.lblNodeTypePE.TabIndex = 96
		Me.lblNodeTypePE.Tag = "access"
		Me.lblNodeTypePE.Text = "CanPENodeType"
		'
		'fraPEConfigAll
		'
		Me.fraPEConfigAll.Controls.Add(Me.fraReceive)
		Me.fraPEConfigAll.Controls.Add(Me.fraSendRate)
		Me.fraEmpfangen.SetIndex(Me.fraPEConfigAll, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraPEConfigAll, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraPEConfigAll, Nothing)
		Me.fraAllValue.SetIndex(Me.fraPEConfigAll, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraPEConfigAll, Nothing)
		Me.fraPEConfigAll.Location = New Global.System.Drawing.Point(447, 3)
		Me.fraPEConfigAll.Name = "fraPEConfigAll"
		Me.fraPEConfigAll.Size = New Global.System.Drawing.Size(248, 336)
		Me.fraPEConfigAll.TabIndex = 100
		Me.fraPEConfigAll.TabStop = False
		Me.fraPEConfigAll.Text = "All modules"
		'
		'fraReceive
		'
		Me.fraReceive.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraReceive.Controls.Add(Me.fraPEErrorFatal)
		Me.fraReceive.Controls.Add(Me._cmdSensor_0)
		Me.fraReceive.Controls.Add(Me._cmdSwitch_0)
		Me.fraReceive.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraReceive, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraReceive, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraReceive, Nothing)
		Me.fraAllValue.SetIndex(Me.fraReceive, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraReceive, Nothing)
		Me.fraReceive.Location = New Global.System.Drawing.Point(9, 27)
		Me.fraReceive.Name = "fraReceive"
		Me.fraReceive.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraReceive.Size = New Global.System.Drawing.Size(231, 127)
		Me.fraReceive.TabIndex = 76
		Me.fraReceive.TabStop = False
		Me.fraReceive.Text = "Empfang"
		'
		'fraPEErrorFatal
		'
		Me.fraPEErrorFatal.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraPEErrorFatal.Controls.Add(Me.chkPEFatalError)
		Me.fraPEErrorFatal.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraPEErrorFatal, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraPEErrorFatal, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraPEErrorFatal, Nothing)
		Me.fraAllValue.SetIndex(Me.fraPEErrorFatal, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraPEErrorFatal, Nothing)
		Me.fraPEErrorFatal.Location = New Global.System.Drawing.Point(6, 73)
		Me.fraPEErrorFatal.Name = "fraPEErrorFatal"
		Me.fraPEErrorFatal.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraPEErrorFatal.Size = New Global.System.Drawing.Size(219, 42)
		Me.fraPEErrorFatal.TabIndex = 88
		Me.fraPEErrorFatal.TabStop = False
		Me.fraPEErrorFatal.Text = "Alle PE-Modul-Fehler"
		'
		'chkPEFatalError
		'
		Me.chkPEFatalError.BackColor = Global.System.Drawing.SystemColors.Control
		Me.chkPEFatalError.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me.chkPEFatalError.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkSenden.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkSendenSensors.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkPEOutOn.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkAnwenden.SetIndex(Me.chkPEFatalError, Nothing)
		Me.chkPEFatalError.Location = New Global.System.Drawing.Point(17, 21)
		Me.chkPEFatalError.Name = "chkPEFatalError"
		Me.chkPEFatalError.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.chkPEFatalError.Size = New Global.System.Drawing.Size(167, 17)
		Me.chkPEFatalError.TabIndex = 90
		Me.chkPEFatalError.Tag = ""
		Me.chkPEFatalError.Text = "PE-Modul-Fehler fatal"
		Me.chkPEFatalError.UseVisualStyleBackColor = False
		'
		'_cmdSensor_0
		'
		Me._cmdSensor_0.BackColor = Global.System.Drawing.SystemColors.Control
		Me._cmdSensor_0.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._cmdSensor_0.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._cmdSensor_0, Nothing)
		Me.cmdSensor.SetIndex(Me._cmdSensor_0, Nothing)
		Me.cmdSwitch.SetIndex(Me._cmdSensor_0, Nothing)
		Me._cmdSensor_0.Location = New Global.System.Drawing.Point(21, 46)
		Me._cmdSensor_0.Name = "_cmdSensor_0"
		Me._cmdSensor_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._cmdSensor_0.Size = New Global.System.Drawing.Size(189, 21)
		Me._cmdSensor_0.TabIndex = 78
		Me._cmdSensor_0.Text = "Sensoren"
		Me._cmdSensor_0.UseVisualStyleBackColor = False
		'
		'_cmdSwitch_0
		'
		Me._cmdSwitch_0.BackColor = Global.System.Drawing.SystemColors.Control
		Me._cmdSwitch_0.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._cmdSwitch_0.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._cmdSwitch_0, Nothing)
		Me.cmdSensor.SetIndex(Me._cmdSwitch_0, Nothing)
		Me.cmdSwitch.SetIndex(Me._cmdSwitch_0, Nothing)
		Me._cmdSwitch_0.Location = New Global.System.Drawing.Point(21, 18)
		Me._cmdSwitch_0.Name = "_cmdSwitch_0"
		Me._cmdSwitch_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._cmdSwitch_0.Size = New Global.System.Drawing.Size(189, 21)
		Me._cmdSwitch_0.TabIndex = 77
		Me._cmdSwitch_0.Text = "Schalterfunktionen"
		Me._cmdSwitch_0.UseVisualStyleBackColor = False
		'
		'fraSendRate
		'
		Me.fraSendRate.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraSendRate.Controls.Add(Me._txtHZMCANConfig_9)
		Me.fraSendRate.Controls.Add(Me._txtHZMCANConfig_10)
		Me.fraSendRate.Controls.Add(Me._txtHZMCANConfig_11)
		Me.fraSendRate.Controls.Add(Me._txtHZMCANConfig_12)
		Me.fraSendRate.Controls.Add(Me._lblSendRate_0)
		Me.fraSendRate.Controls.Add(Me._lblSendRate_1)
		Me.fraSendRate.Controls.Add(Me._lblSendRate_2)
		Me.fraSendRate.Controls.Add(Me._lblSendRate_3)
		Me.fraSendRate.Controls.Add(Me._lblSendRateUnit_0)
		Me.fraSendRate.Controls.Add(Me._lblSendRateUnit_1)
		Me.fraSendRate.Controls.Add(Me._lblSendRateUnit_2)
		Me.fraSendRate.Controls.Add(Me._lblSendRateUnit_3)
		Me.fraSendRate.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraSendRate, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraSendRate, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraSendRate, Nothing)
		Me.fraAllValue.SetIndex(Me.fraSendRate, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraSendRate, Nothing)
		Me.fraSendRate.Location = New Global.System.Drawing.Point(9, 160)
		Me.fraSendRate.Name = "fraSendRate"
		Me.fraSendRate.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraSendRate.Size = New Global.System.Drawing.Size(231, 170)
		Me.fraSendRate.TabIndex = 63
		Me.fraSendRate.TabStop = False
		Me.fraSendRate.Text = "Send Rate"
		'
		'_txtHZMCANConfig_9
		'
		Me._txtHZMCANConfig_9.AcceptsReturn = True
		Me._txtHZMCANConfig_9.BackColor = Global.System.Drawing.SystemColors.Window
		Me._txtHZMCANConfig_9.Cursor = Global.System.Windows.Forms.Cursors.IBeam
		Me._txtHZMCANConfig_9.ForeColor = Global.System.Drawing.SystemColors.WindowText
		Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_9, Nothing)
		Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_9, Nothing)
		Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_9, Nothing)
		Me._txtHZMCANConfig_9.Location = New Global.System.Drawing.Point(161, 54)
		Me._txtHZMCANConfig_9.MaxLength = 0
		Me._txtHZMCANConfig_9.Name = "_txtHZMCANConfig_9"
		Me._txtHZMCANConfig_9.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._txtHZMCANConfig_9.Size = New Global.System.Drawing.Size(49, 20)
		Me._txtHZMCANConfig_9.TabIndex = 67
		Me._txtHZMCANConfig_9.Tag = "access"
		Me._txtHZMCANConfig_9.TextAlign = Global.System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtHZMCANConfig_10
		'
		Me._txtHZMCANConfig_10.AcceptsReturn = True
		Me._txtHZMCANConfig_10.BackColor = Global.System.Drawing.SystemColors.Window
		Me._txtHZMCANConfig_10.Cursor = Global.System.Windows.Forms.Cursors.IBeam
		Me._txtHZMCANConfig_10.ForeColor = Global.System.Drawing.SystemColors.WindowText
		Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_10, Nothing)
		Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_10, Nothing)
		Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_10, Nothing)
		Me._txtHZMCANConfig_10.Location = New Global.System.Drawing.Point(161, 82)
		Me._txtHZMCANConfig_10.MaxLength = 0
		Me._txtHZMCANConfig_10.Name = "_txtHZMCANConfig_10"
		Me._txtHZMCANConfig_10.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._txtHZMCANConfig_10.Size = New Global.System.Drawing.Size(49, 20)
		Me._txtHZMCANConfig_10.TabIndex = 66
		Me._txtHZMCANConfig_10.Tag = "access"
		Me._txtHZMCANConfig_10.TextAlign = Global.System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtHZMCANConfig_11
		'
		Me._txtHZMCANConfig_11.AcceptsReturn = True
		Me._txtHZMCANConfig_11.BackColor = Global.System.Drawing.SystemColors.Window
		Me._txtHZMCANConfig_11.Cursor = Global.System.Windows.Forms.Cursors.IBeam
		Me._txtHZMCANConfig_11.ForeColor = Global.System.Drawing.SystemColors.WindowText
		Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_11, Nothing)
		Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_11, Nothing)
		Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_11, Nothing)
		Me._txtHZMCANConfig_11.Location = New Global.System.Drawing.Point(161, 110)
		Me._txtHZMCANConfig_11.MaxLength = 0
		Me._txtHZMCANConfig_11.Name = "_txtHZMCANConfig_11"
		Me._txtHZMCANConfig_11.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._txtHZMCANConfig_11.Size = New Global.System.Drawing.Size(49, 20)
		Me._txtHZMCANConfig_11.TabIndex = 65
		Me._txtHZMCANConfig_11.Tag = "access"
		Me._txtHZMCANConfig_11.TextAlign = Global.System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtHZMCANConfig_12
		'
		Me._txtHZMCANConfig_12.AcceptsReturn = True
		Me._txtHZMCANConfig_12.BackColor = Global.System.Drawing.SystemColors.Window
		Me._txtHZMCANConfig_12.Cursor = Global.System.Windows.Forms.Cursors.IBeam
		Me._txtHZMCANConfig_12.ForeColor = Global.System.Drawing.SystemColors.WindowText
		Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_12, Nothing)
		Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_12, Nothing)
		Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_12, Nothing)
		Me._txtHZMCANConfig_12.Location = New Global.System.Drawing.Point(161, 138)
		Me._txtHZMCANConfig_12.MaxLength = 0
		Me._txtHZMCANConfig_12.Name = "_txtHZMCANConfig_12"
		Me._txtHZMCANConfig_12.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._txtHZMCANConfig_12.Size = New Global.System.Drawing.Size(49, 20)
		Me._txtHZMCANConfig_12.TabIndex = 64
		Me._txtHZMCANConfig_12.Tag = "access"
		Me._txtHZMCANConfig_12.TextAlign = Global.System.Windows.Forms.HorizontalAlignment.Right
		'
		'_lblSendRate_0
		'
		Me._lblSendRate_0.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRate_0.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRate_0.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRate_0, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRate_0, Nothing)
		Me._lblSendRate_0.Location = New Global.System.Drawing.Point(16, 57)
		Me._lblSendRate_0.Name = "_lblSendRate_0"
		Me._lblSendRate_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRate_0.Size = New Global.System.Drawing.Size(113, 17)
		Me._lblSendRate_0.TabIndex = 75
		Me._lblSendRate_0.Tag = "access"
		Me._lblSendRate_0.Text = "PEFuelSetpSendRate"
		'
		'_lblSendRate_1
		'
		Me._lblSendRate_1.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRate_1.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRate_1.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRate_1, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRate_1, Nothing)
		Me._lblSendRate_1.Location = New Global.System.Drawing.Point(16, 85)
		Me._lblSendRate_1.Name = "_lblSendRate_1"
		Me._lblSendRate_1.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRate_1.Size = New Global.System.Drawing.Size(113, 17)
		Me._lblSendRate_1.TabIndex = 74
		Me._lblSendRate_1.Tag = "access"
		Me._lblSendRate_1.Text = "PEDigOutSendRate    "
		'
		'_lblSendRate_2
		'
		Me._lblSendRate_2.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRate_2.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRate_2.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRate_2, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRate_2, Nothing)
		Me._lblSendRate_2.Location = New Global.System.Drawing.Point(16, 113)
		Me._lblSendRate_2.Name = "_lblSendRate_2"
		Me._lblSendRate_2.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRate_2.Size = New Global.System.Drawing.Size(113, 17)
		Me._lblSendRate_2.TabIndex = 73
		Me._lblSendRate_2.Tag = "access"
		Me._lblSendRate_2.Text = "PEAnalogOutSendRate "
		'
		'_lblSendRate_3
		'
		Me._lblSendRate_3.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRate_3.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRate_3.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRate_3, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRate_3, Nothing)
		Me._lblSendRate_3.Location = New Global.System.Drawing.Point(16, 141)
		Me._lblSendRate_3.Name = "_lblSendRate_3"
		Me._lblSendRate_3.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRate_3.Size = New Global.System.Drawing.Size(113, 17)
		Me._lblSendRate_3.TabIndex = 72
		Me._lblSendRate_3.Tag = "access"
		Me._lblSendRate_3.Text = "PEPWMOutSendRate    "
		'
		'_lblSendRateUnit_0
		'
		Me._lblSendRateUnit_0.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRateUnit_0.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRateUnit_0.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRateUnit_0, Nothing)
		Me._lblSendRateUnit_0.Location = New Global.System.Drawing.Point(211, 58)
		Me._lblSendRateUnit_0.Name = "_lblSendRateUnit_0"
		Me._lblSendRateUnit_0.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRateUnit_0.Size = New Global.System.Drawing.Size(9, 17)
		Me._lblSendRateUnit_0.TabIndex = 71
		Me._lblSendRateUnit_0.Tag = "access"
		Me._lblSendRateUnit_0.Text = "s"
		'
		'_lblSendRateUnit_1
		'
		Me._lblSendRateUnit_1.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRateUnit_1.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRateUnit_1.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRateUnit_1, Nothing)
		Me._lblSendRateUnit_1.Location = New Global.System.Drawing.Point(211, 86)
		Me._lblSendRateUnit_1.Name = "_lblSendRateUnit_1"
		Me._lblSendRateUnit_1.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRateUnit_1.Size = New Global.System.Drawing.Size(9, 17)
		Me._lblSendRateUnit_1.TabIndex = 70
		Me._lblSendRateUnit_1.Tag = "access"
		Me._lblSendRateUnit_1.Text = "s"
		'
		'_lblSendRateUnit_2
		'
		Me._lblSendRateUnit_2.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRateUnit_2.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRateUnit_2.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRateUnit_2, Nothing)
		Me._lblSendRateUnit_2.Location = New Global.System.Drawing.Point(211, 114)
		Me._lblSendRateUnit_2.Name = "_lblSendRateUnit_2"
		Me._lblSendRateUnit_2.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRateUnit_2.Size = New Global.System.Drawing.Size(9, 17)
		Me._lblSendRateUnit_2.TabIndex = 69
		Me._lblSendRateUnit_2.Tag = "access"
		Me._lblSendRateUnit_2.Text = "s"
		'
		'_lblSendRateUnit_3
		'
		Me._lblSendRateUnit_3.BackColor = Global.System.Drawing.SystemColors.Control
		Me._lblSendRateUnit_3.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._lblSendRateUnit_3.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.lblSegment.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblReset.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblSendRate.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblKnotennummerSensors.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblSegmentUnit.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblSendRateUnit.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblTyp.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblNummer.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblNummerSensors.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblTypSensors.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me.lblKnotennummer.SetIndex(Me._lblSendRateUnit_3, Nothing)
		Me._lblSendRateUnit_3.Location = New Global.System.Drawing.Point(211, 142)
		Me._lblSendRateUnit_3.Name = "_lblSendRateUnit_3"
		Me._lblSendRateUnit_3.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._lblSendRateUnit_3.Size = New Global.System.Drawing.Size(9, 17)
		Me._lblSendRateUnit_3.TabIndex = 68
		Me._lblSendRateUnit_3.Tag = "access"
		Me._lblSendRateUnit_3.Text = "s"
		'
		'sevPETypeList
		'
		Me.sevPETypeList.ColumnInfo = "2,0,0,0,0,85,Columns:0{Width:339;Name:""Type"";Caption:""Type"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:249;Name:""MaxNumber"";Caption:""MaxNumber"";}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.sevPETypeList.ColumnPickerInfo.SearchMode = CType(0, C1.Win.C1FlexGrid.ColumnPickerSearchMode)
		Me.sevPETypeList.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.sevPETypeList.ColumnPickerInfo.ShowToolButton = False
		Me.sevPETypeList.ExtendLastCol = True
		Me.sevPETypeList.Location = New Global.System.Drawing.Point(7, 19)
		Me.sevPETypeList.Name = "sevPETypeList"
		Me.sevPETypeList.Rows.Count = 1
		Me.sevPETypeList.Rows.DefaultSize = 17
		Me.sevPETypeList.Size = New Global.System.Drawing.Size(695, 103)
		Me.sevPETypeList.TabIndex = 63
		'
		'_chkHZMCANActiv_2
		'
		Me._chkHZMCANActiv_2.BackColor = Global.System.Drawing.SystemColors.Control
		Me._chkHZMCANActiv_2.Cursor = Global.System.Windows.Forms.Cursors.Default
		Me._chkHZMCANActiv_2.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me.chkSenden.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_2, Nothing)
		Me._chkHZMCANActiv_2.Location = New Global.System.Drawing.Point(18, 8)
		Me._chkHZMCANActiv_2.Name = "_chkHZMCANActiv_2"
		Me._chkHZMCANActiv_2.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me._chkHZMCANActiv_2.Size = New Global.System.Drawing.Size(281, 25)
		Me._chkHZMCANActiv_2.TabIndex = 55
		Me._chkHZMCANActiv_2.Tag = "access"
		Me._chkHZMCANActiv_2.Text = "Aktivierung der PE Kommunikation (Reset erforderlich)"
		Me._chkHZMCANActiv_2.UseVisualStyleBackColor = False
		'
		'fraHZMCANConfig_1
		'
		Me.fraHZMCANConfig_1.Anchor = CType(((Global.System.Windows.Forms.AnchorStyles.Top Or Global.System.Windows.Forms.AnchorStyles.Bottom) _
			Or Global.System.Windows.Forms.AnchorStyles.Left) _
			Or Global.System.Windows.Forms.AnchorStyles.Right, Global.System.Windows.Forms.AnchorStyles)
		Me.fraHZMCANConfig_1.BackColor = Global.System.Drawing.SystemColors.Control
		Me.fraHZMCANConfig_1.Controls.Add(Me.fraHZMCANActiv)
		Me.fraHZMCANConfig_1.Controls.Add(Me.fraCanCtrl)
		Me.fraHZMCANConfig_1.Controls.Add(Me.fraConfigGeneral)
		Me.fraHZMCANConfig_1.ForeColor = Global.System.Drawing.SystemColors.ControlText
		Me.fraEmpfangen.SetIndex(Me.fraHZMCANConfig_1, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraHZMCANConfig_1, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraHZMCANConfig_1, Nothing)
		Me.fraAllValue.SetIndex(Me.fraHZMCANConfig_1, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraHZMCANConfig_1, Nothing)
		Me.fraHZMCANConfig_1.Location = New Global.System.Drawing.Point(6, 10)
		Me.fraHZMCANConfig_1.Name = "fraHZMCANConfig_1"
		Me.fraHZMCANConfig_1.RightToLeft = Global.System.Windows.Forms.RightToLeft.No
		Me.fraHZMCANConfig_1.Size = New Global.System.Drawing.Size(713, 478)
		Me.fraHZMCANConfig_1.TabIndex = 7
		Me.fraHZMCANConfig_1.TabStop = False
		'
		'fraHZMCANActiv
		'
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_14)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_13)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_12)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_11)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_10)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_9)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_8)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_7)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_4)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_5)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_6)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_2)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_3)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_1)
		Me.fraHZMCANActiv.Controls.Add(Me._optNORROLIXCanActiv_0)
		Me.fraEmpfangen.SetIndex(Me.fraHZMCANActiv, Nothing)
		Me.fraEmpfangenSensors.SetIndex(Me.fraHZMCANActiv, Nothing)
		Me.fraAllValueSensors.SetIndex(Me.fraHZMCANActiv, Nothing)
		Me.fraAllValue.SetIndex(Me.fraHZMCANActiv, Nothing)
		Me.fraHZMCANConfig.SetIndex(Me.fraHZMCANActiv, Nothing)
		Me.fraHZMCANActiv.Location = New Global.System.Drawing.Point(320, 12)
		Me.fraHZMCANActiv.Name = "fraHZMCANActiv"
		Me.fraHZMCANActiv.Size = New Global.System.Drawing.Size(390, 404)
		Me.fraHZMCANActiv.TabIndex = 103
		Me.fraHZMCANActiv.TabStop = False
		Me.fraHZMCANActiv.Text = "Aktivierung der Kommunikation (Reset erforderlich)"
		'
		'_optNORROLIXCanActiv_14
		'
		Me._optNORROLIXCanActiv_14.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_14, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_14, Nothing)
		Me._optNORROLIXCanActiv_14.Location = New Global.System.Drawing.Point(15, 371)
		Me._optNORROLIXCanActiv_14.Name = "_optNORROLIXCanActiv_14"
		Me._optNORROLIXCanActiv_14.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_14.TabIndex = 116
		Me._optNORROLIXCanActiv_14.TabStop = True
		Me._optNORROLIXCanActiv_14.Tag = "access"
		Me._optNORROLIXCanActiv_14.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_14.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_13
		'
		Me._optNORROLIXCanActiv_13.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_13, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_13, Nothing)
		Me._optNORROLIXCanActiv_13.Location = New Global.System.Drawing.Point(15, 346)
		Me._optNORROLIXCanActiv_13.Name = "_optNORROLIXCanActiv_13"
		Me._optNORROLIXCanActiv_13.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_13.TabIndex = 115
		Me._optNORROLIXCanActiv_13.TabStop = True
		Me._optNORROLIXCanActiv_13.Tag = "access"
		Me._optNORROLIXCanActiv_13.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_13.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_12
		'
		Me._optNORROLIXCanActiv_12.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_12, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_12, Nothing)
		Me._optNORROLIXCanActiv_12.Location = New Global.System.Drawing.Point(15, 321)
		Me._optNORROLIXCanActiv_12.Name = "_optNORROLIXCanActiv_12"
		Me._optNORROLIXCanActiv_12.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_12.TabIndex = 114
		Me._optNORROLIXCanActiv_12.TabStop = True
		Me._optNORROLIXCanActiv_12.Tag = "access"
		Me._optNORROLIXCanActiv_12.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_12.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_11
		'
		Me._optNORROLIXCanActiv_11.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_11, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_11, Nothing)
		Me._optNORROLIXCanActiv_11.Location = New Global.System.Drawing.Point(15, 296)
		Me._optNORROLIXCanActiv_11.Name = "_optNORROLIXCanActiv_11"
		Me._optNORROLIXCanActiv_11.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_11.TabIndex = 113
		Me._optNORROLIXCanActiv_11.TabStop = True
		Me._optNORROLIXCanActiv_11.Tag = "access"
		Me._optNORROLIXCanActiv_11.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_11.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_10
		'
		Me._optNORROLIXCanActiv_10.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_10, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_10, Nothing)
		Me._optNORROLIXCanActiv_10.Location = New Global.System.Drawing.Point(15, 271)
		Me._optNORROLIXCanActiv_10.Name = "_optNORROLIXCanActiv_10"
		Me._optNORROLIXCanActiv_10.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_10.TabIndex = 112
		Me._optNORROLIXCanActiv_10.TabStop = True
		Me._optNORROLIXCanActiv_10.Tag = "access"
		Me._optNORROLIXCanActiv_10.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_10.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_9
		'
		Me._optNORROLIXCanActiv_9.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_9, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_9, Nothing)
		Me._optNORROLIXCanActiv_9.Location = New Global.System.Drawing.Point(15, 246)
		Me._optNORROLIXCanActiv_9.Name = "_optNORROLIXCanActiv_9"
		Me._optNORROLIXCanActiv_9.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_9.TabIndex = 111
		Me._optNORROLIXCanActiv_9.TabStop = True
		Me._optNORROLIXCanActiv_9.Tag = "access"
		Me._optNORROLIXCanActiv_9.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_9.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_8
		'
		Me._optNORROLIXCanActiv_8.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_8, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_8, Nothing)
		Me._optNORROLIXCanActiv_8.Location = New Global.System.Drawing.Point(15, 221)
		Me._optNORROLIXCanActiv_8.Name = "_optNORROLIXCanActiv_8"
		Me._optNORROLIXCanActiv_8.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_8.TabIndex = 110
		Me._optNORROLIXCanActiv_8.TabStop = True
		Me._optNORROLIXCanActiv_8.Tag = "access"
		Me._optNORROLIXCanActiv_8.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_8.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_7
		'
		Me._optNORROLIXCanActiv_7.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_7, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_7, Nothing)
		Me._optNORROLIXCanActiv_7.Location = New Global.System.Drawing.Point(15, 196)
		Me._optNORROLIXCanActiv_7.Name = "_optNORROLIXCanActiv_7"
		Me._optNORROLIXCanActiv_7.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_7.TabIndex = 109
		Me._optNORROLIXCanActiv_7.TabStop = True
		Me._optNORROLIXCanActiv_7.Tag = "access"
		Me._optNORROLIXCanActiv_7.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_7.UseVisualStyleBackColor = True
		Me._optNORROLIXCanActiv_7.Visible = False
		'
		'_optNORROLIXCanActiv_4
		'
		Me._optNORROLIXCanActiv_4.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_4, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_4, Nothing)
		Me._optNORROLIXCanActiv_4.Location = New Global.System.Drawing.Point(15, 121)
		Me._optNORROLIXCanActiv_4.Name = "_optNORROLIXCanActiv_4"
		Me._optNORROLIXCanActiv_4.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_4.TabIndex = 108
		Me._optNORROLIXCanActiv_4.TabStop = True
		Me._optNORROLIXCanActiv_4.Tag = "access"
		Me._optNORROLIXCanActiv_4.Text = "DC Kommunikation"
		Me._optNORROLIXCanActiv_4.UseVisualStyleBackColor = True
		'
		'_optNORROLIXCanActiv_5
		'
		Me._optNORROLIXCanActiv_5.AutoSize = True
		Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_5, Nothing)
		Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_5, Nothing)
		Me._optNORROLIXCanActiv_5.Location = New Global.System.Drawing.Point(15, 146)
		Me._optNORROLIXCanActiv_5.Name = "_optNORROLIXCanActiv_5"
		Me._optNORROLIXCanActiv_5.Size = New Global.System.Drawing.Size(115, 17)
		Me._optNORROLIXCanActiv_5.TabIndex = 107
		Me._optNORROLIXCanActiv_5.TabStop = True
	End Sub
#End Region
End Class
