' Builds and resets the state of a time-graph form that plots up to twenty parameter traces. The
' constructor stores the trace and monitor parameter lists and flags loading from the database.
' GraphInit assigns display and print colors per slot and resets the form's flags, timers and
' save-buffer counters. ClearGraph later wipes only the drawn content and recorded samples,
' keeping colors and configuration. ProcessCmdKey lets arrow keys nudge the last mouse position
' and feeds it to the same move handlers the mouse uses.
Imports HwParameters.DataModel
Imports HwParameters
Imports WinDashboard
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Friend Class frmGraphT

    Inherits BasicForm

    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdOptions As System.Windows.Forms.Button
    Public WithEvents cmdTrigger As System.Windows.Forms.Button

    ''' <summary>
    ''' Stored as a raw integer and used directly as the print color of slot 8 in GraphInit, unlike
    ''' most neighbouring print colors that go through ColorTranslator.ToOle.
    ''' </summary>
    Private Const kDarkEndLineColor As Integer = &HC0C0C0           'argb = 0,192,192,192






    ''' <summary>
    ''' Setting True closes the form and then resets the flag, so the getter only reads True while
    ''' Me.Close() is running; setting False does nothing.
    ''' </summary>
    Public Property ForceWindowClose As Boolean
        Get
            Return bForceClose
        End Get
        Set(ByVal value As Boolean)
            bForceClose = value
            If bForceClose Then
                Me.Close()
                bForceClose = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reports whether the recorder is on; assignments are ignored.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return bRecorderOn
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Only stores the lists and marks that settings come from the database; GraphInit is a
    ''' separate call.
    ''' </summary>
    Sub New(lstTraceparams As List(Of String), lstMonitorparams As List(Of String))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Traceparams = lstTraceparams
        Monitorparams = lstMonitorparams

        bLoadFromDB = True
    End Sub

    ''' <summary>
    ''' Arrow keys move the crosshair position: plain arrows by 1, Shift by 10, Control by 100. For
    ''' example, Shift+Left gives fSteps = 10, the modifier is stripped, and fX becomes fMouseOldX -
    ''' 10. All keys pass straight to the base handler while bGrafikStart is set.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef sMessage As System.Windows.Forms.Message, ByVal oKeyData As System.Windows.Forms.Keys) As Boolean
        If bGrafikStart Then Return MyBase.ProcessCmdKey(sMessage, oKeyData)

        Dim fSteps As Double
        Dim fX As Double
        Dim fY As Double
        ' Kept so that an unhandled key reaches the base class with its modifiers intact.
        Dim oOrigKeyData As Keys = oKeyData


        fSteps = 0
        Select Case oKeyData
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                fSteps = 1
            Case Keys.Left + Keys.Shift, Keys.Right + Keys.Shift, Keys.Up + Keys.Shift, Keys.Down + Keys.Shift
                fSteps = 10
                ' Xor removes the modifier bit so the direction Select below can match the plain
                ' arrow key.
                oKeyData = oKeyData Xor Keys.Shift
            Case Keys.Left + Keys.Control, Keys.Right + Keys.Control, Keys.Up + Keys.Control, Keys.Down + Keys.Control
                oKeyData = oKeyData Xor Keys.Control
                fSteps = 100
        End Select

        If fSteps > 0 Then
            bMouseMoveStep = True
            fX = fMouseOldX
            fY = fMouseOldY
            ' Up subtracts from Y because screen Y grows downward.
            Select Case oKeyData
                Case Keys.Up
                    fY = fY - fSteps
                Case Keys.Down
                    fY = fY + fSteps
                Case Keys.Right
                    fX = fX + fSteps
                Case Keys.Left
                    fX = fX - fSteps
            End Select
            ' The key is consumed only when the graph has focus; otherwise arrows keep their
            ' normal navigation through the base handler.
            If bGraphGotFocus Then
                ' Routed like a real mouse move, to the zoom view when it is active and otherwise
                ' to the main graph.
                If bPicZoomActive Then
                    ZoomMouseMove(fX, fY)
                Else
                    GraphMouseMove(fX, fY)
                End If
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(sMessage, oOrigKeyData)
    End Function

    Private Sub frmGraphT_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Repaints the whole form whenever it becomes the active window.
        Refresh()
    End Sub

    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ' Reassigned each time the form is shown, so the help file in sHelpFile at that moment
            ' is used.
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Resets plotting position and init flags so the next paint starts from the left edge. It also
    ''' hides scrollbar and crosshairs, clears the recorded buffer and redraws an empty grid.
    ''' Exceptions are shown in a message box and not rethrown.
    ''' </summary>
    Public Sub ClearGraph()
        Try
            wGridX = 0
            fGridYPos = 0
            fXNew = 0
            fXOld = 0

            bGraphInit = True
            bValueInit = True
            bMouseInit = True
            bGraphOverFlow = False
            bFormResize = True

            HScrollGraph.Value = 0
            HScrollGraph.Enabled = False
            HScrollGraph.Visible = False
            picHScrollGraph.Visible = False
            picVerticalHair.Visible = False
            picHorizontalHair.Visible = False
            bShowEvents = False
            InitEventsScroll(True)

            For i As Short = 0 To wMaxGraph - 1
                ' Slots with lNumber 0 are unused and keep their old range.
                If sGraph(i).lNumber <> 0 Then
                    ' Min and max both collapse to the current live value, so the Y range rebuilds
                    ' from new samples.
                    sGraph(i).fMinValue = Kommunikation.sParams(sGraph(i).lParIndex).fValue
                    sGraph(i).fMaxValue = Kommunikation.sParams(sGraph(i).lParIndex).fValue
                End If
            Next

            ' The surface is cleared before PaintGrid so the grid is drawn onto a blank image.
            picGraph2.Graphics.Clear(picGraph2.BackColor)

            ClearMemoryBuffer()
            PaintGrid()
            picScalaY.Refresh()

            ' When online and not already running, a start request is flagged for another handler
            ' to act on.
            If Kommunikation.bOnline And Not bGrafikStart Then
                bCmdStartStop = True
            End If
            bRecorderDataShow = False
            ' Acknowledges the clear request so it is not processed twice.
            bCmdClear = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub ClearMemoryBuffer()
        Try
            fSaveTime = 0
            ' -1 marks an empty save buffer, the same value GraphInit sets.
            lAktSavePos = -1
            bSavePosOverflow = False
            sSavePos.Clear()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Expects sGraph to hold at least twenty entries; a shorter array raises an exception that is
    ''' only shown in a message box. Most flags end False, but bValueInit, bGrid, bHighSpeed,
    ''' bSavePosInit and bMouseInit start True.
    ''' </summary>
    Public Sub GraphInit()
        Try
            sSavePos.Clear()

            ' ToOle turns the bright colors into the same integer color layout that the hex
            ' literals below use.
            sGraph(0).lColor = ColorTranslator.ToOle(kBrightColor0)
            sGraph(1).lColor = ColorTranslator.ToOle(kBrightColor1)
            sGraph(2).lColor = ColorTranslator.ToOle(kBrightColor2)
            sGraph(3).lColor = &H8000                   'dunkelgrün
            sGraph(4).lColor = &HFFFF                   'gelb
            sGraph(5).lColor = &H800040                 'violett
            sGraph(6).lColor = &HFF00                   'grün
            sGraph(7).lColor = &HFFFF00                 'cyan
            sGraph(8).lColor = &HFF00FF                 'Lila
            sGraph(9).lColor = &H80FF                   'orange
            sGraph(10).lColor = &H800080                'violett

            sGraph(11).lColor = &HC0                    'dunkelrot
            sGraph(12).lColor = &H4C5EC8                'ocker
            sGraph(13).lColor = &HC382
            sGraph(14).lColor = &H989108                'mint
            sGraph(15).lColor = &H7B4F8
            sGraph(16).lColor = &H2453                  'braun
            sGraph(17).lColor = &H8080
            sGraph(18).lColor = &HFF00DC                'rosa
            sGraph(19).lColor = &HFD7974

            'PRINT COLORS
            sGraph(0).lPrintColor = ColorTranslator.ToOle(kPrintColor0)
            ' The print palette reuses several display colors in other slots, e.g. slot 18's
            ' display color becomes slot 11's print color.
            sGraph(1).lPrintColor = ColorTranslator.ToOle(kPrintColor1)
            sGraph(2).lPrintColor = ColorTranslator.ToOle(kPrintColor2)
            sGraph(3).lPrintColor = ColorTranslator.ToOle(kPrintColor3)
            sGraph(4).lPrintColor = ColorTranslator.ToOle(kPrintColor4)
            sGraph(5).lPrintColor = ColorTranslator.ToOle(kPrintColor5)
            sGraph(6).lPrintColor = ColorTranslator.ToOle(Color.Gray)
            sGraph(7).lPrintColor = ColorTranslator.ToOle(kPrintColor7)
            sGraph(8).lPrintColor = kDarkEndLineColor
            sGraph(9).lPrintColor = &H80FF                   'orange
            sGraph(10).lPrintColor = &H800080                'violett
            sGraph(11).lPrintColor = &HFF00DC
            sGraph(12).lPrintColor = &HFD7974
            sGraph(13).lPrintColor = &H989108
            sGraph(14).lPrintColor = &H4C5EC8
            sGraph(15).lPrintColor = &HC382
            sGraph(16).lPrintColor = &HC0
            sGraph(17).lPrintColor = &H2453                  'braun
            sGraph(18).lPrintColor = &H8080
            sGraph(19).lPrintColor = &H800040

            bSetInit = False
            bLoadInit = False
            bGraphEnd = False
            bValueInit = True
            bGrid = True
            bHighSpeed = True
            bPicZoomActive = False
            bGraphInit = False
            bNewNumber = False
            bNewNumber2 = False
            bFormResize = False
            bGrafikStart = False
            bCmdClear = False
            bCmdStartStop = False
            bGraphOverFlow = False
            bMessRelativ = False
            bSet2Started = False
            bPicGraphPaint = False
            bPicPaint = False
            bSavePosInit = True
            bSavePosOv = False
            bSavePosOverflow = False
            bPrintGraph = False
            bCmdOptions = False
            bRecorderDataShow = False
            bTriggered = False
            bCheckScroll = False
            bRecDragDrop = False
            bMouseInit = True
            bEcuTestRecordGraphT = False
            bEcuTestSaveRecordGraphT = False

            bFontChange = False
            bSizerChange = False
            fMTimer = 0
            fPaintTimer = 0
            fValueTimer = 0
            lAnzahlAutoScale = 0
            lAktSavePos = -1
            fSaveTime = 0
            fPaintTimeOffset = 0
            fXNew = 0
            fXOld = 0
            ' Copies the current system name from sProperties so the form keeps its own value.
            sMySystemName = sProperties.sSystemName
            hLockClient = 0

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
