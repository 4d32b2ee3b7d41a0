' Sets up the cursors and bands of two LightningChart controls, lnChartRange and lnChartMain, lays
' out their Y axes, and turns main-chart cursor positions into track-point results for plotted
' series. InitLnChartRangeSelector adds the range chart's cursors in a fixed order. Their
' positions in LineSeriesCursors (0 position, 1 left, 2 right, 3 range limit, 4 time) are the
' indices the PositionChanged handlers attach by. InitLnChartYRanges applies one axis layout to
' both charts from the form's sGraph array, lParamsCount and binary-mode state. The track-point
' functions read a main-chart cursor's X value and pass it to GetSeriesTrackPoint, which solves
' the series there and reports pixel coordinates only when the value lies inside its Y axis.
Imports LightningChartLib.WinForms.Charting.Views
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "LN CHART - Cursor Series"

    ' ----------------------------------------------------------------------------------
    ' Initialize RangeChart
    ' ----------------------------------------------------------------------------------
    Private Sub InitLnChartRangeSelector()
        ' ----------------------------------------------------------------------------------
        lnChartRange.BeginUpdate()

        ' Add cursor line
        Dim newCursorPosition As New Views.ViewXY.LineSeriesCursor(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0)) With {
            .Visible = True
        }
        ' Position cursor: one pixel wide with the given dash pattern, and no user interaction, so
        ' only code can move it.
        newCursorPosition.LineStyle.Width = 1
        newCursorPosition.LineStyle.Pattern = CType(252645135, LinePattern)
        newCursorPosition.Style = CType(0, CursorStyle)
        newCursorPosition.AllowUserInteraction = False

        ' Added first, so it is cursor 0; the order of the Add calls below also fixes indices 1
        ' and 2, which the AddHandler lines depend on.
        lnChartRange.ViewXY.LineSeriesCursors.Add(newCursorPosition)


        'Hide position marker band
        ' Add cursor band, library will take care of merging the cursors areas, to form a band
        Dim rangeCursorMainBand As New Band(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0), lnChartRange.ViewXY.YAxes(0)) With {
                .BorderWidth = 0,
                .Behind = True,
                .Binding = AxisBinding.XAxis
                }
        ' The band is solid-filled, untitled, never highlighted and hidden; Behind draws it under
        ' the series.
        rangeCursorMainBand.Fill.GradientFill = GradientFill.Solid
        rangeCursorMainBand.Title.Visible = False

        rangeCursorMainBand.Highlight = Highlight.None
        rangeCursorMainBand.Visible = False

        lnChartRange.ViewXY.Bands.Add(rangeCursorMainBand)

        'Main line cursor - overlaps band cursor
        ' Add cursor selection area
        Dim rangeCursorLeft As New Views.ViewXY.LineSeriesCursor(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0)) With {
            .Visible = True,
            .Style = CType(0, CursorStyle)
        }
        rangeCursorLeft.LineStyle.Width = 2

        ' A zero-size track point leaves only the vertical line, with no marker where the cursor
        ' crosses a series.
        rangeCursorLeft.TrackPoint.Width = 0
        rangeCursorLeft.TrackPoint.Height = 0
        rangeCursorLeft.TrackPoint.GradientFill = CType(0, GradientFillPoint)
        rangeCursorLeft.TrackPoint.LinearGradientDirection = CType(0, Direction)
        ' The starting selection runs from X 10 to X 20. Both values are set before the handlers
        ' are attached, so these assignments do not raise the handlers.
        rangeCursorLeft.ValueAtXAxis = 10

        lnChartRange.ViewXY.LineSeriesCursors.Add(rangeCursorLeft)

        ' Add cursor selection area
        Dim rangeCursorRight As New Views.ViewXY.LineSeriesCursor(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0)) With {
            .Visible = True,
            .Style = CType(0, CursorStyle)
        }
        rangeCursorRight.LineStyle.Width = 2

        rangeCursorRight.TrackPoint.Width = 0
        rangeCursorRight.TrackPoint.Height = 0
        rangeCursorRight.TrackPoint.GradientFill = CType(0, GradientFillPoint)
        rangeCursorRight.TrackPoint.LinearGradientDirection = CType(0, Direction)
        rangeCursorRight.ValueAtXAxis = 20

        ' The right cursor becomes index 2, matching the handler wiring below.
        lnChartRange.ViewXY.LineSeriesCursors.Add(rangeCursorRight)

        ' Add cursor left limit
        AddHandler lnChartRange.ViewXY.LineSeriesCursors(1).PositionChanged, AddressOf lnChartRange_RangeCursorLeftPositionChanged

        ' Add cursor right limit
        AddHandler lnChartRange.ViewXY.LineSeriesCursors(2).PositionChanged, AddressOf lnchartRange_RangeCursorRightPositionChanged

        ' Add cursor Range
        Dim rangeCursorRangeLimit As New Views.ViewXY.LineSeriesCursor(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0)) With {
            .Visible = False,
            .Style = CType(0, CursorStyle)
        }
        rangeCursorRangeLimit.LineStyle.Width = 2
        ' Range-limit cursor, index 3: hidden, drawn like the selection cursors, and not
        ' draggable.
        rangeCursorRangeLimit.AllowUserInteraction = False

        rangeCursorRangeLimit.TrackPoint.Width = 0
        rangeCursorRangeLimit.TrackPoint.Height = 0
        rangeCursorRangeLimit.TrackPoint.GradientFill = CType(0, GradientFillPoint)
        rangeCursorRangeLimit.TrackPoint.LinearGradientDirection = CType(0, Direction)

        lnChartRange.ViewXY.LineSeriesCursors.Add(rangeCursorRangeLimit)

        ' Add cursor Time except for frame type 54
        If Tag <> CShort(54) Then
            ' A fifth cursor (index 4) exists only when Tag is not 54, so the cursor count on this
            ' chart depends on Tag.
            Dim rangeCursorTime As New Views.ViewXY.LineSeriesCursor(lnChartRange.ViewXY, lnChartRange.ViewXY.XAxes(0)) With {
                .Visible = False,
                .Style = CType(0, CursorStyle)
            }
            rangeCursorTime.LineStyle.Width = 3
            rangeCursorTime.LineStyle.Pattern = CType(-1, Integer)
            rangeCursorTime.LineStyle.Width = 1.5
            rangeCursorTime.LineStyle.Color = Color.White

            ' The time cursor starts hidden.
            lnChartRange.ViewXY.LineSeriesCursors.Add(rangeCursorTime)
        End If
        ' Closing the update batch lets the range chart apply all the cursor and band changes
        ' together.
        lnChartRange.EndUpdate()

        ' ----------------------------------------------------------------------------------
        ' Initialize MainChart
        ' ----------------------------------------------------------------------------------
        lnChartMain.BeginUpdate()

        ' Copy the "Band" series from the rangeChart
        Dim iBand As New Band(lnChartMain.ViewXY, lnChartMain.ViewXY.XAxes(0), lnChartMain.ViewXY.YAxes(0)) With {
            .BorderWidth = 0,
            .Behind = True,
            .Binding = AxisBinding.XAxis
        }
        ' The main-chart band matches the range band's fill, but it shows a right-aligned title
        ' that the user cannot interact with.
        iBand.Fill.GradientFill = GradientFill.Solid
        iBand.Title.Visible = True
        iBand.Title.HorizontalAlign = AlignmentHorizontal.Right
        iBand.Title.AllowUserInteraction = False

        iBand.Highlight = Highlight.None
        iBand.Visible = False

        ' The band is clipped to its Y stack segment and cannot be moved or resized by the user,
        ' so only code sets its extent; it also starts hidden.
        iBand.LimitYToStackSegment = True
        iBand.AllowMoveByUser = False
        iBand.AllowResizeByUser = False

        lnChartMain.ViewXY.Bands.Add(iBand)

        lnChartMain.EndUpdate()

    End Sub

#End Region

#Region "LN CHART - Y Axis Scale and Range Management"

    ' ----------------------------------------------------------------------------------
    ' LN Chart - Scale ranges for defferent event and addapt the main chart position
    ' ----------------------------------------------------------------------------------
    Private Sub InitLnChartYRanges()

        ' -------------------------------------------------- Init main chart
        lnChartMain.BeginUpdate()
        ' Both charts stay in update mode while their axes are reset, then each is ended once.
        lnChartRange.BeginUpdate()

        InitLnChartYRanges(lnChartMain)
        InitLnChartYRanges(lnChartRange)

        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    ''' <summary>
    ''' Lays out each Y axis lIdx of the given chart. Binary curves in binary mode go to segment 1
    ''' and are stacked; all others go to segment 0 with their configured min/max. Graphs with
    ''' lNumber 0 or less are skipped unless Tag is 54, and their axes keep whatever range they had.
    ''' </summary>
    Private Sub InitLnChartYRanges(ByRef ChartName As LightningChart)
        Dim ltmpVisibleCurveCount As Integer = 0

        For lIdx As Integer = 0 To lParamsCount - 1
            ' only if defined or less in default graph
            If Tag = CShort(54) OrElse sGraph(lIdx).lNumber > 0 Then
                ' Binary stacking applies only when binary chart mode is on and the graph is
                ' flagged binary; otherwise even a binary graph gets the normal range.
                If (bBinaryChartMode) AndAlso sGraph(lIdx).bIsBinary Then

                    ' This is a binary Value
                    ChartName.ViewXY.YAxes(lIdx).SegmentIndex = 1
                    ' Zooming is turned off so user zoom cannot disturb the stacked layout
                    ' computed below.
                    ChartName.ViewXY.YAxes(lIdx).ZoomingEnabled = False

                    If sGraph(lIdx).bVisible Then
                        ' just relative binary view
                        ChartName.ViewXY.YAxes(lIdx).SetRange(-2 * ltmpVisibleCurveCount - 1 + 0.5,
                                                              2 * (lBinaryVisibleCurveCount - ltmpVisibleCurveCount) - 0.5)
                        ' Only visible binary curves advance the stacking slot; hidden ones keep
                        ' segment 1 but get no new range.
                        ltmpVisibleCurveCount = ltmpVisibleCurveCount + 1
                    End If
                Else
                    ' This value is not binary
                    ChartName.ViewXY.YAxes(lIdx).SegmentIndex = 0
                    ' Non-binary axes use segment 0, allow zooming, and take fGraphMin..fGraphMax
                    ' from the graph definition.
                    ChartName.ViewXY.YAxes(lIdx).ZoomingEnabled = True
                    ChartName.ViewXY.YAxes(lIdx).SetRange(sGraph(lIdx).fGraphMin, sGraph(lIdx).fGraphMax)
                End If
            End If

        Next lIdx
    End Sub

#End Region

#Region "LN CHART - Cursor Marker"

    ' ----------------------------------------------------------------------------------
    ' Get the absolute Value of the Data - this add  markers on X UPPER cursor and show
    ' Actual data Values next to cursors
    ' ----------------------------------------------------------------------------------
    Private Function GetSeriesTrackPointCursor(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?

        ' Default result, replaced by the solve result when a series is given.
        Dim trackPoint As New LineSeriesCoordinateSolveResult()

        If series IsNot Nothing Then
            ' Absolute value: solved at main-chart cursor 0. The series' AssignYAxisIndex is used
            ' as the series index as well.
            trackPoint = GetSeriesTrackPoint(TryCast(series, PointLineSeries).AssignYAxisIndex,
                                             lnChartMain.ViewXY.LineSeriesCursors(0).ValueAtXAxis)

        Else
            ' A null series yields a non-OK status instead of a solve.
            trackPoint.SolveStatus = LineSeriesSolveStatus.SourceSeriesNotSet
        End If

        ' Wrapped as a nullable result.
        Return CType(trackPoint, LineSeriesCoordinateSolveResult?)
    End Function

    ' ----------------------------------------------------------------------------------
    ' Get the Relative Value of the Data - this add markers on X LOWER cursor and show
    ' relative data Values next to cursors
    ' ----------------------------------------------------------------------------------
    Private Function GetSeriesTrackPointRelative(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Dim trackPoint As New LineSeriesCoordinateSolveResult()

        If series IsNot Nothing Then
            ' Relative value: same as the absolute version but read at main-chart cursor 1.
            trackPoint = GetSeriesTrackPoint(TryCast(series, PointLineSeries).AssignYAxisIndex,
                                             lnChartMain.ViewXY.LineSeriesCursors(1).ValueAtXAxis)

        Else
            trackPoint.SolveStatus = LineSeriesSolveStatus.SourceSeriesNotSet
        End If

        Return CType(trackPoint, LineSeriesCoordinateSolveResult?)
    End Function

    ' ----------------------------------------------------------------------------------
    ' Get Trackpoint related to one data Value - add trackpoint and absolute cursor on
    ' data Values ALL cursors for SERIES 0 to 9
    ' in fact define which cursors index is used for drawing cursors and are used for labels displayed
    ' ----------------------------------------------------------------------------------
    Private Function GetSeriesTrackPointDataIndicator0(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        ' Wrappers 0 to 9 each fix one indicator number in a one-argument form; indicator n reads
        ' cursor 2 + n, so indicator 3 uses cursor 5.
        Return GetSeriesTrackPointDataIndicator(series, 0)
    End Function

    Private Function GetSeriesTrackPointDataIndicator1(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 1)

    End Function

    Private Function GetSeriesTrackPointDataIndicator2(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 2)
    End Function

    Private Function GetSeriesTrackPointDataIndicator3(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 3)
    End Function

    Private Function GetSeriesTrackPointDataIndicator4(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 4)
    End Function

    Private Function GetSeriesTrackPointDataIndicator5(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 5)
    End Function

    Private Function GetSeriesTrackPointDataIndicator6(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 6)
    End Function

    Private Function GetSeriesTrackPointDataIndicator7(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 7)
    End Function

    Private Function GetSeriesTrackPointDataIndicator8(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 8)
    End Function

    Private Function GetSeriesTrackPointDataIndicator9(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable) As LineSeriesCoordinateSolveResult?
        Return GetSeriesTrackPointDataIndicator(series, 9)
    End Function

    Private Function GetSeriesTrackPointDataIndicator(series As Global.LightningChartLib.WinForms.Charting.SeriesXY.ITrackable, lCursorIndex As Integer) As LineSeriesCoordinateSolveResult?
        Dim trackPoint As New LineSeriesCoordinateSolveResult()

        If series IsNot Nothing Then
            ' Indicator cursors start after main-chart cursors 0 and 1, hence the offset of 2.
            trackPoint = GetSeriesTrackPoint(TryCast(series, PointLineSeries).AssignYAxisIndex, lnChartMain.ViewXY.LineSeriesCursors(2 + lCursorIndex).ValueAtXAxis)
        Else
            trackPoint.SolveStatus = LineSeriesSolveStatus.SourceSeriesNotSet
        End If

        Return CType(trackPoint, LineSeriesCoordinateSolveResult?)
    End Function

    ''' <summary>
    ''' Solves series lSeriesIndex at fXValue and converts the hit to pixel coordinates, using Y
    ''' axis lSeriesIndex for both the range check and the conversion.
    ''' </summary>
    Private Function GetSeriesTrackPoint(lSeriesIndex As Integer, fXValue As Double) As LineSeriesCoordinateSolveResult
        Dim trackPoint As New LineSeriesCoordinateSolveResult()

        ' Starts non-OK, so every path that does not reach the end of the inner block returns a
        ' non-OK status.
        trackPoint.SolveStatus = LineSeriesSolveStatus.SourceSeriesNotSet
        ' This indexes PointLineSeries and YAxes with the same number, which assumes series i is
        ' plotted on axis i.
        Dim result As LineSeriesValueSolveResult = lnChartMain.ViewXY.PointLineSeries(lSeriesIndex).SolveYValueAtXValue(fXValue)
        If ((result.SolveStatus = CType(LineSeriesSolveStatus.OK,
                            Integer))) Then
            ' Uses the midpoint of the Y span solved at that X; YMin 2 and YMax 4 give 3.
            Dim mYvalue As Double = (result.YMax + result.YMin) / 2
            ' Values outside the axis's current min/max leave the status non-OK, so nothing
            ' off-scale is reported.
            If ((mYvalue >= (lnChartMain.ViewXY.YAxes(lSeriesIndex).Minimum) AndAlso (mYvalue <= lnChartMain.ViewXY.YAxes(lSeriesIndex).Maximum))) Then
                ' X and Y are converted to screen coordinates; CoordTop equals CoordBottom,
                ' describing a single point.
                trackPoint.NearestX = lnChartMain.ViewXY.XAxes(0).ValueToCoord(fXValue,
                                                 False)
                trackPoint.CoordBottom = lnChartMain.ViewXY.YAxes(lSeriesIndex).ValueToCoord(mYvalue,
                                                   False)
                trackPoint.CoordTop = trackPoint.CoordBottom
                ' Reported as one point starting at index 0, whatever data point was actually
                ' nearest.
                trackPoint.MinIndex = 0
                trackPoint.PointCount = 1
                trackPoint.SolveStatus = LineSeriesSolveStatus.OK
            End If
        End If
        Return trackPoint
    End Function

#End Region
End Class
