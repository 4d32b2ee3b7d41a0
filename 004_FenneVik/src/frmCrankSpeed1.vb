' Partial Windows Forms class that declares the form's controls and the private state fields its
' other members work on, along with default drawing colours and fixed index constants. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before the base form cleans up. Fixed-size arrays are allocated here with inclusive
' upper bounds. The arrays declared with empty parentheses start as Nothing and must be sized with
' ReDim before use.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmCrankSpeed
	Inherits System.Windows.Forms.Form
	'--------------------------------------------------------------------------------
    ' frmCrankSpeed
    ' -------------
	'
	' Checklist:
    ' chk 01.nov.2007
    '--------------------------------------------------------------------------------

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no Handles clause can bind to this tooltip's events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents fraReload As System.Windows.Forms.GroupBox
    Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwSpeedAnalysis_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents lblCurrentCrank As System.Windows.Forms.Label
    Public WithEvents lblCursorSpeed As System.Windows.Forms.Label
    Public WithEvents lblCrankUnit As System.Windows.Forms.Label
    Public WithEvents lblSpeedUnit As System.Windows.Forms.Label
    Public CMDialogColor As System.Windows.Forms.ColorDialog

    ''' <summary>
    ''' Default line colours held in instance fields rather than constants, so they can be
    ''' reassigned at run time.
    ''' </summary>
    Private kAverageLineColor As Color = Color.Cyan
    Private kFourierLineColor As Color = Color.Red
    Private kToothLineColor As Color = Color.Yellow

    Private sGraphOut As Grafikroutinen.sGraphConvert_struct
    Private bInitForm As Boolean
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this holds three Graph_struct entries, indices 0
    ''' to 2.
    ''' </summary>
    Private sGraph(2) As Graph_struct
    Private bMessRelativ As Boolean
    Private bMessRelativInit As Boolean
    ''' <summary>
    ''' Two rows (0 and 1) of 25 entries (0 to 24), giving 50 doubles. wCylinder below likewise has
    ''' two entries.
    ''' </summary>
    Private fCylinderOT(1, 24) As Double
    Private wCylinder(1) As Short
    Private fSpeedRange As Double
    Private fAverageSpeed As Double
    Private bLastPictureUpdate As Boolean
    Private bSpeedSample As Boolean
    Private bFFTSample As Boolean
    Private wOrderMax As Short
    Private fAmplitudeMax As Double
    Private fFourierAmplitudeMax As Double
    Private wFourierCount As Short
    ''' <summary>
    ''' These arrays have no bounds here, so they stay Nothing until a ReDim sizes them. Indexing
    ''' one earlier raises a NullReferenceException.
    ''' </summary>
    Private fFFTArray() As Double
    Private sFFT() As FFT_struct
    Private fCrankAngle() As Double
    Private fCrankAngleFourier() As Double
    Private fCrankSpeedFourier() As Double
    Private y1() As Double
    Private y2() As Double
    ''' <summary>
    ''' 121 elements, indices 0 to 120.
    ''' </summary>
    Private fTestSpeed(120) As Double
    Private fTicksToSpeed As Double
    Private fSpeedFilterConst As Double
    Private sSpeed As speed_struct
    Private wInjectExamineSetNumber As Integer
    Private bTwoOrFourStroke As Boolean
    ''' <summary>
    ''' The field initializer runs inside New after MyBase.New and before InitializeComponent, so
    ''' the flag is False while the controls are being built.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False

    'Constants
    Private Const kchaOriginalIndex As Short = 0
    ''' <summary>
    ''' Indices run from 0 to 8 with no gaps or repeats, so each name picks a distinct slot.
    ''' </summary>
    Private Const kchaTimingIndex As Short = 1
    Private Const kchaCrossHairIndex As Short = 2
    Private Const kchaAverageIndex As Short = 3
    Private Const kchaToothIndex As Short = 4
    Private Const kchaSpeedAnalysisIndex As Short = 5
    Private Const kchaCylinderOTLineIndex As Short = 6
    Private Const kchaCrankSpeedFourierIndex As Short = 7
    Private Const kchaRelativeCrossHairIndex As Short = 8

    Private fchaInjectSpeed() As Double
    Private fchaAverageSpeed() As Double
    Private fchaToothFilterSpeed() As Double
    ''' <summary>
    ''' 41 elements, indices 0 to 40.
    ''' </summary>
    Private fchaSpeedFiltered(40) As Double

#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent creates every control, so code that touches the controls must come after
	''' this call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only when Disposing is True, which means an explicit
		' Dispose call rather than finalization. The Nothing check covers a form whose container
		' was never created.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Base disposal runs whether or not Disposing is True.
		MyBase.Dispose(Disposing)
	End Sub
#End Region

End Class
