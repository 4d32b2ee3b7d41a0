Option Explicit On

Imports System.Runtime.InteropServices
Imports C1.Win

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMVC
	Inherits System.Windows.Forms.Form
	Public ToolTip1 As System.Windows.Forms.ToolTip

	Dim bNextResizeOff As Boolean 'it's used with ToolTip and Select Bank Command buttons
	''' <summary>
	''' One flag picks the bank, so there is no "neither bank" state. Code that needs a third state
	''' cannot use this field.
	''' </summary>
	Dim bSelectBankBOrA As Boolean 'True = Bank B, Select with Expand Button, False = Bank A

	Dim wCylinderAll As Short

	'Delivery Begin

	'control(Panels) for MasterVC Values
	Dim fFuelQuantity As Double
	'list(Panels) for MasterVC Values
	Dim wDegreeIndex As Short
	'format info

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
	' Common structure with the cyl.numbers and the ValveTypes of all injectors of a
	' bank will be used in MVC and also in MVC44-printout.
	' The necessary Enums for this structure will be entered in "ModConst*" modules.
	' These two structures are responsible for the display on the screen, MVC44
	' The two structure for the tooltips of each injector of the two banks.
    Dim sCylParamsBankB() As struct_cyl_param
	''' <summary>
	''' True selects cylinder mode and False selects bank mode. A single Boolean cannot hold any
	''' other mode.
	''' </summary>
	Dim bCylModeOrAmpBankMode As Boolean 'If this true then CylMode else BankMode
	Dim wBankMode As Short
	'***new *** 22.04.04 : for the new definition of CAN signal we need this Mask and Active value on the Bank A screen
	Dim lMaskCyl17to20 As Integer
	Dim lActiveCyl17to20 As Integer
	' ****ENDE new ****
#If CASE_TEXT = CASE_UNITTEXT Then
#Else
	Dim sDeliveryBeginUnit As String
	Dim sDeliveryPeriodUnit As String
#End If


	Dim bVersionChange As Boolean
    Dim wMVCSetNumber As Integer

End Class
