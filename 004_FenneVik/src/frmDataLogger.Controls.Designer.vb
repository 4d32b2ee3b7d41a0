Partial Class frmDataLogger
    Inherits HwParameters.BasicForm

    Friend WithEvents fraInfo As GroupBox
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdClearConf As Button
    Friend WithEvents fraConfInfo As GroupBox
    Friend WithEvents cmdExport As Button
    Friend WithEvents cmdClearEditConf As Button
    Friend WithEvents tabRecAdditions As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tabParameters As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tabConditions As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tmrGetEntryCount As Timer
    Friend WithEvents cmdLoad As Button
    Friend WithEvents fraEdit As FlowLayoutPanel
    Friend WithEvents fraMain As FlowLayoutPanel
    Private WithEvents flxDeviceInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents FlxParameterinfo As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents chkEdit As C1.Win.C1Input.C1CheckBox
    Friend WithEvents tabRecords As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents FlxRecordInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabEvents As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdRestart As Button
    Private WithEvents FlxConditions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxResultConditions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tabEventsInRec As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents flxEventsInRecord As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraDirectory As GroupBox
    Friend WithEvents cmdEditExport As Button
    Friend WithEvents chkWriteEvents As CheckBox
    Friend WithEvents tabMain As C1.Win.C1Command.C1DockingTab
End Class
