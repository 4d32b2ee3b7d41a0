' Declares the state of a Windows Forms form: sixteen bank buttons, two layout containers, integer
' constants that identify numbered parameters, and per-cylinder arrays, lists and flags. Three
' fields get their values from function calls in their initializers. These run once for each
' instance, when it is constructed. Arrays declared without an initializer stay Nothing until
' other code of the class assigns them.
Imports System.Math
Imports PLC
Imports System.Threading

Imports System.Management
Imports System.Reflection
Imports LightningChartUltimate
Imports System.Threading.Thread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmIgnitionCoils
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents _cmdBank_19 As Button
    Friend WithEvents _cmdBank_18 As Button
    Friend WithEvents _cmdBank_17 As Button
    Friend WithEvents _cmdBank_14 As Button
    Friend WithEvents _cmdBank_11 As Button
    Friend WithEvents _cmdBank_10 As Button
    Friend WithEvents _cmdBank_9 As Button
    Friend WithEvents _cmdBank_3 As Button
    Friend WithEvents _cmdBank_1 As Button
    Friend WithEvents _cmdBank_0 As Button
    Friend WithEvents _cmdBank_4 As Button
    Friend WithEvents _cmdBank_8 As Button
    Friend WithEvents _cmdBank_7 As Button
    Friend WithEvents _cmdBank_6 As Button
    Friend WithEvents _cmdBank_5 As Button
    Friend WithEvents _cmdBank_2 As Button
    Friend WithEvents fraValues As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel

#Region "Constants and parameter definitions"
    ''' <summary>
    ''' Names beginning with 1 or Cyl1 hold the first number of a block. The X0/X1 and Y0/Y1 pairs
    ''' differ by one, and X0Y0 to X1Y1 span 17510 to 17513.
    ''' </summary>
    Private Const kParameterFlexparkCorrActivate As Integer = 5960
    Private Const kParameter1PeakCorr As Integer = 11725
    Private Const kParameter1HoldCorr As Integer = 11750
    Private Const kParameter1LengthCorr As Integer = 11775

    Private Const kParameterEnergyCorrActivate As Integer = 5950
    Private Const kParameter1EnergyCorr As Integer = 1950

    Private Const kParameterCylsCount As Integer = 3900
    Private Const kParameterMaskAtivate As Integer = 5900

    Private Const kParameterCyl1_16_Activate As Integer = 1900
    Private Const kParameterCyl16_24_Activate As Integer = 1901

    Private Const kParameterCyl1Error As Integer = 13050
    Private Const kParameterCyl1Begin As Integer = 13550
    Private Const kParameterCyl1Duration As Integer = 13650

    Private Const kParameterAngleCorrActivate As Integer = 5920

    Private Const kParameterAngleCorrX0 As Integer = 17500
    Private Const kParameterAngleCorrX1 As Integer = 17501
    Private Const kParameterAngleCorrY0 As Integer = 17505
    Private Const kParameterAngleCorrY1 As Integer = 17506
    Private Const kParameter1AngleCorrX0Y0 As Integer = 17510
    Private Const kParameter1AngleCorrX1Y1 As Integer = 17513

#End Region

#Region "Module variables"

    Private Const kMaxCountCylInPortA As Integer = 12

    ''' <summary>
    ''' Field initializers run in declaration order. GetDiagramRange is therefore called before
    ''' GetAdvancedParameters and GetNewSetNumber, and it cannot rely on values those fields
    ''' receive.
    ''' </summary>
    Private fDiagramRange() As Double = GetDiagramRange()
    Private lAngleCylParameter() As Integer
    Private lErrorsCylParameter() As Integer
    Private lDurationCylParameter() As Integer
    Private lAdvancedParameters() As Integer = GetAdvancedParameters()
    Private lCylCount As Int16

    Private bAcrivateCorr() As Boolean
    ''' <summary>
    ''' Because this is an instance field initializer, every new form instance calls GetNewSetNumber
    ''' exactly once.
    ''' </summary>
    Private wIgnitionCoilsSetNumber As Int16 = GetNewSetNumber()

    Private bPictureUpdate As Boolean
    Private bSetReady As Boolean

    Private oCylInfo() As CylinderInfo

    ''' <summary>
    ''' These lists are created empty with the form, so code that adds or reads controls never meets
    ''' Nothing.
    ''' </summary>
    Private txtAngleCorrection As New List(Of TextBox)
    Private ChkBoxCyls As New List(Of FenneVikCheckBox)
    Private CmdCyls As New List(Of Button)

    Private TypeHardware As eHardware

    ''' <summary>
    ''' Shadows hides any inherited member with this name, so the event is reached only through this
    ''' class's type.
    ''' </summary>
    Public Shadows Event OnCurrentCylChanged As OnCurrentCylChangedEventHandler

    Private lStartLevel As Integer
    Private LastFocusedControl As Control

    Private _currentCyl As Integer

#End Region

End Class
