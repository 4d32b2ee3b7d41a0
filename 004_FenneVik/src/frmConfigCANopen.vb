' Declares the controls and private state of a Windows form derived from HwParameters.BasicForm: a
' tab control, four tab pages, three C1FlexGrid grids and several control arrays. The class is
' partial, so every part of frmConfigCANopen shares these fields. With Option Strict Off, the
' class may use implicit narrowing conversions and late binding.
Option Strict Off
Option Explicit On

Imports HwParameters
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConfigCANopen
	Inherits HwParameters.BasicForm

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Fields marked WithEvents let methods of the class handle the control's events through
    ''' Handles clauses rather than AddHandler.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tabCanOpenConfig As System.Windows.Forms.TabControl
    Friend WithEvents Allgemein As System.Windows.Forms.TabPage
    Friend WithEvents RPDO As System.Windows.Forms.TabPage
    Friend WithEvents TPDO As System.Windows.Forms.TabPage
    Friend WithEvents Status As System.Windows.Forms.TabPage
	Friend WithEvents txtSensorMask As TextBoxArray
	Friend WithEvents txtCanOpenConfig As TextBoxArray
	Friend WithEvents txtTPDOHyst As TextBoxArray
	Friend WithEvents txtTPDOAssign As TextBoxArray
	Friend WithEvents txtSwitchMask As TextBoxArray
	Friend WithEvents lblID_EMCYProdUnit As LabelArray
	Friend WithEvents lblNodeID As LabelArray
	Friend WithEvents lblSensorMask As LabelArray
	Friend WithEvents lblSensorMaskUnit As LabelArray
	Friend WithEvents lblSwitchMask As LabelArray
	Friend WithEvents lblSwitchMaskUnit As LabelArray
	Friend WithEvents lblTPDOAssign As LabelArray
	Friend WithEvents lblTPDOHystUnit As LabelArray
	Friend WithEvents lblTPDOTxType As LabelArray
	Friend WithEvents optSupervisionOpt As RadioButtonArray
	Friend WithEvents fraTab As PanelArray
	Friend WithEvents fraConfigGeneral As GroupBoxArray
	Friend WithEvents fraSupervisionOpt As GroupBoxArray
	Friend WithEvents cmdEDSFile As ButtonArray
	Friend WithEvents fraRPDO2To4 As System.Windows.Forms.GroupBox
	''' <summary>
	''' The RPDO, TPDO and status views each use their own C1FlexGrid instance, so changing one grid
	''' leaves the other two unaffected.
	''' </summary>
	Friend WithEvents FlxGrdRPDO As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents fraSYNC As System.Windows.Forms.GroupBox
	Friend WithEvents FlxGrdTPDO As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblChangeValues As LabelArray
	Friend WithEvents FlxGrd_Status As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents cmdSetNodeNumber As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' Const values are fixed when compiled and typed Short, so they need no initialization and
    ''' cannot be changed at run time.
    ''' </summary>
    Private Const kTpdoMax As Short = 17
    Private Const kRpdoMax As Short = 11
    Private Const kSyncStartValueMax As Short = 240

    ''' <summary>
    ''' Boolean fields start as False and Short or Integer fields as 0 until assigned, so every flag
    ''' begins cleared on each new form instance.
    ''' </summary>
    Private bInit As Boolean
    Private bVersionChange As Boolean
    Private bStartCanOpenSet As Boolean
    Private lCANopenExtendedNodeNo As Integer
    Private bBaudrateParam As Boolean
    Private bCOExtension As Boolean
    Private bTPDOsConfigErr As Boolean
    Private bTPDOInit As Boolean
    Private bUseObjFlags As Boolean
    Private bUseNodeID As Boolean
    Private wCANopenMaxLevel As Short
    Private wCanOpenSet As Short
    Private bTPDO As Boolean
    Private bRPDO As Boolean
    Private bAllParam As Boolean
    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until ReDim or assignment;
    ''' indexing them before that throws NullReferenceException.
    ''' </summary>
    Private bSwitch() As Boolean
    Private bSensor() As Boolean
    Private sSwitch() As String
    Private sSensor() As String
    Private sCmbSelected As Definitionen.Comboboxstructur
End Class
