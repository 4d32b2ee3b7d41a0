Partial Class frmDBViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFindDataMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHideDataBand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddVirtualDataSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditVirtualDataSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteVirtualDataSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHideAllGroupCurves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowAllGroupCurves As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOverlayRecordings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetRecordingOffset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResetAllRecordingOffsets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertDataIndicator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyVirtualDataSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveCurveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtTabViews As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents flxViews As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents mnuAddView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmViewsInfo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuShowView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtTabMainChart As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents dtTabRangeChart As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents dtTabParameter As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents dtDock As C1.Win.C1Command.C1CommandDock
    Friend WithEvents mnuUpdateViewGrid As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuRestoreDefaultLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddViewGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLockLayout As System.Windows.Forms.ToolStripMenuItem
End Class
