' Declares the designer-generated half of a graph form: the constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before handing off to
' the base form. Below the designer region the class declares instance state: colour settings,
' timer values, buffer and display positions, zoom borders, recorder flags and popup-menu
' tracking. Nothing in this file reads or writes that state. With Option Strict Off, the constants
' declared without an As clause still compile and take their type from their literal.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

#Region "Windows Form Designer generated code "

	''' <summary>
	''' MyBase.New runs first so the base form exists before InitializeComponent creates and
	''' attaches the controls. Until that call returns, every control field below is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call, so the component container is
		' released then and skipped during finalization. The Nothing check covers a form whose
		' designer code never created a container.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Called on both paths so the base form can always release its own resources, whatever the
		' value of Disposing.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents means any Handles clause bound to this field follows whichever button is assigned
	''' to it. ToolTip1, declared without WithEvents, can have no Handles clauses.
	''' </summary>
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdRecorder As System.Windows.Forms.Button
	Public WithEvents lblScanRate As System.Windows.Forms.Label
	Public WithEvents lblScan As System.Windows.Forms.Label
	Public WithEvents fraGraph As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdOptions As System.Windows.Forms.Button
	Public WithEvents picButtons As System.Windows.Forms.Panel
	Public WithEvents picScalaY As System.Windows.Forms.PictureBox
	Public WithEvents lblAktTime As System.Windows.Forms.Label
	Public WithEvents picScalaX As System.Windows.Forms.Panel
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents ImageList2 As System.Windows.Forms.ImageList
	Friend WithEvents picGraph As FenneVik.BufferedDraw
	Friend WithEvents picZoom As FenneVik.BufferedDraw
	Friend WithEvents mnuAutoScal As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PopUpGraph As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents Copy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents picVerticalHair As System.Windows.Forms.PictureBox
	Friend WithEvents picHorizontalHair As System.Windows.Forms.PictureBox
	Friend WithEvents oPbZoom As System.Windows.Forms.PictureBox
	Friend WithEvents picVerticalClick As System.Windows.Forms.PictureBox
	Friend WithEvents picHorizontalClick As System.Windows.Forms.PictureBox
	Friend WithEvents ContextMenuCurve As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents MnuCurveBlank As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuHideAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MnuCurveColor As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MnuShowAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents MenuItemCut As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MenuItemCopy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents MenuItemPaste As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents MenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents MenuItemDel As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FlxParams As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents FlxParams2 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents chCurveX As C1.Win.C1Chart.C1Chart
    Friend WithEvents mnuCurveHighLight As System.Windows.Forms.ToolStripMenuItem

#End Region

    Private bFormIsLoaded As Boolean = False

    ''' <summary>
    ''' With no As clause this constant is typed from its hex literal as Integer, unlike the
    ''' Color-typed settings that sit beside it.
    ''' </summary>
    Const kDarkFormBackColor = &H808080

    ''' <summary>
    ''' Although it carries the k prefix, this is a mutable instance field rather than a Const, and
    ''' it holds a Color structure where the Const colour settings hold Integer values.
    ''' </summary>
    Dim kDarkGraphBackColor As Color = Color.Black

    Dim kDarkCursorColor As Color = Color.White


    Const kDarkEndLineColor = &HC0C0C0
    Const kDarkGridColor = &H808080

    Dim kBrightFormBackColor As Color = System.Drawing.SystemColors.Control


    Dim kBrightGraphBackColor As Color = Color.White


    Const kBrightCursorColor = &H808080


    Const kBrightEndLineColor = &H808080


    Const kBrightGridColor = &H808080


    ''' <summary>
    ''' Created together with the form instance, so a print document exists before
    ''' InitializeComponent runs. WithEvents allows its print events to be handled by Handles
    ''' clauses.
    ''' </summary>
    Public WithEvents mPD As New System.Drawing.Printing.PrintDocument

    Dim wMaxGraph As Short
	''' <summary>
	''' VB array bounds are inclusive, so sGraph and sGraphNo each hold 21 entries, indexed 0 to 20.
	''' </summary>
	Dim sGraph(20) As GraphStruct
	Dim sGraphNo(20) As GraphNoStruct
	Dim bGraphParamInit As Boolean
	
	
	'!!! graphic colors+
	Dim lGraphBackColor As Integer 'graphic background color
	Dim lCursorColor As Integer 'real line color
	Dim lEndLineColor As Integer 'end of the buffer line color
	Dim lGridColor As Integer 'grid color
	Dim lTextColor As Integer 'text color
	Dim bDarkBackground As Boolean
	
	Dim sMySystemName As String = ""

    Dim bVersionChange As Boolean

    ''' <summary>
    ''' Upper bounds 15 and 9 give 16 X grid entries and 10 Y grid entries.
    ''' </summary>
    Dim fGridX(15) As Double, fGridY(9) As Double
	Dim wGridXAnz As Short, wGridX As Short
	Dim fGridYPos As Double, fGridDelta As Double
	
	'Umrechnungsfaktoren
	Dim lAktMsTimer As Integer
	Dim lOldMsTimer As Integer
	Dim lDeltaMsTimer As Integer
	''' <summary>
	''' Short limits this maximum to the range -32768 to 32767.
	''' </summary>
	Dim wDeltaMsTimerMax As Short
	
	Dim fMTimer As Double
	Dim fValueTimer As Double 'Zeit als Wert in Ablaufzeit einrechnen
	Dim fParamTimer As Double
	
	'Buffer
	Dim lNewNumber As Integer
	Dim wNewIndex As Short
	Dim bMinOffsetOrMinMax As Boolean
	Dim fTPix As Double
	
	'Display
	Dim fXNew As Double
	Dim fXOld As Double
	Dim fDeltaPaint As Double
	
	'Graph selection
	Dim fGraphYmax As Double 'Max. Y Wert
	Dim fGraphXmax As Double 'Max. X Wert
	Dim fGraphYmaxOld As Double 'Max. Y Wert Z-1
	Dim fGraphXmaxOld As Double 'Max. X Wert Z-1
	Dim fXScaleMin As Double, fXScaleMax As Double
	
	Dim bCurveLineOrPoint As Boolean 'Linien oder Punktkurve
	Dim bFormInit As Boolean, bGraphInit As Boolean, bFormResize As Boolean, bValueInit As Boolean
	Dim bGrafikStart As Boolean, bCmdClear As Boolean, bCmdStartStop As Boolean, bGraphOverFlow As Boolean
	Dim bSet2Started As Boolean
	Dim bPicGraphPaint As Boolean
	Dim bHighSpeed As Boolean
	Dim bGraphEnd As Boolean
	Dim bLoadInit As Boolean, bSetInit As Boolean
	Dim bNewNumber As Boolean, bNewNumber2 As Boolean
	Dim bPicPaint As Boolean
	Dim bPrintGraph As Boolean
	Dim bCmdOptions As Boolean
	Dim bMessRelativ As Boolean, bMouseInit As Boolean, bMessRelativInit As Boolean
	Dim fMouseOldX As Double, fMouseOldY As Double
	Dim fCaptureMouseX As Double, fCaptureMouseY As Double
	Dim fCaptureTime As Double
	'Recorder Start
	
	Dim bRecorderOn As Boolean
	Dim bRecorderToggle As Boolean
	Dim fRecorderTimer As Double
	Dim fRecTimer As Double
	
	Dim wRecFileNumber As Short
	Dim bRecorderDataShow As Boolean
	Dim bStartRecWithComm As Boolean
	Dim bStartGraphWithComm As Boolean
	Dim bRecorderTimerInit As Boolean
	Dim bRecordingActive As Boolean
	Dim bLastRecordingActive As Boolean

    ''' <summary>
    ''' Created empty at construction, so it is never Nothing and can be added to right away.
    ''' </summary>
    Dim zoomGrafN As New List(Of Integer)

    ''' <summary>
    ''' Declared with no bounds, so this array stays Nothing until it is ReDim'ed, and indexing it
    ''' before then throws.
    ''' </summary>
    Dim sSavePos() As SavePos
	Dim lAktSavePos As Integer
	Dim bSavePosStop As Boolean
	Dim bSavePosOverflow As Boolean
	Dim bSavePosOv As Boolean
	Dim bSavePosInit As Boolean
	Dim fPaintPosTime As Double
	Dim fPaintTimeOffset As Double
	''' <summary>
	''' With an upper bound of 20 this array has 21 entries, the same count as sGraph.
	''' </summary>
	Dim lSavePosStart(20) As Integer
	Dim wNewSavePosIndex As Short
	
	'für die Zoomfunktion
	Const kMaxZoomLevel As Short = 10
	''' <summary>
	''' An upper bound of 10 gives 11 entries, so every level from 0 up to kMaxZoomLevel can be
	''' indexed.
	''' </summary>
	Dim sZoomBorder(10) As ZoomBorder
	Dim wAktZoomLevel As Short
	Dim wMaxZoomLevel As Short
	Dim fGraphZoomXmax As Double
	Dim fGraphZoomYmax As Double
	Dim fZoomXStart As Double
	Dim fZoomXEnd As Double
	Dim bZoom As Boolean
	Dim bPicZoom As Boolean
	Dim bPicZoomActive As Boolean
	Dim bZoomMouseMoveInit As Boolean, bZoomMessRelativ As Boolean
	
	Dim bZoomMove As Boolean
	Dim sZoomMove As ZoomMove
	Dim bZoomBeforeMove As Boolean
	
	Dim bShift As Boolean
	
	Dim lSeekPosRecStart As Integer
	Dim lRecStopPos As Integer
	Dim lRecActPos As Integer
	
	Dim lStartMarkPos As Integer 'position of mark auf der Graphik
	Dim lStartMark As Integer 'position of Mark in der Datei
	Dim bRingRecStart As Boolean
	Dim lRecCycleNum As Integer
	Dim bRingRec As Boolean
	Dim bRecTurnup As Boolean
	Dim bFileEnd As Boolean
	Dim bRecError As Boolean
    Dim sRecFileName As String = ""
    Dim wRecFileNo As Short

    Dim bShowPopUpMenu As Boolean
	Dim wPopUpMenuIndex As Short
	Dim pMouseClickPos As POINTAPI 'Mauszeiger Click pos.
	''' <summary>
	''' Three fields share this one Dim line: a Boolean and two Short set numbers.
	''' </summary>
	Dim bGraphPopUpMenu As Boolean, wGraphXSetNumber As Short, wParamXSetNumber As Short
	
	Dim bMouseMoveStep As Boolean 'high speed inc step mouse move = true
    
    Dim pClick As System.Drawing.Point
    Dim CurveOptIndex As Short
	Dim bGraphGotFocus As Boolean
	Dim hLockClient As Integer 'Cursor
	Dim sCloneChart As String
	
	Dim bTab As Boolean 'tab pressed
	
End Class
