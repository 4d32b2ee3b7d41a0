Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblOnline As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents picConnect As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImgSevList As ImageList
    Friend WithEvents mbrMain As ToolStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip

    Friend WithEvents MenuFile As ToolStripMenuItem
    Friend WithEvents MenuRegler As ToolStripMenuItem
    Friend WithEvents MenuGrafik As ToolStripMenuItem
    Friend WithEvents MenuError As ToolStripMenuItem
    Friend WithEvents MenuOptions As ToolStripMenuItem
    Friend WithEvents MenuWindow As ToolStripMenuItem
    Friend WithEvents MenuInfo As ToolStripMenuItem
    Friend WithEvents MenuItemLoadParam As ToolStripMenuItem
    Friend WithEvents MenuItemSaveAll As ToolStripMenuItem
    Friend WithEvents MenuItemSaveSelection As ToolStripMenuItem
    Friend WithEvents MenuItemSaveTestSW As ToolStripMenuItem
    Friend WithEvents MenuItemFileEmpty1 As ToolStripSeparator
    Friend WithEvents MenuItemLoadConfig As ToolStripMenuItem
    Friend WithEvents MenuItemSaveConfig As ToolStripMenuItem
    Friend WithEvents MenuItemFileEmpty2 As ToolStripSeparator
    Friend WithEvents MenuItemPrintParam As ToolStripMenuItem
    Friend WithEvents MenuItemFileEmpty3 As ToolStripSeparator
    Friend WithEvents MenuItemLoadProg As ToolStripMenuItem
    Friend WithEvents MenuItemLoadUserProg As ToolStripMenuItem
    Friend WithEvents MenuItemEraseProgInGov As ToolStripMenuItem
    Friend WithEvents MenuItemFileEmpty4 As ToolStripSeparator
    Friend WithEvents MenuItemUnload As ToolStripMenuItem
    Friend WithEvents MenuItemStartStopComm As ToolStripMenuItem
    Friend WithEvents MenuItemCanComm As ToolStripMenuItem
    Friend WithEvents MenuItemOffline As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty1 As ToolStripSeparator
    Friend WithEvents MenuItemAdjustment As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty2 As ToolStripSeparator
    Friend WithEvents MenuItemUpdateMeas As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty3 As ToolStripSeparator
    Friend WithEvents MenuItemSaveParam As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty4 As ToolStripSeparator
    Friend WithEvents MenuItemToggleMask As ToolStripMenuItem
    Friend WithEvents MenuItemClearMask As ToolStripMenuItem
    Friend WithEvents MenuItemFilter As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty5 As ToolStripSeparator
    Friend WithEvents MenuItemAutoAdjust As ToolStripMenuItem
    Friend WithEvents MenuItemClearWorkingData As ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty6 As ToolStripSeparator
    Friend WithEvents MenuItemAnalogOutConfig As ToolStripMenuItem
End Class
