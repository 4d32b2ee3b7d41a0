' Curve menu handlers and helpers for the database viewer form, covering curve colors,
' highlighting, show/hide, scaling and the binary-signal layout. Each non-node row of the
' parameter grid flxParams carries its series index in UserData, and that index selects the entry
' in sGraph, the matching series and the Y axis in both lnChartMain and lnChartRange. Colors are
' kept per series as two OLE integers, one for the dark and one for the bright background, and
' bDarkOrBrightBackground picks which one is read or edited. Binary mode runs in two steps:
' CheckBinaryParams first counts the visible binary curves, then SetBinaryRanges stacks their axes
' from that count, so the count must be current before ranges are set.
Option Strict Off
Option Explicit On

Imports LightningChartLib.WinForms.Charting.EventMarkers
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Axes
Imports System.Math
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.ChartLoD
Imports LightningChartLib.WinForms.Charting.Laser
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.StockChart
Imports LightningChartLib.WinForms.Charting.Views.ViewPie3D
Imports LightningChartLib.WinForms.Charting.Views.ViewPolar
Imports LightningChartLib.WinForms.Charting.Views.ViewSmith
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Charting.Views.ViewXYZ

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "       Properties"

#End Region

#Region "       Methods"

    ''' <summary>
    ''' Applies the active-background color of one grid row's series to the grid row, the series
    ''' lines in both charts, the axis annotations and cursors, and the event markers.
    ''' </summary>
    Private Sub SetCurveColor(ByVal lRow As Integer)

        '# update curve colors
        Dim iLastAxis As Integer
        Dim iSeriesIndex As Integer
        Dim lRGBColor As System.Drawing.Color
        Dim ColAxisNormal As Color
        Dim ColAxisNormalText As Color
        Dim ColAxisCursor As Color

        ' Rows with no UserData carry no series index, so the method leaves them untouched.
        If Not flxParams.Rows(lRow).UserData Is Nothing Then
            iSeriesIndex = CInt(flxParams.Rows(lRow).UserData)
            ' The stored value is an OLE color integer, so it is converted before use, and only
            ' the variant for the current background is applied.
            lRGBColor = ColorFromOle(CInt(IIf(bDarkOrBrightBackground, sGraph(iSeriesIndex).lColorDark, sGraph(iSeriesIndex).lColorBright)))

            ' When bParamColorIsCurveColor is off, the row text falls back to the form's
            ' ForeColor, but the Color cell below is still painted.
            If bParamColorIsCurveColor Then
                flxParams.Rows(lRow).StyleNew.ForeColor = lRGBColor
            Else
                flxParams.Rows(lRow).StyleNew.ForeColor = Me.ForeColor
            End If
            ' Back and fore colors are set to the same value so the Color cell shows a solid
            ' swatch with no visible text.
            flxParams.GetCellRange(lRow, flxParams.Cols.Item("Color").Index).StyleNew.BackColor = lRGBColor
            flxParams.GetCellRange(lRow, flxParams.Cols.Item("Color").Index).StyleNew.ForeColor = lRGBColor
            ' The cell value is built from hue (0 to 360) times 65536 plus saturation and
            ' brightness (0 to 1), so hue dominates the number; pure red (hue 0, saturation 1,
            ' brightness 0.5) gives 256 + 0.5 = 256.5.
            flxParams(lRow, flxParams.Cols.Item("Color").Index) = lRGBColor.GetHue * 65536 + lRGBColor.GetSaturation * 256 + lRGBColor.GetBrightness

            If Not bXYChartMode Then
                ' The count check keeps a series index past the created series from raising an
                ' index error on the main chart.
                If (lnChartMain.ViewXY.PointLineSeries.Count > iSeriesIndex) Then
                    lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color = lRGBColor
                    lnChartRange.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color = lRGBColor

                End If
            Else
                ' In XY mode the main chart draws FreeformPointLineSeries, which also show point
                ' symbols, so the point color is set too; the range chart still uses
                ' PointLineSeries.
                If (lnChartMain.ViewXY.FreeformPointLineSeries.Count > iSeriesIndex) Then
                    lnChartMain.ViewXY.FreeformPointLineSeries(iSeriesIndex).LineStyle.Color = lRGBColor
                    lnChartMain.ViewXY.FreeformPointLineSeries(iSeriesIndex).PointStyle.Color1 = lRGBColor ' Set point color
                End If
                If (lnChartRange.ViewXY.PointLineSeries.Count > iSeriesIndex) Then
                    lnChartRange.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color = lRGBColor
                End If
            End If

            ' Neutral colors for annotations that do not belong to this series, with different
            ' alpha and gray tones for dark and bright backgrounds.
            ColAxisNormal = CType(IIf(bDarkOrBrightBackground, Color.FromArgb(60, Color.LightGray), Color.FromArgb(128, Color.LightGray)), Color)
            ColAxisNormalText = CType(IIf(bDarkOrBrightBackground, Color.DarkGray, Color.Gray), Color)
            ColAxisCursor = CType(IIf(bDarkOrBrightBackground, Color.Gray, Color.DarkGray), Color)

            ' The loop starts at annotation 1, and the range chart's matching annotation sits one
            ' index lower (iAxis - 1).
            iLastAxis = lnChartMain.ViewXY.Annotations.Count - 1

            For iAxis As Integer = 1 To iLastAxis
                With lnChartMain.ViewXY.Annotations(iAxis)
                    ' An annotation tied to this series' Y axis takes the curve color, and its
                    ' text uses a contrast color so it stays readable on that fill.
                    If .AssignYAxisIndex = iSeriesIndex Then
                        .Fill.Color = lRGBColor
                        .ArrowLineStyle.Color = lRGBColor
                        .TextStyle.Color = AS_module.GetContrastColor(lRGBColor)
                        With lnChartRange.ViewXY.Annotations(iAxis - 1)
                            .Fill.Color = lRGBColor
                            .ArrowLineStyle.Color = lRGBColor
                        End With
                    ' Annotations on the grid axis are reset to the neutral palette on every call,
                    ' whatever the series, along with the data cursor named in their Tag.
                    ElseIf .AssignYAxisIndex = lGridAxisIndex Then
                        .Fill.Color = ColAxisNormal
                        .TextStyle.Color = ColAxisNormalText
                        .BorderLineStyle.Color = lnChartMain.ViewXY.LineSeriesCursors(0).LineStyle.Color
                        ' Tag is accessed late-bound, which Option Strict Off allows;
                        ' lDataCursorIndex selects the cursor that belongs to this annotation.
                        With lnChartMain.ViewXY.LineSeriesCursors(.Tag.lDataCursorIndex)
                            .LineStyle.Color = ColAxisCursor
                            .TrackPoint.Color1 = ColAxisCursor
                        End With

                        With lnChartRange.ViewXY.Annotations(iAxis - 1)
                            .Fill.Color = ColAxisNormal
                            .TextStyle.Color = ColAxisNormalText
                            .BorderLineStyle.Color = lnChartMain.ViewXY.LineSeriesCursors(0).LineStyle.Color
                            ' Inside this With block the outer annotation is out of scope, so the
                            ' main-chart annotation is fetched again; the range chart's cursor
                            ' index is the main one plus 2.
                            With lnChartRange.ViewXY.LineSeriesCursors(lnChartMain.ViewXY.Annotations(iAxis).Tag.lDataCursorIndex + 2)
                                .LineStyle.Color = ColAxisCursor
                                .TrackPoint.Color1 = ColAxisCursor
                            End With
                        End With
                    End If
                End With
            Next

            ' Event markers copy the line color just assigned to the main series, so this block
            ' must run after the series colors are set.
            If Not bXYChartMode Then
                If lnChartMain.ViewXY.PointLineSeries.Count > iSeriesIndex Then
                    For Each Smarker As SeriesEventMarker In lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).SeriesEventMarkers
                        Smarker.Label.Color = lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color
                        Smarker.Symbol.Color1 = lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color
                    Next
                    For Each Smarker As SeriesEventMarker In lnChartRange.ViewXY.PointLineSeries(iSeriesIndex).SeriesEventMarkers
                        Smarker.Label.Color = lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color
                        Smarker.Symbol.Color1 = lnChartMain.ViewXY.PointLineSeries(iSeriesIndex).LineStyle.Color
                    Next
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stores both color arrays in the registry as values named Color0, Color1 and so on; any
    ''' failure is shown in a message box and not rethrown.
    ''' </summary>
    Private Sub SaveCurveColors()
        Try
            'Update global color arrays
            For s As Short = 0 To lParamsCount - 1
                SetRegistry("DBViewer\ColorDark", "Color" & s.ToString, sGraph(s).lColorDark)
                SetRegistry("DBViewer\ColorBright", "Color" & s.ToString, sGraph(s).lColorBright)
            Next
        Catch e As Exception
            MessageBox.Show(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a new color for one series and returns True only if the color for the
    ''' current background actually changed. Cancel, an unchanged pick or an exception all return
    ''' False. Index is passed ByRef but never assigned.
    ''' </summary>
    Private Function ChangeCurveColor(ByRef Index As Short) As Boolean

        Dim ccColorChange As ColorDialog = New ColorDialog
        Dim bColorChanged As Boolean

        Try
            bColorChanged = False
            With ccColorChange
                ' The dialog opens on the series' current color for the active background.
                .Color = ColorFromOle(CInt(IIf(bDarkOrBrightBackground, sGraph(Index).lColorDark, sGraph(Index).lColorBright)))
                ' The flag is set before the dialog opens and is recomputed in Finally, so it is
                ' restored even if ShowDialog throws.
                bModalWindowActive = True
                ' A closed parameter window (disposed, still in gfrmParametrizing) owns no dialog.
                If .ShowDialog(If(bParametrizingActive, gfrmParametrizing, Nothing)) = Windows.Forms.DialogResult.OK Then
                    ' Only the color of the active background is edited; the other variant keeps
                    ' its value.
                    If bDarkOrBrightBackground Then
                        If sGraph(Index).lColorDark <> ColorTranslator.ToOle(.Color) Then
                            sGraph(Index).lColorDark = ColorTranslator.ToOle(.Color)
                            bColorChanged = True
                        End If
                    Else
                        If sGraph(Index).lColorBright <> ColorTranslator.ToOle(.Color) Then
                            sGraph(Index).lColorBright = ColorTranslator.ToOle(.Color)
                            bColorChanged = True
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GlobalErrorHandler()
        Finally
            ' The Finally block disposes the dialog and sets bModalWindowActive from the forms
            ' actually open, instead of simply clearing it, so other modal windows stay counted.
            ccColorChange.Dispose()
            bModalWindowActive = isModalFormsOpened()
        End Try

        Return bColorChanged
    End Function

    Private Sub mnuColorsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColorsDefault.Click
        'set default colors and reload curves
        For s As Integer = 0 To lParamsCount - 1
            ' The default palette is indexed by the parameter's position within its record and
            ' wraps with Mod; with lParamsStart 10, a palette of 8 and s = 19, the offset 9 gives
            ' palette entry 1.
            sGraph(s).lColorDark = lDefaultColorDark((s - sRecordInfo(sGraph(s).lRecIndex).lParamsStart) Mod lDefaultColorDark.Count)
            sGraph(s).lColorBright = lDefaultColorBright((s - sRecordInfo(sGraph(s).lRecIndex).lParamsStart) Mod lDefaultColorBright.Count)
        Next

        ' Only the sGraph values change in the loop, and this call applies them to the grid and
        ' charts.
        SetCurveColors()
    End Sub


    Private Sub mnuHighLight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHighLight.Click
        ' The selected grid row's UserData holds the series number, and its highlight flag is
        ' toggled.
        Dim lSeriesNo As Integer = CInt(flxParams.Rows(flxParams.RowSel).UserData)
        If sGraph(lSeriesNo).bSeriesHighLight Then
            sGraph(lSeriesNo).bSeriesHighLight = False
        Else
            sGraph(lSeriesNo).bSeriesHighLight = True
        End If
        SetDataSeriesHightlightState(lSeriesNo)
    End Sub

    ''' <summary>
    ''' Highlighting sets width 3 and normal sets width 1; in XY mode the point symbols are resized
    ''' as well. Only the main chart is changed.
    ''' </summary>
    Private Sub SetDataSeriesHightlightState(ByVal lSeriesNo As Integer)
        If sGraph(lSeriesNo).bSeriesHighLight Then  'highlight
            If bXYChartMode Then
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).LineStyle.Width = 3
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).PointStyle.Width = 3
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).PointStyle.Height = 3
            Else
                lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).LineStyle.Width = 3
            End If
        Else
            If bXYChartMode Then
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).LineStyle.Width = 1
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).PointStyle.Width = 1
                lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).PointStyle.Height = 1
            Else
                lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).LineStyle.Width = 1
            End If
        End If
    End Sub

    Private Sub mnuShowAllCurves_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowAllCurves.Click
        ' The second argument is False for the all-curves items and True for the group items.
        ChangeAllStates(True, False)
    End Sub

    Private Sub mnuHideAllCurves_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideAllCurves.Click
        ChangeAllStates(False, False)
    End Sub

    Private Sub mnuShowAllGroupCurves_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowAllGroupCurves.Click
        ChangeAllStates(True, True)
    End Sub

    Private Sub mnuHideAllGroupCurves_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideAllGroupCurves.Click
        ChangeAllStates(False, True)
    End Sub

    Private Sub mnuShowFilterRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowFilterRow.Click
        If Not bFilterVisible Then
            bFilterVisible = True
        Else
            bFilterVisible = False
        End If
        flxParamsFilter.Visible = bFilterVisible
    End Sub

    Private Sub mnuMinMaxOrMinRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMinMaxOrMinRange.Click
        ' Toggles the Max column between showing the absolute maximum and the span (max - min),
        ' and changes its caption from the language table to match.
        bMinOffsetOrMinMax = Not bMinOffsetOrMinMax
        If bMinOffsetOrMinMax Then
            flxParams.Cols.Item("Max").Caption = sLanguage(310)
        Else
            flxParams.Cols.Item("Max").Caption = sLanguage(367)
        End If
        'update cells
        For i As Integer = lRowOffset To flxParams.Rows.Count - 1
            ' Node rows are group headers with no series behind them, so they are skipped.
            If flxParams.Rows(i).IsNode Then Continue For
            Dim lSeriesNo As Integer = CInt(flxParams.Rows(i).UserData)
            If bMinOffsetOrMinMax Then
                ' In span mode a curve scaled from 10 to 50 shows 40; otherwise it shows 50.
                flxParams.Item(i, flxParams.Cols.Item("Max").Index) = GetGraphFormat(CShort(lSeriesNo), sGraph(lSeriesNo).fGraphMax - sGraph(lSeriesNo).fGraphMin)
            Else
                flxParams.Item(i, flxParams.Cols.Item("Max").Index) = GetGraphFormat(CShort(lSeriesNo), sGraph(lSeriesNo).fGraphMax)
            End If
        Next
    End Sub

    Private Sub mnuBackGround_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackground.Click
        If bDarkOrBrightBackground Then
            ' The Boolean flag is assigned 0 or 1, which convert to False and True.
            bDarkOrBrightBackground = 0
        Else
            bDarkOrBrightBackground = 1  'black background
        End If
        SetBackground()
    End Sub

    Private Sub mnuScaleAllToFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScaleAllToFit.Click, mnuCurveScaleAllToFit.Click
        ScaleAllCurvesToFit(True)
    End Sub

    Private Sub mnuScaleAllToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScaleAllToDefault.Click, mnuCurveScaleAllToDefault.Click
        ScaleAllCurvesToFit(False)
    End Sub

    Private Sub mnuScaleCurveToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurveScaleToDefault.Click
        ' The grid items pass the selected row with a third argument of False; the second pair of
        ' items passes the series under the mouse with True.
        ScaleCurveToFit(flxParams.RowSel, False, False)
    End Sub

    Private Sub mnuScaleCurveToDefault2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurveScaleToDefault2.Click
        ScaleCurveToFit(lMouseOverSeriesNo, False, True)
    End Sub

    Private Sub mnuScaleCurveToFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurveScaleToFit.Click
        ScaleCurveToFit(flxParams.RowSel, True, False)
    End Sub

    Private Sub mnuScaleCurveToFit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurveScaleToFit2.Click
        ScaleCurveToFit(lMouseOverSeriesNo, True, True)
    End Sub

    Private Sub mnuBinarySeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBinarySeries.Click
        If bBinaryChartMode Then
            bBinaryChartMode = False
        Else
            bBinaryChartMode = True
        End If
        'update chart annotations as well
        UpdateDBValues(True, False)
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        'toggle setting of retention temporarily to update graphs immediately
        Dim bTempSetting As Boolean = bRetainCurveSettings

        ' Retention is forced on only for this LoadCurve call and then set back to the user's
        ' value.
        bRetainCurveSettings = True
        LoadCurve()
        bRetainCurveSettings = bTempSetting
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    ''' <summary>
    ''' Recounts the visible binary curves, which count only while binary mode is on, then lays out
    ''' both charts and the splitter from that count in a single update batch.
    ''' </summary>
    Private Sub CheckBinaryParams()
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        lBinaryVisibleCurveCount = 0
        For s As Integer = 0 To lParamsCount - 1
            If sGraph(s).bIsBinary And bBinaryChartMode And sGraph(s).bVisible Then lBinaryVisibleCurveCount += 1
        Next
        SetBinaryRanges(lnChartMain)
        SetBinaryRanges(lnChartRange)
        UpdateSplitterPosition()
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    ''' <summary>
    ''' Gives each visible binary curve its own Y axis range so the curves stack in bands two units
    ''' high over the shared binary axis. ChartName is passed ByRef but never reassigned.
    ''' </summary>
    Private Sub SetBinaryRanges(ByRef ChartName As LightningChartLib.WinForms.Charting.LightningChart)
        Dim lBinaryLine As Integer = 0
        If bBinaryChartMode AndAlso lBinaryVisibleCurveCount > 0 Then
            For s As Integer = 0 To lParamsCount - 1
                If sGraph(s).bIsBinary AndAlso sGraph(s).bVisible Then
                    ' For visible curve k of N, the range is [-2k - 0.5, 2(N - k) - 0.5], a
                    ' constant span of 2N; with N = 3, curve 1 gets [-2.5, 3.5], which puts its 0
                    ' and 1 at 2 and 3 on the binary axis.
                    ChartName.ViewXY.YAxes(s).SetRange(-2 * lBinaryLine - 1 + 0.5, 2 * (lBinaryVisibleCurveCount - lBinaryLine) - 0.5)
                    lBinaryLine += 1
                End If
            Next
        End If
        ' The shared binary axis spans [-0.5, 2N - 0.5] and is set even when binary mode is off;
        ' with N = 0 this gives [-0.5, -0.5].
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).SetRange(-0.5, lBinaryVisibleCurveCount * 2 - 0.5)
    End Sub

#End Region

End Class
