' Mouse handling and axis scaling for the main and range charts of the database viewer.
' Cursor-moved handlers keep each cursor inside the X range and copy its position to the matching
' annotation, cross and cursor on lnChartRange. MouseDown decides between dragging the X axis,
' dragging a series or zooming, and records that choice in form-level flags (bDragXAxis,
' bDragSeries, bDragSeriesGrouping, bIsMouseZoom). MouseUp reads those flags, restores the hidden
' cursor elements, applies the drag result and clears the flags. Ctrl+wheel and the
' ScaleCurveToFit routines change a series' fGraphMin/fGraphMax and write the new values to both
' charts and to the parameter grid.
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.PointsAndFigures
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Views
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Charting.Tools
Imports LightningChartLib.WinForms.Charting
Partial Class frmDBViewer
    Inherits Form

#Region "Event Handler"
    ''' <summary>
    ''' The cursor's Tag holds the index of its annotation in lnChartMain. The matching annotation
    ''' in lnChartRange sits one index lower, and the matching range-chart cursor sits at the
    ''' annotation's lDataCursorIndex plus two.
    ''' </summary>
    Private Sub lnChartMain_DataIndicatorCursorPositionChanged(sender As Object, e As PositionChangedEventArgs)
        Dim oAnno As AnnotationXY
        If e.Cursor.Tag IsNot Nothing Then
            ' Skips the update when the Tag points past the annotation list, so a stale cursor
            ' cannot index out of range.
            If lnChartMain.ViewXY.Annotations.Count > e.Cursor.Tag Then
                oAnno = lnChartMain.ViewXY.Annotations(CInt(e.Cursor.Tag))
                ' When the form's Tag is 54 the clamp uses lnChartMain's first X axis; otherwise
                ' it uses lnChartRange's. Both branches pull a value at or beyond a limit back
                ' onto that limit.
                If Tag = 54S Then
                    ' Cursor immer im Grafik-Rahmen halten
                    If e.Cursor.ValueAtXAxis <= lnChartMain.ViewXY.XAxes.Item(0).Minimum Then
                        e.Cursor.ValueAtXAxis = lnChartMain.ViewXY.XAxes.Item(0).Minimum
                    End If
                    If e.Cursor.ValueAtXAxis >= lnChartMain.ViewXY.XAxes.Item(0).Maximum Then
                        e.Cursor.ValueAtXAxis = lnChartMain.ViewXY.XAxes.Item(0).Maximum
                    End If
                Else
                    ' Cursor immer im Grafik-Rahmen halten
                    If e.Cursor.ValueAtXAxis <= lnChartRange.ViewXY.XAxes.Item(0).Minimum Then
                        e.Cursor.ValueAtXAxis = lnChartRange.ViewXY.XAxes.Item(0).Minimum
                    End If
                    If e.Cursor.ValueAtXAxis >= lnChartRange.ViewXY.XAxes.Item(0).Maximum Then
                        e.Cursor.ValueAtXAxis = lnChartRange.ViewXY.XAxes.Item(0).Maximum
                    End If
                End If

                ' Annotation bewegen
                oAnno.TargetAxisValues.X = e.Cursor.ValueAtXAxis
                ' The annotation text is rebuilt from the clamped X value and the record index
                ' kept in the annotation's Tag, so it always shows the values at the cursor's
                ' final position.
                oAnno.Text = GetDataIndicatorValues(e.Cursor.ValueAtXAxis, CInt(oAnno.Tag.lReferenceRecIndex))


                ' Cursor-Cross des Readers bewegen
                lnChartRange.ViewXY.Annotations.Item(e.Cursor.Tag - 1).TargetAxisValues.X = e.Cursor.ValueAtXAxis
                ' Moves the range-chart cursor paired with this indicator, using the two-slot
                ' offset from lDataCursorIndex.
                lnChartRange.ViewXY.LineSeriesCursors.Item(oAnno.Tag.lDataCursorIndex + 2).ValueAtXAxis = e.Cursor.ValueAtXAxis
                oAnno = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same clamping as the data indicator handler, but for the single relative cursor.
    ''' That cursor is mirrored to range-chart cursor 3, and the value readout is recomputed through
    ''' GetRelativeCursorValues.
    ''' </summary>
    Private Sub lnChartMain_RelativeCursorPositionChanged(sender As Object, e As PositionChangedEventArgs)
        If Tag = 54S Then
            ' Cursor immer im Grafik-Rahmen halten
            If e.Cursor.ValueAtXAxis <= lnChartMain.ViewXY.XAxes.Item(0).Minimum Then
                e.Cursor.ValueAtXAxis = lnChartMain.ViewXY.XAxes.Item(0).Minimum
            End If
            If e.Cursor.ValueAtXAxis >= lnChartMain.ViewXY.XAxes.Item(0).Maximum Then
                e.Cursor.ValueAtXAxis = lnChartMain.ViewXY.XAxes.Item(0).Maximum
            End If
        Else
            ' Cursor immer im Grafik-Rahmen halten
            If e.Cursor.ValueAtXAxis <= lnChartRange.ViewXY.XAxes.Item(0).Minimum Then
                e.Cursor.ValueAtXAxis = lnChartRange.ViewXY.XAxes.Item(0).Minimum
            End If
            If e.Cursor.ValueAtXAxis >= lnChartRange.ViewXY.XAxes.Item(0).Maximum Then
                e.Cursor.ValueAtXAxis = lnChartRange.ViewXY.XAxes.Item(0).Maximum
            End If
        End If

        ' Cursor-Cross des Readers bewegen
        lnChartRange.ViewXY.LineSeriesCursors.Item(3).ValueAtXAxis = e.Cursor.ValueAtXAxis
        ' Runs after the clamp, so the readout never uses a position outside the visible X range.
        GetRelativeCursorValues(e.Cursor.ValueAtXAxis)

    End Sub

    ''' <summary>
    ''' Only the left button starts anything here. Over the X axis it starts an axis drag; over a
    ''' visible, hit-testable series it starts a series drag; elsewhere it starts a mouse zoom.
    ''' MouseUp relies on the flags set here to know what to finish.
    ''' </summary>
    Private Sub lnChartMain_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartMain.MouseDown
        Dim lSeriesNo As Integer
        Dim lParamIndex As Integer
        Dim bMoveSeries As Boolean

        If e.Button = MouseButtons.Left Then
            ' *** check x-axis
            If lnChartMain.ViewXY.XAxes.Item(0).IsPositionOver(e.X, e.Y, False) Then
                ' Cursor nicht bewegen, solange die X-Achse gezogen und somit die Zeit-Basis geändert wird
                lnChartMain.ViewXY.LineSeriesCursors.Item(0).Visible = False
                ' In XY mode the cursor cross is hidden as well, since it would otherwise stay at
                ' a stale position while the time base changes.
                If bXYChartMode Then
                    SetCursorCrossInvisible(0)
                End If

                ' Cursor-Linie ausblenden
                lnChartMain.ViewXY.ConstantLines.Item(0).Visible = False


                ' MouseUp checks this flag first and then restores the cursor, constant line and
                ' annotation hidden above.
                bDragXAxis = True
            Else
                bDragSeries = False
                If bGrafikStart = False Then
                    ' *** check series
                    For lSeriesNo = 0 To lParamsCount - 1
                        ' Binary series are skipped only while binary chart mode is active. Series
                        ' with a negative lNumber and hidden series can never be grabbed.
                        If sGraph(lSeriesNo).lNumber >= 0 And sGraph(lSeriesNo).bVisible And (sGraph(lSeriesNo).bIsBinary = False Or bBinaryChartMode = False) Then
                            If bXYChartMode = False Then
                                bMoveSeries = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).IsPositionOver(e.X, e.Y, False)
                            Else
                                bMoveSeries = lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).IsPositionOver(e.X, e.Y, False)
                            End If
                            If bMoveSeries = True Then
                                ' The press position is converted on the grid axis
                                ' (lGridAxisIndex), and fGraphMin is saved alongside it, so the
                                ' move code has a fixed origin to measure from. If the conversion
                                ' fails, no drag starts, but the loop still stops at this series.
                                If lnChartMain.ViewXY.YAxes.Item(lGridAxisIndex).CoordToValue(e.Y, fDragSeriesOrigin, False) Then
                                    fDragSeriesGraphMinOrigin = sGraph(lSeriesNo).fGraphMin
                                    lnChartMain.ViewXY.LineSeriesCursors.Item(0).Visible = False
                                    If bXYChartMode Then
                                        SetCursorCrossInvisible(0)
                                    End If

                                    ' Cursor-Linie ausblenden
                                    lnChartMain.ViewXY.ConstantLines.Item(0).Visible = False
                                    lnChartMain.ViewXY.Annotations.Item(0).Visible = False

                                    lDragSeriesIndex = lSeriesNo


                                    ' Teile, die zur aktuellen Aufzeichnung gehören anzeigen
                                    If bCombineRecordings AndAlso lnChartMain.Cursor = Cursors.NoMoveHoriz Then
                                        ' A grouped drag moves every series of one recording
                                        ' horizontally together, instead of shifting one curve
                                        ' vertically.
                                        bDragSeriesGrouping = True
                                        lnChartMain.BeginUpdate()
                                        lnChartRange.BeginUpdate()
                                        ' X axis 1 is first given the same range as axis 0, so
                                        ' moving the series onto it causes no visible jump.
                                        lnChartMain.ViewXY.XAxes.Item(1).SetRange(lnChartMain.ViewXY.XAxes.Item(0).Minimum, lnChartMain.ViewXY.XAxes.Item(0).Maximum)
                                        lnChartRange.ViewXY.XAxes.Item(1).SetRange(lnChartRange.ViewXY.XAxes.Item(0).Minimum, lnChartRange.ViewXY.XAxes.Item(0).Maximum)

                                        ' Every parameter of the dragged series' recording runs
                                        ' from lParamsStart for lParamsCount entries. All of them
                                        ' are reassigned to X axis 1 on both charts.
                                        For lParamIndex = sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsStart To _
                                            sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsStart + sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsCount - 1
                                            lnChartMain.ViewXY.PointLineSeries.Item(lParamIndex).AssignXAxisIndex = 1
                                            lnChartRange.ViewXY.PointLineSeries.Item(lParamIndex).AssignXAxisIndex = 1
                                        Next
                                        lnChartMain.EndUpdate()
                                        lnChartRange.EndUpdate()
                                        ' Stores the press X position in axis-0 units as the
                                        ' reference for the horizontal shift.
                                        lnChartMain.ViewXY.XAxes.Item(0).CoordToValue(e.X, fRelativeXOrigin, False, True)
                                    Else
                                        bDragSeriesGrouping = False
                                    End If


                                    bDragSeries = True
                                End If
                                ' Only the first series under the pointer is taken, in series
                                ' order.
                                Exit For
                            End If
                        End If
                    Next

                    If bDragSeries Then
                        Dim rowCount As Integer
                        ' Finds the grid row whose UserData is the dragged series. The loop does
                        ' not stop early, so the last matching row wins.
                        For rowCount = lRowOffset To flxParams.Rows.Count - 1
                            If flxParams.Rows(rowCount).UserData IsNot Nothing Then
                                If flxParams.Rows(rowCount).UserData = lDragSeriesIndex Then
                                    lDragSeriesFlexGridIndex = rowCount
                                End If
                            End If
                        Next
                    Else
                        ' Achse zoomen, wenn die Maus nicht über einer Kurve oder Annotation steht
                        ' Cursor-Move per Mouse geschieht in ChartMain_Mousemove
                        If bMouseOverAnnotation = False Then bIsMouseZoom = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finishes whatever MouseDown started, in priority order: X-axis drag, then series drag, then
    ''' a plain click where the right button opens a context menu. The zoom and splitter flags are
    ''' cleared on every release.
    ''' </summary>
    Private Sub lnChartMain_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartMain.MouseUp
        If bDragXAxis Then
            ' Grafik komplett zeichnen
            lnChartMain.BeginUpdate()

            ' While bGrafikStart is set, the cursor elements stay hidden after an axis drag.
            If bGrafikStart = False Then
                ' Cursor-Position im Analyser wieder anzeigen
                lnChartMain.ViewXY.LineSeriesCursors.Item(0).Visible = True
                If bXYChartMode = False Then
                    lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = True
                End If

                ' Cursor-Linie einblenden
                lnChartMain.ViewXY.ConstantLines.Item(0).Visible = True
                lnChartMain.ViewXY.Annotations.Item(0).Visible = True
            End If

            ' Interne Cursor-Änderung wieder erlauben
            lnChartMain.Options.AllowInternalCursorChange = True

            ' Resets the pointer and cursor display that the axis drag may have changed, before
            ' the chart is redrawn in full.
            lnChartMain.Cursor = MouseCursors.Default
            ShowCursor(False)
            bDragXAxis = False

            lnChartMain.EndUpdate()
            lnChartMain.FullRepaint()
        ElseIf bDragSeries Then
            lnChartMain.ViewXY.LineSeriesCursors.Item(0).Visible = True
            If bXYChartMode = False Then
                lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = True
            End If

            ' Cursor-Linie einblenden
            lnChartMain.ViewXY.ConstantLines.Item(0).Visible = True
            lnChartMain.ViewXY.Annotations.Item(0).Visible = True

            ' For a grouped drag, the horizontal shift is the gap between the minima of axis 0 and
            ' axis 1, scaled by fTimeBaseFactor. For example, 100 and 95 with a factor of 2 add 10
            ' to the recording's fTimeBaseShiftOffset.
            If bDragSeriesGrouping Then
                sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).fTimeBaseShiftOffset += (lnChartMain.ViewXY.XAxes.Item(0).Minimum - lnChartMain.ViewXY.XAxes.Item(1).Minimum) * fTimeBaseFactor
                lnChartMain.BeginUpdate()
                lnChartRange.BeginUpdate()
                ' The shift only takes effect through the stored offset: values are written back
                ' with UpdateDBValues and the record is then reloaded from the file held in
                ' sFileDlg(31).
                UpdateDBValues(True, False)
                LoadRecord(sFileDlg(31).sPath & sFileDlg(31).sFileName, -1)
                lnChartMain.EndUpdate()
                lnChartRange.EndUpdate()
                lnChartMain.Refresh()
                lnChartRange.Refresh()
            Else
                ' For a vertical drag, the range chart's Y axis takes over the series' current
                ' fGraphMin/fGraphMax, so both charts agree.
                lnChartRange.ViewXY.YAxes.Item(lDragSeriesIndex).SetRange(sGraph(lDragSeriesIndex).fGraphMin, sGraph(lDragSeriesIndex).fGraphMax)
            End If
            bDragSeries = False
        Else
            ' A right click without a loaded database does nothing. Over an annotation or series,
            ' outside XY mode, a read-only database also shows no menu, because the annotation
            ' menu is suppressed and the main menu is not shown instead.
            If e.Button = MouseButtons.Right AndAlso sDB IsNot Nothing Then
                ' Kontextmenu zeigen
                If bXYChartMode = False AndAlso (bMouseOverAnnotation OrElse lMouseOverSeriesNo >= 0) Then
                    If bDataBaseIsReadOnly = False Then
                        ShowMenuAnnotation(e.X, e.Y)
                    End If
                Else
                    ShowMenuMainChart(e.X, e.Y)
                End If
            End If
        End If

        ' Cleared unconditionally, so a splitter press can never stay active past any button
        ' release.
        bIsSpitterMouseDown = False

        bIsMouseZoom = False
    End Sub

    ''' <summary>
    ''' Ctrl+wheel over a series rescales that series vertically around the value under the pointer.
    ''' Wheel down doubles the span and wheel up halves it.
    ''' </summary>
    Private Sub lnChartMain_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartMain.MouseWheel
        Dim fReferenceValue As Double
        Dim fAxisRange As Double
        Dim fRelRefPos As Double
        Dim lIndex As Integer
        Dim bMoveSeries As Boolean

        ' lMouseOverSeriesNo is set elsewhere; a negative value means no series is under the
        ' pointer, so the wheel is ignored.
        If My.Computer.Keyboard.CtrlKeyDown And (lMouseOverSeriesNo >= 0) Then
            If sGraph(lMouseOverSeriesNo).bIsBinary AndAlso bBinaryChartMode Then
                ' Mouse over line not allowed
                bMoveSeries = False
            Else
                ' *** check series
                If bXYChartMode = False Then
                    bMoveSeries = lnChartMain.ViewXY.PointLineSeries.Item(lMouseOverSeriesNo).IsPositionOver(e.X, e.Y, False)
                Else
                    bMoveSeries = lnChartMain.ViewXY.FreeformPointLineSeries.Item(lMouseOverSeriesNo).IsPositionOver(e.X, e.Y, False)
                End If
            End If

            If bMoveSeries = True Then
                ' Unlike MouseDown, the pointer value is read on the series' own Y axis, so
                ' fReferenceValue is in that series' units.
                If lnChartMain.ViewXY.YAxes.Item(lMouseOverSeriesNo).CoordToValue(e.Y, fReferenceValue, False) Then
                    fAxisRange = sGraph(lMouseOverSeriesNo).fGraphMax - sGraph(lMouseOverSeriesNo).fGraphMin
                    ' fRelRefPos is where the pointer value sits within the current span, from 0
                    ' at fGraphMin to 1 at fGraphMax.
                    fRelRefPos = (fReferenceValue - sGraph(lMouseOverSeriesNo).fGraphMin) / fAxisRange

                    ' With min 0, max 100 and pointer at 25, fRelRefPos is 0.25. Wheel up halves
                    ' the span to 50, giving min 12.5 and max 62.5, so 25 stays a quarter of the
                    ' way up.
                    If e.Delta < 0 Then
                        fAxisRange = fAxisRange * 2
                    Else
                        fAxisRange = fAxisRange / 2
                    End If

                    ' The minimum is placed so the reference value keeps its relative position;
                    ' the maximum then follows from the new span.
                    sGraph(lMouseOverSeriesNo).fGraphMin = fReferenceValue - fAxisRange * fRelRefPos
                    sGraph(lMouseOverSeriesNo).fGraphMax = sGraph(lMouseOverSeriesNo).fGraphMin + fAxisRange

                    ' The grid row is found by the series number in the "Index" column, starting
                    ' at lRowOffset. When no row matches, only the curve ranges are updated.
                    lIndex = flxParams.FindRow(CStr(lMouseOverSeriesNo), lRowOffset, flxParams.Cols("Index").Index, False, True, False)
                    If lIndex >= 0 Then
                        flxParams(lIndex, "Min") = GetGraphFormat(lMouseOverSeriesNo, sGraph(lMouseOverSeriesNo).fGraphMin)
                        ' With bMinOffsetOrMinMax set, the Max column shows the span (max minus
                        ' min) instead of the absolute maximum; ScaleCurveToFit writes it the same
                        ' way.
                        If bMinOffsetOrMinMax Then
                            flxParams(lIndex, "Max") = GetGraphFormat(lMouseOverSeriesNo, sGraph(lMouseOverSeriesNo).fGraphMax - sGraph(lMouseOverSeriesNo).fGraphMin)
                        Else
                            flxParams(lIndex, "Max") = GetGraphFormat(lMouseOverSeriesNo, sGraph(lMouseOverSeriesNo).fGraphMax)
                        End If
                    End If
                    ChangeCurveRanges(lMouseOverSeriesNo)
                End If
            End If
        End If

    End Sub

#End Region

#Region "Scale Splitter for Reaches"
    ''' <summary>
    ''' Refreshes the splitter marker on both charts, main first and then range.
    ''' </summary>
    Private Sub UpdateSplitterPosition()
        UpdateSplitterPosition(lnChartMain)
        UpdateSplitterPosition(lnChartRange)
    End Sub

    ''' <summary>
    ''' The splitter value is the midpoint of the gap between the bottom of segment 0 and the top of
    ''' segment 1, converted to a value on the binary axis.
    ''' </summary>
    Private Sub UpdateSplitterPosition(ByRef ChartName As LightningChart)
        Dim chartSegmentInfo As GraphSegmentInfo
        Dim fTop As Double
        Dim fValueY As Double

        ChartName.BeginUpdate()
        chartSegmentInfo = ChartName.ViewXY.GetGraphSegmentInfo

        ' Splitter-Position in der ReaderMainGrafik merkend
        fTop = (chartSegmentInfo.SegmentBottoms(0) + chartSegmentInfo.SegmentTops(1)) / 2
        ChartName.ViewXY.YAxes.Item(lBinaryAxisIndex).CoordToValue(fTop, fValueY, False)
        ' On the main chart, the pixel height of segment 1 is also kept in lBinarySectionSize, but
        ' only when that height is positive.
        ChartName.ViewXY.ConstantLines(IIf(ChartName.Name = "lnChartMain", 1, 0)).Value = fValueY

        ' Grösse des Rechteckigen Bereiches für die Binärkanal speichern
        If (ChartName.Name = "lnChartMain") AndAlso (chartSegmentInfo.SegmentBottoms(1) - chartSegmentInfo.SegmentTops(1) > 0) Then lBinarySectionSize = CInt(chartSegmentInfo.SegmentBottoms(1) - chartSegmentInfo.SegmentTops(1))

        ChartName.EndUpdate()
    End Sub

    ' Position eines bestimmten Kanals optimieren
    Private Sub ScaleCurveToFit(lIndex As Integer, bFitOrDefault As Boolean, Optional bSeriesNoOrIndex As Boolean = False)
        ' lIndex is a grid row by default. With bSeriesNoOrIndex set, it is a series number that
        ' is first translated to its grid row, and the original number becomes the series index.
        ' In fit mode the range comes from the data inside the visible X range; otherwise it comes
        ' from the parameter's limits.
        Dim fMin As Double
        Dim fMax As Double
        Dim fDeltaMin As Double
        Dim fGridDelta As Double
        Dim lSeriesIndex As Integer

        ' Both paths end with lSeriesIndex as the sGraph index and lIndex as the grid row that is
        ' written later.
        If bSeriesNoOrIndex Then
            lSeriesIndex = lIndex

            lIndex = flxParams.FindRow(lIndex, lRowOffset, flxParams.Cols("Index").Index, False, True, False)
        Else
            If flxParams.Rows.Item(lIndex).UserData Is Nothing Then
                Exit Sub
            Else
                lSeriesIndex = CInt(flxParams.Rows.Item(lIndex).UserData)
            End If
        End If

        ' Series indexes at or above lParamsCount are ignored.
        If lSeriesIndex < lParamsCount Then
            With sGraph(lSeriesIndex)
                ' Only series that are shown are scaled: visible ones, or the series used as the X
                ' axis in XY mode. Series with lNumber 0 qualify only when the form's Tag is 54,
                ' and binary series are excluded in binary chart mode.
                If (Tag = 54S OrElse .lNumber > 0) AndAlso (.bVisible OrElse (bXYChartMode AndAlso lSeriesIndex = lXAxisIndex)) AndAlso (.bIsBinary = False OrElse bBinaryChartMode = False) Then
                    If bFitOrDefault Then
                        ' Wertebereich auf die Grösse des Anzeigebereiches prüfen und allenfalls anpassen
                        If bXYChartMode = False Then
                            ' Min and max are taken only from points inside the current X range of
                            ' the main chart.
                            lnChartMain.ViewXY.PointLineSeries.Item(lSeriesIndex).GetMinMaxFromXRange(fMin, fMax, lnChartMain.ViewXY.XAxes.Item(0).Minimum, lnChartMain.ViewXY.XAxes.Item(0).Maximum, False)
                        Else
                            lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesIndex).GetMinMaxFromXRange(fMin, fMax, lnChartMain.ViewXY.XAxes.Item(0).Minimum, lnChartMain.ViewXY.XAxes.Item(0).Maximum, False)
                        End If

                        ' Minimale Grösse (d.h. Wert einer Ziffer ab der letzten Dezimalstelle) des Wertbereiches holen
                        fDeltaMin = GetMinDelta(sGraph(lSeriesIndex).sFormat)

                        ' A flat curve gets a span of one fDeltaMin, so the axis never has a zero
                        ' range.
                        If fMin = fMax Then
                            ' Wenn Min und Max gleich sind, den Bereich um die minimale Grösse erweitern
                            fMax = fMin + fDeltaMin
                        Else
                            ' Geeignete Skalierung abfragen und Grafik ausgrenzen, falls von QuickChart das Format nicht richtig gesetzt wurde
                            fGridDelta = GetGridDelta(fMin, fMax, 10)
                            If fGridDelta < fDeltaMin Then fGridDelta = fDeltaMin

                            ' Min is rounded down and max up to whole grid steps of at least
                            ' fDeltaMin. For example, 3.2 to 7.9 with a step of 1 becomes 3 to 8.
                            fMin = Math.Floor(fMin / fGridDelta) * fGridDelta
                            fMax = Math.Ceiling(fMax / fGridDelta) * fGridDelta
                            ' Max-Min mindestens 2 Ticks
                            If fMax - fMin < 2 * fGridDelta Then
                                ' A span below two steps is re-centred to exactly two. For
                                ' example, 4 to 5 with a step of 1 becomes 3.5 to 5.5.
                                fMin = (fMax + fMin) / 2 - fGridDelta
                                fMax = fMin + 2 * fGridDelta
                            End If
                        End If
                    Else
                        ' Min/Max auf Grösse der High/Low-Alarme
                        If (.lNumber = 0) And (.sName = "Event") Then
                            ' Eigenschaften des Ereignis-Farbcodes festlegen
                            fMin = 0
                            fMax = 10
                        Else
                            ' This is a window one twenty-first as wide as the span between
                            ' fParMin and fParMax, centred on their midpoint. For example, 0 and
                            ' 21 give 10 to 11.
                            fMin = (10 * .fParMax + 11 * .fParMin) / 21
                            fMax = (11 * .fParMax + 10 * .fParMin) / 21
                        End If
                    End If

                    .fGraphMin = fMin
                    .fGraphMax = fMax
                    flxParams.Item(lIndex, flxParams.Cols("Min").Index) = GetGraphFormat(lSeriesIndex, .fGraphMin)
                    If bMinOffsetOrMinMax Then
                        flxParams.Item(lIndex, flxParams.Cols("Max").Index) = GetGraphFormat(lSeriesIndex, .fGraphMax - .fGraphMin)
                    Else
                        flxParams.Item(lIndex, flxParams.Cols("Max").Index) = GetGraphFormat(lSeriesIndex, .fGraphMax)
                    End If

                    ' In XY mode, the series used as the X axis sets the X range instead of a Y
                    ' range. The range chart's Y axis is updated in every case.
                    If bXYChartMode AndAlso lSeriesIndex = lXAxisIndex Then
                        ' X-Achsen-Range definieren
                        lnChartMain.ViewXY.XAxes.Item(0).SetRange(.fGraphMin, .fGraphMax)
                    Else
                        If (sGraph(lSeriesIndex).bIsBinary = False) Or (bBinaryChartMode = False) Then
                            ' Y-Achsen-Range definieren
                            lnChartMain.ViewXY.YAxes.Item(lSeriesIndex).SetRange(.fGraphMin, .fGraphMax)
                        End If
                    End If
                    ' The range chart is updated even for binary series in binary mode, whose
                    ' main-chart axis was skipped above.
                    lnChartRange.ViewXY.YAxes.Item(lSeriesIndex).SetRange(.fGraphMin, .fGraphMax)
                End If
            End With
        End If
    End Sub

    ' Alle Kurven optimieren
    Private Sub ScaleAllCurvesToFit(bFitOrDefault As Boolean)
        ' Applies ScaleCurveToFit to every grid row from lRowOffset on, inside one Begin/EndUpdate
        ' pair per chart, so both charts redraw once.
        Dim lSeriesIndex As Integer

        Cursor.Current = Cursors.WaitCursor

        With lnChartMain
            .BeginUpdate()
            lnChartRange.BeginUpdate()

            ' Rows are passed as grid rows; rows without UserData and series that fail the
            ' visibility checks leave their ranges unchanged.
            For lSeriesIndex = lRowOffset To flxParams.Rows.Count - 1
                ScaleCurveToFit(lSeriesIndex, bFitOrDefault)
            Next

            ' ****************************************************************************
            ' Grafik komplett zeichnen
            .EndUpdate()
            lnChartRange.EndUpdate()
        End With

        Cursor.Current = Cursors.Default
    End Sub

#End Region


End Class
