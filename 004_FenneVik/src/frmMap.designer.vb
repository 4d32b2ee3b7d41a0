Partial Class frmMap
	Inherits HwParameters.BasicForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.tmrRotate = New System.Windows.Forms.Timer(components)
		Me.tmr3DMap = New System.Windows.Forms.Timer(components)
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.lblZUnit = New System.Windows.Forms.Label
		Me.lblYUnit = New System.Windows.Forms.Label
		Me.lblXUnit = New System.Windows.Forms.Label
		Me.lblAktZ = New System.Windows.Forms.Label
		Me.lblAktX = New System.Windows.Forms.Label
		Me.lblAktY = New System.Windows.Forms.Label
		Me.lblXPar = New System.Windows.Forms.Label
		Me.lblYPar = New System.Windows.Forms.Label
		Me.lblZPar = New System.Windows.Forms.Label
		Me._lblColor_0 = New System.Windows.Forms.Label
		Me._lblColor_1 = New System.Windows.Forms.Label
		Me._txtMin_0 = New System.Windows.Forms.TextBox
		Me._txtMax_0 = New System.Windows.Forms.TextBox
		Me._txtMin_1 = New System.Windows.Forms.TextBox
		Me._txtMin_2 = New System.Windows.Forms.TextBox
		Me._txtMax_1 = New System.Windows.Forms.TextBox
		Me._txtMax_2 = New System.Windows.Forms.TextBox
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdRotate = New System.Windows.Forms.Button
		Me.cmdStartStop = New System.Windows.Forms.Button
		Me.cmdEditValues = New System.Windows.Forms.Button
		Me.cmdReload = New System.Windows.Forms.Button
		Me.cmdSendData = New System.Windows.Forms.Button
		Me.cmdInsert = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdSaveData = New System.Windows.Forms.Button
		Me._cmdParam_0 = New System.Windows.Forms.Button
		Me._cmdParam_1 = New System.Windows.Forms.Button
		Me._optMeasureParamNo_2 = New System.Windows.Forms.RadioButton
		Me._optMeasureParamNo_1 = New System.Windows.Forms.RadioButton
		Me._optMeasureParamNo_0 = New System.Windows.Forms.RadioButton
		Me._picDisplay_0 = New System.Windows.Forms.PictureBox
		Me._picDisplay_1 = New System.Windows.Forms.PictureBox
		Me.Chrt3D = New C1.Win.C1Chart3D.C1Chart3D
		Me.picOptions = New System.Windows.Forms.Panel
		Me.cmdDefaultMap = New System.Windows.Forms.Button
		Me.frameBorders = New System.Windows.Forms.GroupBox
		Me.cmbMap = New System.Windows.Forms.ComboBox
		Me.frameOptions = New System.Windows.Forms.GroupBox
		Me.chkActivateMap = New System.Windows.Forms.CheckBox
		Me.chkDirectToGovernor = New System.Windows.Forms.CheckBox
		Me.chkInterpol = New System.Windows.Forms.CheckBox
		Me.chkGridMode = New System.Windows.Forms.CheckBox
		Me.chkCornerPoints = New System.Windows.Forms.CheckBox
		Me.picMapEdit = New System.Windows.Forms.Panel
		Me.fraInstrument = New System.Windows.Forms.Panel
		Me.fraCompareParam = New System.Windows.Forms.GroupBox
		Me.fraMeasure = New System.Windows.Forms.GroupBox
		Me.Chrt3DPrint = New C1.Win.C1Chart3D.C1Chart3D
		Me.fraEditMap = New System.Windows.Forms.GroupBox
		Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.tlbChart = New System.Windows.Forms.ToolBar
		Me.toolBarButton11 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton2 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton4 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton3 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton5 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton7 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton6 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton8 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
		Me.toolBarButton12 = New System.Windows.Forms.ToolBarButton
		Me.cmContour = New System.Windows.Forms.ContextMenu
		Me.menuItem19 = New System.Windows.Forms.MenuItem
		Me.menuItem20 = New System.Windows.Forms.MenuItem
		Me.menuItem21 = New System.Windows.Forms.MenuItem
		Me.menuItem22 = New System.Windows.Forms.MenuItem
		Me.menuItem23 = New System.Windows.Forms.MenuItem
		Me.menuItem33 = New System.Windows.Forms.MenuItem
		Me.menuItem34 = New System.Windows.Forms.MenuItem
		Me.menuItem35 = New System.Windows.Forms.MenuItem
		Me.menuItem36 = New System.Windows.Forms.MenuItem
		Me.menuItem37 = New System.Windows.Forms.MenuItem
		Me.menuItem38 = New System.Windows.Forms.MenuItem
		Me.toolBarButton13 = New System.Windows.Forms.ToolBarButton
		Me.cmNCont = New System.Windows.Forms.ContextMenu
		Me.menuItem24 = New System.Windows.Forms.MenuItem
		Me.menuItem25 = New System.Windows.Forms.MenuItem
		Me.menuItem26 = New System.Windows.Forms.MenuItem
		Me.menuItem27 = New System.Windows.Forms.MenuItem
		Me.menuItem28 = New System.Windows.Forms.MenuItem
		Me.menuItem29 = New System.Windows.Forms.MenuItem
		Me.menuItem30 = New System.Windows.Forms.MenuItem
		Me.menuItem31 = New System.Windows.Forms.MenuItem
		Me.menuItem32 = New System.Windows.Forms.MenuItem
		Me.imageList1 = New System.Windows.Forms.ImageList(components)
		Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
Me.lblColor = New Global.FenneVik.LabelArray()
Me.txtMin = New Global.FenneVik.TextBoxArray()
Me.txtMax = New Global.FenneVik.TextBoxArray()
Me.optMeasureParamNo = New Global.FenneVik.RadioButtonArray()
Me.gaugeMap = New Global.FenneVik.C1GaugeMap
Me.cmdParam = New Global.FenneVik.ButtonArray()
Me.picDisplay = New Global.FenneVik.PictureBoxArray()
		CType(Me._picDisplay_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._picDisplay_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Chrt3D, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.picOptions.SuspendLayout()
		Me.frameBorders.SuspendLayout()
		Me.frameOptions.SuspendLayout()
		Me.picMapEdit.SuspendLayout()
		Me.fraInstrument.SuspendLayout()
		Me.fraCompareParam.SuspendLayout()
		Me.fraMeasure.SuspendLayout()
		CType(Me.Chrt3DPrint, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraEditMap.SuspendLayout()
		CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'tmrRotate
		'
		Me.tmrRotate.Enabled = True
		Me.tmrRotate.Interval = 50
		'
		'tmr3DMap
		'
		Me.tmr3DMap.Enabled = True
		Me.tmr3DMap.Interval = 1000
		'
		'lblZUnit
		'
		Me.lblZUnit.AutoSize = True
		Me.lblZUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblZUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblZUnit, CType(Nothing, Integer?))
		Me.lblZUnit.Location = New System.Drawing.Point(160, 62)
		Me.lblZUnit.Name = "lblZUnit"
		Me.lblZUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZUnit.Size = New System.Drawing.Size(12, 13)
		Me.lblZUnit.TabIndex = 171
		Me.lblZUnit.Text = "z"
		'
		'lblYUnit
		'
		Me.lblYUnit.AutoSize = True
		Me.lblYUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblYUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblYUnit, CType(Nothing, Integer?))
		Me.lblYUnit.Location = New System.Drawing.Point(160, 40)
		Me.lblYUnit.Name = "lblYUnit"
		Me.lblYUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYUnit.Size = New System.Drawing.Size(12, 13)
		Me.lblYUnit.TabIndex = 172
		Me.lblYUnit.Text = "y"
		'
		'lblXUnit
		'
		Me.lblXUnit.AutoSize = True
		Me.lblXUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblXUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblXUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblXUnit, CType(Nothing, Integer?))
		Me.lblXUnit.Location = New System.Drawing.Point(160, 19)
		Me.lblXUnit.Name = "lblXUnit"
		Me.lblXUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblXUnit.Size = New System.Drawing.Size(12, 13)
		Me.lblXUnit.TabIndex = 173
		Me.lblXUnit.Text = "x"
		'
		'lblAktZ
		'
		Me.lblAktZ.BackColor = System.Drawing.SystemColors.Control
		Me.lblAktZ.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAktZ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblColor.SetIndex(Me.lblAktZ, CType(Nothing, Integer?))
		Me.lblAktZ.Location = New System.Drawing.Point(116, 62)
		Me.lblAktZ.Name = "lblAktZ"
		Me.lblAktZ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAktZ.Size = New System.Drawing.Size(41, 17)
		Me.lblAktZ.TabIndex = 174
		Me.lblAktZ.Text = "Z"
		Me.lblAktZ.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblAktX
		'
		Me.lblAktX.BackColor = System.Drawing.SystemColors.Control
		Me.lblAktX.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAktX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblColor.SetIndex(Me.lblAktX, CType(Nothing, Integer?))
		Me.lblAktX.Location = New System.Drawing.Point(116, 19)
		Me.lblAktX.Name = "lblAktX"
		Me.lblAktX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAktX.Size = New System.Drawing.Size(41, 17)
		Me.lblAktX.TabIndex = 175
		Me.lblAktX.Text = "X"
		Me.lblAktX.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblAktY
		'
		Me.lblAktY.BackColor = System.Drawing.SystemColors.Control
		Me.lblAktY.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAktY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblColor.SetIndex(Me.lblAktY, CType(Nothing, Integer?))
		Me.lblAktY.Location = New System.Drawing.Point(116, 40)
		Me.lblAktY.Name = "lblAktY"
		Me.lblAktY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAktY.Size = New System.Drawing.Size(41, 17)
		Me.lblAktY.TabIndex = 176
		Me.lblAktY.Text = "Y"
		Me.lblAktY.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblXPar
		'
		Me.lblXPar.AutoSize = True
		Me.lblXPar.BackColor = System.Drawing.SystemColors.Control
		Me.lblXPar.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblXPar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblXPar, CType(Nothing, Integer?))
		Me.lblXPar.Location = New System.Drawing.Point(3, 19)
		Me.lblXPar.Name = "lblXPar"
		Me.lblXPar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblXPar.Size = New System.Drawing.Size(14, 13)
		Me.lblXPar.TabIndex = 178
		Me.lblXPar.Text = "X"
		'
		'lblYPar
		'
		Me.lblYPar.AutoSize = True
		Me.lblYPar.BackColor = System.Drawing.SystemColors.Control
		Me.lblYPar.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYPar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblYPar, CType(Nothing, Integer?))
		Me.lblYPar.Location = New System.Drawing.Point(3, 40)
		Me.lblYPar.Name = "lblYPar"
		Me.lblYPar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYPar.Size = New System.Drawing.Size(14, 13)
		Me.lblYPar.TabIndex = 179
		Me.lblYPar.Text = "Y"
		'
		'lblZPar
		'
		Me.lblZPar.AutoSize = True
		Me.lblZPar.BackColor = System.Drawing.SystemColors.Control
		Me.lblZPar.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblZPar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me.lblZPar, CType(Nothing, Integer?))
		Me.lblZPar.Location = New System.Drawing.Point(3, 62)
		Me.lblZPar.Name = "lblZPar"
		Me.lblZPar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblZPar.Size = New System.Drawing.Size(14, 13)
		Me.lblZPar.TabIndex = 180
		Me.lblZPar.Text = "Z"
		'
		'_lblColor_0
		'
		Me._lblColor_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
		Me._lblColor_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblColor_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_0, New System.Nullable(Of Integer)(CType(0, Integer)))
		Me._lblColor_0.Location = New System.Drawing.Point(8, 12)
		Me._lblColor_0.Name = "_lblColor_0"
		Me._lblColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_0.Size = New System.Drawing.Size(36, 18)
		Me._lblColor_0.TabIndex = 167
		Me._lblColor_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblColor_1
		'
		Me._lblColor_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._lblColor_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._lblColor_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblColor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColor.SetIndex(Me._lblColor_1, New System.Nullable(Of Integer)(CType(1, Integer)))
		Me._lblColor_1.Location = New System.Drawing.Point(8, 30)
		Me._lblColor_1.Name = "_lblColor_1"
		Me._lblColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblColor_1.Size = New System.Drawing.Size(36, 17)
		Me._lblColor_1.TabIndex = 168
		Me._lblColor_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_txtMin_0
		'
		Me._txtMin_0.AcceptsReturn = True
		Me._txtMin_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMin_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMin_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMin_0, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMin_0, CType(Nothing, Integer?))
		Me._txtMin_0.Location = New System.Drawing.Point(20, 16)
		Me._txtMin_0.MaxLength = 0
		Me._txtMin_0.Name = "_txtMin_0"
		Me._txtMin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMin_0.Size = New System.Drawing.Size(46, 20)
		Me._txtMin_0.TabIndex = 146
		Me._txtMin_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMax_0
		'
		Me._txtMax_0.AcceptsReturn = True
		Me._txtMax_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMax_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMax_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMax_0, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMax_0, CType(Nothing, Integer?))
		Me._txtMax_0.Location = New System.Drawing.Point(68, 16)
		Me._txtMax_0.MaxLength = 0
		Me._txtMax_0.Name = "_txtMax_0"
		Me._txtMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMax_0.Size = New System.Drawing.Size(46, 20)
		Me._txtMax_0.TabIndex = 147
		Me._txtMax_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMin_1
		'
		Me._txtMin_1.AcceptsReturn = True
		Me._txtMin_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMin_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMin_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMin_1, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMin_1, CType(Nothing, Integer?))
		Me._txtMin_1.Location = New System.Drawing.Point(20, 37)
		Me._txtMin_1.MaxLength = 0
		Me._txtMin_1.Name = "_txtMin_1"
		Me._txtMin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMin_1.Size = New System.Drawing.Size(46, 20)
		Me._txtMin_1.TabIndex = 148
		Me._txtMin_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMin_2
		'
		Me._txtMin_2.AcceptsReturn = True
		Me._txtMin_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtMin_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMin_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMin_2, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMin_2, CType(Nothing, Integer?))
		Me._txtMin_2.Location = New System.Drawing.Point(20, 59)
		Me._txtMin_2.MaxLength = 0
		Me._txtMin_2.Name = "_txtMin_2"
		Me._txtMin_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMin_2.Size = New System.Drawing.Size(46, 20)
		Me._txtMin_2.TabIndex = 150
		Me._txtMin_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMax_1
		'
		Me._txtMax_1.AcceptsReturn = True
		Me._txtMax_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMax_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMax_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMax_1, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMax_1, CType(Nothing, Integer?))
		Me._txtMax_1.Location = New System.Drawing.Point(68, 37)
		Me._txtMax_1.MaxLength = 0
		Me._txtMax_1.Name = "_txtMax_1"
		Me._txtMax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMax_1.Size = New System.Drawing.Size(46, 20)
		Me._txtMax_1.TabIndex = 149
		Me._txtMax_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtMax_2
		'
		Me._txtMax_2.AcceptsReturn = True
		Me._txtMax_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtMax_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMax_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMax.SetIndex(Me._txtMax_2, CType(Nothing, Integer?))
		Me.txtMin.SetIndex(Me._txtMax_2, CType(Nothing, Integer?))
		Me._txtMax_2.Location = New System.Drawing.Point(68, 59)
		Me._txtMax_2.MaxLength = 0
		Me._txtMax_2.Name = "_txtMax_2"
		Me._txtMax_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMax_2.Size = New System.Drawing.Size(46, 20)
		Me._txtMax_2.TabIndex = 151
		Me._txtMax_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdClose, CType(Nothing, Integer?))
		Me.cmdClose.Location = New System.Drawing.Point(412, 92)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(96, 20)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'cmdPrint
		'
		Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdPrint, CType(Nothing, Integer?))
		Me.cmdPrint.Location = New System.Drawing.Point(412, 72)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(96, 20)
		Me.cmdPrint.TabIndex = 4
		Me.cmdPrint.Text = "Print"
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'cmdRotate
		'
		Me.cmdRotate.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRotate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRotate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdRotate, CType(Nothing, Integer?))
		Me.cmdRotate.Location = New System.Drawing.Point(510, 32)
		Me.cmdRotate.Name = "cmdRotate"
		Me.cmdRotate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRotate.Size = New System.Drawing.Size(96, 20)
		Me.cmdRotate.TabIndex = 6
		Me.cmdRotate.Text = "Rotate"
		Me.cmdRotate.UseVisualStyleBackColor = False
		Me.cmdRotate.Visible = False
		'
		'cmdStartStop
		'
		Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdStartStop, CType(Nothing, Integer?))
		Me.cmdStartStop.Location = New System.Drawing.Point(412, 52)
		Me.cmdStartStop.Name = "cmdStartStop"
		Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartStop.Size = New System.Drawing.Size(96, 20)
		Me.cmdStartStop.TabIndex = 3
		Me.cmdStartStop.Text = "Start"
		Me.cmdStartStop.UseVisualStyleBackColor = False
		'
		'cmdEditValues
		'
		Me.cmdEditValues.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEditValues.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditValues.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdEditValues, CType(Nothing, Integer?))
		Me.cmdEditValues.Location = New System.Drawing.Point(412, 32)
		Me.cmdEditValues.Name = "cmdEditValues"
		Me.cmdEditValues.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditValues.Size = New System.Drawing.Size(96, 20)
		Me.cmdEditValues.TabIndex = 2
		Me.cmdEditValues.Text = "Edit >>"
		Me.cmdEditValues.UseVisualStyleBackColor = False
		'
		'cmdReload
		'
		Me.cmdReload.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReload.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReload.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdReload, CType(Nothing, Integer?))
		Me.cmdReload.Location = New System.Drawing.Point(608, 52)
		Me.cmdReload.Name = "cmdReload"
		Me.cmdReload.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReload.Size = New System.Drawing.Size(96, 20)
		Me.cmdReload.TabIndex = 10
		Me.cmdReload.Text = "Reload"
		Me.cmdReload.UseVisualStyleBackColor = False
		Me.cmdReload.Visible = False
		'
		'cmdSendData
		'
		Me.cmdSendData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSendData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSendData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdSendData, CType(Nothing, Integer?))
		Me.cmdSendData.Location = New System.Drawing.Point(510, 72)
		Me.cmdSendData.Name = "cmdSendData"
		Me.cmdSendData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSendData.Size = New System.Drawing.Size(96, 20)
		Me.cmdSendData.TabIndex = 8
		Me.cmdSendData.Text = "Send Data"
		Me.cmdSendData.UseVisualStyleBackColor = False
		Me.cmdSendData.Visible = False
		'
		'cmdInsert
		'
		Me.cmdInsert.BackColor = System.Drawing.SystemColors.Control
		Me.cmdInsert.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInsert.Enabled = False
		Me.cmdInsert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdInsert, CType(Nothing, Integer?))
		Me.cmdInsert.Location = New System.Drawing.Point(608, 72)
		Me.cmdInsert.Name = "cmdInsert"
		Me.cmdInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInsert.Size = New System.Drawing.Size(96, 20)
		Me.cmdInsert.TabIndex = 11
		Me.cmdInsert.Text = "Insert Line"
		Me.cmdInsert.UseVisualStyleBackColor = False
		Me.cmdInsert.Visible = False
		'
		'cmdDelete
		'
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.Enabled = False
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdDelete, CType(Nothing, Integer?))
		Me.cmdDelete.Location = New System.Drawing.Point(608, 92)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(96, 20)
		Me.cmdDelete.TabIndex = 12
		Me.cmdDelete.Text = "Delete Line"
		Me.cmdDelete.UseVisualStyleBackColor = False
		'
		'cmdSaveData
		'
		Me.cmdSaveData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSaveData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdSaveData, CType(Nothing, Integer?))
		Me.cmdSaveData.Location = New System.Drawing.Point(510, 52)
		Me.cmdSaveData.Name = "cmdSaveData"
		Me.cmdSaveData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveData.Size = New System.Drawing.Size(96, 20)
		Me.cmdSaveData.TabIndex = 7
		Me.cmdSaveData.Text = "Export Data"
		Me.cmdSaveData.UseVisualStyleBackColor = False
		'
		'_cmdParam_0
		'
		Me._cmdParam_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdParam_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdParam_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me._cmdParam_0, CType(Nothing, Integer?))
		Me._cmdParam_0.Location = New System.Drawing.Point(45, 9)
		Me._cmdParam_0.Name = "_cmdParam_0"
		Me._cmdParam_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdParam_0.Size = New System.Drawing.Size(132, 19)
		Me._cmdParam_0.TabIndex = 161
		Me._cmdParam_0.Text = "GasFlowRateDesired"
		Me._cmdParam_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._cmdParam_0.UseVisualStyleBackColor = False
		'
		'_cmdParam_1
		'
		Me._cmdParam_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdParam_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdParam_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me._cmdParam_1, CType(Nothing, Integer?))
		Me._cmdParam_1.Location = New System.Drawing.Point(45, 28)
		Me._cmdParam_1.Name = "_cmdParam_1"
		Me._cmdParam_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdParam_1.Size = New System.Drawing.Size(132, 19)
		Me._cmdParam_1.TabIndex = 160
		Me._cmdParam_1.Text = "w"
		Me._cmdParam_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._cmdParam_1.UseVisualStyleBackColor = False
		'
		'_optMeasureParamNo_2
		'
		Me._optMeasureParamNo_2.AutoSize = True
		Me._optMeasureParamNo_2.BackColor = System.Drawing.SystemColors.Control
		Me._optMeasureParamNo_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMeasureParamNo_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMeasureParamNo.SetIndex(Me._optMeasureParamNo_2, CType(Nothing, Integer?))
		Me._optMeasureParamNo_2.Location = New System.Drawing.Point(104, 14)
		Me._optMeasureParamNo_2.Name = "_optMeasureParamNo_2"
		Me._optMeasureParamNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMeasureParamNo_2.Size = New System.Drawing.Size(55, 17)
		Me._optMeasureParamNo_2.TabIndex = 155
		Me._optMeasureParamNo_2.TabStop = True
		Me._optMeasureParamNo_2.Text = "Power"
		Me._optMeasureParamNo_2.UseVisualStyleBackColor = False
		'
		'_optMeasureParamNo_1
		'
		Me._optMeasureParamNo_1.BackColor = System.Drawing.SystemColors.Control
		Me._optMeasureParamNo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMeasureParamNo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMeasureParamNo.SetIndex(Me._optMeasureParamNo_1, CType(Nothing, Integer?))
		Me._optMeasureParamNo_1.Location = New System.Drawing.Point(14, 30)
		Me._optMeasureParamNo_1.Name = "_optMeasureParamNo_1"
		Me._optMeasureParamNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMeasureParamNo_1.Size = New System.Drawing.Size(135, 19)
		Me._optMeasureParamNo_1.TabIndex = 157
		Me._optMeasureParamNo_1.TabStop = True
		Me._optMeasureParamNo_1.Text = "GasFlowRate"
		Me._optMeasureParamNo_1.UseVisualStyleBackColor = False
		'
		'_optMeasureParamNo_0
		'
		Me._optMeasureParamNo_0.BackColor = System.Drawing.SystemColors.Control
		Me._optMeasureParamNo_0.Checked = True
		Me._optMeasureParamNo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMeasureParamNo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMeasureParamNo.SetIndex(Me._optMeasureParamNo_0, CType(Nothing, Integer?))
		Me._optMeasureParamNo_0.Location = New System.Drawing.Point(14, 14)
		Me._optMeasureParamNo_0.Name = "_optMeasureParamNo_0"
		Me._optMeasureParamNo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMeasureParamNo_0.Size = New System.Drawing.Size(81, 18)
		Me._optMeasureParamNo_0.TabIndex = 158
		Me._optMeasureParamNo_0.TabStop = True
		Me._optMeasureParamNo_0.Text = "Lambde"
		Me._optMeasureParamNo_0.UseVisualStyleBackColor = False
		'
		'_picDisplay_0
		'
		Me._picDisplay_0.BackColor = System.Drawing.SystemColors.MenuText
		Me._picDisplay_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._picDisplay_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._picDisplay_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picDisplay.SetIndex(Me._picDisplay_0, CType(Nothing, Integer?))
		Me._picDisplay_0.Location = New System.Drawing.Point(8, 125)
		Me._picDisplay_0.Name = "_picDisplay_0"
		Me._picDisplay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._picDisplay_0.Size = New System.Drawing.Size(80, 26)
		Me._picDisplay_0.TabIndex = 163
		Me._picDisplay_0.TabStop = False
		'
		'_picDisplay_1
		'
		Me._picDisplay_1.BackColor = System.Drawing.SystemColors.MenuText
		Me._picDisplay_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._picDisplay_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._picDisplay_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picDisplay.SetIndex(Me._picDisplay_1, CType(Nothing, Integer?))
		Me._picDisplay_1.Location = New System.Drawing.Point(97, 125)
		Me._picDisplay_1.Name = "_picDisplay_1"
		Me._picDisplay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._picDisplay_1.Size = New System.Drawing.Size(80, 26)
		Me._picDisplay_1.TabIndex = 164
		Me._picDisplay_1.TabStop = False
		'
		'Chrt3D
		'
		Me.Chrt3D.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Chrt3D.AutoScroll = True
		Me.Chrt3D.InteractionData = "Reset,False,R"
		Me.Chrt3D.Location = New System.Drawing.Point(0, 28)
		Me.Chrt3D.Name = "Chrt3D"
		Me.Chrt3D.PropBag = resources.GetString("Chrt3D.PropBag")
		Me.Chrt3D.Size = New System.Drawing.Size(754, 237)
		Me.Chrt3D.TabIndex = 141
		'
		'picOptions
		'
		Me.picOptions.BackColor = System.Drawing.SystemColors.Control
		Me.picOptions.Controls.Add(Me.cmdDefaultMap)
		Me.picOptions.Controls.Add(Me.frameBorders)
		Me.picOptions.Controls.Add(Me.cmdSaveData)
		Me.picOptions.Controls.Add(Me.cmdDelete)
		Me.picOptions.Controls.Add(Me.cmdInsert)
		Me.picOptions.Controls.Add(Me.cmdSendData)
		Me.picOptions.Controls.Add(Me.cmdReload)
		Me.picOptions.Controls.Add(Me.cmdEditValues)
		Me.picOptions.Controls.Add(Me.cmdStartStop)
		Me.picOptions.Controls.Add(Me.cmdRotate)
		Me.picOptions.Controls.Add(Me.cmdPrint)
		Me.picOptions.Controls.Add(Me.cmdClose)
		Me.picOptions.Controls.Add(Me.cmbMap)
		Me.picOptions.Controls.Add(Me.frameOptions)
		Me.picOptions.Cursor = System.Windows.Forms.Cursors.Default
		Me.picOptions.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picOptions.Location = New System.Drawing.Point(0, 267)
		Me.picOptions.Name = "picOptions"
		Me.picOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picOptions.Size = New System.Drawing.Size(710, 117)
		Me.picOptions.TabIndex = 137
		Me.picOptions.TabStop = True
		'
		'cmdDefaultMap
		'
		Me.cmdDefaultMap.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDefaultMap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDefaultMap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdParam.SetIndex(Me.cmdDefaultMap, CType(Nothing, Integer?))
		Me.cmdDefaultMap.Location = New System.Drawing.Point(608, 32)
		Me.cmdDefaultMap.Name = "cmdDefaultMap"
		Me.cmdDefaultMap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDefaultMap.Size = New System.Drawing.Size(96, 20)
		Me.cmdDefaultMap.TabIndex = 9
		Me.cmdDefaultMap.Text = "Default Map"
		Me.cmdDefaultMap.UseVisualStyleBackColor = False
		Me.cmdDefaultMap.Visible = False
		'
		'frameBorders
		'
		Me.frameBorders.BackColor = System.Drawing.SystemColors.Control
		Me.frameBorders.Controls.Add(Me.lblZPar)
		Me.frameBorders.Controls.Add(Me.lblYPar)
		Me.frameBorders.Controls.Add(Me.lblXPar)
		Me.frameBorders.Controls.Add(Me._txtMax_2)
		Me.frameBorders.Controls.Add(Me._txtMax_1)
		Me.frameBorders.Controls.Add(Me._txtMin_2)
		Me.frameBorders.Controls.Add(Me._txtMin_1)
		Me.frameBorders.Controls.Add(Me._txtMax_0)
		Me.frameBorders.Controls.Add(Me._txtMin_0)
		Me.frameBorders.Controls.Add(Me.lblAktY)
		Me.frameBorders.Controls.Add(Me.lblAktX)
		Me.frameBorders.Controls.Add(Me.lblAktZ)
		Me.frameBorders.Controls.Add(Me.lblXUnit)
		Me.frameBorders.Controls.Add(Me.lblYUnit)
		Me.frameBorders.Controls.Add(Me.lblZUnit)
		Me.frameBorders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameBorders.Location = New System.Drawing.Point(204, 28)
		Me.frameBorders.Name = "frameBorders"
		Me.frameBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameBorders.Size = New System.Drawing.Size(205, 85)
		Me.frameBorders.TabIndex = 170
		Me.frameBorders.TabStop = False
		Me.frameBorders.Text = "Kennfeldgrenzen"
		'
		'cmbMap
		'
		Me.cmbMap.BackColor = System.Drawing.SystemColors.Window
		Me.cmbMap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbMap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbMap.Location = New System.Drawing.Point(204, 4)
		Me.cmbMap.Name = "cmbMap"
		Me.cmbMap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbMap.Size = New System.Drawing.Size(asHeight, 21)
		Me.cmbMap.Sorted = True
		Me.cmbMap.TabIndex = 1
		'
		'frameOptions
		'
		Me.frameOptions.BackColor = System.Drawing.SystemColors.Control
		Me.frameOptions.Controls.Add(Me.chkActivateMap)
		Me.frameOptions.Controls.Add(Me.chkDirectToGovernor)
		Me.frameOptions.Controls.Add(Me.chkInterpol)
		Me.frameOptions.Controls.Add(Me.chkGridMode)
		Me.frameOptions.Controls.Add(Me.chkCornerPoints)
		Me.frameOptions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frameOptions.Location = New System.Drawing.Point(4, 4)
		Me.frameOptions.Name = "frameOptions"
		Me.frameOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frameOptions.Size = New System.Drawing.Size(197, 108)
		Me.frameOptions.TabIndex = 138
		Me.frameOptions.TabStop = False
		Me.frameOptions.Text = "Optionen"
		'
		'chkActivateMap
		'
		Me.chkActivateMap.BackColor = System.Drawing.SystemColors.Control
		Me.chkActivateMap.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkActivateMap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkActivateMap.Location = New System.Drawing.Point(6, 67)
		Me.chkActivateMap.Name = "chkActivateMap"
		Me.chkActivateMap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkActivateMap.Size = New System.Drawing.Size(185, 17)
		Me.chkActivateMap.TabIndex = 135
		Me.chkActivateMap.Text = "Kennfeld aktivieren"
		Me.chkActivateMap.UseVisualStyleBackColor = False
		'
		'chkDirectToGovernor
		'
		Me.chkDirectToGovernor.BackColor = System.Drawing.SystemColors.Control
		Me.chkDirectToGovernor.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDirectToGovernor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDirectToGovernor.Location = New System.Drawing.Point(6, 84)
		Me.chkDirectToGovernor.Name = "chkDirectToGovernor"
		Me.chkDirectToGovernor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDirectToGovernor.Size = New System.Drawing.Size(185, 17)
		Me.chkDirectToGovernor.TabIndex = 136
		Me.chkDirectToGovernor.Text = "Daten direkt an Regler"
		Me.chkDirectToGovernor.UseVisualStyleBackColor = False
		Me.chkDirectToGovernor.Visible = False
		'
		'chkInterpol
		'
		Me.chkInterpol.BackColor = System.Drawing.SystemColors.Control
		Me.chkInterpol.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkInterpol.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkInterpol.Location = New System.Drawing.Point(6, 50)
		Me.chkInterpol.Name = "chkInterpol"
		Me.chkInterpol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkInterpol.Size = New System.Drawing.Size(185, 17)
		Me.chkInterpol.TabIndex = 134
		Me.chkInterpol.Text = "Interpolationswert anzeigen"
		Me.chkInterpol.UseVisualStyleBackColor = False
		'
		'chkGridMode
		'
		Me.chkGridMode.BackColor = System.Drawing.SystemColors.Control
		Me.chkGridMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkGridMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGridMode.Location = New System.Drawing.Point(6, 16)
		Me.chkGridMode.Name = "chkGridMode"
		Me.chkGridMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkGridMode.Size = New System.Drawing.Size(185, 17)
		Me.chkGridMode.TabIndex = 132
		Me.chkGridMode.Text = "Gitternetz durch Stützpunkte"
		Me.chkGridMode.UseVisualStyleBackColor = False
		'
		'chkCornerPoints
		'
		Me.chkCornerPoints.BackColor = System.Drawing.SystemColors.Control
		Me.chkCornerPoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCornerPoints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCornerPoints.Location = New System.Drawing.Point(6, 33)
		Me.chkCornerPoints.Name = "chkCornerPoints"
		Me.chkCornerPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCornerPoints.Size = New System.Drawing.Size(185, 17)
		Me.chkCornerPoints.TabIndex = 133
		Me.chkCornerPoints.Text = "Stützpunkte einzeichnen"
		Me.chkCornerPoints.UseVisualStyleBackColor = False
		'
		'picMapEdit
		'
		Me.picMapEdit.BackColor = System.Drawing.SystemColors.Control
		Me.picMapEdit.Controls.Add(Me.fraInstrument)
		Me.picMapEdit.Controls.Add(Me.Chrt3DPrint)
		Me.picMapEdit.Controls.Add(Me.fraEditMap)
		Me.picMapEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.picMapEdit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picMapEdit.Location = New System.Drawing.Point(0, 396)
		Me.picMapEdit.Name = "picMapEdit"
		Me.picMapEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picMapEdit.Size = New System.Drawing.Size(756, 255)
		Me.picMapEdit.TabIndex = 139
		Me.picMapEdit.TabStop = True
		'
		'fraInstrument
		'
		Me.fraInstrument.BackColor = System.Drawing.SystemColors.Control
		Me.fraInstrument.Controls.Add(Me.fraCompareParam)
		Me.fraInstrument.Controls.Add(Me.fraMeasure)
		Me.fraInstrument.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraInstrument.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraInstrument.Location = New System.Drawing.Point(561, 0)
		Me.fraInstrument.Name = "fraInstrument"
		Me.fraInstrument.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraInstrument.Size = New System.Drawing.Size(193, 204)
		Me.fraInstrument.TabIndex = 145
		Me.fraInstrument.Visible = False
		'
		'fraCompareParam
		'
		Me.fraCompareParam.BackColor = System.Drawing.SystemColors.Control
		Me.fraCompareParam.Controls.Add(Me._optMeasureParamNo_0)
		Me.fraCompareParam.Controls.Add(Me._optMeasureParamNo_1)
		Me.fraCompareParam.Controls.Add(Me._optMeasureParamNo_2)
		Me.fraCompareParam.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCompareParam.Location = New System.Drawing.Point(0, 0)
		Me.fraCompareParam.Name = "fraCompareParam"
		Me.fraCompareParam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCompareParam.Size = New System.Drawing.Size(185, 51)
		Me.fraCompareParam.TabIndex = 154
		Me.fraCompareParam.TabStop = False
		Me.fraCompareParam.Text = "Wertepaar"
		'
		'fraMeasure
		'
		Me.fraMeasure.BackColor = System.Drawing.SystemColors.Control
		Me.fraMeasure.Controls.Add(Me._cmdParam_1)
		Me.fraMeasure.Controls.Add(Me._picDisplay_1)
		Me.fraMeasure.Controls.Add(Me._picDisplay_0)
		Me.fraMeasure.Controls.Add(Me._cmdParam_0)
		Me.fraMeasure.Controls.Add(Me._lblColor_1)
		Me.fraMeasure.Controls.Add(Me._lblColor_0)
		Me.fraMeasure.Controls.Add(Me.gaugeMap)
		Me.fraMeasure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMeasure.Location = New System.Drawing.Point(0, 48)
		Me.fraMeasure.Name = "fraMeasure"
		Me.fraMeasure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMeasure.Size = New System.Drawing.Size(185, 155)
		Me.fraMeasure.TabIndex = 159
		Me.fraMeasure.TabStop = False
		'
		'Chrt3DPrint
		'
		Me.Chrt3DPrint.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Chrt3DPrint.Location = New System.Drawing.Point(557, 221)
		Me.Chrt3DPrint.Name = "Chrt3DPrint"
		Me.Chrt3DPrint.PropBag = resources.GetString("Chrt3DPrint.PropBag")
		Me.Chrt3DPrint.Size = New System.Drawing.Size(33, 27)
		Me.Chrt3DPrint.TabIndex = 146
		Me.Chrt3DPrint.Visible = False
		'
		'fraEditMap
		'
		Me.fraEditMap.BackColor = System.Drawing.SystemColors.Control
		Me.fraEditMap.Controls.Add(Me.FlxGrd)
		Me.fraEditMap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraEditMap.Location = New System.Drawing.Point(4, 0)
		Me.fraEditMap.Name = "fraEditMap"
		Me.fraEditMap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraEditMap.Size = New System.Drawing.Size(551, 244)
		Me.fraEditMap.TabIndex = 140
		Me.fraEditMap.TabStop = False
		Me.fraEditMap.Text = "Kennfeldwerte"
		'
		'FlxGrd
		'
		Me.FlxGrd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		Me.FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
		Me.FlxGrd.ColumnInfo = "5,0,1,0,0,95,Columns:"
		Me.FlxGrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxGrd.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
		Me.FlxGrd.Location = New System.Drawing.Point(3, 16)
		Me.FlxGrd.Name = "FlxGrd"
		Me.FlxGrd.Rows.Count = 5
		Me.FlxGrd.Rows.DefaultSize = 19
		Me.FlxGrd.Rows.Fixed = 0
		Me.FlxGrd.Rows.Frozen = 1
		Me.FlxGrd.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
		Me.FlxGrd.Size = New System.Drawing.Size(475, 95)
		Me.FlxGrd.StyleInfo = resources.GetString("FlxGrd.StyleInfo")
		Me.FlxGrd.TabIndex = 142
		'
		'tlbChart
		'
		Me.tlbChart.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolBarButton11, Me.toolBarButton2, Me.toolBarButton4, Me.toolBarButton3, Me.toolBarButton5, Me.toolBarButton7, Me.toolBarButton6, Me.toolBarButton8, Me.ToolBarButton1, Me.ToolBarButton9, Me.toolBarButton12, Me.toolBarButton13})
		Me.tlbChart.DropDownArrows = True
		Me.tlbChart.ImageList = Me.imageList1
		Me.tlbChart.Location = New System.Drawing.Point(0, 0)
		Me.tlbChart.Name = "tlbChart"
		Me.tlbChart.ShowToolTips = True
		Me.tlbChart.Size = New System.Drawing.Size(756, 28)
		Me.tlbChart.TabIndex = 142
		Me.tlbChart.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
		'
		'toolBarButton11
		'
		Me.toolBarButton11.ImageIndex = 0
		Me.toolBarButton11.Name = "toolBarButton11"
		Me.toolBarButton11.ToolTipText = "Default View"
		'
		'toolBarButton2
		'
		Me.toolBarButton2.Name = "toolBarButton2"
		Me.toolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'toolBarButton4
		'
		Me.toolBarButton4.ImageIndex = 17
		Me.toolBarButton4.Name = "toolBarButton4"
		Me.toolBarButton4.ToolTipText = "Rotation Z"
		'
		'toolBarButton3
		'
		Me.toolBarButton3.ImageIndex = 16
		Me.toolBarButton3.Name = "toolBarButton3"
		Me.toolBarButton3.ToolTipText = "Rotation Z"
		'
		'toolBarButton5
		'
		Me.toolBarButton5.Name = "toolBarButton5"
		Me.toolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'toolBarButton7
		'
		Me.toolBarButton7.ImageIndex = 20
		Me.toolBarButton7.Name = "toolBarButton7"
		Me.toolBarButton7.ToolTipText = "Rotation X"
		'
		'toolBarButton6
		'
		Me.toolBarButton6.ImageIndex = 21
		Me.toolBarButton6.Name = "toolBarButton6"
		Me.toolBarButton6.ToolTipText = "Rotation X"
		'
		'toolBarButton8
		'
		Me.toolBarButton8.Name = "toolBarButton8"
		Me.toolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton1
		'
		Me.ToolBarButton1.ImageIndex = 12
		Me.ToolBarButton1.Name = "ToolBarButton1"
		Me.ToolBarButton1.ToolTipText = "Nonstop Rotation Z"
		'
		'ToolBarButton9
		'
		Me.ToolBarButton9.Name = "ToolBarButton9"
		Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'toolBarButton12
		'
		Me.toolBarButton12.DropDownMenu = Me.cmContour
		Me.toolBarButton12.ImageIndex = 15
		Me.toolBarButton12.Name = "toolBarButton12"
		Me.toolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
		Me.toolBarButton12.ToolTipText = "Zone colors"
		'
		'cmContour
		'
		Me.cmContour.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItem19, Me.menuItem20, Me.menuItem21, Me.menuItem22, Me.menuItem23, Me.menuItem33, Me.menuItem34, Me.menuItem35, Me.menuItem36, Me.menuItem37, Me.menuItem38})
		'
		'menuItem19
		'
		Me.menuItem19.Index = 0
		Me.menuItem19.RadioCheck = True
		Me.menuItem19.Text = "None"
		'
		'menuItem20
		'
		Me.menuItem20.Index = 1
		Me.menuItem20.RadioCheck = True
		Me.menuItem20.Text = "Rainbow"
		'
		'menuItem21
		'
		Me.menuItem21.Checked = True
		Me.menuItem21.Index = 2
		Me.menuItem21.RadioCheck = True
		Me.menuItem21.Text = "RevRainbow"
		'
		'menuItem22
		'
		Me.menuItem22.Index = 3
		Me.menuItem22.RadioCheck = True
		Me.menuItem22.Text = "Black -> White"
		'
		'menuItem23
		'
		Me.menuItem23.Index = 4
		Me.menuItem23.RadioCheck = True
		Me.menuItem23.Text = "White -> Black"
		'
		'menuItem33
		'
		Me.menuItem33.Index = 5
		Me.menuItem33.RadioCheck = True
		Me.menuItem33.Text = "Green -> Blue"
		'
		'menuItem34
		'
		Me.menuItem34.Index = 6
		Me.menuItem34.RadioCheck = True
		Me.menuItem34.Text = "Red -> White"
		'
		'menuItem35
		'
		Me.menuItem35.Index = 7
		Me.menuItem35.RadioCheck = True
		Me.menuItem35.Text = "Blue -> Pink"
		'
		'menuItem36
		'
		Me.menuItem36.Index = 8
		Me.menuItem36.RadioCheck = True
		Me.menuItem36.Text = "Blue -> White -> Red"
		'
		'menuItem37
		'
		Me.menuItem37.Index = 9
		Me.menuItem37.RadioCheck = True
		Me.menuItem37.Text = "Black -> Red ->Yellow"
		'
		'menuItem38
		'
		Me.menuItem38.Index = 10
		Me.menuItem38.RadioCheck = True
		Me.menuItem38.Text = "Green -> Purple -> Yellow"
		'
		'toolBarButton13
		'
		Me.toolBarButton13.DropDownMenu = Me.cmNCont
		Me.toolBarButton13.ImageIndex = 22
		Me.toolBarButton13.Name = "toolBarButton13"
		Me.toolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
		Me.toolBarButton13.ToolTipText = "Number of levels"
		'
		'cmNCont
		'
		Me.cmNCont.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItem24, Me.menuItem25, Me.menuItem26, Me.menuItem27, Me.menuItem28, Me.menuItem29, Me.menuItem30, Me.menuItem31, Me.menuItem32})
		'
		'menuItem24
		'
		Me.menuItem24.Index = 0
		Me.menuItem24.RadioCheck = True
		Me.menuItem24.Text = "10"
		'
		'menuItem25
		'
		Me.menuItem25.Index = 1
		Me.menuItem25.RadioCheck = True
		Me.menuItem25.Text = "15"
		'
		'menuItem26
		'
		Me.menuItem26.Checked = True
		Me.menuItem26.Index = 2
		Me.menuItem26.RadioCheck = True
		Me.menuItem26.Text = "20"
		'
		'menuItem27
		'
		Me.menuItem27.Index = 3
		Me.menuItem27.RadioCheck = True
		Me.menuItem27.Text = "25"
		'
		'menuItem28
		'
		Me.menuItem28.Index = 4
		Me.menuItem28.RadioCheck = True
		Me.menuItem28.Text = "30"
		'
		'menuItem29
		'
		Me.menuItem29.Index = 5
		Me.menuItem29.RadioCheck = True
		Me.menuItem29.Text = "35"
		'
		'menuItem30
		'
		Me.menuItem30.Index = 6
		Me.menuItem30.RadioCheck = True
		Me.menuItem30.Text = "40"
		'
		'menuItem31
		'
		Me.menuItem31.Index = 7
		Me.menuItem31.RadioCheck = True
		Me.menuItem31.Text = "45"
		'
		'menuItem32
		'
		Me.menuItem32.Index = 8
		Me.menuItem32.RadioCheck = True
		Me.menuItem32.Text = "50"
		'
		'imageList1
		'
		Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imageList1.TransparentColor = System.Drawing.Color.White
		Me.imageList1.Images.SetKeyName(0, "")
		Me.imageList1.Images.SetKeyName(1, "")
		Me.imageList1.Images.SetKeyName(2, "")
		Me.imageList1.Images.SetKeyName(3, "")
		Me.imageList1.Images.SetKeyName(4, "")
		Me.imageList1.Images.SetKeyName(5, "")
		Me.imageList1.Images.SetKeyName(6, "")
		Me.imageList1.Images.SetKeyName(7, "")
		Me.imageList1.Images.SetKeyName(8, "")
		Me.imageList1.Images.SetKeyName(9, "")
		Me.imageList1.Images.SetKeyName(10, "")
		Me.imageList1.Images.SetKeyName(11, "")
		Me.imageList1.Images.SetKeyName(12, "112_RefreshArrow_Blue.ico")
		Me.imageList1.Images.SetKeyName(13, "112_ArrowReturnLeft_Blue.ico")
		Me.imageList1.Images.SetKeyName(14, "112_ArrowReturnRight_Blue.ico")
		Me.imageList1.Images.SetKeyName(15, "ChooseColor.png")
		Me.imageList1.Images.SetKeyName(16, "Edit_RedoHS.png")
		Me.imageList1.Images.SetKeyName(17, "Edit_UndoHS.png")
		Me.imageList1.Images.SetKeyName(18, "112_ArrowReturnUp_Blue_16x16_72.png")
		Me.imageList1.Images.SetKeyName(19, "112_ArrowReturnDown_Blue_16x16_72.png")
		Me.imageList1.Images.SetKeyName(20, "Edit_RedoUp.png")
		Me.imageList1.Images.SetKeyName(21, "Edit_RedoDown.png")
		Me.imageList1.Images.SetKeyName(22, "ChooseColorN.png")
		'
		'C1CommandHolder1
		'
		Me.C1CommandHolder1.Owner = Me
		'
		'gaugeMap
		'
		Me.gaugeMap.BackColor = System.Drawing.Color.Transparent
		Me.gaugeMap.Location = New System.Drawing.Point(5, 50)
		Me.gaugeMap.Name = "gaugeMap"
		Me.gaugeMap.Size = New System.Drawing.Size(171, 75)
		Me.gaugeMap.TabIndex = 173
		'
		'frmMap
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(756, 651)
		Me.Controls.Add(Me.tlbChart)
		Me.Controls.Add(Me.picMapEdit)
		Me.Controls.Add(Me.picOptions)
		Me.Controls.Add(Me.Chrt3D)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.DoubleBuffered = True
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(73, 42)
		Me.Name = "frmMap"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Kennfeld"
		CType(Me._picDisplay_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._picDisplay_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Chrt3D, System.ComponentModel.ISupportInitialize).EndInit()
		Me.picOptions.ResumeLayout(False)
		Me.frameBorders.ResumeLayout(False)
		Me.frameBorders.PerformLayout()
		Me.frameOptions.ResumeLayout(False)
		Me.picMapEdit.ResumeLayout(False)
		Me.fraInstrument.ResumeLayout(False)
		Me.fraCompareParam.ResumeLayout(False)
		Me.fraCompareParam.PerformLayout()
		Me.fraMeasure.ResumeLayout(False)
		CType(Me.Chrt3DPrint, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraEditMap.ResumeLayout(False)
		CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
