Partial Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm
	
	'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigHZMCAN))
        Me._lblColor_3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.SetIndex(Me._lblColor_3, CType(3, Short))
        Me.cmdSensor.SetIndex(Me._lblColor_3, CType(3, Short))
        Me.cmdSwitch.SetIndex(Me._lblColor_3, CType(3, Short))
        Me._lblColor_3.Location = New System.Drawing.Point(259, 9)
        Me._lblColor_3.Name = "_lblColor_3"
        Me._lblColor_3.Size = New System.Drawing.Size(364, 27)
        Me._lblColor_3.TabIndex = 28
        Me._lblColor_3.TabStop = False
        Me._lblColor_3.Text = "Online (Eigene Knotennummer"
        Me._lblColor_3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me._lblColor_3.UseVisualStyleBackColor = True
        '
        '_lblColor_1
        '
        Me._lblColor_1.FlatAppearance.BorderSize = 0
        Me._lblColor_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._lblColor_1.Image = CType(resources.GetObject("_lblColor_1.Image"), System.Drawing.Image)
        Me._lblColor_1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.SetIndex(Me._lblColor_1, CType(1, Short))
        Me.cmdSensor.SetIndex(Me._lblColor_1, CType(1, Short))
        Me.cmdSwitch.SetIndex(Me._lblColor_1, CType(1, Short))
        Me._lblColor_1.Location = New System.Drawing.Point(126, 9)
        Me._lblColor_1.Name = "_lblColor_1"
        Me._lblColor_1.Size = New System.Drawing.Size(88, 21)
        Me._lblColor_1.TabIndex = 27
        Me._lblColor_1.TabStop = False
        Me._lblColor_1.Text = "Offline"
        Me._lblColor_1.UseVisualStyleBackColor = True
        '
        '_lblColor_0
        '
        Me._lblColor_0.FlatAppearance.BorderSize = 0
        Me._lblColor_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._lblColor_0.Image = CType(resources.GetObject("_lblColor_0.Image"), System.Drawing.Image)
        Me._lblColor_0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.SetIndex(Me._lblColor_0, CType(0, Short))
        Me.cmdSensor.SetIndex(Me._lblColor_0, CType(0, Short))
        Me.cmdSwitch.SetIndex(Me._lblColor_0, CType(0, Short))
        Me._lblColor_0.Location = New System.Drawing.Point(6, 9)
        Me._lblColor_0.Name = "_lblColor_0"
        Me._lblColor_0.Size = New System.Drawing.Size(88, 21)
        Me._lblColor_0.TabIndex = 26
        Me._lblColor_0.TabStop = False
        Me._lblColor_0.Text = "Online"
        Me._lblColor_0.UseVisualStyleBackColor = True
        '
        'fraACActiv
        '
        Me.fraACActiv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fraACActiv.BackColor = System.Drawing.SystemColors.Control
        Me.fraACActiv.Controls.Add(Me.fraAllACModules)
        Me.fraACActiv.Controls.Add(Me.sevACTypeList)
        Me.fraACActiv.Controls.Add(Me.fraACs)
        Me.fraACActiv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraACActiv, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraACActiv, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraACActiv, CType(2, Short))
        Me.fraAllValue.SetIndex(Me.fraACActiv, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraACActiv, CType(16, Short))
        Me.fraACActiv.Location = New System.Drawing.Point(6, 10)
        Me.fraACActiv.Name = "fraACActiv"
        Me.fraACActiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraACActiv.Size = New System.Drawing.Size(709, 484)
        Me.fraACActiv.TabIndex = 58
        Me.fraACActiv.TabStop = False
        Me.fraACActiv.Text = "                         "
        '
        'fraAllACModules
        '
        Me.fraAllACModules.Controls.Add(Me.fraACErrorFatal)
        Me.fraEmpfangen.SetIndex(Me.fraAllACModules, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraAllACModules, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraAllACModules, CType(2, Short))
        Me.fraAllValue.SetIndex(Me.fraAllACModules, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraAllACModules, CType(16, Short))
        Me.fraAllACModules.Location = New System.Drawing.Point(452, 133)
        Me.fraAllACModules.Name = "fraAllACModules"
        Me.fraAllACModules.Size = New System.Drawing.Size(251, 194)
        Me.fraAllACModules.TabIndex = 101
        Me.fraAllACModules.TabStop = False
        Me.fraAllACModules.Text = "All modules"
        '
        'fraACErrorFatal
        '
        Me.fraACErrorFatal.BackColor = System.Drawing.SystemColors.Control
        Me.fraACErrorFatal.Controls.Add(Me.chkACFatalError)
        Me.fraACErrorFatal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraACErrorFatal, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraACErrorFatal, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraACErrorFatal, CType(2, Short))
        Me.fraAllValue.SetIndex(Me.fraACErrorFatal, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraACErrorFatal, CType(16, Short))
        Me.fraACErrorFatal.Location = New System.Drawing.Point(6, 139)
        Me.fraACErrorFatal.Name = "fraACErrorFatal"
        Me.fraACErrorFatal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraACErrorFatal.Size = New System.Drawing.Size(239, 49)
        Me.fraACErrorFatal.TabIndex = 16
        Me.fraACErrorFatal.TabStop = False
        Me.fraACErrorFatal.Text = "Alle AC-Modul-Fehler"
        '
        'chkACFatalError
        '
        Me.chkACFatalError.BackColor = System.Drawing.SystemColors.Control
        Me.chkACFatalError.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkACFatalError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me.chkACFatalError, CType(16, Short))
        Me.chkSenden.SetIndex(Me.chkACFatalError, CType(13, Short))
        Me.chkSendenSensors.SetIndex(Me.chkACFatalError, CType(11, Short))
        Me.chkPEOutOn.SetIndex(Me.chkACFatalError, CType(4, Short))
        Me.chkHZMCANActiv.SetIndex(Me.chkACFatalError, CType(16, Short))
        Me.chkAnwenden.SetIndex(Me.chkACFatalError, CType(16, Short))
        Me.chkACFatalError.Location = New System.Drawing.Point(16, 16)
        Me.chkACFatalError.Name = "chkACFatalError"
        Me.chkACFatalError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkACFatalError.Size = New System.Drawing.Size(217, 25)
        Me.chkACFatalError.TabIndex = 57
        Me.chkACFatalError.Tag = ""
        Me.chkACFatalError.Text = "AC-Modul-Fehler fatal"
        Me.chkACFatalError.UseVisualStyleBackColor = False
        '
        'sevACTypeList
        '
        Me.sevACTypeList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.sevACTypeList.ColumnInfo = "1,0,0,0,0,85,Columns:0{Width:304;Name:""Type"";Caption:""Type"";}" & vbTab
        Me.sevACTypeList.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.StartWith
        Me.sevACTypeList.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.sevACTypeList.ColumnPickerInfo.ShowToolButton = False
        Me.sevACTypeList.Location = New System.Drawing.Point(6, 19)
        Me.sevACTypeList.Name = "sevACTypeList"
        Me.sevACTypeList.Rows.Count = 1
        Me.sevACTypeList.Rows.DefaultSize = 17
        Me.sevACTypeList.Size = New System.Drawing.Size(697, 110)
        Me.sevACTypeList.TabIndex = 100
        '
        'fraACs
        '
        Me.fraACs.BackColor = System.Drawing.SystemColors.Control
        Me.fraACs.Controls.Add(Me.tsACModule)
        Me.fraACs.Controls.Add(Me.fraACConfig)
        Me.fraACs.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraACs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraACs.Location = New System.Drawing.Point(9, 133)
        Me.fraACs.Name = "fraACs"
        Me.fraACs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraACs.Size = New System.Drawing.Size(437, 293)
        Me.fraACs.TabIndex = 99
        '
        'tsACModule
        '
        Me.tsACModule.AutoSize = False
        Me.tsACModule.Dock = System.Windows.Forms.DockStyle.None
        Me.tsACModule.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsACModule.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3})
        Me.tsACModule.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.tsACModule.Location = New System.Drawing.Point(0, 8)
        Me.tsACModule.Name = "tsACModule"
        Me.tsACModule.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsACModule.Size = New System.Drawing.Size(53, 285)
        Me.tsACModule.TabIndex = 103
        Me.tsACModule.Text = "ToolStrip1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.Checked = True
        Me.ToolStripButton3.CheckOnClick = True
        Me.ToolStripButton3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(48, 19)
        Me.ToolStripButton3.Text = "AC 1"
        '
        'fraACConfig
        '
        Me.fraACConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraACConfig.Controls.Add(Me.fraACConfigErrors)
        Me.fraACConfig.Controls.Add(Me._txtHZMCANConfig_13)
        Me.fraACConfig.Controls.Add(Me.lblNodeNoAC)
        Me.fraACConfig.Controls.Add(Me._lblReset_1)
        Me.fraACConfig.Controls.Add(Me.fraACSettings)
        Me.fraACConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraACConfig, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraACConfig, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraACConfig, CType(2, Short))
        Me.fraAllValue.SetIndex(Me.fraACConfig, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraACConfig, CType(16, Short))
        Me.fraACConfig.Location = New System.Drawing.Point(56, 1)
        Me.fraACConfig.Name = "fraACConfig"
        Me.fraACConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraACConfig.Size = New System.Drawing.Size(379, 194)
        Me.fraACConfig.TabIndex = 100
        Me.fraACConfig.TabStop = False
        '
        'fraACConfigErrors
        '
        Me.fraACConfigErrors.Controls.Add(Me.cmdACFehlerKonfiguration)
        Me.fraEmpfangen.SetIndex(Me.fraACConfigErrors, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraACConfigErrors, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraACConfigErrors, CType(2, Short))
        Me.fraAllValue.SetIndex(Me.fraACConfigErrors, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraACConfigErrors, CType(16, Short))
        Me.fraACConfigErrors.Location = New System.Drawing.Point(6, 130)
        Me.fraACConfigErrors.Name = "fraACConfigErrors"
        Me.fraACConfigErrors.Size = New System.Drawing.Size(367, 58)
        Me.fraACConfigErrors.TabIndex = 102
        Me.fraACConfigErrors.TabStop = False
        Me.fraACConfigErrors.Text = "Fehlermaske"
        '
        'cmdACFehlerKonfiguration
        '
        Me.lblColor.SetIndex(Me.cmdACFehlerKonfiguration, CType(2, Short))
        Me.cmdSensor.SetIndex(Me.cmdACFehlerKonfiguration, CType(2, Short))
        Me.cmdSwitch.SetIndex(Me.cmdACFehlerKonfiguration, CType(2, Short))
        Me.cmdACFehlerKonfiguration.Location = New System.Drawing.Point(76, 19)
        Me.cmdACFehlerKonfiguration.Name = "cmdACFehlerKonfiguration"
        Me.cmdACFehlerKonfiguration.Size = New System.Drawing.Size(205, 23)
        Me.cmdACFehlerKonfiguration.TabIndex = 104
        Me.cmdACFehlerKonfiguration.Text = "Fehlerkonfiguration"
        Me.cmdACFehlerKonfiguration.UseVisualStyleBackColor = True
        '
        '_txtHZMCANConfig_13
        '
        Me._txtHZMCANConfig_13.AcceptsReturn = True
        Me._txtHZMCANConfig_13.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_13, CType(1, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_13, CType(1, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_13, CType(1, Short))
        Me._txtHZMCANConfig_13.Location = New System.Drawing.Point(113, 20)
        Me._txtHZMCANConfig_13.MaxLength = 0
        Me._txtHZMCANConfig_13.Name = "_txtHZMCANConfig_13"
        Me._txtHZMCANConfig_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_13.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_13.TabIndex = 102
        Me._txtHZMCANConfig_13.Tag = "access"
        Me._txtHZMCANConfig_13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNodeNoAC
        '
        Me.lblNodeNoAC.AutoSize = True
        Me.lblNodeNoAC.BackColor = System.Drawing.SystemColors.Control
        Me.lblNodeNoAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNodeNoAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblNodeNoAC, CType(6, Short))
        Me.lblReset.SetIndex(Me.lblNodeNoAC, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblNodeNoAC, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblNodeNoAC, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblNodeNoAC, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblNodeNoAC, CType(14, Short))
        Me.lblTyp.SetIndex(Me.lblNodeNoAC, CType(2, Short))
        Me.lblNummer.SetIndex(Me.lblNodeNoAC, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblNodeNoAC, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me.lblNodeNoAC, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me.lblNodeNoAC, CType(5, Short))
        Me.lblNodeNoAC.Location = New System.Drawing.Point(16, 24)
        Me.lblNodeNoAC.Name = "lblNodeNoAC"
        Me.lblNodeNoAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNodeNoAC.Size = New System.Drawing.Size(78, 13)
        Me.lblNodeNoAC.TabIndex = 106
        Me.lblNodeNoAC.Tag = "access"
        Me.lblNodeNoAC.Text = "Knotennummer"
        '
        '_lblReset_1
        '
        Me._lblReset_1.AutoSize = True
        Me._lblReset_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblReset_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReset_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblReset_1, CType(6, Short))
        Me.lblReset.SetIndex(Me._lblReset_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblReset_1, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblReset_1, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblReset_1, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblReset_1, CType(14, Short))
        Me.lblTyp.SetIndex(Me._lblReset_1, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblReset_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblReset_1, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblReset_1, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblReset_1, CType(5, Short))
        Me._lblReset_1.Location = New System.Drawing.Point(168, 24)
        Me._lblReset_1.Name = "_lblReset_1"
        Me._lblReset_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReset_1.Size = New System.Drawing.Size(96, 13)
        Me._lblReset_1.TabIndex = 103
        Me._lblReset_1.Text = "(Reset erforderlich)"
        '
        'fraACSettings
        '
        Me.fraACSettings.Controls.Add(Me.lblNodeTypeAC)
        Me.fraACSettings.Controls.Add(Me.cmbACType)
        Me.fraACSettings.Controls.Add(Me.lblACErr)
        Me.fraACSettings.Location = New System.Drawing.Point(2, 49)
        Me.fraACSettings.Name = "fraACSettings"
        Me.fraACSettings.Size = New System.Drawing.Size(371, 68)
        Me.fraACSettings.TabIndex = 102
        '
        'lblNodeTypeAC
        '
        Me.lblNodeTypeAC.BackColor = System.Drawing.SystemColors.Control
        Me.lblNodeTypeAC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNodeTypeAC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblNodeTypeAC, CType(6, Short))
        Me.lblReset.SetIndex(Me.lblNodeTypeAC, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblNodeTypeAC, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblNodeTypeAC, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblNodeTypeAC, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblNodeTypeAC, CType(14, Short))
        Me.lblTyp.SetIndex(Me.lblNodeTypeAC, CType(2, Short))
        Me.lblNummer.SetIndex(Me.lblNodeTypeAC, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblNodeTypeAC, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me.lblNodeTypeAC, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me.lblNodeTypeAC, CType(5, Short))
        Me.lblNodeTypeAC.Location = New System.Drawing.Point(14, 11)
        Me.lblNodeTypeAC.Name = "lblNodeTypeAC"
        Me.lblNodeTypeAC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNodeTypeAC.Size = New System.Drawing.Size(97, 17)
        Me.lblNodeTypeAC.TabIndex = 105
        Me.lblNodeTypeAC.Tag = "access"
        Me.lblNodeTypeAC.Text = "CanACNodeType"
        '
        'cmbACType
        '
        Me.cmbACType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbACType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbACType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbACType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbKnotenTyp.SetIndex(Me.cmbACType, CType(3, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me.cmbACType, CType(3, Short))
        Me.cmbACType.Location = New System.Drawing.Point(111, 7)
        Me.cmbACType.Name = "cmbACType"
        Me.cmbACType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbACType.Size = New System.Drawing.Size(257, 21)
        Me.cmbACType.TabIndex = 101
        Me.cmbACType.Tag = "access"
        '
        'lblACErr
        '
        Me.lblACErr.AutoSize = True
        Me.lblACErr.BackColor = System.Drawing.SystemColors.Control
        Me.lblACErr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblACErr.ForeColor = System.Drawing.Color.Red
        Me.lblSegment.SetIndex(Me.lblACErr, CType(6, Short))
        Me.lblReset.SetIndex(Me.lblACErr, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblACErr, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblACErr, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblACErr, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblACErr, CType(14, Short))
        Me.lblTyp.SetIndex(Me.lblACErr, CType(2, Short))
        Me.lblNummer.SetIndex(Me.lblACErr, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblACErr, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me.lblACErr, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me.lblACErr, CType(5, Short))
        Me.lblACErr.Location = New System.Drawing.Point(14, 39)
        Me.lblACErr.Name = "lblACErr"
        Me.lblACErr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblACErr.Size = New System.Drawing.Size(141, 13)
        Me.lblACErr.TabIndex = 104
        Me.lblACErr.Text = "der Typ XXX ist nicht erlaubt"
        '
        '_fraHZMCANConfig_9
        '
        Me._fraHZMCANConfig_9.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_9.Controls.Add(Me._chkHZMCANActiv_7)
        Me._fraHZMCANConfig_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_9, CType(7, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_9, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_9, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_9, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_9, CType(9, Short))
        Me._fraHZMCANConfig_9.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_9.Name = "_fraHZMCANConfig_9"
        Me._fraHZMCANConfig_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_9.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_9.TabIndex = 21
        Me._fraHZMCANConfig_9.TabStop = False
        '
        '_chkHZMCANActiv_7
        '
        Me._chkHZMCANActiv_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_7, CType(7, Short))
        Me._chkHZMCANActiv_7.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_7.Name = "_chkHZMCANActiv_7"
        Me._chkHZMCANActiv_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_7.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_7.TabIndex = 21
        Me._chkHZMCANActiv_7.Tag = "access"
        Me._chkHZMCANActiv_7.Text = "Aktivierung der PC Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_7.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_11
        '
        Me._fraHZMCANConfig_11.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_11.Controls.Add(Me._chkHZMCANActiv_8)
        Me._fraHZMCANConfig_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_11, CType(8, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_11, CType(2, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_11, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_11, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_11, CType(10, Short))
        Me._fraHZMCANConfig_11.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_11.Name = "_fraHZMCANConfig_11"
        Me._fraHZMCANConfig_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_11.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_11.TabIndex = 22
        Me._fraHZMCANConfig_11.TabStop = False
        '
        '_chkHZMCANActiv_8
        '
        Me._chkHZMCANActiv_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_8, CType(8, Short))
        Me._chkHZMCANActiv_8.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_8.Name = "_chkHZMCANActiv_8"
        Me._chkHZMCANActiv_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_8.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_8.TabIndex = 21
        Me._chkHZMCANActiv_8.Tag = "access"
        Me._chkHZMCANActiv_8.Text = "Aktivierung der NORROLIX-CAN 8 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_8.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_12
        '
        Me._fraHZMCANConfig_12.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_12.Controls.Add(Me._chkHZMCANActiv_9)
        Me._fraHZMCANConfig_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_12, CType(9, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_12, CType(3, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_12, CType(3, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_12, CType(3, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_12, CType(11, Short))
        Me._fraHZMCANConfig_12.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_12.Name = "_fraHZMCANConfig_12"
        Me._fraHZMCANConfig_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_12.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_12.TabIndex = 23
        Me._fraHZMCANConfig_12.TabStop = False
        '
        '_chkHZMCANActiv_9
        '
        Me._chkHZMCANActiv_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_9, CType(9, Short))
        Me._chkHZMCANActiv_9.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_9.Name = "_chkHZMCANActiv_9"
        Me._chkHZMCANActiv_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_9.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_9.TabIndex = 21
        Me._chkHZMCANActiv_9.Tag = "access"
        Me._chkHZMCANActiv_9.Text = "Aktivierung der NORROLIX-CAN 9 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_9.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_13
        '
        Me._fraHZMCANConfig_13.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_13.Controls.Add(Me._chkHZMCANActiv_10)
        Me._fraHZMCANConfig_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_13, CType(10, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_13, CType(4, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_13, CType(4, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_13, CType(4, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_13, CType(12, Short))
        Me._fraHZMCANConfig_13.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_13.Name = "_fraHZMCANConfig_13"
        Me._fraHZMCANConfig_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_13.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_13.TabIndex = 24
        Me._fraHZMCANConfig_13.TabStop = False
        '
        '_chkHZMCANActiv_10
        '
        Me._chkHZMCANActiv_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_10, CType(10, Short))
        Me._chkHZMCANActiv_10.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_10.Name = "_chkHZMCANActiv_10"
        Me._chkHZMCANActiv_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_10.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_10.TabIndex = 21
        Me._chkHZMCANActiv_10.Tag = "access"
        Me._chkHZMCANActiv_10.Text = "Aktivierung der NORROLIX-CAN 10 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_10.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_14
        '
        Me._fraHZMCANConfig_14.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_14.Controls.Add(Me._chkHZMCANActiv_11)
        Me._fraHZMCANConfig_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_14, CType(11, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_14, CType(5, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_14, CType(5, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_14, CType(5, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_14, CType(13, Short))
        Me._fraHZMCANConfig_14.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_14.Name = "_fraHZMCANConfig_14"
        Me._fraHZMCANConfig_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_14.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_14.TabIndex = 25
        Me._fraHZMCANConfig_14.TabStop = False
        '
        '_chkHZMCANActiv_11
        '
        Me._chkHZMCANActiv_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_11, CType(11, Short))
        Me._chkHZMCANActiv_11.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_11.Name = "_chkHZMCANActiv_11"
        Me._chkHZMCANActiv_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_11.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_11.TabIndex = 21
        Me._chkHZMCANActiv_11.Tag = "access"
        Me._chkHZMCANActiv_11.Text = "Aktivierung der NORROLIX-CAN 11 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_11.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_15
        '
        Me._fraHZMCANConfig_15.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_15.Controls.Add(Me._chkHZMCANActiv_12)
        Me._fraHZMCANConfig_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_15, CType(12, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_15, CType(6, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_15, CType(6, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_15, CType(6, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_15, CType(14, Short))
        Me._fraHZMCANConfig_15.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_15.Name = "_fraHZMCANConfig_15"
        Me._fraHZMCANConfig_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_15.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_15.TabIndex = 26
        Me._fraHZMCANConfig_15.TabStop = False
        '
        '_chkHZMCANActiv_12
        '
        Me._chkHZMCANActiv_12.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_12, CType(12, Short))
        Me._chkHZMCANActiv_12.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_12.Name = "_chkHZMCANActiv_12"
        Me._chkHZMCANActiv_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_12.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_12.TabIndex = 21
        Me._chkHZMCANActiv_12.Tag = "access"
        Me._chkHZMCANActiv_12.Text = "Aktivierung der NORROLIX-CAN 12 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_12.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_16
        '
        Me._fraHZMCANConfig_16.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_16.Controls.Add(Me._chkHZMCANActiv_13)
        Me._fraHZMCANConfig_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_16, CType(13, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_16, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_16, CType(7, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_16, CType(7, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_16, CType(15, Short))
        Me._fraHZMCANConfig_16.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_16.Name = "_fraHZMCANConfig_16"
        Me._fraHZMCANConfig_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_16.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_16.TabIndex = 27
        Me._fraHZMCANConfig_16.TabStop = False
        '
        '_chkHZMCANActiv_13
        '
        Me._chkHZMCANActiv_13.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_13, CType(13, Short))
        Me._chkHZMCANActiv_13.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_13.Name = "_chkHZMCANActiv_13"
        Me._chkHZMCANActiv_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_13.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_13.TabIndex = 21
        Me._chkHZMCANActiv_13.Tag = "access"
        Me._chkHZMCANActiv_13.Text = "Aktivierung der NORROLIX-CAN 13 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_13.UseVisualStyleBackColor = False
        '
        '_fraHZMCANConfig_17
        '
        Me._fraHZMCANConfig_17.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_17.Controls.Add(Me._chkHZMCANActiv_14)
        Me._fraHZMCANConfig_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_17, CType(14, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_17, CType(8, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_17, CType(8, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_17, CType(8, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_17, CType(16, Short))
        Me._fraHZMCANConfig_17.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_17.Name = "_fraHZMCANConfig_17"
        Me._fraHZMCANConfig_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_17.Size = New System.Drawing.Size(390, 45)
        Me._fraHZMCANConfig_17.TabIndex = 28
        Me._fraHZMCANConfig_17.TabStop = False
        '
        '_chkHZMCANActiv_14
        '
        Me._chkHZMCANActiv_14.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_14, CType(14, Short))
        Me._chkHZMCANActiv_14.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_14.Name = "_chkHZMCANActiv_14"
        Me._chkHZMCANActiv_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_14.Size = New System.Drawing.Size(340, 25)
        Me._chkHZMCANActiv_14.TabIndex = 21
        Me._chkHZMCANActiv_14.Tag = "access"
        Me._chkHZMCANActiv_14.Text = "Aktivierung der NORROLIX-CAN 14 Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_14.UseVisualStyleBackColor = False
        '
        'txtAllError
        '
        Me.txtAllError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHZMCANConfig.SetIndex(Me.txtAllError, CType(1, Short))
        Me.txtKnotenNummer.SetIndex(Me.txtAllError, CType(1, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me.txtAllError, CType(1, Short))
        Me.txtAllError.Location = New System.Drawing.Point(6, 349)
        Me.txtAllError.Multiline = True
        Me.txtAllError.Name = "txtAllError"
        Me.txtAllError.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAllError.Size = New System.Drawing.Size(422, 138)
        Me.txtAllError.TabIndex = 40
        '
        '_fraAllValue_5
        '
        Me._fraAllValue_5.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_5.Controls.Add(Me._chkSenden_6)
        Me._fraAllValue_5.Controls.Add(Me._chkSenden_5)
        Me._fraAllValue_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_5, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_5, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_5, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_5, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_5, CType(16, Short))
        Me._fraAllValue_5.Location = New System.Drawing.Point(289, 256)
        Me._fraAllValue_5.Name = "_fraAllValue_5"
        Me._fraAllValue_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_5.Size = New System.Drawing.Size(139, 80)
        Me._fraAllValue_5.TabIndex = 39
        Me._fraAllValue_5.TabStop = False
        Me._fraAllValue_5.Tag = ""
        Me._fraAllValue_5.Text = "Kommandos"
        '
        '_chkSenden_6
        '
        Me._chkSenden_6.AutoSize = True
        Me._chkSenden_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_6, CType(17, Short))
        Me._chkSenden_6.Location = New System.Drawing.Point(9, 43)
        Me._chkSenden_6.Name = "_chkSenden_6"
        Me._chkSenden_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_6.Size = New System.Drawing.Size(110, 17)
        Me._chkSenden_6.TabIndex = 38
        Me._chkSenden_6.Tag = ""
        Me._chkSenden_6.Text = "Sende ErrorReset"
        Me._chkSenden_6.UseVisualStyleBackColor = False
        '
        '_chkSenden_5
        '
        Me._chkSenden_5.AutoSize = True
        Me._chkSenden_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_5, CType(16, Short))
        Me._chkSenden_5.Location = New System.Drawing.Point(9, 18)
        Me._chkSenden_5.Name = "_chkSenden_5"
        Me._chkSenden_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_5.Size = New System.Drawing.Size(110, 17)
        Me._chkSenden_5.TabIndex = 21
        Me._chkSenden_5.Tag = ""
        Me._chkSenden_5.Text = "Sende AutoReset"
        Me._chkSenden_5.UseVisualStyleBackColor = False
        '
        '_fraAllValue_4
        '
        Me._fraAllValue_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_4.Controls.Add(Me._chkEmpfangen_1)
        Me._fraAllValue_4.Controls.Add(Me._chkSenden_4)
        Me._fraAllValue_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_4, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_4, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_4, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_4, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_4, CType(16, Short))
        Me._fraAllValue_4.Location = New System.Drawing.Point(148, 256)
        Me._fraAllValue_4.Name = "_fraAllValue_4"
        Me._fraAllValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_4.Size = New System.Drawing.Size(135, 80)
        Me._fraAllValue_4.TabIndex = 38
        Me._fraAllValue_4.TabStop = False
        Me._fraAllValue_4.Tag = ""
        Me._fraAllValue_4.Text = "Status"
        '
        '_chkEmpfangen_1
        '
        Me._chkEmpfangen_1.AutoSize = True
        Me._chkEmpfangen_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkEmpfangen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEmpfangen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me.chkSenden.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me.chkSendenSensors.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me.chkPEOutOn.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me.chkAnwenden.SetIndex(Me._chkEmpfangen_1, CType(1, Short))
        Me._chkEmpfangen_1.Location = New System.Drawing.Point(9, 43)
        Me._chkEmpfangen_1.Name = "_chkEmpfangen_1"
        Me._chkEmpfangen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEmpfangen_1.Size = New System.Drawing.Size(80, 17)
        Me._chkEmpfangen_1.TabIndex = 37
        Me._chkEmpfangen_1.Tag = ""
        Me._chkEmpfangen_1.Text = "Empfangen"
        Me._chkEmpfangen_1.UseVisualStyleBackColor = False
        '
        '_chkSenden_4
        '
        Me._chkSenden_4.AutoSize = True
        Me._chkSenden_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_4, CType(4, Short))
        Me._chkSenden_4.Location = New System.Drawing.Point(9, 19)
        Me._chkSenden_4.Name = "_chkSenden_4"
        Me._chkSenden_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_4.Size = New System.Drawing.Size(63, 17)
        Me._chkSenden_4.TabIndex = 21
        Me._chkSenden_4.Tag = ""
        Me._chkSenden_4.Text = "Senden"
        Me._chkSenden_4.UseVisualStyleBackColor = False
        '
        '_fraAllValue_3
        '
        Me._fraAllValue_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_3.Controls.Add(Me._chkEmpfangen_0)
        Me._fraAllValue_3.Controls.Add(Me._chkSenden_3)
        Me._fraAllValue_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_3, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_3, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_3, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_3, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_3, CType(16, Short))
        Me._fraAllValue_3.Location = New System.Drawing.Point(6, 256)
        Me._fraAllValue_3.Name = "_fraAllValue_3"
        Me._fraAllValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_3.Size = New System.Drawing.Size(135, 80)
        Me._fraAllValue_3.TabIndex = 37
        Me._fraAllValue_3.TabStop = False
        Me._fraAllValue_3.Tag = ""
        Me._fraAllValue_3.Text = "AC-Fehlerstatus"
        '
        '_chkEmpfangen_0
        '
        Me._chkEmpfangen_0.AutoSize = True
        Me._chkEmpfangen_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkEmpfangen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkEmpfangen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me.chkSenden.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me.chkSendenSensors.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me.chkPEOutOn.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me.chkAnwenden.SetIndex(Me._chkEmpfangen_0, CType(0, Short))
        Me._chkEmpfangen_0.Location = New System.Drawing.Point(9, 40)
        Me._chkEmpfangen_0.Name = "_chkEmpfangen_0"
        Me._chkEmpfangen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkEmpfangen_0.Size = New System.Drawing.Size(80, 17)
        Me._chkEmpfangen_0.TabIndex = 36
        Me._chkEmpfangen_0.Tag = ""
        Me._chkEmpfangen_0.Text = "Empfangen"
        Me._chkEmpfangen_0.UseVisualStyleBackColor = False
        '
        '_chkSenden_3
        '
        Me._chkSenden_3.AutoSize = True
        Me._chkSenden_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_3, CType(3, Short))
        Me._chkSenden_3.Location = New System.Drawing.Point(9, 19)
        Me._chkSenden_3.Name = "_chkSenden_3"
        Me._chkSenden_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_3.Size = New System.Drawing.Size(63, 17)
        Me._chkSenden_3.TabIndex = 21
        Me._chkSenden_3.Tag = ""
        Me._chkSenden_3.Text = "Senden"
        Me._chkSenden_3.UseVisualStyleBackColor = False
        '
        '_fraAllValue_2
        '
        Me._fraAllValue_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_2.Controls.Add(Me._fraEmpfangen_2)
        Me._fraAllValue_2.Controls.Add(Me._chkSenden_2)
        Me._fraAllValue_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_2, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_2, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_2, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_2, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_2, CType(16, Short))
        Me._fraAllValue_2.Location = New System.Drawing.Point(453, 64)
        Me._fraAllValue_2.Name = "_fraAllValue_2"
        Me._fraAllValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_2.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValue_2.TabIndex = 36
        Me._fraAllValue_2.TabStop = False
        Me._fraAllValue_2.Tag = ""
        Me._fraAllValue_2.Text = "Relative Leistung"
        '
        '_fraEmpfangen_2
        '
        Me._fraEmpfangen_2.Controls.Add(Me._cmbKnotenTyp_2)
        Me._fraEmpfangen_2.Controls.Add(Me._txtKnotenNummer_2)
        Me._fraEmpfangen_2.Controls.Add(Me._chkAnwenden_2)
        Me._fraEmpfangen_2.Controls.Add(Me._lblTyp_2)
        Me._fraEmpfangen_2.Controls.Add(Me._lblNummer_2)
        Me._fraEmpfangen_2.Controls.Add(Me._lblKnotennummer_2)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangen_2, CType(2, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangen_2, CType(7, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangen_2, CType(2, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangen_2, CType(2, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangen_2, CType(16, Short))
        Me._fraEmpfangen_2.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangen_2.Name = "_fraEmpfangen_2"
        Me._fraEmpfangen_2.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangen_2.TabIndex = 32
        Me._fraEmpfangen_2.TabStop = False
        Me._fraEmpfangen_2.Text = "Empfangen"
        '
        '_cmbKnotenTyp_2
        '
        Me._cmbKnotenTyp_2.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTyp_2, CType(2, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTyp_2, CType(2, Short))
        Me._cmbKnotenTyp_2.Location = New System.Drawing.Point(51, 55)
        Me._cmbKnotenTyp_2.Name = "_cmbKnotenTyp_2"
        Me._cmbKnotenTyp_2.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTyp_2.TabIndex = 39
        Me._cmbKnotenTyp_2.Text = "Knotentyp"
        '
        '_txtKnotenNummer_2
        '
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummer_2, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummer_2, CType(2, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummer_2, CType(2, Short))
        Me._txtKnotenNummer_2.Location = New System.Drawing.Point(8, 55)
        Me._txtKnotenNummer_2.Name = "_txtKnotenNummer_2"
        Me._txtKnotenNummer_2.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummer_2.TabIndex = 38
        '
        '_chkAnwenden_2
        '
        Me._chkAnwenden_2.AutoSize = True
        Me._chkAnwenden_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkAnwenden_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAnwenden_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me.chkSenden.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me.chkSendenSensors.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me.chkPEOutOn.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me.chkAnwenden.SetIndex(Me._chkAnwenden_2, CType(2, Short))
        Me._chkAnwenden_2.Location = New System.Drawing.Point(6, 80)
        Me._chkAnwenden_2.Name = "_chkAnwenden_2"
        Me._chkAnwenden_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAnwenden_2.Size = New System.Drawing.Size(77, 17)
        Me._chkAnwenden_2.TabIndex = 37
        Me._chkAnwenden_2.Tag = ""
        Me._chkAnwenden_2.Text = "Anwenden"
        Me._chkAnwenden_2.UseVisualStyleBackColor = False
        '
        '_lblTyp_2
        '
        Me._lblTyp_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTyp_2, CType(6, Short))
        Me.lblReset.SetIndex(Me._lblTyp_2, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblTyp_2, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTyp_2, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTyp_2, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTyp_2, CType(14, Short))
        Me.lblTyp.SetIndex(Me._lblTyp_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblTyp_2, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTyp_2, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblTyp_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTyp_2, CType(5, Short))
        Me._lblTyp_2.Location = New System.Drawing.Point(46, 37)
        Me._lblTyp_2.Name = "_lblTyp_2"
        Me._lblTyp_2.Size = New System.Drawing.Size(25, 13)
        Me._lblTyp_2.TabIndex = 34
        Me._lblTyp_2.Text = "Typ"
        '
        '_lblNummer_2
        '
        Me._lblNummer_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummer_2, CType(6, Short))
        Me.lblReset.SetIndex(Me._lblNummer_2, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblNummer_2, CType(9, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummer_2, CType(7, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummer_2, CType(11, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummer_2, CType(14, Short))
        Me.lblTyp.SetIndex(Me._lblNummer_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblNummer_2, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummer_2, CType(2, Short))
    End Sub
End Class
