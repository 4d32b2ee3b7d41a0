Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphX))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FlxParams = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.picButtons = New System.Windows.Forms.Panel
        Me.cmdlock = New System.Windows.Forms.Button
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdRecorder = New System.Windows.Forms.Button
        Me.fraGraph = New System.Windows.Forms.GroupBox
        Me.lblScanRate = New System.Windows.Forms.Label
        Me.lblScan = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.FlxParams2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.picScalaY = New System.Windows.Forms.PictureBox
        Me.picScalaX = New System.Windows.Forms.Panel
        Me.lblAktTime = New System.Windows.Forms.Label
        Me.PopUpGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Copy = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.cmGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemCut = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemDel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutoScal = New System.Windows.Forms.ToolStripMenuItem
        Me.picVerticalHair = New System.Windows.Forms.PictureBox
        Me.picHorizontalHair = New System.Windows.Forms.PictureBox
        Me.oPbZoom = New System.Windows.Forms.PictureBox
        Me.picVerticalClick = New System.Windows.Forms.PictureBox
        Me.picHorizontalClick = New System.Windows.Forms.PictureBox
        Me.ContextMenuCurve = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuCurveBlank = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHideAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuCurveColor = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuShowAll = New System.Windows.Forms.ToolStripMenuItem
        Me.chCurveX = New C1.Win.C1Chart.C1Chart
        Me.picZoom = New BufferedDraw
        Me.picGraph = New BufferedDraw
        Me.mnuCurveHighLight = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.FlxParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picButtons.SuspendLayout()
        Me.fraGraph.SuspendLayout()
        CType(Me.FlxParams2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScalaY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picScalaX.SuspendLayout()
        Me.PopUpGraph.SuspendLayout()
        Me.cmGrid.SuspendLayout()
        CType(Me.picVerticalHair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHorizontalHair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.oPbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVerticalClick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHorizontalClick, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuCurve.SuspendLayout()
        CType(Me.chCurveX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlxParams
        '
        Me.FlxParams.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.FlxParams.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxParams.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.FlxParams.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlxParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlxParams.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.FlxParams.Location = New System.Drawing.Point(7, 388)
        Me.FlxParams.Name = "FlxParams"
        Me.FlxParams.Rows.Count = 6
        Me.FlxParams.Rows.DefaultSize = 19
        Me.FlxParams.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxParams.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.FlxParams.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.FlxParams.Size = New System.Drawing.Size(469, 117)
        Me.FlxParams.TabIndex = 8
        '
        'picButtons
        '
        Me.picButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picButtons.Controls.Add(Me.cmdlock)
        Me.picButtons.Controls.Add(Me.cmdStart)
        Me.picButtons.Controls.Add(Me.cmdClose)
        Me.picButtons.Controls.Add(Me.cmdClear)
        Me.picButtons.Controls.Add(Me.cmdRecorder)
        Me.picButtons.Controls.Add(Me.fraGraph)
        Me.picButtons.Controls.Add(Me.cmdPrint)
        Me.picButtons.Controls.Add(Me.cmdOptions)
        Me.picButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.picButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picButtons.Location = New System.Drawing.Point(412, 4)
        Me.picButtons.Name = "picButtons"
        Me.picButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picButtons.Size = New System.Drawing.Size(90, 329)
        Me.picButtons.TabIndex = 143
        Me.picButtons.Text = "Frame1"
        '
        'cmdlock
        '
        Me.cmdlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdlock.Location = New System.Drawing.Point(8, 100)
        Me.cmdlock.Name = "cmdlock"
        Me.cmdlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdlock.Size = New System.Drawing.Size(75, 20)
        Me.cmdlock.TabIndex = 5
        Me.cmdlock.Text = "Unlock"
        Me.cmdlock.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(8, 0)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(75, 20)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "Start"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(8, 120)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 20)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(8, 20)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(75, 20)
        Me.cmdClear.TabIndex = 1
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdRecorder
        '
        Me.cmdRecorder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecorder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecorder.Location = New System.Drawing.Point(8, 40)
        Me.cmdRecorder.Name = "cmdRecorder"
        Me.cmdRecorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecorder.Size = New System.Drawing.Size(75, 20)
        Me.cmdRecorder.TabIndex = 2
        Me.cmdRecorder.Text = "Rec On"
        Me.cmdRecorder.UseVisualStyleBackColor = False
        '
        'fraGraph
        '
        Me.fraGraph.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fraGraph.Controls.Add(Me.lblScanRate)
        Me.fraGraph.Controls.Add(Me.lblScan)
        Me.fraGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraph.Location = New System.Drawing.Point(8, 146)
        Me.fraGraph.Name = "fraGraph"
        Me.fraGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGraph.Size = New System.Drawing.Size(75, 53)
        Me.fraGraph.TabIndex = 144
        Me.fraGraph.TabStop = False
        '
        'lblScanRate
        '
        Me.lblScanRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblScanRate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScanRate.Location = New System.Drawing.Point(8, 28)
        Me.lblScanRate.Name = "lblScanRate"
        Me.lblScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRate.Size = New System.Drawing.Size(61, 17)
        Me.lblScanRate.TabIndex = 7
        Me.lblScanRate.Text = "10 ms"
        Me.lblScanRate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblScan
        '
        Me.lblScan.AutoSize = True
        Me.lblScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScan.Location = New System.Drawing.Point(8, 12)
        Me.lblScan.Name = "lblScan"
        Me.lblScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScan.Size = New System.Drawing.Size(58, 13)
        Me.lblScan.TabIndex = 145
        Me.lblScan.Text = "ScanRate:"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(8, 60)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 20)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdOptions
        '
        Me.cmdOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOptions.Location = New System.Drawing.Point(8, 80)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(75, 20)
        Me.cmdOptions.TabIndex = 4
        Me.cmdOptions.Text = "Options"
        Me.cmdOptions.UseVisualStyleBackColor = False
        '
        'FlxParams2
        '
        Me.FlxParams2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.FlxParams2.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxParams2.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.FlxParams2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlxParams2.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlxParams2.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.FlxParams2.Location = New System.Drawing.Point(493, 388)
        Me.FlxParams2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlxParams2.Name = "FlxParams2"
        Me.FlxParams2.Rows.Count = 6
        Me.FlxParams2.Rows.DefaultSize = 19
        Me.FlxParams2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxParams2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.FlxParams2.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.FlxParams2.Size = New System.Drawing.Size(285, 116)
        Me.FlxParams2.TabIndex = 9
        '
        'picScalaY
        '
        Me.picScalaY.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picScalaY.Cursor = System.Windows.Forms.Cursors.Default
        Me.picScalaY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picScalaY.Location = New System.Drawing.Point(4, 4)
        Me.picScalaY.Name = "picScalaY"
        Me.picScalaY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picScalaY.Size = New System.Drawing.Size(49, 338)
        Me.picScalaY.TabIndex = 109
        Me.picScalaY.TabStop = False
        '
        'picScalaX
        '
        Me.picScalaX.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picScalaX.Controls.Add(Me.lblAktTime)
        Me.picScalaX.Cursor = System.Windows.Forms.Cursors.Default
        Me.picScalaX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picScalaX.Location = New System.Drawing.Point(4, 348)
        Me.picScalaX.Name = "picScalaX"
        Me.picScalaX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picScalaX.Size = New System.Drawing.Size(521, 17)
        Me.picScalaX.TabIndex = 108
        Me.picScalaX.TabStop = True
        '
        'lblAktTime
        '
        Me.lblAktTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAktTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAktTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAktTime.Location = New System.Drawing.Point(4, 0)
        Me.lblAktTime.Name = "lblAktTime"
        Me.lblAktTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAktTime.Size = New System.Drawing.Size(41, 13)
        Me.lblAktTime.TabIndex = 110
        Me.lblAktTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PopUpGraph
        '
        Me.PopUpGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Copy})
        Me.PopUpGraph.Name = "PopUpGraph"
        Me.PopUpGraph.Size = New System.Drawing.Size(103, 26)
        '
        'Copy
        '
        Me.Copy.Name = "Copy"
        Me.Copy.Size = New System.Drawing.Size(102, 22)
        Me.Copy.Text = "Copy"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        '
        'cmGrid
        '
        Me.cmGrid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCut, Me.MenuItemCopy, Me.MenuItemPaste, Me.ToolStripSeparator1, Me.MenuItemSelectAll, Me.ToolStripSeparator2, Me.MenuItemDel})
        Me.cmGrid.Name = "cmGrid"
        Me.HelpProvider1.SetShowHelp(Me.cmGrid, True)
        Me.cmGrid.Size = New System.Drawing.Size(121, 126)
        '
        'MenuItemCut
        '
        Me.MenuItemCut.Enabled = False
        Me.MenuItemCut.Image = CType(resources.GetObject("MenuItemCut.Image"), System.Drawing.Image)
        Me.MenuItemCut.Name = "MenuItemCut"
        Me.MenuItemCut.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemCut.Text = "Cut"
        Me.MenuItemCut.Visible = False
        '
        'MenuItemCopy
        '
        Me.MenuItemCopy.Enabled = False
        Me.MenuItemCopy.Image = CType(resources.GetObject("MenuItemCopy.Image"), System.Drawing.Image)
        Me.MenuItemCopy.Name = "MenuItemCopy"
        Me.MenuItemCopy.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemCopy.Text = "Copy"
        Me.MenuItemCopy.Visible = False
        '
        'MenuItemPaste
        '
        Me.MenuItemPaste.Enabled = False
        Me.MenuItemPaste.Image = CType(resources.GetObject("MenuItemPaste.Image"), System.Drawing.Image)
        Me.MenuItemPaste.Name = "MenuItemPaste"
        Me.MenuItemPaste.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemPaste.Text = "Paste"
        Me.MenuItemPaste.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'MenuItemSelectAll
        '
        Me.MenuItemSelectAll.Enabled = False
        Me.MenuItemSelectAll.Image = CType(resources.GetObject("MenuItemSelectAll.Image"), System.Drawing.Image)
        Me.MenuItemSelectAll.Name = "MenuItemSelectAll"
        Me.MenuItemSelectAll.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemSelectAll.Text = "Select all"
        Me.MenuItemSelectAll.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(117, 6)
        Me.ToolStripSeparator2.Visible = False
        '
        'MenuItemDel
        '
        Me.MenuItemDel.Enabled = False
        Me.MenuItemDel.Image = CType(resources.GetObject("MenuItemDel.Image"), System.Drawing.Image)
        Me.MenuItemDel.Name = "MenuItemDel"
        Me.MenuItemDel.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemDel.Text = "Delete"
        Me.MenuItemDel.Visible = False
        '
        'mnuAutoScal
        '
        Me.mnuAutoScal.Name = "mnuAutoScal"
        Me.mnuAutoScal.Size = New System.Drawing.Size(32, 19)
        '
        'picVerticalHair
        '
        Me.picVerticalHair.BackColor = System.Drawing.Color.Red
        Me.picVerticalHair.Location = New System.Drawing.Point(559, 222)
        Me.picVerticalHair.Name = "picVerticalHair"
        Me.picVerticalHair.Size = New System.Drawing.Size(15, 46)
        Me.picVerticalHair.TabIndex = 186
        Me.picVerticalHair.TabStop = False
        '
        'picHorizontalHair
        '
        Me.picHorizontalHair.BackColor = System.Drawing.Color.Red
        Me.picHorizontalHair.Location = New System.Drawing.Point(541, 240)
        Me.picHorizontalHair.Name = "picHorizontalHair"
        Me.picHorizontalHair.Size = New System.Drawing.Size(53, 10)
        Me.picHorizontalHair.TabIndex = 185
        Me.picHorizontalHair.TabStop = False
        '
        'oPbZoom
        '
        Me.oPbZoom.Location = New System.Drawing.Point(625, 250)
        Me.oPbZoom.Name = "oPbZoom"
        Me.oPbZoom.Size = New System.Drawing.Size(103, 18)
        Me.oPbZoom.TabIndex = 192
        Me.oPbZoom.TabStop = False
        Me.oPbZoom.Visible = False
        '
        'picVerticalClick
        '
        Me.picVerticalClick.BackColor = System.Drawing.Color.Red
        Me.picVerticalClick.Location = New System.Drawing.Point(765, 225)
        Me.picVerticalClick.Name = "picVerticalClick"
        Me.picVerticalClick.Size = New System.Drawing.Size(10, 42)
        Me.picVerticalClick.TabIndex = 196
        Me.picVerticalClick.TabStop = False
        Me.picVerticalClick.Visible = False
        '
        'picHorizontalClick
        '
        Me.picHorizontalClick.BackColor = System.Drawing.Color.Red
        Me.picHorizontalClick.Location = New System.Drawing.Point(746, 242)
        Me.picHorizontalClick.Name = "picHorizontalClick"
        Me.picHorizontalClick.Size = New System.Drawing.Size(48, 10)
        Me.picHorizontalClick.TabIndex = 195
        Me.picHorizontalClick.TabStop = False
        Me.picHorizontalClick.Visible = False
        '
        'ContextMenuCurve
        '
        Me.ContextMenuCurve.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCurveBlank, Me.mnuHideAll, Me.MnuCurveColor, Me.mnuCurveHighLight, Me.MnuShowAll})
        Me.ContextMenuCurve.Name = "ContextMenuCurveOpt"
        Me.ContextMenuCurve.Size = New System.Drawing.Size(159, 136)
        '
        'MnuCurveBlank
        '
        Me.MnuCurveBlank.Name = "MnuCurveBlank"
        Me.MnuCurveBlank.Size = New System.Drawing.Size(158, 22)
        Me.MnuCurveBlank.Text = "Blank"
        '
        'mnuHideAll
        '
        Me.mnuHideAll.Name = "mnuHideAll"
        Me.mnuHideAll.Size = New System.Drawing.Size(158, 22)
        Me.mnuHideAll.Text = "HideAll"
        '
        'MnuCurveColor
        '
        Me.MnuCurveColor.Image = CType(resources.GetObject("MnuCurveColor.Image"), System.Drawing.Image)
        Me.MnuCurveColor.Name = "MnuCurveColor"
        Me.MnuCurveColor.Size = New System.Drawing.Size(158, 22)
        Me.MnuCurveColor.Text = "Color"
        '
        'MnuShowAll
        '
        Me.MnuShowAll.Name = "MnuShowAll"
        Me.MnuShowAll.Size = New System.Drawing.Size(158, 22)
        Me.MnuShowAll.Text = "ShowAll"
        '
        'chCurveX
        '
        Me.chCurveX.BackColor = System.Drawing.Color.Gray
        Me.chCurveX.Location = New System.Drawing.Point(793, 478)
        Me.chCurveX.Name = "chCurveX"
        Me.chCurveX.PropBag = resources.GetString("chCurveX.PropBag")
        Me.chCurveX.Size = New System.Drawing.Size(24, 20)
        Me.chCurveX.TabIndex = 198
        Me.chCurveX.Visible = False
        '
        'picZoom
        '
        Me.picZoom.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.picZoom.Cursor = System.Windows.Forms.Cursors.Default
        Me.picZoom.ForeColor = System.Drawing.Color.White
        Me.picZoom.Location = New System.Drawing.Point(577, 110)
        Me.picZoom.Name = "picZoom"
        Me.picZoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picZoom.Size = New System.Drawing.Size(129, 73)
        Me.picZoom.TabIndex = 111
        Me.picZoom.TabStop = False
        Me.picZoom.Visible = False
        '
        'picGraph
        '
        Me.picGraph.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.picGraph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picGraph.Location = New System.Drawing.Point(103, 4)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picGraph.Size = New System.Drawing.Size(306, 338)
        Me.picGraph.TabIndex = 107
        '
        'mnuCurveHighLight
        '
        Me.mnuCurveHighLight.Name = "mnuCurveHighLight"
        Me.mnuCurveHighLight.Size = New System.Drawing.Size(158, 22)
        Me.mnuCurveHighLight.Text = "CurveHighLight"
        '
        'frmGraphX
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(829, 510)
        Me.Controls.Add(Me.chCurveX)
        Me.Controls.Add(Me.FlxParams)
        Me.Controls.Add(Me.FlxParams2)
        Me.Controls.Add(Me.picVerticalClick)
        Me.Controls.Add(Me.picHorizontalClick)
        Me.Controls.Add(Me.oPbZoom)
        Me.Controls.Add(Me.picVerticalHair)
        Me.Controls.Add(Me.picHorizontalHair)
        Me.Controls.Add(Me.picButtons)
        Me.Controls.Add(Me.picZoom)
        Me.Controls.Add(Me.picScalaY)
        Me.Controls.Add(Me.picScalaX)
        Me.Controls.Add(Me.picGraph)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "19000")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(153, 81)
        Me.MinimumSize = New System.Drawing.Size(750, 510)
        Me.Name = "frmGraphX"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Kurve X"
        CType(Me.FlxParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picButtons.ResumeLayout(False)
        Me.fraGraph.ResumeLayout(False)
        Me.fraGraph.PerformLayout()
        CType(Me.FlxParams2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScalaY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picScalaX.ResumeLayout(False)
        Me.PopUpGraph.ResumeLayout(False)
        Me.cmGrid.ResumeLayout(False)
        CType(Me.picVerticalHair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHorizontalHair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.oPbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVerticalClick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHorizontalClick, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuCurve.ResumeLayout(False)
        CType(Me.chCurveX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

#Region " My Declarations "

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
End Class
