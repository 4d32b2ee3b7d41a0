' Designer half of a Windows Forms form that declares its controls, index constants and the
' form-level state its other members share. The text-box and label control arrays sit alongside
' twelve adjust-value positions (0 to 11). Two separate groups of chart indices are defined.
' Sample, gradient and reference curves are each kept as parallel unsized arrays with their own
' counters.
Option Strict Off
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMVCurrent
    Inherits System.Windows.Forms.Form
#Const FASTLOAD = True

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents txtMin As TextBoxArray
	Friend WithEvents txtMax As TextBoxArray
	Friend WithEvents txtAdjustValue As TextBoxArray
	Friend WithEvents lblActValue As LabelArray
	Friend WithEvents lblAdjustValue As LabelArray
	Friend WithEvents lblAdjustValueUnit As LabelArray
	Friend WithEvents lblUnit As LabelArray
	Friend WithEvents udSampleStart As System.Windows.Forms.DomainUpDown
	Friend WithEvents udCylNo As System.Windows.Forms.DomainUpDown

	''' <summary>
	''' These constants give twelve adjust-value positions numbered 0 to 11, one per quantity.
	''' </summary>
	Const kBoostTime As Short = 0
	Const kMeasTime As Short = 1
	Const kBoostCurrent As Short = 2
	Const kHoldCurrent As Short = 3
	Const kBipThreshold As Short = 4
	Const kHoldCurrent2 As Short = 5
	Const kReloadCurrent As Short = 6
	Const kReloadDistanceInjectionToReload As Short = 7
	Const kReloadDistanceReloadToInjection As Short = 8
	Const kReloadEnergizeTime As Short = 9
	Const kHoldCurrentTime As Short = 10
	Const kHighVoltage As Short = 11
	''' <summary>
	''' Equals kHighVoltage, the last position, so a loop from 0 to kAdjustValueMax covers all
	''' twelve values; adding a value means raising both.
	''' </summary>
	Const kAdjustValueMax As Short = 11
	''' <summary>
	''' Allows three sample indices, 0 to 2.
	''' </summary>
	Const kSampleMaxIndex As Short = 2

	'Offsetabstand für Beschriftung Zeitschiene
	Const kMVCurrentOffset As Double = 0.06
	''' <summary>
	''' Both label offsets are 0.06, so current and time labels sit the same distance from their
	''' axes.
	''' </summary>
	Const kMVTimeOffset As Double = 0.06

	'Charts
	Dim ptCurrent As C1.Win.C1Chart.ChartDataArray
	Dim ptCurrentDemand As C1.Win.C1Chart.ChartDataArray
	Dim ptCurrentGradient As C1.Win.C1Chart.ChartDataArray

	''' <summary>
	''' Six chart indices, 0 to 5.
	''' </summary>
	Const kchaCurrentIndex As Short = 0
	Const kchaInjectValuesIndex As Short = 1
	Const kchaCrossHairIndex As Short = 2
	Const kchaRiseTimendex As Short = 3
	Const kchaFlyTimeIndex As Short = 4
	Const kchaReferenceIndex As Short = 5

	''' <summary>
	''' This group restarts at 0, so it addresses a different collection than the group above;
	''' kchaGradientIndex and kchaCurrentIndex share the value 0.
	''' </summary>
	Const kchaGradientIndex As Short = 0
	Const kchaBipThreshold As Short = 1
	Const kchaNullinieGradient As Short = 2

	Dim sCloneChart As String

	'UPGRADE_WARN: Arrays in structure sGraphConvert_struct may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BB4-BFE0-681D8D8D24EB"'
	Dim sGraphOut As Grafikroutinen.sGraphConvert_struct
	'UPGRADE_WARN: Arrays in structure sGraph may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BB4-BFE0-681D8D8D24EB"'

	Dim bPictureUpdate As Boolean
	Dim bLastPictureUpdate As Boolean
	Dim bGotNewSample As Boolean
	Dim bGotFirstSample As Boolean
	Dim fSampleDeltaTime As Double

	Dim wSampleCount As Short

	Dim wGradientCount As Short

	''' <summary>
	''' Declared without bounds, so these arrays are Nothing until ReDim sizes them, and indexing
	''' them earlier throws.
	''' </summary>
	Dim fTime() As Double
	Dim fMVCurrent() As Double
	Dim fGradientTime() As Double
	Dim fMVCurrentGradient() As Double

	''' <summary>
	''' Reference curve arrays with their own count, wRefSampleCount, separate from wSampleCount.
	''' </summary>
	Dim fRefTime() As Double
	Dim fRefMVCurrent() As Double
	Dim wRefSampleCount As Short

	Dim wBankNo As Short
	Dim wCylinderNo As Short
	Dim wCylIndex As Short

	Dim wResolutionNo As Short
	Dim wResolutionMax As Short

	Dim lRiseTimeParNo As Integer
	Dim lFlyTimeParNo As Integer
	Dim lFallTimeParNo As Integer
	Dim fRiseTime As Double
	Dim fFlyTime As Double
	Dim fFlyTimePC As Double
	Dim fFallTime As Double

	''' <summary>
	''' Also unsized until ReDim, like the sample arrays.
	''' </summary>
	Dim lMVSetValueIndex() As Integer
	Dim fMVValue() As Double
	Dim wAdjustValueMax As Short

	Dim lDeltaSampleTime As Integer
	Dim lLastSampleTime As Integer
	Dim lSampleDelayTime As Integer

	Dim wSampleStart As Short


	Dim bMouseChange As Boolean
	Dim bMouseOverChangeValue As Boolean

	Dim wSampleIndexMin As Short
	Dim wSampleIndexMax As Short

	Dim bCylinderDisabled As Boolean
	Dim bCylModeOrAmpBankMode As Boolean
	Dim wBankMode As Short
	Dim bInjectValuesChanged As Boolean
	Dim wAmpNo As Short
End Class
