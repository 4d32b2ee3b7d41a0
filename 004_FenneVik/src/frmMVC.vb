Option Explicit On

Imports System.Runtime.InteropServices
Imports C1.Win

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMVC
	Inherits System.Windows.Forms.Form
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents tmrMVC As System.Windows.Forms.Timer
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents fraBankA As System.Windows.Forms.GroupBox
	Friend WithEvents fraBankB As System.Windows.Forms.GroupBox
	Friend WithEvents _chkBankB_3 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_6 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_7 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_8 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_2 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_4 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_0 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_5 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_1 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_9 As System.Windows.Forms.CheckBox
	Friend WithEvents _cmdBankB_9 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_8 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_7 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_6 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_5 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_4 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_3 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_2 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_1 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_0 As System.Windows.Forms.Button
	Friend WithEvents picOptions As System.Windows.Forms.Panel
	Friend WithEvents panFuelValue As Label3D
	Friend WithEvents fraBorders As System.Windows.Forms.GroupBox
	Friend WithEvents txtMax As System.Windows.Forms.TextBox
	Friend WithEvents txtMin As System.Windows.Forms.TextBox
	Friend WithEvents lblMaxUnit As System.Windows.Forms.Label
	Friend WithEvents lblMinUnit As System.Windows.Forms.Label
	Friend WithEvents lblMax As System.Windows.Forms.Label
	Friend WithEvents lblMin As System.Windows.Forms.Label
	Friend WithEvents panFuel As Label3D
	Friend WithEvents cmdStartStop As System.Windows.Forms.Button
	Friend WithEvents panSpeedValue As Label3D
	Friend WithEvents panSpeed As Label3D
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents panDeliveryPeriodValue As Label3D
	Friend WithEvents fraBeginCorr As System.Windows.Forms.GroupBox
	Friend WithEvents _txtBeginCorrY_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrY_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrX_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrX_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrZ_3 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrZ_2 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrZ_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtBeginCorrZ_0 As System.Windows.Forms.TextBox
	Friend WithEvents _lblX_0 As System.Windows.Forms.Label
	Friend WithEvents _lblY_0 As System.Windows.Forms.Label
	Friend WithEvents panDeliveryPeriod As Label3D
	Friend WithEvents fraPeriodCorr As System.Windows.Forms.GroupBox
	Friend WithEvents _txtPeriodCorrY_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrY_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrX_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrX_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrZ_3 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrZ_1 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrZ_0 As System.Windows.Forms.TextBox
	Friend WithEvents _txtPeriodCorrZ_2 As System.Windows.Forms.TextBox
	Friend WithEvents _lblX_1 As System.Windows.Forms.Label
	Friend WithEvents _lblY_1 As System.Windows.Forms.Label
	Friend WithEvents panDeliveryBeginValue As Label3D
	Friend WithEvents _chkMask_1 As System.Windows.Forms.CheckBox
	Friend WithEvents panDeliveryBegin As Label3D
	''' <summary>
	''' Each bank declares numbered checkboxes and buttons _0 to _11, twelve per bank, the same
	''' count as kMaxBankValves. Adding a valve slot means adding controls to both banks and
	''' changing the constant together.
	''' </summary>
	Friend WithEvents chkBankA As CheckBoxArray
	Friend WithEvents chkBankB As CheckBoxArray
	Friend WithEvents cmdBankA As ButtonArray
	Friend WithEvents cmdBankB As ButtonArray
	Friend WithEvents lblX As LabelArray
	Friend WithEvents lblY As LabelArray
	''' <summary>
	''' Each correction table has two X, two Y and four Z text boxes (_0 to _3). The begin and
	''' period tables share this shape, so a change to one table's layout should be mirrored in the
	''' other.
	''' </summary>
	Friend WithEvents txtBeginCorrX As TextBoxArray
	Friend WithEvents txtBeginCorrY As TextBoxArray
	Friend WithEvents txtBeginCorrZ As TextBoxArray
	Friend WithEvents txtPeriodCorrX As TextBoxArray
	Friend WithEvents txtPeriodCorrY As TextBoxArray
	Friend WithEvents txtPeriodCorrZ As TextBoxArray
	Friend WithEvents fraCorr As System.Windows.Forms.GroupBox
	Friend WithEvents ChrtBankA As C1.Win.C1Chart.C1Chart
	Friend WithEvents _chkBankA_6 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_5 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_4 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_3 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_2 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_1 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_0 As System.Windows.Forms.CheckBox
	Friend WithEvents _cmdBankA_9 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_8 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_7 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_6 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_5 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_4 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_3 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_2 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_1 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_0 As System.Windows.Forms.Button
	Friend WithEvents _chkBankA_8 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_9 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_7 As System.Windows.Forms.CheckBox
	Friend WithEvents ChrtBankB As C1.Win.C1Chart.C1Chart
	Friend WithEvents fracmdA As System.Windows.Forms.Panel
	Friend WithEvents fracmdB As System.Windows.Forms.Panel
	Friend WithEvents _chkBankA_11 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankA_10 As System.Windows.Forms.CheckBox
	Friend WithEvents _cmdBankA_11 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankA_10 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_11 As System.Windows.Forms.Button
	Friend WithEvents _cmdBankB_10 As System.Windows.Forms.Button
	Friend WithEvents _chkBankB_11 As System.Windows.Forms.CheckBox
	Friend WithEvents _chkBankB_10 As System.Windows.Forms.CheckBox
	''' <summary>
	''' The form has two tooltip providers, this one and the standard ToolTip1.
	''' </summary>
	Friend WithEvents STooltip As C1.Win.C1SuperTooltip.C1SuperTooltip
    ''' <summary>
    ''' This timer is separate from tmrMVC, so changing its interval or enabled state leaves tmrMVC
    ''' untouched.
    ''' </summary>
    Friend WithEvents TmrTooltip As System.Windows.Forms.Timer
	Friend WithEvents _chkMask_0 As System.Windows.Forms.CheckBox
	''' <summary>
	''' Only _chkMask_0 and _chkMask_1 are declared as mask checkboxes.
	''' </summary>
	Friend WithEvents chkMask As CheckBoxArray

	Dim bMVCFormInit As Boolean
	Dim bNextResizeOff As Boolean 'it's used with ToolTip and Select Bank Command buttons
	''' <summary>
	''' One flag picks the bank, so there is no "neither bank" state. Code that needs a third state
	''' cannot use this field.
	''' </summary>
	Dim bSelectBankBOrA As Boolean 'True = Bank B, Select with Expand Button, False = Bank A
	Dim bBankBActive As Boolean 'set by click on the expand call at left side

	Dim bMVCActualize As Boolean
	Dim wCylinderBankA As Short
	Dim wCylinderBankB As Short
	Dim wCylinderAll As Short

	'Delivery Begin
	Dim fDeliveryBegin() As Single
	''' <summary>
	''' These arrays are declared without bounds, so they stay Nothing until ReDim sizes them.
	''' Indexing one before that throws a NullReferenceException. The same holds for the other
	''' unbounded arrays below.
	''' </summary>
	Dim fDeliveryPeriod() As Single

	'control(Panels) for MasterVC Values
	Dim fFuelQuantity As Double
	Dim fSpeed As Double
	'list(Panels) for MasterVC Values
	Dim fDegreeMin() As Double
	Dim fDegreeMax() As Double
	Dim wDegreeIndex As Short
	'format info
	Dim sDegreeFormat As String

	'Mask()
	Dim wSelectedCylNo As Short

	'new variables for show mask and inject time for each injector
	'The MaskAll variable in PLC only controls the Masks state in Cyl. mode,
	'in Bank Mode we read Mask state from the 8-10Bytes (For CAN).
	'For the moment:Today's date:3/30/2005. In this procedure, the
	'ShowCylValves show Mask if we are in CylinderMode and 1.CylNo.<13,
	'so it's must be full. August,2005.
	Dim bMaskBankAShow As Boolean
	Dim bMaskBankBShow As Boolean
	Dim bMaskOnShow As Boolean 'because with 1.Cyl if Mask set then in BankA
	'the Bank read back don't return Mask state
	Dim bMaskOnBankBShow As Boolean
	Dim wMaskBIndex As Short
	Dim bGetMask As Boolean

	Dim bActiveCylBankA As Boolean
	Dim bActiveCylBankB As Boolean
	Dim lMaskValueBankA As Integer
	Dim lMaskValueBankB As Integer


	'delivery begin Time

	' DeliveryBegin time measure formulae:
	' It is use only in here,and the function is similar to the VIP display
	' The DeliberyBegin is always a negative number, it is the time to TDC
	' see page 55 in the phase shift design documentation
	' Note, the PeriodNumber can different by cylinder

	' After the DeliveryBegin we have the DeliveryPeriod, it is a time in the
	' delivery range , see 56 page in the phase shift design documentation

	' The combination of the former values gives the Delivery Begin point marked
	' with the green arrow at the delivery range bar
 	' The deliveryPeriod is a positive number

	Const kMaxInjections As Short = 6 'define 6 possible injections
	''' <summary>
	''' Twelve matches the _0 to _11 checkbox and button members declared for each bank.
	''' </summary>
	Const kMaxBankValves As Short = 12 'define 12 possible injections
	' names of the Injections lines for the different banks
	Dim sInjectDescription() As String
	' Common structure with the cyl.numbers and the ValveTypes of all injectors of a
	' bank will be used in MVC and also in MVC44-printout.
	' The necessary Enums for this structure will be entered in "ModConst*" modules.
    Dim sValvesBankA() As struct_valves
    Dim sValvesBankB() As struct_valves
	' These two structures are responsible for the display on the screen, MVC44
    Dim sValveBankAPaint() As struct_banks
    Dim sValveBankBPaint() As struct_banks
	' The two structure for the tooltips of each injector of the two banks.
	Dim sBankAInfo() As TolltipInfo
	Dim sBankBInfo() As TolltipInfo
	Dim sCylParamsBankA() As struct_cyl_param
    Dim sCylParamsBankB() As struct_cyl_param
	''' <summary>
	''' True selects cylinder mode and False selects bank mode. A single Boolean cannot hold any
	''' other mode.
	''' </summary>
	Dim bCylModeOrAmpBankMode As Boolean 'If this true then CylMode else BankMode
	Dim wFiringOrder() As Short
	Dim wBankMode As Short
	Dim wCylinderIndex As Short
	'***new *** 22.04.04 : for the new definition of CAN signal we need this Mask and Active value on the Bank A screen
	Dim lMaskCyl17to20 As Integer
	Dim lActiveCyl17to20 As Integer
	' ****ENDE new ****
#If CASE_TEXT = CASE_UNITTEXT Then
	Dim sDeliveryBeginUnit As String
	Dim sDeliveryPeriodUnit As String
#Else
	Dim sDeliveryBeginUnit As String
	Dim sDeliveryPeriodUnit As String
#End If
	Dim sFlyTimeUnit As String

	Dim sMySystemName As String

	Dim bVersionChange As Boolean
	Dim bFormIsLoaded As Boolean
    Dim wMVCSetNumber As Integer

End Class
