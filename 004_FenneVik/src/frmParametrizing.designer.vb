Partial Class frmParametrizing
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrizing))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._treeParametrizing_0 = New System.Windows.Forms.TreeView
        Me._treeParametrizing_1 = New System.Windows.Forms.TreeView
        Me.cmTree1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemNewFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemNewSubfolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSaveFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCopyFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemDeleteFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemRenameFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemLinkCurve = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemLinkMap = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemParamLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemValueInCurveShow = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSensorMonitoring = New System.Windows.Forms.ToolStripMenuItem
        Me._sevList_0 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemCut = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemDel = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdParamList = New System.Windows.Forms.Button
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdBrowser = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmbParamList = New C1.Win.C1Input.C1ComboBox
        Me.tmrDragDrop = New System.Windows.Forms.Timer(Me.components)
        Me.ImgListPopup = New System.Windows.Forms.ImageList(Me.components)
        Me.FldBrowseDlg = New System.Windows.Forms.FolderBrowserDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SplitFramesContainer = New C1.Win.C1SplitContainer.C1SplitContainer
        Me.SplitFrameMain = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.tabParametrizing = New C1.Win.C1Command.C1DockingTab
        Me.PARAMTREE_DEFAULT = New C1.Win.C1Command.C1DockingTabPage
        Me.PARAMTREE_FAVOR = New C1.Win.C1Command.C1DockingTabPage
        Me.SplitFrameLists = New C1.Win.C1SplitContainer.C1SplitterPanel
        Me.treeParametrizing = New FenneVik.TreeViewArray()
        Me.cmTree1.SuspendLayout()
        CType(Me._sevList_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmGrid.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.cmbParamList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitFramesContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitFramesContainer.SuspendLayout()
        Me.SplitFrameMain.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.tabParametrizing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabParametrizing.SuspendLayout()
        Me.PARAMTREE_DEFAULT.SuspendLayout()
        Me.PARAMTREE_FAVOR.SuspendLayout()
        Me.SplitFrameLists.SuspendLayout()
        Me.SuspendLayout()
        '
        '_treeParametrizing_0
        '
        Me._treeParametrizing_0.AllowDrop = True
        Me._treeParametrizing_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me._treeParametrizing_0, "13030")
        Me.HelpProvider1.SetHelpNavigator(Me._treeParametrizing_0, System.Windows.Forms.HelpNavigator.TopicId)
        Me._treeParametrizing_0.Indent = 15
        Me.treeParametrizing.SetIndex(Me._treeParametrizing_0, Nothing)
        Me._treeParametrizing_0.Location = New System.Drawing.Point(0, 0)
        Me._treeParametrizing_0.Name = "_treeParametrizing_0"
        Me.HelpProvider1.SetShowHelp(Me._treeParametrizing_0, True)
        Me._treeParametrizing_0.Size = New System.Drawing.Size(192, 363)
        Me._treeParametrizing_0.Sorted = True
        Me._treeParametrizing_0.TabIndex = 0
        '
        '_treeParametrizing_1
        '
        Me._treeParametrizing_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider1.SetHelpKeyword(Me._treeParametrizing_1, "13030")
        Me.HelpProvider1.SetHelpNavigator(Me._treeParametrizing_1, System.Windows.Forms.HelpNavigator.TopicId)
        Me._treeParametrizing_1.HideSelection = False
        Me._treeParametrizing_1.Indent = 15
        Me.treeParametrizing.SetIndex(Me._treeParametrizing_1, Nothing)
        Me._treeParametrizing_1.Location = New System.Drawing.Point(0, 0)
        Me._treeParametrizing_1.Name = "_treeParametrizing_1"
        Me.HelpProvider1.SetShowHelp(Me._treeParametrizing_1, True)
        Me._treeParametrizing_1.Size = New System.Drawing.Size(192, 363)
        Me._treeParametrizing_1.Sorted = True
        Me._treeParametrizing_1.TabIndex = 4
        '
        'cmTree1
        '
        Me.cmTree1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemNewFolder, Me.MenuItemNewSubfolder, Me.ToolStripMenuItem1, Me.MenuItemSaveFolder, Me.MenuItemCopyFile, Me.MenuItemDeleteFolder, Me.ToolStripMenuItem2, Me.MenuItemRenameFolder, Me.ToolStripMenuItem3, Me.MenuItemLinkCurve, Me.MenuItemLinkMap, Me.MenuItemParamLoad, Me.MenuItemValueInCurveShow, Me.MenuItemSensorMonitoring})
        Me.cmTree1.Name = "cmTree1"
        Me.cmTree1.Size = New System.Drawing.Size(192, 264)
        '
        'MenuItemNewFolder
        '
        Me.MenuItemNewFolder.Image = CType(resources.GetObject("MenuItemNewFolder.Image"), System.Drawing.Image)
        Me.MenuItemNewFolder.Name = "MenuItemNewFolder"
        Me.MenuItemNewFolder.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemNewFolder.Text = "NewFolder"
        '
        'MenuItemNewSubfolder
        '
        Me.MenuItemNewSubfolder.Enabled = False
        Me.MenuItemNewSubfolder.Image = CType(resources.GetObject("MenuItemNewSubfolder.Image"), System.Drawing.Image)
        Me.MenuItemNewSubfolder.Name = "MenuItemNewSubfolder"
        Me.MenuItemNewSubfolder.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemNewSubfolder.Text = "NewSubfolder"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemSaveFolder
        '
        Me.MenuItemSaveFolder.Enabled = False
        Me.MenuItemSaveFolder.Image = CType(resources.GetObject("MenuItemSaveFolder.Image"), System.Drawing.Image)
        Me.MenuItemSaveFolder.Name = "MenuItemSaveFolder"
        Me.MenuItemSaveFolder.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemSaveFolder.Text = "SaveFolder"
        '
        'MenuItemCopyFile
        '
        Me.MenuItemCopyFile.Enabled = False
        Me.MenuItemCopyFile.Image = CType(resources.GetObject("MenuItemCopyFile.Image"), System.Drawing.Image)
        Me.MenuItemCopyFile.Name = "MenuItemCopyFile"
        Me.MenuItemCopyFile.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemCopyFile.Text = "CopyFile"
        '
        'MenuItemDeleteFolder
        '
        Me.MenuItemDeleteFolder.Enabled = False
        Me.MenuItemDeleteFolder.Image = CType(resources.GetObject("MenuItemDeleteFolder.Image"), System.Drawing.Image)
        Me.MenuItemDeleteFolder.Name = "MenuItemDeleteFolder"
        Me.MenuItemDeleteFolder.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemDeleteFolder.Text = "DeleteFolder"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemRenameFolder
        '
        Me.MenuItemRenameFolder.Enabled = False
        Me.MenuItemRenameFolder.Image = CType(resources.GetObject("MenuItemRenameFolder.Image"), System.Drawing.Image)
        Me.MenuItemRenameFolder.Name = "MenuItemRenameFolder"
        Me.MenuItemRenameFolder.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemRenameFolder.Text = "RenameFolder"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(188, 6)
        '
        'MenuItemLinkCurve
        '
        Me.MenuItemLinkCurve.Enabled = False
        Me.MenuItemLinkCurve.Image = CType(resources.GetObject("MenuItemLinkCurve.Image"), System.Drawing.Image)
        Me.MenuItemLinkCurve.Name = "MenuItemLinkCurve"
        Me.MenuItemLinkCurve.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemLinkCurve.Text = "LinkCurve"
        '
        'MenuItemLinkMap
        '
        Me.MenuItemLinkMap.Enabled = False
        Me.MenuItemLinkMap.Image = CType(resources.GetObject("MenuItemLinkMap.Image"), System.Drawing.Image)
        Me.MenuItemLinkMap.Name = "MenuItemLinkMap"
        Me.MenuItemLinkMap.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemLinkMap.Text = "LinkMap"
        '
        'MenuItemParamLoad
        '
        Me.MenuItemParamLoad.Enabled = False
        Me.MenuItemParamLoad.Image = CType(resources.GetObject("MenuItemParamLoad.Image"), System.Drawing.Image)
        Me.MenuItemParamLoad.Name = "MenuItemParamLoad"
        Me.MenuItemParamLoad.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemParamLoad.Text = "ParamLoad"
        '
        'MenuItemValueInCurveShow
        '
        Me.MenuItemValueInCurveShow.Enabled = False
        Me.MenuItemValueInCurveShow.Image = CType(resources.GetObject("MenuItemValueInCurveShow.Image"), System.Drawing.Image)
        Me.MenuItemValueInCurveShow.Name = "MenuItemValueInCurveShow"
        Me.MenuItemValueInCurveShow.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemValueInCurveShow.Text = "ValueInCurveShow"
        '
        'MenuItemSensorMonitoring
        '
        Me.MenuItemSensorMonitoring.Enabled = False
        Me.MenuItemSensorMonitoring.Image = CType(resources.GetObject("MenuItemSensorMonitoring.Image"), System.Drawing.Image)
        Me.MenuItemSensorMonitoring.Name = "MenuItemSensorMonitoring"
        Me.MenuItemSensorMonitoring.Size = New System.Drawing.Size(191, 22)
        Me.MenuItemSensorMonitoring.Text = "LinkSensorMonitoring"
        '
        '_sevList_0
        '
        Me._sevList_0.AllowFiltering = True
        Me._sevList_0.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me._sevList_0.ColumnInfo = resources.GetString("_sevList_0.ColumnInfo")
        Me._sevList_0.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me._sevList_0.ColumnPickerInfo.ShowColumnMenuItem = False
        Me._sevList_0.ColumnPickerInfo.ShowToolButton = False
        Me._sevList_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._sevList_0.ExtendLastCol = True
        Me._sevList_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me._sevList_0.Location = New System.Drawing.Point(0, 0)
        Me._sevList_0.Margin = New System.Windows.Forms.Padding(15)
        Me._sevList_0.Name = "_sevList_0"
        Me._sevList_0.Padding = New System.Windows.Forms.Padding(15)
        Me._sevList_0.Rows.Count = 1
        Me._sevList_0.Rows.DefaultSize = 21
        Me._sevList_0.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips
        Me._sevList_0.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me._sevList_0.Size = New System.Drawing.Size(375, 425)
        Me._sevList_0.TabIndex = 0
        Me._sevList_0.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        Me._sevList_0.UseCompatibleTextRendering = False
        '
        'cmGrid
        '
        Me.cmGrid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCut, Me.MenuItemCopy, Me.MenuItemPaste, Me.ToolStripSeparator1, Me.MenuItemSelectAll, Me.ToolStripSeparator2, Me.MenuItemDel})
        Me.cmGrid.Name = "cmGrid"
        Me.cmGrid.Size = New System.Drawing.Size(121, 126)
        '
        'MenuItemCut
        '
        Me.MenuItemCut.Image = CType(resources.GetObject("MenuItemCut.Image"), System.Drawing.Image)
        Me.MenuItemCut.Name = "MenuItemCut"
        Me.MenuItemCut.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemCut.Text = "Cut"
        Me.MenuItemCut.Visible = False
        '
        'MenuItemCopy
        '
        Me.MenuItemCopy.Image = CType(resources.GetObject("MenuItemCopy.Image"), System.Drawing.Image)
        Me.MenuItemCopy.Name = "MenuItemCopy"
        Me.MenuItemCopy.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemCopy.Text = "Copy"
        Me.MenuItemCopy.Visible = False
        '
        'MenuItemPaste
        '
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
        Me.MenuItemDel.Image = CType(resources.GetObject("MenuItemDel.Image"), System.Drawing.Image)
        Me.MenuItemDel.Name = "MenuItemDel"
        Me.MenuItemDel.Size = New System.Drawing.Size(120, 22)
        Me.MenuItemDel.Text = "Delete"
        Me.MenuItemDel.Visible = False
        '
        'cmdParamList
        '
        Me.cmdParamList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdParamList.FlatAppearance.BorderSize = 0
        Me.cmdParamList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdParamList.ImageIndex = 7
        Me.cmdParamList.ImageList = Me.ImageList
        Me.cmdParamList.Location = New System.Drawing.Point(167, 1)
        Me.cmdParamList.Name = "cmdParamList"
        Me.cmdParamList.Size = New System.Drawing.Size(22, 22)
        Me.cmdParamList.TabIndex = 2
        Me.cmdParamList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdParamList.UseVisualStyleBackColor = False
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "OPENFOLD_new.ico")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "CLSDFOLD_new.ico")
        Me.ImageList.Images.SetKeyName(6, "OPENFOLD_new.ico")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "")
        Me.ImageList.Images.SetKeyName(11, "")
        Me.ImageList.Images.SetKeyName(12, "")
        Me.ImageList.Images.SetKeyName(13, "norrolixLoad1.ico")
        Me.ImageList.Images.SetKeyName(14, "crvLoad.ico")
        Me.ImageList.Images.SetKeyName(15, "norrolixLoad_glass1.ico")
        Me.ImageList.Images.SetKeyName(16, "crvLoad_glass.ico")
        Me.ImageList.Images.SetKeyName(17, "SensorMonitor.ico")
        Me.ImageList.Images.SetKeyName(18, "SensorMonitor_glass.ico")
        '
        'cmdBrowser
        '
        Me.cmdBrowser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowser.FlatAppearance.BorderSize = 0
        Me.cmdBrowser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBrowser.Image = CType(resources.GetObject("cmdBrowser.Image"), System.Drawing.Image)
        Me.cmdBrowser.Location = New System.Drawing.Point(141, 1)
        Me.cmdBrowser.Name = "cmdBrowser"
        Me.cmdBrowser.Size = New System.Drawing.Size(22, 22)
        Me.cmdBrowser.TabIndex = 2
        Me.cmdBrowser.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdBrowser.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbParamList)
        Me.Panel1.Controls.Add(Me.cmdParamList)
        Me.Panel1.Controls.Add(Me.cmdBrowser)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(194, 25)
        Me.Panel1.TabIndex = 0
        '
        'cmbParamList
        '
        Me.cmbParamList.AllowSpinLoop = False
        Me.cmbParamList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbParamList.AutoSize = False
        Me.cmbParamList.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbParamList.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.UseEvent
        Me.cmbParamList.DisplayFormat.Inherit = CType(476, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.cmbParamList.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbParamList.GapHeight = 0
        Me.cmbParamList.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbParamList.InterceptArrowKeys = False
        Me.cmbParamList.Location = New System.Drawing.Point(3, 4)
        Me.cmbParamList.Name = "cmbParamList"
        Me.cmbParamList.Size = New System.Drawing.Size(130, 19)
        Me.cmbParamList.TabIndex = 1
        Me.cmbParamList.Tag = Nothing
        Me.cmbParamList.TrimStart = True
        Me.cmbParamList.VisualStyle = C1.Win.C1Input.VisualStyle.System
        '
        'ImgListPopup
        '
        Me.ImgListPopup.ImageStream = CType(resources.GetObject("ImgListPopup.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgListPopup.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImgListPopup.Images.SetKeyName(0, "")
        Me.ImgListPopup.Images.SetKeyName(1, "")
        '
        'SplitFramesContainer
        '
        Me.SplitFramesContainer.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.SplitFramesContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.SplitFramesContainer.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.SplitFramesContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitFramesContainer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitFramesContainer.LineBelowHeader = False
        Me.SplitFramesContainer.Location = New System.Drawing.Point(0, 0)
        Me.SplitFramesContainer.Name = "SplitFramesContainer"
        Me.SplitFramesContainer.Panels.Add(Me.SplitFrameMain)
        Me.SplitFramesContainer.Panels.Add(Me.SplitFrameLists)
        Me.SplitFramesContainer.Size = New System.Drawing.Size(576, 425)
        Me.SplitFramesContainer.SplitterWidth = 1
        Me.SplitFramesContainer.TabIndex = 2
        Me.SplitFramesContainer.UseParentVisualStyle = False
        '
        'SplitFrameMain
        '
        Me.SplitFrameMain.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitFrameMain.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Left
        Me.SplitFrameMain.Height = 425
        Me.SplitFrameMain.KeepRelativeSize = False
        Me.SplitFrameMain.Location = New System.Drawing.Point(0, 0)
        Me.SplitFrameMain.Name = "SplitFrameMain"
        Me.SplitFrameMain.Size = New System.Drawing.Size(200, 425)
        Me.SplitFrameMain.SizeRatio = 9.456R
        Me.SplitFrameMain.TabIndex = 0
        Me.SplitFrameMain.Width = 200
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.tabParametrizing, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 425)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'tabParametrizing
        '
        Me.tabParametrizing.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabParametrizing.Controls.Add(Me.PARAMTREE_DEFAULT)
        Me.tabParametrizing.Controls.Add(Me.PARAMTREE_FAVOR)
        Me.tabParametrizing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabParametrizing.Location = New System.Drawing.Point(3, 34)
        Me.tabParametrizing.Name = "tabParametrizing"
        Me.tabParametrizing.SelectedIndex = 1
        Me.tabParametrizing.Size = New System.Drawing.Size(194, 388)
        Me.tabParametrizing.TabIndex = 14
        Me.tabParametrizing.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'PARAMTREE_DEFAULT
        '
        Me.PARAMTREE_DEFAULT.Controls.Add(Me._treeParametrizing_0)
        Me.PARAMTREE_DEFAULT.Location = New System.Drawing.Point(1, 1)
        Me.PARAMTREE_DEFAULT.Name = "PARAMTREE_DEFAULT"
        Me.PARAMTREE_DEFAULT.Size = New System.Drawing.Size(192, 363)
        Me.PARAMTREE_DEFAULT.TabIndex = 0
        Me.PARAMTREE_DEFAULT.Text = "Page1"
        '
        'PARAMTREE_FAVOR
        '
        Me.PARAMTREE_FAVOR.Controls.Add(Me._treeParametrizing_1)
        Me.PARAMTREE_FAVOR.Location = New System.Drawing.Point(1, 1)
        Me.PARAMTREE_FAVOR.Name = "PARAMTREE_FAVOR"
        Me.PARAMTREE_FAVOR.Size = New System.Drawing.Size(192, 363)
        Me.PARAMTREE_FAVOR.TabIndex = 1
        Me.PARAMTREE_FAVOR.Text = "Page2"
        '
        'SplitFrameLists
        '
        Me.SplitFrameLists.Controls.Add(Me._sevList_0)
        Me.SplitFrameLists.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Right
        Me.SplitFrameLists.KeepRelativeSize = False
        Me.SplitFrameLists.Location = New System.Drawing.Point(201, 0)
        Me.SplitFrameLists.MinWidth = 0
        Me.SplitFrameLists.Name = "SplitFrameLists"
        Me.SplitFrameLists.Size = New System.Drawing.Size(375, 425)
        Me.SplitFrameLists.SizeRatio = 50.087R
        Me.SplitFrameLists.TabIndex = 1
        Me.SplitFrameLists.Width = 375
        '
        'frmParametrizing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(576, 425)
        Me.Controls.Add(Me.SplitFramesContainer)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.HelpProvider1.SetHelpKeyword(Me, "")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 24)
        Me.Name = "frmParametrizing"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, False)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parametrizing"
        Me.cmTree1.ResumeLayout(False)
        CType(Me._sevList_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmGrid.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.cmbParamList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitFramesContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitFramesContainer.ResumeLayout(False)
        Me.SplitFrameMain.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.tabParametrizing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabParametrizing.ResumeLayout(False)
        Me.PARAMTREE_DEFAULT.ResumeLayout(False)
        Me.PARAMTREE_FAVOR.ResumeLayout(False)
        Me.SplitFrameLists.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
