Imports FenneVik.PLC
Imports LightningChartLib
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.EventMarkers
Imports System.Runtime.InteropServices
Imports FenneVik.XYGraphics
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesBase
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Coord
Imports LightningChartLib.WinForms.Charting.Fills
Imports LightningChartLib.WinForms.Charting.Lines
Imports LightningChartLib.WinForms.Charting.Ticks
Imports C1.Win.C1FlexGrid

Partial Friend Class frmDBViewer
    Inherits Form

#Region "Declarations"

    'Graph related variables
    'Variables for Y-Axis DragAndZoom

#End Region


#Region "ChartMain"
    Private Sub lnChartMain_MouseMove(sender As Object, e As MouseEventArgs) Handles lnChartMain.MouseMove
        Dim bIsFlexGridHighlight As Boolean = False
        Dim fNewValue As Double
        Dim fNewYValue As Double

        ' This is reset on every move and set again further down only while a series is under the
        ' mouse, so a stale series is never kept for highlighting.
        lMouseOverSeriesNo = -1 'Set negative value to disable seriesFlexGridHighlighting

        If Not bMouseOverTrigger Then

            'MouseOver special entrance point: Legend -> hide CursorLines, set Visibilities to show range and overlay cursorline which replaces the chartCursor
            If bMouseOverAnnotation Or bIsMouseZoom Then
                With lnChartMain
                    .ViewXY.LineSeriesCursors(0).Visible = False
                    If bXYChartMode Then SetCursorCrossInvisible(0)
                    lnChartRange.ViewXY.LineSeriesCursors(0).Visible = False
                    .ViewXY.ConstantLines(0).Visible = False
                    .ViewXY.Annotations(0).Visible = False

                    ShowCursor(True)
                    .Options.AllowInternalCursorChange = True
                End With

                'MouseMove operation DragAndZoom
            ElseIf bDragSeries Then

                'Translation of X-Axis on DragAndZoom operation
                If bDragSeriesGrouping Then
                    Dim fMouseXValue As Double
                    Dim t As Double

                    'Calculate the mouse position on the x-Axis on each loop
                    lnChartMain.ViewXY.XAxes(0).CoordToValue(e.X, fMouseXValue, False, True) 'Mouse coordinates on x-Axis
                    ' fMouseXValue is read from XAxes(0), which this branch never changes, so t is
                    ' the total shift since mouse down. Example: axis 0 shows 10..20 and the drag
                    ' started at 15; with the mouse now at 12, t = 3 and XAxes(1) becomes 13..23.
                    t = fRelativeXOrigin - fMouseXValue
                    'Set the new range XValues depending on the Range (this means, that the range is shifted and not amplified)
                    lnChartMain.ViewXY.XAxes(1).SetRange(lnChartMain.ViewXY.XAxes(0).Minimum + t, lnChartMain.ViewXY.XAxes(0).Maximum + t)
                    lnChartRange.ViewXY.XAxes(1).SetRange(lnChartRange.ViewXY.XAxes(0).Minimum + t, lnChartRange.ViewXY.XAxes(0).Maximum + t)

                    'Translation Of Y-Axis on DragAndZoom-Grid
                Else
                    ' If the mouse Y cannot be converted, this move event changes nothing.
                    If lnChartMain.ViewXY.YAxes(lGridAxisIndex).CoordToValue(e.Y, fNewYValue, False) Then
                        Dim t As Double

                        With sGraph(lDragSeriesIndex)
                            'Calculate the absolute Y-Delta relative to the relative YOrigin to keep the initial Range and moveAmount per moveStep
                            t = .fGraphMax - .fGraphMin

                            If .bSeriesInverted Then
                                ' The offset is always taken from fDragSeriesGraphMinOrigin and
                                ' fDragSeriesOrigin, which stay fixed during the drag, so moves do
                                ' not add up between events. One unit on the grid axis moves the
                                ' range by a tenth of its span. Example: span 50, start min 0,
                                ' mouse from 6 down to 4 gives min = 0 + 2 * 50 / 10 = 10 and max
                                ' = 60. Inverted series move the other way.
                                .fGraphMin = fDragSeriesGraphMinOrigin - (fDragSeriesOrigin - fNewYValue) * t / 10
                            Else
                                .fGraphMin = fDragSeriesGraphMinOrigin + (fDragSeriesOrigin - fNewYValue) * t / 10
                            End If

                            ' Max is rebuilt from the new min and the saved span, so a drag only
                            ' shifts the range and never rescales it.
                            .fGraphMax = .fGraphMin + t
                            ' The main chart, the range chart and the grid row are updated
                            ' together, so all three show the same limits during the drag.
                            lnChartMain.ViewXY.YAxes(lDragSeriesIndex).SetRange(.fGraphMin, .fGraphMax)
                            lnChartRange.ViewXY.YAxes(lDragSeriesIndex).SetRange(.fGraphMin, .fGraphMax)
                            flxParams.Item(lDragSeriesFlexGridIndex, "Min") = GetGraphFormat(lDragSeriesIndex, .fGraphMin)
                            ' In offset mode the Max column holds the span (max - min) rather than
                            ' the upper limit.
                            If bMinOffsetOrMinMax Then
                                flxParams.Item(lDragSeriesFlexGridIndex, "Max") = GetGraphFormat(lDragSeriesIndex, .fGraphMax - .fGraphMin)
                            Else
                                flxParams.Item(lDragSeriesFlexGridIndex, "Max") = GetGraphFormat(lDragSeriesIndex, .fGraphMax)
                            End If
                            flxParams.Refresh()
                        End With
                    End If
                End If

                'Not bDragSeries: Drawing cursor line and annotations and showing value for every series by scanning over flexGrid and restoring all values and visibility
            Else
                'Only procced, if no drag & zoom on xAxis is ongoing
                If Not bDragXAxis Then
                    With lnChartMain
                        ' Every branch inside this With block runs through to EndUpdate further
                        ' down; adding an early exit would leave the chart in update mode.
                        .BeginUpdate()
                        '1. Hide both the cursorlines and annotations when mouse is over X-Axis or CLine_SL Visibiliy is hidden
                        '  Show both otherwise
                        '2. Set Visible = False and ChartCursor aboce constantline

                        If (Not bGrafikStart) AndAlso .ViewXY.XAxes(0).IsPositionOver(e.X, e.Y, False) Then
                            .ViewXY.LineSeriesCursors(0).Visible = False
                            If bXYChartMode Then SetCursorCrossInvisible(0)
                            lnChartRange.ViewXY.LineSeriesCursors(0).Visible = False
                            .ViewXY.ConstantLines(0).Visible = False
                            .ViewXY.Annotations(0).Visible = False

                            .Cursor = MouseCursors.NoMoveHoriz
                            ShowCursor(True)
                            ' Internal cursor changes are turned off so the chart does not replace
                            ' the NoMoveHoriz cursor set just above.
                            .Options.AllowInternalCursorChange = False

                        ElseIf bIsSpitterMouseDown Or .ViewXY.ConstantLines(1).IsPositionOver(e.X, e.Y, False) Then
                            .ViewXY.LineSeriesCursors(0).Visible = False
                            If bXYChartMode Then SetCursorCrossInvisible(0)
                            lnChartRange.ViewXY.LineSeriesCursors(0).Visible = False
                            .ViewXY.ConstantLines(0).Visible = False
                            .ViewXY.Annotations(0).Visible = False
                            ShowCursor(True)
                            .Options.AllowInternalCursorChange = True

                            'Mouse moves, but not on x-Axes nor over Annoations:
                        Else
                            'Test first, if mouseCursor is over any cursorLine. If yes, do not show any cursorline and legend, But i.e. draw circle around chartValue
                            Dim jj As Integer
                            ' The loop starts at 1 because cursor 0 is the one that follows the
                            ' mouse. A visible user cursor under the mouse takes priority over the
                            ' tracking cursor.
                            For jj = 1 To .ViewXY.LineSeriesCursors.Count - 1
                                If .ViewXY.LineSeriesCursors(jj).Visible AndAlso .ViewXY.LineSeriesCursors(jj).IsPositionOver(e.X, e.Y, False) Then
                                    bIsFlexGridHighlight = True
                                    Exit For
                                End If
                            Next

                            If bIsFlexGridHighlight Then
                                .ViewXY.LineSeriesCursors(0).Visible = False
                                If bXYChartMode Then SetCursorCrossInvisible(0)
                                lnChartRange.ViewXY.LineSeriesCursors(0).Visible = False
                                .ViewXY.ConstantLines(0).Visible = False
                                .ViewXY.Annotations(0).Visible = False
                                ShowCursor(True)
                                .Options.AllowInternalCursorChange = True
                                ' This keeps the Y pixel where the mouse hovered a user cursor
                                ' line.
                                fRelativeYOriginMousePos = e.Y

                                'No other cursorline is visible and mouse moves over chart: Here happens the bulk of action --> Entrance point for every mouse move routine
                            Else
                                ' While the annotation is already visible, the visibility and
                                ' cursor settings are left as they are and only the position and
                                ' values below are updated.
                                If Not .ViewXY.Annotations(0).Visible Then 'if annotations is already visible, the mouse has just been moved over annotations. If it's visible, just don't move and show cursor accordingly


                                    If Not bGrafikStart Then
                                        .ViewXY.LineSeriesCursors(0).Visible = True
                                        .ViewXY.ConstantLines(0).Visible = True
                                        .ViewXY.Annotations(0).Visible = True
                                        ' The range chart cursor is only shown for time charts. XY
                                        ' charts use the cross cursor instead.
                                        If Not bXYChartMode Then lnChartRange.ViewXY.LineSeriesCursors(0).Visible = True

                                        ShowCursor(False)
                                        .Options.AllowInternalCursorChange = False
                                    Else
                                        .Options.AllowInternalCursorChange = True
                                        .Cursor = MouseCursors.Default
                                        ShowCursor(True)
                                    End If
                                End If

                                'SerieRoutine. Is optional: If xAxis value is hidden, the cursorline stops. If bGraphicsStart is true, do not perform this action and just show annotation
                                If Not bGrafikStart Then
                                    If .ViewXY.XAxes(0).CoordToValue(e.X, fNewValue, False, True) Then
                                        'If the X-Value Is less than the range: prevent the CCursor For moving below o Set the Cursor To the minimum available Time Value
                                        If fNewValue <= .ViewXY.XAxes(0).Minimum Then
                                            fNewValue = .ViewXY.XAxes(0).Minimum
                                        End If

                                        'If the X-Value Is greater than the range: prevent the CCursor For moving above And Set it To the max Time Value
                                        If fNewValue >= .ViewXY.XAxes(0).Maximum Then
                                            fNewValue = .ViewXY.XAxes(0).Maximum
                                        End If

                                        .ViewXY.LineSeriesCursors(0).ValueAtXAxis = fNewValue 'Moving of cursor when Mouse moves beyond range
                                        If Not bXYChartMode Then lnChartRange.ViewXY.LineSeriesCursors(0).ValueAtXAxis = fNewValue

                                        ' The horizontal line follows the mouse in grid axis
                                        ' units. If the conversion fails, it keeps its previous
                                        ' value.
                                        If .ViewXY.YAxes(lGridAxisIndex).CoordToValue(e.Y, fNewYValue, False) Then
                                            .ViewXY.ConstantLines(0).Value = fNewYValue
                                        End If


                                        'Set the cursorValue of time or x-Axis annotation
                                        With .ViewXY.Annotations(0)
                                            'Care: When ForeColor is set with LabelDesigner, the value is copied to ForeColor AND TextColor. Change of foreColor will not result in changed User text
                                            .Visible = True
                                            If bXYChartMode Then
                                                'If there is a TimeDifferential: Draw delta to CCursor, Then show the absolute value - but it is a relative value.
                                                If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then
                                                    ' While cursor 1 is visible, the label shows the
                                                    ' distance from fRelativeXOrigin instead of the
                                                    ' absolute X value.
                                                    .Text = GetGraphFormat(lXAxisIndex, fNewValue - fRelativeXOrigin)
                                                Else
                                                    .Text = GetGraphFormat(lXAxisIndex, fNewValue)
                                                End If

                                                If sGraph(lXAxisIndex).sUnit <> "" Then .Text &= " " & sGraph(lXAxisIndex).sUnit
                                                ' The delta marker is added after the unit, so it
                                                ' ends up in front of the whole text.
                                                If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then .Text = "∆: " & .Text

                                                'Calculate the displayed time value:
                                            Else
                                                If bRealDateOrTimeBase Then
                                                    If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then
                                                        'Time DeltaCursor relative to TimeBase
                                                        Dim fTimeSpan As Double = CType(fNewValue - fRelativeXOrigin, Double) * fTimeBaseMin 'Calculate the timeValue in days
                                                        ' TimeSpan pads every field, so a 5 min 3.25 s delta
                                                        ' formats as "00.00:05:03,250". The cascade below
                                                        ' strips each leading "00." or "00:" group, then one
                                                        ' leading zero of the first group left, giving
                                                        ' "5:03,250". Days of 100 or more keep all their
                                                        ' digits, and the first check still works on them.
                                                        Dim strTimeSpan As String = TimeSpan.FromDays(fTimeSpan).ToString("dd\.hh\:mm\:ss\,fff")
                                                        If strTimeSpan.Substring(0, 2) = "00" Then
                                                            strTimeSpan = strTimeSpan.Substring(3, strTimeSpan.Length - 3)
                                                            If strTimeSpan.Substring(0, 2) = "00" Then
                                                                strTimeSpan = strTimeSpan.Substring(3, strTimeSpan.Length - 3)
                                                                If strTimeSpan.Substring(0, 2) = "00" Then
                                                                    strTimeSpan = strTimeSpan.Substring(3, strTimeSpan.Length - 3)
                                                                    If strTimeSpan.Substring(0, 1) = "0" Then
                                                                        strTimeSpan = strTimeSpan.Substring(1, strTimeSpan.Length - 1)
                                                                    End If
                                                                Else
                                                                    If strTimeSpan.Substring(0, 1) = "0" Then
                                                                        strTimeSpan = strTimeSpan.Substring(1, strTimeSpan.Length - 1)
                                                                    End If
                                                                End If
                                                            Else
                                                                If strTimeSpan.Substring(0, 1) = "0" Then
                                                                    strTimeSpan = strTimeSpan.Substring(1, strTimeSpan.Length - 1)
                                                                End If
                                                            End If
                                                        Else
                                                            If strTimeSpan.Substring(0, 1) = "0" Then
                                                                strTimeSpan = strTimeSpan.Substring(1, strTimeSpan.Length - 1)
                                                            End If
                                                        End If
                                                        ' A TimeSpan custom format never prints a sign, so a
                                                        ' negative delta would look positive without this
                                                        ' prefix.
                                                        If fTimeSpan < 0 Then strTimeSpan = "-" & strTimeSpan
                                                        .Text = "∆: " & strTimeSpan



                                                    Else
                                                        'Absolute TimeValue
                                                        .Text = String.Format("{0:" & sDateTimeFormat.Trim & "}", lnChartMain.ViewXY.XAxes(0).AxisValueToDateTime(fNewValue))
                                                    End If
                                                Else
                                                    If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then
                                                        'Delta
                                                        .Text = String.Format("∆: {0:0.000}", CType(fNewValue - fRelativeXOrigin, Double))

                                                    Else
                                                        'Absolut
                                                        .Text = String.Format("{0:0.000}", fNewValue)
                                                    End If
                                                End If
                                            End If

                                            'Set the cursor label textAnchor: set the textpivot point at mouse cursor
                                            With .LocationScreenCoords
                                                .X = CType(e.X, Double)
                                                ' The label sits 5 px below the bottom edge of the
                                                ' plot area, horizontally at the mouse.
                                                .Y = CType(lnChartMain.Height - lnChartMain.ViewXY.Margins.Bottom + 5, Double)
                                            End With
                                        End With

                                        'Here: Highlight the graph Parameter in FlexGrid: get the data with SolveValueAtXAxis() for all series and 
                                        'show it on the FlexGrid
                                        flxParams.BeginUpdate()
                                        Dim lSeriesIndex As Integer
                                        Dim lRow As Integer
                                        Dim bMouseOverSerie As Boolean
                                        Dim oSolveResult As LineSeriesValueSolveResult


                                        ' Rows above lRowOffset and rows without UserData are not
                                        ' series rows and are skipped.
                                        For lRow = lRowOffset To flxParams.Rows.Count - 1

                                            If flxParams.Rows(lRow).UserData IsNot Nothing Then
                                                ' The series index comes from the hidden "Index"
                                                ' column, not from the row position, so sorting or
                                                ' grouping rows does not break the mapping.
                                                lSeriesIndex = CType(flxParams(lRow, flxParams.Cols("Index").Index), Integer) 'Get lSeriesIndex from invisible scrolling column

                                                ' This guards sGraph and the series collections
                                                ' against an index that is out of range.
                                                If lSeriesIndex >= 0 And lSeriesIndex < lParamsCount Then
                                                    With sGraph(lSeriesIndex) 'Sets the activeSeriesstruct: same as sGraph(lSeriesIndex)
                                                        If .bVisible AndAlso (Me.Tag = 54S OrElse .lNumber > 0) Then
                                                            If Not bXYChartMode Then
                                                                '1. Get and show the timeSeries value for each serie: Standard analogue CChart, repetitive series
                                                                oSolveResult = lnChartMain.ViewXY.PointLineSeries(lSeriesIndex).SolveYValueAtXValue(fNewValue)

                                                                If oSolveResult.SolveStatus = LineSeriesSolveStatus.OK Then
                                                                    ' The solver can return a Y span at one X value; the
                                                                    ' midpoint of that span is shown.
                                                                    fNewYValue = (oSolveResult.YMax + oSolveResult.YMin) / 2 '=Y-Value

                                                                    'We found a valid chartValue, But if the curveViewmode offset is enabled, we have To subtract this value
                                                                    'originally added in the filling routine first Be carefull at the zooming routine -> handeled there
                                                                    If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then fNewYValue -= .fRelativeOrigin
                                                                Else
                                                                    ' NaN marks that no value could be solved at this X,
                                                                    ' and it is passed to GetGraphFormat as such.
                                                                    fNewYValue = Double.NaN
                                                                End If
                                                                flxParams.Item(lRow, "CursorValue") = GetGraphFormat(lSeriesIndex, fNewYValue)

                                                                'Test if Mouse is over the specific series for marking the chartarea
                                                                bMouseOverSerie = lnChartMain.ViewXY.PointLineSeries(lSeriesIndex).IsPositionOver(e.X, e.Y, False)

                                                            Else

                                                                'The same for XY-Charts: 2. Count of legend items and chartdata must be the same, 3. Each series legenditem must have LiveValues_VT text
                                                                '              5. Algorythm to the O(RC)=n of IsMouseOverChartValue: for each series do m(index) searches for point over mouse

                                                                Dim ss As FreeformPointLineSeries = lnChartMain.ViewXY.FreeformPointLineSeries(lSeriesIndex)
                                                                Dim bFound As Boolean = False
                                                                Dim Xt As Double
                                                                Dim Yt As Double

                                                                'First find out the nearest point of the XY-Actualdata
                                                                Dim rsList As IList(Of LineSeriesValueSolveResult) = ss.SolveYValuesAtXValue(fNewValue)
                                                                If rsList.Count > 0 Then
                                                                    ' Results are only evaluated if the mouse Y maps
                                                                    ' onto this series' Y axis. Otherwise the series
                                                                    ' counts as not found.
                                                                    If lnChartMain.ViewXY.YAxes(lSeriesIndex).CoordToValue(e.Y, fNewYValue, True) Then
                                                                        Dim xD As Double
                                                                        Dim yD As Double
                                                                        Dim fMinDist As Double
                                                                        For Each xR As LineSeriesValueSolveResult In rsList
                                                                            If xR.SolveStatus = LineSeriesSolveStatus.OK Then
                                                                                'xD, yD: Calculate the next Grid positions in axisValues (xD, yD) and in screen coordinates (xDC, yDC)
                                                                                xD = ss.Points(xR.NearestDataPointIndex).X
                                                                                yD = ss.Points(xR.NearestDataPointIndex).Y
                                                                                Dim yDC As Double = lnChartMain.ViewXY.YAxes(lSeriesIndex).ValueToCoord(yD, True) 'Cursor-Coordinate
                                                                                Dim xDC As Double = lnChartMain.ViewXY.XAxes(0).ValueToCoord(xD, True) 'Higher grid-Coordinate

                                                                                'Calculate the nearest distance in screen coordinates
                                                                                Dim f As Double = Math.Sqrt((e.X - xDC) * (e.X - xDC) + ((e.Y - yDC) * (e.Y - yDC)))
                                                                                ' The first valid result is always taken; later ones
                                                                                ' replace it only when they are strictly closer.
                                                                                If Not bFound OrElse f < fMinDist Then
                                                                                    bFound = True
                                                                                    fMinDist = f
                                                                                    Yt = yD
                                                                                    Xt = xD
                                                                                End If
                                                                            End If
                                                                        Next
                                                                    End If
                                                                End If

                                                                'Set EventMarker - here DCDRows UserData can have the value of Listindex eventually
                                                                If Not bFound Then
                                                                    ' With no nearby point, the marker is hidden and the
                                                                    ' value cell is cleared, so an old reading is not
                                                                    ' left in place.
                                                                    ss.SeriesEventMarkers(0).Visible = False
                                                                    flxParams.Item(lRow, "CursorValue") = ""
                                                                Else
                                                                    ss.SeriesEventMarkers(0).XValue = Xt
                                                                    ss.SeriesEventMarkers(0).YValue = Yt
                                                                    ss.SeriesEventMarkers(0).Visible = True

                                                                    If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then
                                                                        ' As in time mode, the value is shown relative to
                                                                        ' the series origin while cursor 1 is visible.
                                                                        flxParams.Item(lRow, "CursorValue") = GetGraphFormat(lSeriesIndex, Yt - sGraph(lSeriesIndex).fRelativeOrigin)
                                                                    Else
                                                                        flxParams.Item(lRow, "CursorValue") = GetGraphFormat(lSeriesIndex, Yt)
                                                                    End If
                                                                End If

                                                                'The second, default case. Show points, and if no point is under mouse, then show lines.
                                                                If bPointsOrLines Then
                                                                    ' In points-only mode, hovering never highlights an
                                                                    ' XY series, because there is no line to hit-test.
                                                                    bMouseOverSerie = False
                                                                Else
                                                                    bMouseOverSerie = ss.IsPositionOver(e.X, e.Y, False)
                                                                End If

                                                                ss = Nothing

                                                            End If

                                                            If bMouseOverSerie Then
                                                                'Highlight serie in flexGrid if the string is not already bold
                                                                Dim GraphFont As Font
                                                                ' The font and series highlight are only changed
                                                                ' when the bold state changes, so no new Font is
                                                                ' created on every mouse move.
                                                                If Not flxParams.Rows(lRow).Style.Font.Bold Then
                                                                    GraphFont = New Font(flxParams.Rows(lRow).Style.Font.Name, flxParams.Rows(lRow).Style.Font.Size, FontStyle.Bold)
                                                                    flxParams.Rows(lRow).StyleNew.Font = GraphFont
                                                                    If bXYChartMode Then lnChartMain.ViewXY.FreeformPointLineSeries(lSeriesIndex).SetHighlight()
                                                                End If

                                                                'Valueset for series drag & zoom
                                                                If Not bIsFlexGridHighlight Then   'If ClickValue for drag and zoom is already set to a different seriesValue, DoNot Set it to another one
                                                                    ' fDragSeriesOrigin is the Y start point used by the
                                                                    ' drag formula above once a drag begins.
                                                                    If lnChartMain.ViewXY.YAxes(lGridAxisIndex).CoordToValue(e.Y, fDragSeriesOrigin, False) Then 'Set the yValue for drag&zoom clickpoint
                                                                        lMouseOverSeriesNo = lSeriesIndex 'Set SeriesFlexGrid Highlighting
                                                                        ' A binary series in binary chart mode is still
                                                                        ' recorded in lMouseOverSeriesNo. It does not lock
                                                                        ' the drag origin or switch to the drag cursor, so a
                                                                        ' later row can still claim it.
                                                                        If Not .bIsBinary OrElse Not bBinaryChartMode Then
                                                                            bIsFlexGridHighlight = True
                                                                        End If
                                                                    End If
                                                                End If
                                                            Else
                                                                If flxParams.Rows(lRow).Style.Font.Bold Then
                                                                    Dim GraphFont As Font
                                                                    GraphFont = New Font(flxParams.Rows(lRow).Style.Font.Name, flxParams.Rows(lRow).Style.Font.Size, FontStyle.Regular)
                                                                    flxParams.Rows(lRow).StyleNew.Font = GraphFont
                                                                    If bXYChartMode Then lnChartMain.ViewXY.FreeformPointLineSeries(lSeriesIndex).RemoveHighlight()
                                                                End If
                                                            End If
                                                        End If
                                                    End With
                                                End If
                                            End If
                                        Next
                                        ' This closes the BeginUpdate on the grid before the loop,
                                        ' so all cell and font changes are drawn in one go.
                                        flxParams.EndUpdate()


                                        'WorkAround: Line Disappears when moving over legend: remove it and code for moving over its separate legendbox
                                        If bIsFlexGridHighlight Then
                                            ShowCursor(True)
                                            .Options.AllowInternalCursorChange = False

                                            ' Holding Ctrl while recordings are combined shows a
                                            ' horizontal-move cursor; otherwise the cursor shows a
                                            ' vertical series drag.
                                            If bCombineRecordings AndAlso My.Computer.Keyboard.CtrlKeyDown Then
                                                .Cursor = Cursors.NoMoveHoriz
                                            Else
                                                .Cursor = Cursors.NoMoveVert
                                            End If

                                        Else
                                            .Options.AllowInternalCursorChange = True
                                            .Cursor = MouseCursors.Default
                                            ShowCursor(False)

                                        End If

                                    End If
                                End If
                            End If
                        End If

                        .EndUpdate()
                    End With

                End If

            End If

        End If
    End Sub

    Private Sub lnChartMain_MouseEnter(sender As Object, e As EventArgs) Handles lnChartMain.MouseEnter
        ' This call is paired with ShowCursor(True) in MouseLeave, so the cursor state is restored
        ' when the mouse leaves the chart.
        If Not bGrafikStart Then ShowCursor(False)
    End Sub

    Private Sub lnChartMain_MouseLeave(sender As Object, e As EventArgs) Handles lnChartMain.MouseLeave
        ShowCursor(True)
    End Sub

#End Region


End Class
