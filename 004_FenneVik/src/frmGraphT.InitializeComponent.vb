#Region "Imports"
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Math
Imports HwParameters
Imports HwParameters.S1
Imports C1.C1Excel
Imports LightningChartLib

#End Region

Partial Class frmGraphT
    Inherits BasicForm

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphT))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.cmGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.PopUpGraph = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveRec = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuCurve = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAutoScal = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCurveBlank = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHideAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCurveHighLight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCurveColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.C1ToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.picScalaY = New System.Windows.Forms.PictureBox()
        Me.lblAktRealTime = New System.Windows.Forms.Label()
        Me.picHorizontalHair = New System.Windows.Forms.PictureBox()
        Me.picVerticalHair = New System.Windows.Forms.PictureBox()
        Me.picHorizontalClick = New System.Windows.Forms.PictureBox()
        Me.picScalaX = New System.Windows.Forms.PictureBox()
        Me.picHScrollGraph = New System.Windows.Forms.Panel()
        Me.fraEvents = New System.Windows.Forms.Panel()
        Me.picEvents = New FenneVik.BufferedDraw()
        Me.HScrollGraph = New C1.Win.C1ScrollBar.C1HScrollBar()
        Me.lblAktTime = New System.Windows.Forms.Label()
        Me.fraNextEventButtons = New System.Windows.Forms.Panel()
        Me.cmdEventsLeft = New System.Windows.Forms.PictureBox()
        Me.cmbSelectEvents = New C1.Win.C1Input.C1DropDownControl()
        Me.cmdEventsRight = New System.Windows.Forms.PictureBox()
        Me.lblEvents = New System.Windows.Forms.Label()
        Me.picZoom = New FenneVik.BufferedDraw()
        Me.picButtons = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdLock = New System.Windows.Forms.Button()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdRecorder = New System.Windows.Forms.Button()
        Me.fraGraph = New System.Windows.Forms.GroupBox()
        Me.lblScanRate = New System.Windows.Forms.TextBox()
        Me.txtTimeBase = New System.Windows.Forms.TextBox()
        Me.lblScan = New System.Windows.Forms.Label()
        Me.lblTimeBase = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.cmdTrigger = New System.Windows.Forms.Button()
        Me.picVerticalClick = New System.Windows.Forms.PictureBox()
        Me.oPbZoom = New System.Windows.Forms.PictureBox()
        Me.picGraph2 = New FenneVik.BufferedDraw()
        Me.FlxParams2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlxParams = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmGrid.SuspendLayout()
        Me.PopUpGraph.SuspendLayout()
        Me.ContextMenuCurve.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picScalaY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picScalaY.SuspendLayout()
        CType(Me.picHorizontalHair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picVerticalHair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHorizontalClick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScalaX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picScalaX.SuspendLayout()
        Me.picHScrollGraph.SuspendLayout()
        Me.fraEvents.SuspendLayout()
        Me.fraNextEventButtons.SuspendLayout()
        CType(Me.cmdEventsLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSelectEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEventsRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picButtons.SuspendLayout()
        Me.fraGraph.SuspendLayout()
        CType(Me.picVerticalClick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.oPbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxParams2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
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
        'PopUpGraph
        '
        Me.PopUpGraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Copy, Me.SaveRec, Me.EndLine})
        Me.PopUpGraph.Name = "PopUpGraph"
        Me.PopUpGraph.Size = New System.Drawing.Size(181, 92)
        '
        'Copy
        '
        Me.Copy.Name = "Copy"
        Me.Copy.Size = New System.Drawing.Size(180, 22)
        Me.Copy.Text = "Copy"
        '
        'SaveRec
        '
        Me.SaveRec.Name = "SaveRec"
        Me.SaveRec.Size = New System.Drawing.Size(180, 22)
        Me.SaveRec.Text = "SaveBildInFile"
        '
        'EndLine
        '
        Me.EndLine.CheckOnClick = True
        Me.EndLine.Name = "EndLine"
        Me.EndLine.Size = New System.Drawing.Size(180, 22)
        Me.EndLine.Text = "HideEndLine"
        '
        'ContextMenuCurve
        '
        Me.ContextMenuCurve.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAutoScal, Me.MnuCurveBlank, Me.mnuHideAll, Me.mnuCurveHighLight, Me.MnuCurveColor, Me.MnuShowAll})
        Me.ContextMenuCurve.Name = "ContextMenuCurveOpt"
        Me.ContextMenuCurve.Size = New System.Drawing.Size(184, 136)
        '
        'mnuAutoScal
        '
        Me.mnuAutoScal.Name = "mnuAutoScal"
        Me.mnuAutoScal.Size = New System.Drawing.Size(183, 22)
        Me.mnuAutoScal.Text = "Auto"
        '
        'MnuCurveBlank
        '
        Me.MnuCurveBlank.Name = "MnuCurveBlank"
        Me.MnuCurveBlank.Size = New System.Drawing.Size(183, 22)
        Me.MnuCurveBlank.Text = "Blank"
        '
        'mnuHideAll
        '
        Me.mnuHideAll.Name = "mnuHideAll"
        Me.mnuHideAll.Size = New System.Drawing.Size(183, 22)
        Me.mnuHideAll.Text = "HideAll"
        '
        'mnuCurveHighLight
        '
        Me.mnuCurveHighLight.Name = "mnuCurveHighLight"
        Me.mnuCurveHighLight.Size = New System.Drawing.Size(183, 22)
        Me.mnuCurveHighLight.Text = "ToolStripMenuItem1"
        '
        'MnuCurveColor
        '
        Me.MnuCurveColor.Image = CType(resources.GetObject("MnuCurveColor.Image"), System.Drawing.Image)
        Me.MnuCurveColor.Name = "MnuCurveColor"
        Me.MnuCurveColor.Size = New System.Drawing.Size(183, 22)
        Me.MnuCurveColor.Text = "Color"
        '
        'MnuShowAll
        '
        Me.MnuShowAll.Name = "MnuShowAll"
        Me.MnuShowAll.Size = New System.Drawing.Size(183, 22)
        Me.MnuShowAll.Text = "ShowAll"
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
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.picScalaY)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picHorizontalHair)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picVerticalHair)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picHorizontalClick)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picScalaX)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picZoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picButtons)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picVerticalClick)
        Me.SplitContainer1.Panel1.Controls.Add(Me.oPbZoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picGraph2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlxParams2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlxParams)
        Me.SplitContainer1.Size = New System.Drawing.Size(1027, 607)
        Me.SplitContainer1.SplitterDistance = 453
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 202
        '
        'picScalaY
        '
        Me.picScalaY.BackColor = System.Drawing.Color.Gray
        Me.picScalaY.Controls.Add(Me.lblAktRealTime)
        Me.picScalaY.Cursor = System.Windows.Forms.Cursors.Default
        Me.picScalaY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picScalaY.Location = New System.Drawing.Point(3, 5)
        Me.picScalaY.Name = "picScalaY"
        Me.picScalaY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picScalaY.Size = New System.Drawing.Size(67, 337)
        Me.picScalaY.TabIndex = 200
        Me.picScalaY.TabStop = False
        '
        'lblAktRealTime
        '
        Me.lblAktRealTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAktRealTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAktRealTime.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblAktRealTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAktRealTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAktRealTime.Location = New System.Drawing.Point(0, 298)
        Me.lblAktRealTime.Name = "lblAktRealTime"
        Me.lblAktRealTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAktRealTime.Size = New System.Drawing.Size(67, 39)
        Me.lblAktRealTime.TabIndex = 115
        Me.lblAktRealTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picHorizontalHair
        '
        Me.picHorizontalHair.BackColor = System.Drawing.Color.Red
        Me.picHorizontalHair.Location = New System.Drawing.Point(151, 116)
        Me.picHorizontalHair.Name = "picHorizontalHair"
        Me.picHorizontalHair.Size = New System.Drawing.Size(166, 20)
        Me.picHorizontalHair.TabIndex = 183
        Me.picHorizontalHair.TabStop = False
        '
        'picVerticalHair
        '
        Me.picVerticalHair.BackColor = System.Drawing.Color.Red
        Me.picVerticalHair.Location = New System.Drawing.Point(217, 59)
        Me.picVerticalHair.Name = "picVerticalHair"
        Me.picVerticalHair.Size = New System.Drawing.Size(26, 135)
        Me.picVerticalHair.TabIndex = 184
        Me.picVerticalHair.TabStop = False
        '
        'picHorizontalClick
        '
        Me.picHorizontalClick.BackColor = System.Drawing.Color.Red
        Me.picHorizontalClick.Location = New System.Drawing.Point(571, 115)
        Me.picHorizontalClick.Name = "picHorizontalClick"
        Me.picHorizontalClick.Size = New System.Drawing.Size(166, 20)
        Me.picHorizontalClick.TabIndex = 193
        Me.picHorizontalClick.TabStop = False
        Me.picHorizontalClick.Visible = False
        '
        'picScalaX
        '
        Me.picScalaX.BackColor = System.Drawing.Color.Gray
        Me.picScalaX.Controls.Add(Me.picHScrollGraph)
        Me.picScalaX.Controls.Add(Me.lblAktTime)
        Me.picScalaX.Controls.Add(Me.fraNextEventButtons)
        Me.picScalaX.Controls.Add(Me.lblEvents)
        Me.picScalaX.Cursor = System.Windows.Forms.Cursors.Default
        Me.picScalaX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picScalaX.Location = New System.Drawing.Point(3, 345)
        Me.picScalaX.Name = "picScalaX"
        Me.picScalaX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picScalaX.Size = New System.Drawing.Size(521, 75)
        Me.picScalaX.TabIndex = 199
        Me.picScalaX.TabStop = False
        '
        'picHScrollGraph
        '
        Me.picHScrollGraph.BackColor = System.Drawing.SystemColors.Control
        Me.picHScrollGraph.Controls.Add(Me.fraEvents)
        Me.picHScrollGraph.Controls.Add(Me.HScrollGraph)
        Me.picHScrollGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHScrollGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picHScrollGraph.Location = New System.Drawing.Point(56, 15)
        Me.picHScrollGraph.Name = "picHScrollGraph"
        Me.picHScrollGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picHScrollGraph.Size = New System.Drawing.Size(382, 60)
        Me.picHScrollGraph.TabIndex = 11
        Me.picHScrollGraph.TabStop = True
        '
        'fraEvents
        '
        Me.fraEvents.Controls.Add(Me.picEvents)
        Me.fraEvents.Location = New System.Drawing.Point(0, 21)
        Me.fraEvents.Name = "fraEvents"
        Me.fraEvents.Size = New System.Drawing.Size(373, 25)
        Me.fraEvents.TabIndex = 153
        '
        'picEvents
        '
        Me.picEvents.AutoScroll = True
        Me.picEvents.BackColor = System.Drawing.Color.White
        Me.picEvents.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEvents.Location = New System.Drawing.Point(0, 6)
        Me.picEvents.Name = "picEvents"
        Me.picEvents.Size = New System.Drawing.Size(360, 18)
        Me.picEvents.TabIndex = 183
        '
        'HScrollGraph
        '
        Me.HScrollGraph.LargeChange = 1
        Me.HScrollGraph.Location = New System.Drawing.Point(0, 0)
        Me.HScrollGraph.Maximum = 255
        Me.HScrollGraph.Name = "HScrollGraph"
        Me.HScrollGraph.Size = New System.Drawing.Size(161, 17)
        Me.HScrollGraph.TabIndex = 148
        Me.HScrollGraph.TabStop = False
        Me.HScrollGraph.UseSystemStyle = True
        '
        'lblAktTime
        '
        Me.lblAktTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblAktTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAktTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblAktTime.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAktTime.Location = New System.Drawing.Point(0, 0)
        Me.lblAktTime.Name = "lblAktTime"
        Me.lblAktTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAktTime.Size = New System.Drawing.Size(67, 20)
        Me.lblAktTime.TabIndex = 115
        Me.lblAktTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraNextEventButtons
        '
        Me.fraNextEventButtons.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.fraNextEventButtons.Controls.Add(Me.cmdEventsLeft)
        Me.fraNextEventButtons.Controls.Add(Me.cmbSelectEvents)
        Me.fraNextEventButtons.Controls.Add(Me.cmdEventsRight)
        Me.fraNextEventButtons.Location = New System.Drawing.Point(20, 38)
        Me.fraNextEventButtons.Name = "fraNextEventButtons"
        Me.fraNextEventButtons.Size = New System.Drawing.Size(60, 20)
        Me.fraNextEventButtons.TabIndex = 202
        '
        'cmdEventsLeft
        '
        Me.cmdEventsLeft.Image = CType(resources.GetObject("cmdEventsLeft.Image"), System.Drawing.Image)
        Me.cmdEventsLeft.Location = New System.Drawing.Point(0, 2)
        Me.cmdEventsLeft.Name = "cmdEventsLeft"
        Me.cmdEventsLeft.Size = New System.Drawing.Size(16, 15)
        Me.cmdEventsLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.cmdEventsLeft.TabIndex = 184
        Me.cmdEventsLeft.TabStop = False
        '
        'cmbSelectEvents
        '
        Me.cmbSelectEvents.AutoSize = False
        Me.cmbSelectEvents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmbSelectEvents.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSelectEvents.DropDownFormAlign = C1.Win.C1Input.DropDownFormAlignmentEnum.Right
        Me.cmbSelectEvents.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSelectEvents.HideSelection = False
        Me.cmbSelectEvents.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSelectEvents.Location = New System.Drawing.Point(35, 2)
        Me.cmbSelectEvents.Name = "cmbSelectEvents"
        Me.cmbSelectEvents.Size = New System.Drawing.Size(18, 15)
        Me.cmbSelectEvents.TabIndex = 201
        Me.cmbSelectEvents.Tag = Nothing
        Me.cmbSelectEvents.TextDetached = True
        Me.cmbSelectEvents.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'cmdEventsRight
        '
        Me.cmdEventsRight.Image = CType(resources.GetObject("cmdEventsRight.Image"), System.Drawing.Image)
        Me.cmdEventsRight.Location = New System.Drawing.Point(17, 2)
        Me.cmdEventsRight.Name = "cmdEventsRight"
        Me.cmdEventsRight.Size = New System.Drawing.Size(16, 15)
        Me.cmdEventsRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.cmdEventsRight.TabIndex = 185
        Me.cmdEventsRight.TabStop = False
        '
        'lblEvents
        '
        Me.lblEvents.AutoSize = True
        Me.lblEvents.Location = New System.Drawing.Point(3, 387)
        Me.lblEvents.Name = "lblEvents"
        Me.lblEvents.Size = New System.Drawing.Size(55, 19)
        Me.lblEvents.TabIndex = 184
        Me.lblEvents.Text = "Label1"
        '
        'picZoom
        '
        Me.picZoom.BackColor = System.Drawing.Color.White
        Me.picZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picZoom.Location = New System.Drawing.Point(600, 224)
        Me.picZoom.Name = "picZoom"
        Me.picZoom.Size = New System.Drawing.Size(129, 44)
        Me.picZoom.TabIndex = 192
        Me.picZoom.Visible = False
        '
        'picButtons
        '
        Me.picButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.picButtons.Controls.Add(Me.cmdClose)
        Me.picButtons.Controls.Add(Me.cmdLock)
        Me.picButtons.Controls.Add(Me.cmdStart)
        Me.picButtons.Controls.Add(Me.cmdClear)
        Me.picButtons.Controls.Add(Me.cmdRecorder)
        Me.picButtons.Controls.Add(Me.fraGraph)
        Me.picButtons.Controls.Add(Me.cmdPrint)
        Me.picButtons.Controls.Add(Me.cmdOptions)
        Me.picButtons.Controls.Add(Me.cmdTrigger)
        Me.picButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.picButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picButtons.Location = New System.Drawing.Point(414, 5)
        Me.picButtons.Name = "picButtons"
        Me.picButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picButtons.Size = New System.Drawing.Size(86, 337)
        Me.picButtons.TabIndex = 1
        Me.picButtons.Text = "Frame1"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(6, 161)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(70, 21)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdLock
        '
        Me.cmdLock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLock.Location = New System.Drawing.Point(6, 138)
        Me.cmdLock.Name = "cmdLock"
        Me.cmdLock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLock.Size = New System.Drawing.Size(70, 21)
        Me.cmdLock.TabIndex = 6
        Me.cmdLock.Text = "Unlock"
        Me.cmdLock.UseVisualStyleBackColor = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(6, 0)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(70, 21)
        Me.cmdStart.TabIndex = 0
        Me.cmdStart.Text = "Start"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(6, 23)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(70, 21)
        Me.cmdClear.TabIndex = 1
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdRecorder
        '
        Me.cmdRecorder.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecorder.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecorder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecorder.Location = New System.Drawing.Point(6, 46)
        Me.cmdRecorder.Name = "cmdRecorder"
        Me.cmdRecorder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecorder.Size = New System.Drawing.Size(70, 21)
        Me.cmdRecorder.TabIndex = 2
        Me.cmdRecorder.Text = "Rec On"
        Me.cmdRecorder.UseVisualStyleBackColor = False
        '
        'fraGraph
        '
        Me.fraGraph.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fraGraph.Controls.Add(Me.lblScanRate)
        Me.fraGraph.Controls.Add(Me.txtTimeBase)
        Me.fraGraph.Controls.Add(Me.lblScan)
        Me.fraGraph.Controls.Add(Me.lblTimeBase)
        Me.fraGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGraph.Location = New System.Drawing.Point(6, 183)
        Me.fraGraph.Name = "fraGraph"
        Me.fraGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGraph.Size = New System.Drawing.Size(73, 99)
        Me.fraGraph.TabIndex = 113
        Me.fraGraph.TabStop = False
        '
        'lblScanRate
        '
        Me.lblScanRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblScanRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lblScanRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblScanRate.Location = New System.Drawing.Point(8, 69)
        Me.lblScanRate.MaxLength = 0
        Me.lblScanRate.Name = "lblScanRate"
        Me.lblScanRate.ReadOnly = True
        Me.lblScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRate.ShortcutsEnabled = False
        Me.lblScanRate.Size = New System.Drawing.Size(54, 20)
        Me.lblScanRate.TabIndex = 180
        Me.lblScanRate.TabStop = False
        Me.lblScanRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTimeBase
        '
        Me.txtTimeBase.AcceptsReturn = True
        Me.txtTimeBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTimeBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTimeBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTimeBase.Location = New System.Drawing.Point(8, 28)
        Me.txtTimeBase.MaxLength = 0
        Me.txtTimeBase.Name = "txtTimeBase"
        Me.txtTimeBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTimeBase.Size = New System.Drawing.Size(54, 20)
        Me.txtTimeBase.TabIndex = 8
        Me.txtTimeBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblScan
        '
        Me.lblScan.AutoSize = True
        Me.lblScan.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScan.Location = New System.Drawing.Point(4, 53)
        Me.lblScan.Name = "lblScan"
        Me.lblScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScan.Size = New System.Drawing.Size(58, 13)
        Me.lblScan.TabIndex = 179
        Me.lblScan.Text = "ScanRate:"
        '
        'lblTimeBase
        '
        Me.lblTimeBase.AutoSize = True
        Me.lblTimeBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblTimeBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTimeBase.Location = New System.Drawing.Point(4, 12)
        Me.lblTimeBase.Name = "lblTimeBase"
        Me.lblTimeBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeBase.Size = New System.Drawing.Size(57, 13)
        Me.lblTimeBase.TabIndex = 178
        Me.lblTimeBase.Text = "TimeBase:"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(6, 69)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(70, 21)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdOptions
        '
        Me.cmdOptions.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOptions.Location = New System.Drawing.Point(6, 92)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(70, 21)
        Me.cmdOptions.TabIndex = 4
        Me.cmdOptions.Text = "Options"
        Me.cmdOptions.UseVisualStyleBackColor = False
        '
        'cmdTrigger
        '
        Me.cmdTrigger.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTrigger.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTrigger.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTrigger.Location = New System.Drawing.Point(6, 115)
        Me.cmdTrigger.Name = "cmdTrigger"
        Me.cmdTrigger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTrigger.Size = New System.Drawing.Size(70, 21)
        Me.cmdTrigger.TabIndex = 5
        Me.cmdTrigger.Text = "Trigger"
        Me.cmdTrigger.UseVisualStyleBackColor = False
        '
        'picVerticalClick
        '
        Me.picVerticalClick.BackColor = System.Drawing.Color.Red
        Me.picVerticalClick.Location = New System.Drawing.Point(637, 60)
        Me.picVerticalClick.Name = "picVerticalClick"
        Me.picVerticalClick.Size = New System.Drawing.Size(26, 135)
        Me.picVerticalClick.TabIndex = 194
        Me.picVerticalClick.TabStop = False
        Me.picVerticalClick.Visible = False
        '
        'oPbZoom
        '
        Me.oPbZoom.Location = New System.Drawing.Point(631, 298)
        Me.oPbZoom.Name = "oPbZoom"
        Me.oPbZoom.Size = New System.Drawing.Size(103, 18)
        Me.oPbZoom.TabIndex = 191
        Me.oPbZoom.TabStop = False
        Me.oPbZoom.Visible = False
        '
        'picGraph2
        '
        Me.picGraph2.AutoScroll = True
        Me.picGraph2.BackColor = System.Drawing.Color.White
        Me.picGraph2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGraph2.Location = New System.Drawing.Point(76, 5)
        Me.picGraph2.Name = "picGraph2"
        Me.picGraph2.Size = New System.Drawing.Size(332, 337)
        Me.picGraph2.TabIndex = 0
        '
        'FlxParams2
        '
        Me.FlxParams2.AutoResize = True
        Me.FlxParams2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxParams2.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxParams2.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlxParams2.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.FlxParams2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlxParams2.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlxParams2.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.FlxParams2.Location = New System.Drawing.Point(675, 0)
        Me.FlxParams2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlxParams2.Name = "FlxParams2"
        Me.FlxParams2.Rows.Count = 6
        Me.FlxParams2.Rows.DefaultSize = 19
        Me.FlxParams2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FlxParams2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.FlxParams2.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.FlxParams2.Size = New System.Drawing.Size(350, 149)
        Me.FlxParams2.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(504, 0)
        Me.Panel1.MinimumSize = New System.Drawing.Size(7, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(171, 149)
        Me.Panel1.TabIndex = 11
        '
        'FlxParams
        '
        Me.FlxParams.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxParams.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxParams.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlxParams.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.FlxParams.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.FlxParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.FlxParams.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.FlxParams.Location = New System.Drawing.Point(0, 0)
        Me.FlxParams.Name = "FlxParams"
        Me.FlxParams.Rows.Count = 6
        Me.FlxParams.Rows.DefaultSize = 19
        Me.FlxParams.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FlxParams.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.FlxParams.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.FlxParams.Size = New System.Drawing.Size(504, 149)
        Me.FlxParams.TabIndex = 9
        '
        'frmGraphT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1027, 607)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "18000")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(45, 73)
        Me.Name = "frmGraphT"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Kurve T"
        Me.cmGrid.ResumeLayout(False)
        Me.PopUpGraph.ResumeLayout(False)
        Me.ContextMenuCurve.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picScalaY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picScalaY.ResumeLayout(False)
        CType(Me.picHorizontalHair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picVerticalHair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHorizontalClick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScalaX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picScalaX.ResumeLayout(False)
        Me.picHScrollGraph.ResumeLayout(False)
        Me.fraEvents.ResumeLayout(False)
        Me.fraNextEventButtons.ResumeLayout(False)
        CType(Me.cmdEventsLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSelectEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEventsRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picButtons.ResumeLayout(False)
        Me.fraGraph.ResumeLayout(False)
        Me.fraGraph.PerformLayout()
        CType(Me.picVerticalClick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.oPbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxParams2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
