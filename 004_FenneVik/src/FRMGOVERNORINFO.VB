Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblHWConfig As LabelArray
    Friend WithEvents lblShowHWConfig As LabelArray
    Friend WithEvents lblUnitConfigName As LabelArray
    Friend WithEvents lblUnitConfigValue As LabelArray
    Friend WithEvents picTab As PanelArray
    Friend WithEvents fraUnitConfig As GroupBoxArray
    Friend WithEvents fraTab As PanelArray
    Friend WithEvents tabControlUnit As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpKG As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblShowFreqInputs As System.Windows.Forms.Label
    Friend WithEvents lblFreqInputs As System.Windows.Forms.Label
    Friend WithEvents tpSensoren As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpSwitch As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpHW As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpAI As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpAO As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpDI As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tptDo As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents FlxSensoren As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxSchalter As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxADChannel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxDAChannel As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxDigitalIn As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxDigitalOut As C1.Win.C1FlexGrid.C1FlexGrid
#End Region

    Dim bFormIsLoaded As Boolean
    Dim lUnitConfigLowValue As Integer
    Dim bUnitConfig As Boolean
    Dim bSerialNumber As Boolean
    Dim bUseMask As Boolean
    Dim bUseOperand As Boolean
    Dim bInit As Boolean

    Private sInOutInfo As Definitionen.InOutChannelStruct
    Dim wMaxSensorCount As Short
    Dim sSensorTable() As ChannelTabStruct
    Dim wMaxSwitchCount As Short
    Dim sSwitchTable() As ChannelTabStruct
    Dim wMaxDAChannelCount As Short
    Dim sDAChannelTable() As ChannelTabStruct
    Dim wMaxADChannelCount As Short
    Dim sADChannelTable() As ChannelTabStruct
    Dim wMaxDIChannelCount As Short
    Dim sDIChannelTable() As ChannelTabStruct
    Dim wMaxDOChannelCount As Short
    Dim sDOChannelTable() As ChannelTabStruct
    Dim sAllSwitchTab() As SwitchTab
    Dim wMaxPESwitch As Short
    Dim wPEDigIn() As Integer
    Dim wPENodeType() As Integer
    Dim wModulMax As Long
    Dim bCanPENodes As Boolean
    Dim bCanPENodesExist As Boolean
    Dim wMaxAnalogInCount As Integer
    Dim wMaxTempInCount As Integer
    Dim wMaxPWMInCount As Integer
    Dim wMaxFreqInCount As Integer
    Dim wMaxDigitalInCount As Integer
    Dim wMaxAnalogOutCount As Integer
    Dim wMaxPWMOutCount As Integer
    Dim wMaxDigitalOutCount As Integer

End Class
