' Declares the state of a form that holds a SQLite connection and shows recordings through
' LightningChart charts and C1FlexGrid grids. The fields cover the open database and its read-only
' flag, and arrays of graph, record and view details. They also hold mouse button and drag flags,
' time-base scaling and display window values, and origins for range and series drags. Fixed index
' constants for chart cursors, annotations, segments and areas complete the set. Every
' non-constant field starts at its type default: False, zero or Nothing.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Runtime.InteropServices.Marshal
Imports C1.Win.C1FlexGrid
Imports LightningChartLib
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.ChartArea
Imports LightningChartLib.WinForms.Charting.Cursors
Imports LightningChartLib.WinForms.Charting.Renderer
Imports LightningChartLib.WinForms.Charting.SeriesCollections
Imports LightningChartLib.WinForms.Charting.Styles
Imports LightningChartLib.WinForms.Charting.Utils
Imports LightningChartLib.WinForms.Charting.ValueAxes
Imports LightningChartLib.WinForms.ToolBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private bCombineRecordings As Boolean
    Private bCombineRecordingsChangeInProgress As Boolean
    Private lCombineRecIndex As Integer
    ''' <summary>
    ''' Declared without New, so it stays Nothing until a connection is assigned; anything that
    ''' touches it needs that assignment first.
    ''' </summary>
    Private sDB As SQLiteConnection
    Private bDataBaseIsReadOnly As Boolean
    ''' <summary>
    ''' This is Public, so code outside the form can read or replace it. As an unsized array it is
    ''' Nothing until ReDim or an assignment gives it bounds.
    ''' </summary>
    Public sGraph() As GraphStruct
    Private IsLeftMouseDown As Boolean
    Private IsLeftMouseDragHorzDown As Boolean
    Private IsLeftMouseDragVertDown As Boolean
    Private IsRightMouseDown As Boolean
    Private lRecordCount As Integer
    Private lParamsCount As Integer
    Private fTimeBaseFactor As Double
    Private sTimeBaseUnit As String
    Private bMinOffsetOrMinMax As Boolean
    Private bRealDateOrTimeBase As Boolean
    Private bRangeSelectorUpdate As Boolean
    ''' <summary>
    ''' Both color tables start as Nothing, like every unsized array here, and must be sized before
    ''' any indexed access.
    ''' </summary>
    Private lDefaultColorBright() As Integer
    Private lDefaultColorDark() As Integer
    Private fRelativeXOrigin As Double
    Private fRelativeYOriginMousePos As Double
    Private sRecorderFileName As String
    ''' <summary>
    ''' The record info array and the record index beside it start as Nothing and 0, so index 0 is
    ''' only meaningful once the array holds at least one element.
    ''' </summary>
    Private sRecordInfo() As RecordInfoStruct
    Private lRecordIndex As Integer
    Private fLeftMouseDownTimer As Double
    Private fRightMouseDownTimer As Double
    Private lRowOffset As Integer
    Private bFilterVisible As Boolean
    Private bFilterInfoVisible As Boolean
    Private fDisplayStartAtDrag As Double
    Private Const sSection As String = "DBViewer"
    ''' <summary>
    ''' The highlight stroke is three times the normal one: 3.0 against 1.0.
    ''' </summary>
    Private Const fStrokeWidthNormal As Double = 1.0
    Private Const fStrokeWidthHighlight As Double = 3.0
    Private fCurveStart As Double
    Private fCurveEnd As Double
    Private fTimeBaseMin As Double
    Private fDisplayStart As Double
    Private fTimeBase As Double
    Private fFirstTimeStamp As Double
    Private fFirstRealDate As Double
    Private bCurveLoadInProgress As Boolean
    Private bXAxisChangeInProgress As Boolean
    Private bRetainCurveSettings As Boolean
    Private bParamColorIsCurveColor As Boolean
    Private bBinaryChartMode As Boolean
    Private bXYChartMode As Boolean
    Private bShowStopLine As Boolean
    Private bPointsOrLines As Boolean
    Private bCombinedRangeChange As Boolean
    Private bShowDataMinMax As Boolean
    Private lFlexGridXAxisRow As Integer
    Private bRenderReport As Boolean
    Private hLockClient As Integer
    Private bWithEvents As Boolean
    Private bDeleteSectionAtBeginOrAtEnd As Boolean
    ''' <summary>
    ''' Typed Integer despite the b prefix, so it can hold any whole number; a Boolean assigned to
    ''' it converts to 0 for False and -1 for True.
    ''' </summary>
    Private bDarkOrBrightBackground As Integer
    Private bDragRange As Boolean
    Private bMoveRange As Boolean
    Private bNewRange As Boolean
    Private bNewRangeStart As Boolean
    Private fDragRangeOrigin As Double
    Private fDragRangeSize As Double
    Private bRangeUpdate As Boolean
    Private bBandMinMaxPersistant As Boolean
    Private flxParamsFilter As cFilterRow
    Private flxInfoFilter As cFilterRow
    Private flxViewFilter As cFilterRow
    Private fWheelZoomMin As Double
    Private fWheelZoomMax As Double
    Private bIsMouseZoom As Boolean
    Private eMouseDownPos As System.Drawing.Point
    Private bIsSpitterMouseDown As Boolean
    Private fChartHeightMain As Double
    Private fChartHeightBinary As Double
    Private lGridAxisIndex As Integer
    Private lHoleSeriesIndex As Integer
    Private lStopLineSeriesIndex As Integer
    Private lBinaryAxisIndex As Integer
    Private lBinaryCurveCount As Integer
    Private lBinaryVisibleCurveCount As Integer
    Private lXAxisIndex As Integer
    Private sDateTimeFormat As String
    Private bTab As Boolean
    Private lBinarySectionSize As Integer
    Private bShowScaleBreaks As Boolean
    Private bLayoutIsLocked As Boolean
    Private lFixedCols As Integer
    Private lVirtualSeriesPointIndex As Integer
    Private lVirtualSeriesNo As Integer
    Private lnChart As LightningChart
    Private bGetVirtualSeriesByDataTableOrPoints As Boolean
    ''' <summary>
    ''' Selection start and length are both Integers that begin at 0, which describes an empty
    ''' selection at the first position.
    ''' </summary>
    Private ldtSelLength As Integer
    Private ldtSelStart As Integer
    Private sDataMinMaxRange As sIDRangeStruct
    ''' <summary>
    ''' A compile-time limit of 25 sits next to the data min/max range state; being Const, it cannot
    ''' be changed at run time.
    ''' </summary>
    Private Const kMaxDataMinMax As Integer = 25
    Private bDragSeries As Boolean
    Private bDragSeriesGrouping As Boolean
    Private lDragSeriesIndex As Integer
    Private lDragSeriesFlexGridIndex As Integer
    Private fDragSeriesOrigin As Double
    Private fDragSeriesGraphMinOrigin As Double
    Private bDragXAxis As Boolean
    Private Const kRecentFileCount As Integer = 10
    Private lViewCount As Integer
    Private lCurrentView As Integer
    Private sViewInfo() As ViewInfoStruct
    ''' <summary>
    ''' Two index pairs share a value: kMainCursorEnd and kMainCursorRel are both 1, and
    ''' kRangeCursorEnd and kRangeDataCursorBegin are both 4. Within any one collection, each pair
    ''' therefore names the same slot.
    ''' </summary>
    Private Const kMainCursorVert As Integer = 0
    Private Const kMainCursorEnd As Integer = 1
    Private Const kMainCursorRel As Integer = 1
    Private Const kMainDataCursorBegin As Integer = 2
    Private Const kMainCursorHor As Integer = 0
    Private Const kMainSegmentSplit As Integer = 1
    Private Const kRangeSegmentSplit As Integer = 0
    Private Const kMainAnnoTimebase As Integer = 0
    Private Const kMainAnnoBegin As Integer = 1
    Private Const kRangeAnnoBegin As Integer = 0
    Private Const kMainAreaMinMax As Integer = 0
    Private Const kRangeAreaView As Integer = 0
    Private Const kRangeCursorVert As Integer = 0
    Private Const kRangeAreaLeft As Integer = 1
    Private Const kRangeAreaRight As Integer = 2
    Private Const kRangeCursorRel As Integer = 3
    Private Const kRangeCursorEnd As Integer = 4
    Private Const kRangeDataCursorBegin As Integer = 4
    Private Const kFreeFormTrackPoint As Integer = 0
    Private Const kFreeFormTrackPointRelative As Integer = 1
    ''' <summary>
    ''' kDataCursorMax and kRecentFileCount are both fixed at 10.
    ''' </summary>
    Private Const kDataCursorMax As Integer = 10
    Private Const kMinimumRecordingTime As Double = 0.01
End Class
