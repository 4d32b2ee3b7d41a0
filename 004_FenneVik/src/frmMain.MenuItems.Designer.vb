Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItemPWMOutConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemResetControlUnit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGovernorInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemReglerEmpty8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSetClock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemConfigDigOutputs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSensorConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSwitchConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInitEMR As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItemSerialNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemVCPAdjust As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItemSetDisplayLevel As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItemHardwareIdent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCylinderClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBitColl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEngineConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemConfigInputs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCANopen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemHZMCAN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemRefOrWorPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrafikT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrafikX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrafikEmpty1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemCurve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrafikEmpty2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemMeasCurve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMeasMap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGrafikEmpty3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemOverview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMVC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTheseus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemVCP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCrankSpeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGetRecordedData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMVCurrent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemCurrentErrors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStoredErrors As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemErrorEmpty1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemClearError As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEraseError As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItemOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOptionsEmpty1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemRecorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOptionsEmpty2 As System.Windows.Forms.ToolStripSeparator

End Class
