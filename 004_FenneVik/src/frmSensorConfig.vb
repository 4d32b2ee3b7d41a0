' Declares one part of a partial, designer-marked form class: its child controls, its constants
' and the form-level state fields that the rest of the class works with. It has no procedures of
' its own. Events of controls declared WithEvents can be bound by Handles clauses in any part of
' the class, while the plain fields only carry values between its procedures. Arrays here start as
' Nothing, Booleans as False and numbers as zero until other code assigns them. Option Strict Off
' lets this part use late binding and implicit narrowing conversions.
Option Strict Off
Imports System.Math
Imports FenneVik.ModBusDll
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSensorConfig
   Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is the only Public member here; every other control field is Private, so code
	''' outside the class can reach the tooltip but not the controls.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Private WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Private WithEvents _panSensorValue_0 As Label3D
	Private WithEvents panChannelValue As Label3D
	Private WithEvents _panSensorPercentValue_0 As Label3D
	Private WithEvents panSensorChannel As Label3D
	Private WithEvents _panSensorValue_1 As Label3D
	''' <summary>
	''' These array-wrapper fields are declared WithEvents like the single controls, so their events
	''' can also be bound with Handles clauses.
	''' </summary>
	Private WithEvents lblFilterUnit As FenneVik.LabelArray
	Private WithEvents lblSensorChannel As FenneVik.LabelArray
	Private WithEvents lblSensorValueCapt As FenneVik.LabelArray
	Private WithEvents lblSensorValueUnit As FenneVik.LabelArray
	Private WithEvents optErrorClear As FenneVik.RadioButtonArray
	Private WithEvents optErrorReaction As FenneVik.RadioButtonArray
	Private WithEvents optLinOrRef As FenneVik.RadioButtonArray
	Private WithEvents optUnit As FenneVik.RadioButtonArray
	Private WithEvents fraTab As FenneVik.PanelArray
	Private WithEvents cmdSensorLinCurve As System.Windows.Forms.Button
	Private WithEvents _fraTab_3 As System.Windows.Forms.Panel
	Private WithEvents picSensor As System.Windows.Forms.PictureBox
	Private WithEvents fraSensorValue As System.Windows.Forms.GroupBox
	Private WithEvents _panSensorValue_2 As Label3D
	Private WithEvents _panSensorPercentValue_1 As Label3D
	Private WithEvents _lblSensorPercentCapt_1 As System.Windows.Forms.Label
	Private WithEvents _lblSensorValueCapt_2 As System.Windows.Forms.Label
	Private WithEvents fraSensorRange As System.Windows.Forms.GroupBox
	Private WithEvents txtRangeMax As System.Windows.Forms.TextBox
	Private WithEvents txtRangeMin As System.Windows.Forms.TextBox
	Private WithEvents lblRangeMaxUnit As System.Windows.Forms.Label
	Private WithEvents lblRangeMinUnit As System.Windows.Forms.Label
	Private WithEvents lblRangeMax As System.Windows.Forms.Label
	Private WithEvents lblRangeMin As System.Windows.Forms.Label
	Private WithEvents fraRange As System.Windows.Forms.GroupBox
	Private WithEvents fraSensorLinear As System.Windows.Forms.GroupBox
	Private WithEvents _optSensorLin_0 As System.Windows.Forms.RadioButton
	Private WithEvents _optSensorLin_1 As System.Windows.Forms.RadioButton
	Private WithEvents optSensorLin As RadioButtonArray
	Private WithEvents lblSensorLin As System.Windows.Forms.Label
	Private WithEvents fraSensorPercValue As System.Windows.Forms.Panel
	Private WithEvents fraLinear As System.Windows.Forms.GroupBox
	Private WithEvents lblSensorPercentCapt As LabelArray
	Private WithEvents _lblSensorPercentUnit_0 As System.Windows.Forms.Label
	Private WithEvents _lblSensorPercentUnit_1 As System.Windows.Forms.Label
	Private WithEvents _lblSensorValueUnit_2 As System.Windows.Forms.Label
	Private WithEvents cmbChanType As System.Windows.Forms.ComboBox
	Private WithEvents tabSensorConfig As C1.Win.C1Command.C1DockingTab
	Private WithEvents tpSensor As C1.Win.C1Command.C1DockingTabPage
	Private WithEvents tpChannel As C1.Win.C1Command.C1DockingTabPage
	Private WithEvents tpRange As C1.Win.C1Command.C1DockingTabPage
	Private WithEvents tpErrors As C1.Win.C1Command.C1DockingTabPage
   Private WithEvents flxSensors As C1.Win.C1FlexGrid.C1FlexGrid
	Private WithEvents lblOffsetUnit As System.Windows.Forms.Label
	Private WithEvents panOffsetValue As Label3D
	Private WithEvents lblOffset As System.Windows.Forms.Label
	Private WithEvents lblAdjustedValueUnit As System.Windows.Forms.Label
	Private WithEvents panAdjustedValue As Label3D
	Private WithEvents lblAdjustedValue As System.Windows.Forms.Label
	Private WithEvents fraFrequency As System.Windows.Forms.GroupBox
    Private WithEvents lblChangeValues As System.Windows.Forms.Label
    Private WithEvents txtTeethNumber As System.Windows.Forms.TextBox
    Private WithEvents lbltxtTeethCount As System.Windows.Forms.Label
#End Region
   '********************************************************************************************************
	'last modification: 03.11.2014

	Const kNumErr As Short = 0
	Const kTypeErr As Short = 1
	Const kPENoNr As Short = 2
	Const kPENoInErr As Short = 3
	Const kPENoConfErr As Short = 4
   Const kPEModuleTypeErr As Short = 5
   Const kDoubleConf As Short = 6
   Const kTmpNumErr As Short = 7
   Const kSwitchErr As Short = 8
   ''' <summary>
   ''' kMaxErr repeats the highest code, kSwitchErr, so a range from kNumErr to kMaxErr covers all
   ''' nine codes from 0 to 8.
   ''' </summary>
   Const kMaxErr As Short = 8

   ''' <summary>
   ''' These are Short constants, so arithmetic that mixes them with Integer values widens the
   ''' result to Integer.
   ''' </summary>
   Const kFraLinTop As Short = 240
   Const kSpace As Short = 20

	Dim wSensorListIndex As Short 'Nr. JUMBO24
	Dim wChannelNo As Short 'Nr. JUMBO24
	Dim wSensorType As Short
	''' <summary>
	''' These dynamic arrays have no bounds yet; reading an element before the class sizes them with
	''' ReDim or an assignment throws a NullReferenceException.
	''' </summary>
	Dim wPENodeType() As Short
	Dim wPETypeMax() As Short
   Dim wPEModulesMax As Short

   Dim lChannelLinearAssign As Integer
   Dim lSensorLinearAssign As Integer
   Dim bFixCurve As Boolean
   Dim wSensorCurveNo As Integer
   Dim lChannelRefNo As Integer
   Dim lChannelValueNo As Integer
   Dim lChannelFilterValue As Integer
   Dim lChannelTeethNumber As Integer


	Dim bInit As Boolean
	Dim bVersionChange As Boolean
	Dim sMySystemName As String
	Dim bValueInit() As Boolean
   Dim bCanPENodes As Boolean
   Dim bCanPENodesExist As Boolean
   Dim sSensorTypes() As ChannelRangeStructur

	Dim wTempChanType As Short
   Dim wTempOffsetChannelNumber As Short
   Dim bCANSensor As Boolean
   '09.02.2015 added
   Dim sSensorConf() As SensorStructur
   Dim bSensorErr() As Boolean
   Dim fFilterFactor As Double

   Dim sLinearCurveValue As LinearCurveValueStruct
   Dim sSensorLinCurveValue As LinearCurveValueStruct

   ''' <summary>
   ''' Flags like these are False when the form is constructed, so any procedure that reads one
   ''' before it is set sees False.
   ''' </summary>
   Dim bShowChannelConfig As Boolean
   Dim bAnalogAsTemp As Boolean
   Dim bADCLinear As Boolean
   Dim bRefNoExist As Boolean
   Dim bLinOrRefActiv As Boolean
   Dim bChannelLinear As Boolean
   Dim wLastLinCurve As Integer
   Dim bOffset As Boolean
   Dim bFreqencyTeethNumber As Boolean
   Dim bShowSensorRange As Boolean
   Dim bSensorValueLinear As Boolean
   Dim bSensorLinActiv As Boolean
   Dim bSensorLinear As Boolean
   Dim bInitSensorPic As Boolean
   Dim bFormIsLoaded As Boolean

   Dim sCmbSelected As Comboboxstructur
   Dim bInitPaintPicChannel As Boolean
   Dim bInitPaintPicSensor As Boolean
   Dim bCustomerWidthColsChange As Boolean
   'grid filter
   Private flxFilter As cFilterRow
   ''' <summary>
   ''' With no As clause, this constant takes the type of its literal, Integer, unlike the Short
   ''' constants above.
   ''' </summary>
   Const lRowOffset = 2 'offset between header and first row

End Class
