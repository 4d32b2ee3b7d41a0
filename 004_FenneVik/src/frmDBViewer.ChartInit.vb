Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Charting.SeriesXY

Partial Friend Class frmDBViewer
    Inherits Form

#Region "Init Lightning Chart"

    ''' <summary>
    ''' Applies the base configuration shared by the main, range and print charts, varying it by
    ''' chart name and by the form's Tag. Tag 54 marks report rendering, which gets no
    ''' anti-aliasing, no auto Y-fit and no sweep gap. The BeginUpdate/EndUpdate pair batches all
    ''' changes into one redraw.
    ''' </summary>
    Private Sub InitLnChart(ByRef ChartName As LightningChart)

        ChartName.BeginUpdate()

        ' Titles and Background
        ChartName.Title.Visible = False
        ' Clearing here removes earlier cursors and lines, so the index-based lookups made by the
        ' later init methods start from a known empty state.
        ChartName.ViewXY.LineSeriesCursors.Clear()
        ChartName.ViewXY.ConstantLines.Clear()
        If Tag = 54S Then
            'report
            ChartName.RenderOptions.AntiAliasLevel = 0
        Else
            'normal graphic
            ChartName.RenderOptions.AntiAliasLevel = 4 'Performanc: 0 is better but worse lines
        End If
        ChartName.RenderOptions.FontsQuality = FontsRenderingQuality.HighQuality
        ChartName.RenderOptions.LineAAType2D = LineAntiAliasingType.MonitorOptimized
        ' Border
        ChartName.ViewXY.Border.Visible = False
        ' Legend Box
        ChartName.ViewXY.LegendBoxes.Clear()
        ' Background
        ChartName.Background.GradientFill = GradientFill.Solid

        ' Mouse cusor and Ctrl interactive zoom-pan
        ChartName.Options.AllowInternalCursorChange = True
        ' The mouse cursor is left untouched while a report is being rendered.
        If Not bRenderReport Then ChartName.Cursor = MouseCursors.Default
        ChartName.ViewXY.ZoomPanOptions.AxisWheelAction = AxisWheelAction.AllAxes 'enables wheel for all axes
        ' The overview chart named lnChartRange is made passive: no wheel zoom and no drag
        ' panning.
        If ChartName.Name = "lnChartRange" Then
            ChartName.ViewXY.ZoomPanOptions.WheelZooming = WheelZooming.None 'disables zooming in the overview-chart using the wheel
            ChartName.ViewXY.ZoomPanOptions.DevicePrimaryButtonAction = UserInteractiveDeviceButtonAction.None 'disables click-n-drag panning in the overview-chart
        Else
            ChartName.ViewXY.ZoomPanOptions.WheelZooming = WheelZooming.DefaultWheel 'enables focused zooming with mouse wheel
            ChartName.ViewXY.ZoomPanOptions.DevicePrimaryButtonAction = UserInteractiveDeviceButtonAction.Pan 'enables the click-n-drag panning back on chartArea1
            ChartName.ViewXY.ZoomPanOptions.RectangleZoomUnitsLinkYAxes = False 'rectangle zoom for Y-axes is disabled for better UI guidance
            ChartName.ViewXY.ZoomPanOptions.RightToLeftZoomAction = RightToLeftZoomActionXY.ZoomOutWithSelectionBox
            'auto fit is disabled for report, since report doesn't contain progress bar and thus it is hard to determine the point of completion
            If Tag <> 54S Then
                ChartName.ViewXY.ZoomPanOptions.AutoYFit.Enabled = True
                ChartName.ViewXY.ZoomPanOptions.AutoYFit.TargetAllYAxes = False 'limits auto-fitting to current Y-axis only
                ChartName.ViewXY.ZoomPanOptions.AutoYFit.UpdateInterval = 2000 'Optimization for high amount of data. Max 17fps
            End If
        End If
        ' Right and middle mouse buttons do nothing on every chart.
        ChartName.ViewXY.ZoomPanOptions.DeviceSecondaryButtonAction = UserInteractiveDeviceButtonAction.None
        ChartName.ViewXY.ZoomPanOptions.DeviceTertiaryButtonAction = UserInteractiveDeviceButtonAction.None

        ' X Axes
        Dim axisX1 As New AxisX(ChartName.ViewXY)
        ' The axis is hidden at creation, but its labels are switched back on further down through
        ' XAxes(0).
        axisX1.Visible = False
        axisX1.LabelsVisible = False
        axisX1.Title.Visible = False
        axisX1.Units.Visible = False
        ChartName.ViewXY.XAxes.Add(axisX1)
        'Set AxisX parameter
        If bRealDateOrTimeBase = True Then
            Dim dt As New DateTime(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, 0)
            ChartName.ViewXY.XAxes(0).SetRange(dt.ToOADate * 86400,
                                    dt.AddSeconds(10).ToOADate * 86400) ' creating the chart with a 0 range was making the X labels unreadable

            ' In real-time mode one X unit is one second, so one day equals 1/86400 of a unit.
            ' Otherwise a plain base of 1 and a 0 to 10 range are used.
            fTimeBaseMin = 1.0# / 86400.0#
        Else
            fTimeBaseMin = 1
            ChartName.ViewXY.XAxes(0).SetRange(0, 10)
        End If
        ' On the overview chart the X axis ignores user zoom and pan, so its range changes only
        ' from code.
        If ChartName.Name = "lnChartRange" Then
            ChartName.ViewXY.XAxes(0).ZoomingEnabled = False ' Disable zoom
            ChartName.ViewXY.XAxes(0).PanningEnabled = False ' Disable pan. For panning one can use keys. Shift, Alt or Ctrl.
            ChartName.ViewXY.XAxes(0).AllowUserInteraction = False
        Else
            ChartName.ViewXY.XAxes(0).ZoomingEnabled = True
            ChartName.ViewXY.XAxes(0).PanningEnabled = True
            ChartName.ViewXY.XAxes(0).AllowUserInteraction = True
        End If
        ' Zero-size scale nibs leave just the axis line and labels.
        ChartName.ViewXY.XAxes(0).ScaleNibs.Size.Width = 0
        ChartName.ViewXY.XAxes(0).ScaleNibs.Size.Height = 0

        ChartName.ViewXY.XAxes(0).EndPointLabelsVisible = True
        ChartName.ViewXY.XAxes(0).MajorGrid.Pattern = 1431655765 ' ...-..-...-..-...-..-...
        ChartName.ViewXY.XAxes(0).ScrollMode = XAxisScrollMode.None
        ChartName.ViewXY.XAxes(0).LabelsPosition = Alignment.Negative
        ChartName.ViewXY.XAxes(0).LabelsVisible = True
        ChartName.ViewXY.XAxes(0).PreferEndPointLabelsOverNearbyMajorTick = True
        If Tag <> 54S Then  ' Clear space between Pens on Axes (axis sweep gap) for better readability
            ChartName.ViewXY.XAxes(0).SweepingGap = 2
        End If

        ' Only the main chart gets the zoom synchronisation handlers. When Tag is 5, BeforeZooming
        ' is attached but RangeChanged is not.
        If ChartName.Name = "lnChartMain" Then

            'ZoomSync: Add handler for before zooming, perform zoom value transormation there.
            AddHandler ChartName.ViewXY.BeforeZooming, AddressOf lnChartMain_BeforeZooming
            If Tag <> 5S Then
                'ZoomSync: Add handler for SetRange, perform reverse zoom value transormation and call GUI update here.
                AddHandler ChartName.ViewXY.XAxes(0).RangeChanged, AddressOf lnChartMain_XRangeChangedEventHandler
            End If
        End If
        ' EndUpdate closes the BeginUpdate at the top of this method and triggers one refresh.
        ChartName.EndUpdate()
    End Sub

    Private Sub InitLnChartCursor()
        Dim CursorMain, CursorRelative As LineSeriesCursor
        Dim SpitterBinarySeparator As ConstantLine
        Dim AnnotationCursor As AnnotationXY
        lnChartMain.BeginUpdate()
        lnChartMain.Cursor = MouseCursors.Default
        ' Add Main Cusor
        CursorMain = New LineSeriesCursor(lnChartMain.ViewXY, lnChartMain.ViewXY.XAxes(0))
        CursorMain.Visible = True
        CursorMain.Style = CursorStyle.Line
        CursorMain.LineStyle.Width = 1
        CursorMain.LineStyle.Pattern = 252645135 ' "....----....----....----....----"
        ' The main cursor cannot be dragged by the user, so its position is set only from code.
        CursorMain.AllowUserInteraction = False

        With CursorMain.TrackPoint
            .Shape = LightningChartLib.WinForms.Charting.Shape.TriangleUp
            .Width = 10
            .Height = 10
            .GradientFill = GradientFillPoint.Solid
            .LinearGradientDirection = Direction.RightToLeft
        End With
        lnChartMain.ViewXY.LineSeriesCursors.Add(CursorMain)
        ' The form's own delegates decide which series the cursor tracks and compute the Y value
        ' shown at its track point.
        lnChartMain.ViewXY.LineSeriesCursors(0).TrackLineSeries = AddressOf IsSeriesTrackable
        lnChartMain.ViewXY.LineSeriesCursors(0).SolveYValue = AddressOf GetSeriesTrackPointCursor

        'Add Cusor Spitter
        SpitterBinarySeparator = New ConstantLine(lnChartMain.ViewXY, lnChartMain.ViewXY.XAxes(0),
                                              lnChartMain.ViewXY.YAxes(0))
        SpitterBinarySeparator.Visible = True
        SpitterBinarySeparator.LineStyle.Width = 1
        SpitterBinarySeparator.LineStyle.Pattern = 252645135 '  "....----....----....----....----"
        SpitterBinarySeparator.AllowUserInteraction = False

        lnChartMain.ViewXY.ConstantLines.Add(SpitterBinarySeparator)

        ' Add Relative Cusor
        CursorRelative = New LineSeriesCursor(lnChartMain.ViewXY, lnChartMain.ViewXY.XAxes(0))
        ' The relative cursor starts hidden. Its wider line and larger track point set it apart
        ' from the main cursor.
        CursorRelative.Visible = False
        CursorRelative.Style = CursorStyle.Line
        CursorRelative.LineStyle.Width = 3
        With CursorRelative.TrackPoint
            .BodyThickness = 2
            .Shape = LightningChartLib.WinForms.Charting.Shape.TriangleUp
            .Width = 15
            .Height = 15
            .GradientFill = GradientFillPoint.Solid
        End With

        lnChartMain.ViewXY.LineSeriesCursors.Add(CursorRelative)

        ' Uses index 1 because this cursor was added second. The position handler and a separate Y
        ' solver give it behaviour distinct from the main cursor.
        AddHandler lnChartMain.ViewXY.LineSeriesCursors(1).PositionChanged, AddressOf lnChartMain_RelativeCursorPositionChanged
        lnChartMain.ViewXY.LineSeriesCursors(1).TrackLineSeries = AddressOf IsSeriesTrackable
        lnChartMain.ViewXY.LineSeriesCursors(1).SolveYValue = AddressOf GetSeriesTrackPointRelative


        ' Holds the cursor readout text. It starts hidden and is placed in ratio coordinates, so
        ' an anchor of 0.5 and 0.1 stays at the same relative spot in the graph whatever the axis
        ' ranges are.
        AnnotationCursor = New AnnotationXY(lnChartMain.ViewXY, lnChartMain.ViewXY.XAxes(0),
                                  lnChartMain.ViewXY.YAxes(0))
        With AnnotationCursor
            .AllowUserInteraction = False
            'Define annotation as rectangular annotation
            .Style = AnnotationStyle.Rectangle
            .LocationCoordinateSystem = CoordinateSystem.Ratio
            .Anchor.X = 0.5
            .Anchor.Y = 0.1
            'Allow the annotation to flow outside the charting area
            .ClipInsideGraph = False
            .RenderBehindAxes = False
            .KeepVisible = False

            ' AutoSize makes the box follow the text length, with 5 pixels of padding.
            .Sizing = AnnotationXYSizing.AutoSize
            .AutoSizePadding = 5
            .BorderVisible = False
            .Shadow.Visible = False
            .Visible = False
            .TextStyle.MultiLineTextHorizontalAlign = AlignmentHorizontal.Right
        End With
        lnChartMain.ViewXY.Annotations.Add(AnnotationCursor)
        lnChartMain.EndUpdate()
    End Sub

    ''' <summary>
    ''' Applies the same two-segment layout to the main and overview charts.
    ''' </summary>
    Private Sub InitLnChartSegments() 'Axes Arrangement

        InitLnChartSegments(lnChartMain)
        InitLnChartSegments(lnChartRange)

    End Sub

    ''' <summary>
    ''' Replaces any existing Y segments with two new ones. The first has height fChartHeightMain
    ''' and the second fChartHeightBinary. A splitter line that starts hidden is then added between
    ''' them.
    ''' </summary>
    Private Sub InitLnChartSegments(ByRef ChartName As LightningChart) 'Axes Arrangement
        ChartName.BeginUpdate()
        Dim YSegColoostAction As New YAxisSegment(ChartName.ViewXY.AxisLayout)
        Dim YSegBinary As New YAxisSegment(ChartName.ViewXY.AxisLayout)

        YSegColoostAction.Height = fChartHeightMain
        YSegBinary.Height = fChartHeightBinary
        ' Segments are cleared before adding, so repeated calls keep exactly two segments.
        ChartName.ViewXY.AxisLayout.Segments.Clear()
        ChartName.ViewXY.AxisLayout.Segments.Add(YSegColoostAction)
        ChartName.ViewXY.AxisLayout.Segments.Add(YSegBinary)

        If ChartName.Name = "lnChartMain" Then
            ChartName.ViewXY.AxisLayout.SegmentsGap = 7
        Else
            ChartName.ViewXY.AxisLayout.SegmentsGap = 4
        End If

        ' Add Lower boundary constant line
        Dim splitterLine As New LightningChartLib.WinForms.Charting.SeriesXY.ConstantLine(ChartName.ViewXY, ChartName.ViewXY.XAxes(0), ChartName.ViewXY.YAxes(0))
        If ChartName.Name = "lnChartRange" Then
            splitterLine.LineStyle.Width = 2
        Else
            splitterLine.LineStyle.Width = 5
        End If
        ' Kept out of auto-fit so the splitter's value never stretches the Y range.
        splitterLine.IncludeInAutoFit = False
        splitterLine.ShowInLegendBox = False
        splitterLine.Visible = False
        ' Only the main chart's splitter can be dragged. Its mouse and value handlers below are
        ' meant to keep the segments from overlapping.
        If ChartName.Name = "lnChartMain" Then
            splitterLine.AllowUserInteraction = True
            splitterLine.AllowMoveByUser = True
        Else
            splitterLine.AllowUserInteraction = False
            splitterLine.AllowMoveByUser = False
        End If

        ChartName.ViewXY.ConstantLines.Add(splitterLine)

        'Add event listener on splitterline to forbid segments from overlapping
        If ChartName.Name = "lnChartMain" Then
            AddHandler ChartName.ViewXY.ConstantLines(1).MouseDown, AddressOf lnChartMain_SpitterMouseDown
            AddHandler ChartName.ViewXY.ConstantLines(1).MouseUp, AddressOf lnChartMain_SpitterMouseUp
            AddHandler ChartName.ViewXY.ConstantLines(1).ValueChanged, AddressOf lnChartMain_ValueChanged
        End If
        ChartName.EndUpdate()
    End Sub

    ''' <summary>
    ''' Applies the current stacked or non-stacked layout to both interactive charts.
    ''' </summary>
    Private Sub SetChartSegmentation()
        SetChartSegmentation(lnChartMain)
        SetChartSegmentation(lnChartRange)

    End Sub
    ''' <summary>
    ''' Chooses the Stacked layout when binary mode is on and binary curves exist. This shows the
    ''' binary Y axis in its own segment together with the splitters. Otherwise the ZoomingStack
    ''' layout is used and they are hidden. For lnChartPrint at least one binary curve must also be
    ''' visible; for example, 3 binary curves with 0 visible give ZoomingStack on print only.
    ''' </summary>
    Private Sub SetChartSegmentation(ByRef ChartName As LightningChart)

        ChartName.BeginUpdate()
        If bBinaryChartMode AndAlso lBinaryCurveCount > 0 AndAlso (ChartName.Name <> "lnChartPrint" OrElse lBinaryVisibleCurveCount > 0) Then
            ChartName.ViewXY.AxisLayout.YAxesLayout = YAxesLayout.Stacked
            ' Both interactive charts' splitters are toggled here whichever chart is passed.
            ' Calling this once per chart therefore sets the same values twice, which does no
            ' harm. The print chart never changes them.
            If ChartName.Name <> "lnChartPrint" Then
                lnChartMain.ViewXY.ConstantLines(1).Visible = True
                lnChartRange.ViewXY.ConstantLines(0).Visible = True
            End If
            ' lBinaryAxisIndex must be a valid index into this chart's YAxes.
            ChartName.ViewXY.YAxes(lBinaryAxisIndex).Visible = True
        Else
            ChartName.ViewXY.AxisLayout.YAxesLayout = YAxesLayout.ZoomingStack
            If ChartName.Name <> "lnChartPrint" Then
                lnChartMain.ViewXY.ConstantLines(1).Visible = False
                lnChartRange.ViewXY.ConstantLines(0).Visible = False
            End If
            ChartName.ViewXY.YAxes(lBinaryAxisIndex).Visible = False 'Auto modified axis index for alternating segment 0 - 1

        End If

        ChartName.EndUpdate()
    End Sub

#End Region

End Class
