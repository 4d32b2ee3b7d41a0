Partial Class frmParametrizing
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdBrowser As System.Windows.Forms.Button
    Friend WithEvents _sevList_0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmTree1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemNewFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemNewSubfolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSaveFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDeleteFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemRenameFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemLinkCurve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemLinkMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents treeParametrizing As TreeViewArray
    Friend WithEvents FldBrowseDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuItemCopyFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemParamLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemValueInCurveShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSensorMonitoring As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbParamList As C1.Win.C1Input.C1ComboBox
    Public WithEvents cmdParamList As System.Windows.Forms.Button
    Friend WithEvents SplitFramesContainer As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents SplitFrameLists As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents SplitFrameMain As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents tabParametrizing As C1.Win.C1Command.C1DockingTab
    Friend WithEvents PARAMTREE_DEFAULT As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents PARAMTREE_FAVOR As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

End Class
