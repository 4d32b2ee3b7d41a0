<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSevList
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		Tag = wGlobalHandOver
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Me.Left = gfrmMain.Width + 100
		AddHandler _sevList_0.DoubleClick, AddressOf sevList_DoubleClick
	End Sub
	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents tmrDragDropListe As System.Windows.Forms.Timer
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSevList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._sevList_0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tmrDragDropListe = New System.Windows.Forms.Timer(Me.components)
        Me.ImgSevList = New System.Windows.Forms.ImageList(Me.components)
        Me.cmGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me._sevList_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 100
        '
        '_sevList_0
        '
        resources.ApplyResources(Me._sevList_0, "_sevList_0")
        Me._sevList_0.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me._sevList_0.ColumnPickerInfo.ShowColumnMenuItem = False
        Me._sevList_0.ColumnPickerInfo.ShowToolButton = False
        Me._sevList_0.ExtendLastCol = True
        Me._sevList_0.Name = "_sevList_0"
        Me._sevList_0.Rows.Count = 1
        Me._sevList_0.Rows.DefaultSize = 19
        Me._sevList_0.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me._sevList_0.Tree.Indent = 24
        Me._sevList_0.UseCompatibleTextRendering = False
        '
        'tmrDragDropListe
        '
        '
        'ImgSevList
        '
        Me.ImgSevList.ImageStream = CType(resources.GetObject("ImgSevList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgSevList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgSevList.Images.SetKeyName(0, "Plus")
        Me.ImgSevList.Images.SetKeyName(1, "up")
        Me.ImgSevList.Images.SetKeyName(2, "down")
        Me.ImgSevList.Images.SetKeyName(3, "Minus")
        '
        'cmGrid
        '
        resources.ApplyResources(Me.cmGrid, "cmGrid")
        Me.cmGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCut, Me.MenuItemCopy, Me.MenuItemPaste, Me.ToolStripSeparator1, Me.MenuItemSelectAll, Me.ToolStripSeparator2, Me.MenuItemDel})
        Me.cmGrid.Name = "cmGrid"
        '
        'MenuItemCut
        '
        resources.ApplyResources(Me.MenuItemCut, "MenuItemCut")
        Me.MenuItemCut.Name = "MenuItemCut"
        '
        'MenuItemCopy
        '
        resources.ApplyResources(Me.MenuItemCopy, "MenuItemCopy")
        Me.MenuItemCopy.Name = "MenuItemCopy"
        '
        'MenuItemPaste
        '
        resources.ApplyResources(Me.MenuItemPaste, "MenuItemPaste")
        Me.MenuItemPaste.Name = "MenuItemPaste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'MenuItemSelectAll
        '
        resources.ApplyResources(Me.MenuItemSelectAll, "MenuItemSelectAll")
        Me.MenuItemSelectAll.Name = "MenuItemSelectAll"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'MenuItemDel
        '
        resources.ApplyResources(Me.MenuItemDel, "MenuItemDel")
        Me.MenuItemDel.Name = "MenuItemDel"
        '
        'frmSevList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me._sevList_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Name = "frmSevList"
        CType(Me._sevList_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents _sevList_0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ImgSevList As System.Windows.Forms.ImageList
    Friend WithEvents cmGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
End Class
