' Declares part of a form derived from HwParameters.BasicForm: its control references, a
' constructor that calls InitializeComponent, and a Dispose override that releases the designer's
' component container before the base cleanup. Most of the body is private per-form state whose
' names point to graph painting, grids, timing, zooming, a recorder, event lists and a trigger.
' Option Strict Off lets the code use late binding and implicit narrowing conversions, while
' Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Xml.XPath
Imports PLC
Imports HwParameters
Imports C1.Win.C1Command
Imports C1.Win.C1Input

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmGraphT
   Inherits HwParameters.BasicForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
      ' Only an explicit Dispose call (Disposing = True) touches managed objects; on the finalizer
      ' path the component container is left alone.
      If Disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      ' The base call runs whether or not Disposing is set, so BasicForm's own cleanup is never
      ' skipped.
      MyBase.Dispose(Disposing)
   End Sub

   'Wird vom Windows Form-Designer benötigt.
   Private components As System.ComponentModel.IContainer

   ''' <summary>
   ''' ToolTip1 lacks WithEvents, so no Handles clause can bind to its events; the controls below
   ''' can take Handles-based handlers.
   ''' </summary>
   Public ToolTip1 As System.Windows.Forms.ToolTip
   Public WithEvents ImageList2 As System.Windows.Forms.ImageList
   Public WithEvents ImageList1 As System.Windows.Forms.ImageList
   Friend WithEvents picVerticalClick As System.Windows.Forms.PictureBox
   Friend WithEvents oPbZoom As System.Windows.Forms.PictureBox
   Friend WithEvents picGraph2 As FenneVik.BufferedDraw
    Friend WithEvents FlxParams As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxParams2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbSelectEvents As C1.Win.C1Input.C1DropDownControl
    Friend WithEvents lblEvents As System.Windows.Forms.Label
    Friend WithEvents EndLine As System.Windows.Forms.ToolStripMenuItem

   ''' <summary>
   ''' Rectangle and Point are value types, so these fields start as empty structures rather than
   ''' Nothing.
   ''' </summary>
   Dim dragWindow As Rectangle
   Dim dragWindowSave As Rectangle
   Dim dragPen As Pen
   Dim dragStart As Point
   Dim lmbDown As Boolean
   ''' <summary>
   ''' iMouseMin starts at 30; the other fields here start at the type defaults.
   ''' </summary>
   Dim iMouseMin As Integer = 30

   ''' <summary>
   ''' The Integer constants match the Integer type of the colour fields lGraphBackColor through
   ''' lTextColor, while the Color-typed values below fit System.Drawing APIs directly.
   ''' </summary>
   Const kDarkFormBackColor As Integer = &H808080
   Dim kDarkGraphBackColor As Color = Color.Black
   Dim kDarkCursorColor As Color = Color.White
   Const kDarkGridColor As Integer = &H808080
   Dim kBrightFormBackColor As Color = System.Drawing.SystemColors.Control
   Dim kBrightGraphBackColor As Color = Color.White
   Const kBrightCursorColor As Integer = &H808080
   Const kBrightEndLineColor As Integer = &H808080
   Const kBrightGridColor As Integer = &H808080

   Dim wMaxGraph As Short
   Dim wSplitterDistance As Integer
   Dim wFontSize As Double
   ''' <summary>
   ''' Set explicitly to 0, which equals the Integer default.
   ''' </summary>
   Dim wRowsVisibleCount As Integer = 0
   Dim wflexheight As Integer
   Dim iHeigthMin As Integer
   Dim iGraphHeight As Integer

   ''' <summary>
   ''' A VB upper bound of 20 gives 21 slots, indices 0 to 20; sGraphNo and lSavePosStart use the
   ''' same bound.
   ''' </summary>
   Dim sGraph(20) As GraphStruct
   Dim sGraphNo(20) As GraphNoStruct
   Dim bGraphParamInit As Boolean
   Dim lGraphBackColor As Integer
   Dim lCursorColor As Integer
   Dim lEndLineColor As Integer
   Dim lGridColor As Integer
   Dim lTextColor As Integer
   Dim bDarkBackground As Boolean
   Dim sMySystemName As String = ""
   Dim bVersionChange As Boolean
   Dim bMenu As Boolean
   Dim bWithoutEndLine As Boolean = False


   ''' <summary>
   ''' fGridX holds 16 entries (0 to 15) and fGridY holds 10 (0 to 9).
   ''' </summary>
   Dim fGridX(15) As Double
   Dim fGridY(9) As Double
   Dim wGridXAnz As Short
   Dim wGridX As Short
   Dim fGridYPos As Double
   Dim fGridDelta As Double

   Dim lAktMsTimer As Integer
   Dim lOldMsTimer As Integer
   Dim lDeltaMsTimer As Integer
   Dim wDeltaMsTimerMax As Short
   Dim fMTimer As Double
   Dim fPaintTimer As Double
   Dim fValueTimer As Double
   Dim fParamTimer As Double
   Dim wTimeBase As Short
   Dim wTimeBaseOld As Short
   Dim lNewNumber As Integer
   Dim wNewIndex As Short
   Dim bMinOffsetOrMinMax As Boolean
   Dim fTPix As Double
   Dim fXNew As Double
   Dim fXOld As Double
   Dim fDeltaPaint As Double
   Dim fGraphYmax As Double
   Dim fGraphXmax As Double
   Dim fGraphYmaxOld As Double
   Dim fGraphXmaxOld As Double
   Dim lAnzahlAutoScale As Integer
   Dim fXPosForScale As Double
   Dim bFormInit As Boolean
   Dim bGraphInit As Boolean
   Dim bFormResize As Boolean
   Dim bValueInit As Boolean
   Dim bGrafikStart As Boolean
   Dim bCmdClear As Boolean
   Dim bCmdStartStop As Boolean
   Dim bGraphOverFlow As Boolean
   Dim bGrid As Boolean
   Dim bSet2Started As Boolean
   Dim bPicGraphPaint As Boolean
   Dim bHighSpeed As Boolean
   Dim bGraphEnd As Boolean
   Dim bLoadInit As Boolean
   Dim bSetInit As Boolean
   Dim bNewNumber As Boolean
   Dim bNewNumber2 As Boolean
   Dim bPicPaint As Boolean
   Dim bPrintGraph As Boolean
   Dim bCmdOptions As Boolean
   Dim bFontChange As Boolean
   Dim bSizerChange As Boolean
   Dim bBeginresize As Boolean = False
   Dim bMessRelativ As Boolean
   Dim bMouseInit As Boolean
   Dim fMouseOldX As Double
   Dim fMouseOldY As Double
   Dim fCaptureMouseX As Double
   Dim fCaptureMouseY As Double
   Dim fCaptureTime As Double
   Dim bGraphNewPaint As Boolean

   ''' <summary>
   ''' Declared without bounds, so the array is Nothing until a ReDim or an assignment; indexing it
   ''' earlier throws NullReferenceException. The same holds for sEventTime, sEventTimeReserve and
   ''' sPaintEvent.
   ''' </summary>
   Dim sRecData() As RecStruct
   Dim bRecorderOn As Boolean
   Dim bRecorderToggle As Boolean
   Dim fRecorderTimer As Double
   Dim fRecTimer As Double
   Dim wRecFileNumber As Short
   Dim bRecorderDataShow As Boolean
   Dim wRecSeekPosIndex As Short
   Dim lRecorderSeekPosPreload As Integer
   Dim bRecDataAtStart As Boolean
   Dim bRecDataAtEnd As Boolean
   Dim fRecorderTimeStart As Double
   Dim fRecorderTimeEnd As Double
   Dim bReloadDataDir As Boolean
   Dim fRealTimeFactor As Double
    Dim fRecTimeShift As Double
    Dim bStartRecWithComm As Boolean
    Dim bStartGraphWithComm As Boolean
   Dim bReloadRecorder As Boolean
   Dim bRecorderTimerInit As Boolean
   Dim bRecordingActive As Boolean
   Dim bLastRecordingActive As Boolean


   ''' <summary>
   ''' Created empty when the form instance is built, so it can be used without a null check.
   ''' </summary>
   Dim zoomGrafN As New List(Of Integer)

   ''' <summary>
   ''' Each form instance gets its own SavePosColl, created before the constructor body runs.
   ''' </summary>
   Dim sSavePos As New SavePosColl
   Dim lAktSavePos As Integer
   Dim bSavePosOverflow As Boolean
   Dim bSavePosOv As Boolean
   Dim bSavePosInit As Boolean
   Dim fSaveTime As Double
   Dim fPaintPosTime As Double
   Dim fPaintTimeOffset As Double
   Dim lSavePosStart(20) As Integer
   Dim wNewSavePosIndex As Short

   Dim bShowEvents As Boolean = False
   Dim sEventTime() As EventInfo
   Dim sEventTimeReserve() As EventInfo
   ''' <summary>
   ''' A fixed markup token kept as a field rather than a literal repeated in code.
   ''' </summary>
   Dim sSeparator As String = "</div>"
   Dim sPaintEvent() As PaintEvent
   Dim bCheckScroll As Boolean

   Dim fScrollClickTimer As Double
   Dim bScrollClickStart As Boolean

   ''' <summary>
   ''' With kMaxZoomLevel = 10, sZoomBorder has 11 entries, indices 0 to 10; changing the constant
   ''' resizes the array.
   ''' </summary>
   Const kMaxZoomLevel As Short = 10
   Dim sZoomBorder(kMaxZoomLevel) As ZoomBorder
   Dim wAktZoomLevel As Short
   Dim wMaxZoomLevel As Short
   Dim fGraphZoomXmax As Double
   Dim fGraphZoomYmax As Double
   Dim fZoomXStart As Double
   Dim fZoomXEnd As Double
   Dim bZoom As Boolean
   Dim bPicZoom As Boolean
   Dim bPicZoomActive As Boolean
   Dim bZoomMouseMoveInit As Boolean
   Dim bZoomMessRelativ As Boolean
   Dim bZoomMove As Boolean
   Dim sZoomMove As ZoomMove
   Dim bZoomBeforeMove As Boolean

   Dim bShift As Boolean
   Dim bGraphGotFocus As Boolean
   Dim wTriggerGraphNo As Short
   Dim fTriggerLevel As Double
   Dim bTriggerEdgeRiseOrFall As Boolean
   Dim bTriggerOn As Boolean
   Dim bTriggered As Boolean
   Dim bCmdTrigger As Boolean

   Dim lSeekPosRecStart As Integer
   Dim lRecStopPos As Integer
   Dim lRecActPos As Integer
   Dim lStartMarkPos As Integer
   Dim lStartMark As Integer
   Dim bRingRecStart As Boolean
   Dim lRecCycleNum As Integer
   Dim bRingRec As Boolean
   Dim bRecTurnup As Boolean
   Dim bFileEnd As Boolean
   Dim bRecError As Boolean
   Dim sRecFileName As String = ""
   Dim wRecFileNo As Short
   Dim bShowPopUpMenu As Boolean
   Dim bRecDragDrop As Boolean
   ''' <summary>
   ''' Starts False explicitly; it keeps the Boolean default.
   ''' </summary>
   Dim bFormIsLoaded As Boolean = False
   Dim wGraphTSetNumber As Integer
   Dim wParamTSetNumber As Integer
   Dim hLockClient As Integer

   Dim fXStart As Double
   Dim fXEnd As Double
   Dim CurveOptIndex As Short

   Dim bMouseMoveStep As Boolean
   Dim pClick As Point
   Dim sCloneChart As String
   Dim bIsUseScroll As Boolean = False
   ''' <summary>
   ''' Created empty per instance; Traceparams and Monitorparams below are only declared, so they
   ''' are Nothing until assigned.
   ''' </summary>
   Dim TaskList As New List(Of Threading.Tasks.Task)
   Dim Traceparams As List(Of String)
   Dim Monitorparams As List(Of String)
   Dim bLoadFromDB As Boolean = False
   Dim bForceClose As Boolean = False
   Dim iMinHeight As Integer = 0
   ''' <summary>
   ''' Despite its prefix this is a 64-bit integer; with Option Strict Off a Double assigned to it
   ''' is rounded implicitly.
   ''' </summary>
   Dim fDeltaScroll As Long
   ''' <summary>
   ''' Starts at -1 rather than the Int16 default of 0.
   ''' </summary>
   Dim oScrollType As Int16 = -1
   Dim bTab As Boolean
   Dim bToolTip As Boolean
   ''' <summary>
   ''' Shared makes a single lock object for the whole class, so SyncLock on it serializes work
   ''' across every open frmGraphT, not only within one form.
   ''' </summary>
   Shared oLock As New Object

   ''' <summary>
   ''' Field initializers run before InitializeComponent, so the lists and default values already
   ''' exist when the designer code creates the controls.
   ''' </summary>
   <System.Diagnostics.DebuggerNonUserCode()> _
   Public Sub New()
      InitializeComponent()
   End Sub
End Class
