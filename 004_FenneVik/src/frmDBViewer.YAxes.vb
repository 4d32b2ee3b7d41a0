' Rebuilds the Y axes and the data series of a LightningChart from the form's parameter state. It
' first empties the chart, then sets the X axis to either dates or plain numbers. Next it adds one
' Y axis for every index from 0 to lParamsCount + 1 and binds any series to the axis with the same
' index. Time-based mode adds PointLineSeries, and XY mode adds FreeformPointLineSeries. Finally
' it styles two axes chosen by lGridAxisIndex and lBinaryAxisIndex, which must fall inside that
' range. The chart named "lnChartRange" gets lighter settings throughout.
Imports LightningChartLib

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region " Members "

#End Region 'Members

#Region " Methods "

    Private Sub InitLnChartYAxes(ByRef ChartName As LightningChartLib.WinForms.Charting.LightningChart)

        'Initializes Y axes

        Dim I As Integer
        Dim XYChartMode As Boolean

        ' The range chart always stays in time-based mode, even when the other chart is switched
        ' to XY mode.
        If bXYChartMode = True AndAlso ChartName.Name <> "lnChartRange" Then
            XYChartMode = True
        Else
            XYChartMode = False
        End If

        ChartName.ViewXY.YAxes.Clear()
        ChartName.ViewXY.PointLineSeries.Clear()
        ChartName.ViewXY.FreeformPointLineSeries.Clear()
        ChartName.ViewXY.XAxes(0).Title.Visible = False

        ' A DateTime axis with the 1899-12-30 origin reads each X value as a day count from that
        ' origin. An X value of 1.5 therefore shows as noon on the day after it. XY mode keeps
        ' numeric X values because X there is another measured quantity.
        If bRealDateOrTimeBase = True And XYChartMode = False Then
            ChartName.ViewXY.XAxes(0).ValueType = _
                LightningChartLib.WinForms.Charting.AxisValueType.DateTime
            ChartName.ViewXY.XAxes(0).AutoFormatLabels = False
            ChartName.ViewXY.XAxes(0).LabelsTimeFormat = sDateTimeFormat
            ChartName.ViewXY.XAxes(0).SetDateOrigin(New Date(1899, 12, 30))
        Else
            ChartName.ViewXY.XAxes(0).ValueType = _
                LightningChartLib.WinForms.Charting.AxisValueType.Number
            ChartName.ViewXY.XAxes(0).AutoFormatLabels = True
        End If

        ' The loop makes lParamsCount + 2 axes. With lParamsCount = 3, axes 0 to 2 serve the
        ' parameters, axis 3 carries the helper series, and axis 4 gets no series.
        For I = 0 To lParamsCount + 1

            Dim YAxis As New LightningChartLib.WinForms.Charting.Axes.AxisY(ChartName.ViewXY)
            YAxis.Visible = False
            YAxis.AllowAutoYFit = False
            YAxis.LabelsVisible = False
            YAxis.Title.Visible = False
            YAxis.Units.Visible = False

            YAxis.Tag = I

            ' sGraph is read only for parameter indices, so the extra axes are never reversed.
            If I < lParamsCount Then
                If sGraph(I).bSeriesInverted = True Then
                    YAxis.Reversed = True
                Else
                    YAxis.Reversed = False
                End If
            Else
                YAxis.Reversed = False
            End If

            ' The axis has to be in YAxes before the series below is built, because the series
            ' constructor looks it up as YAxes(I).
            ChartName.ViewXY.YAxes.Add(YAxis)

            If I <= lParamsCount Then
                If Not XYChartMode Then

                    Dim oSeries As New LightningChartLib.WinForms.Charting.SeriesXY.PointLineSeries(ChartName.ViewXY, _
                        ChartName.ViewXY.XAxes(0), ChartName.ViewXY.YAxes(I))
                    oSeries.Title.Visible = False
                    oSeries.ShowInLegendBox = False
                    oSeries.LineStyle.AntiAliasing = LightningChartLib.WinForms.Charting.LineAntialias.Normal

                    ' Series on the range chart, and the helper series on the axis at
                    ' lParamsCount, ignore mouse interaction. Only parameter series on the main
                    ' chart can be clicked or dragged.
                    If ChartName.Name = "lnChartRange" Or I = lParamsCount Then
                        oSeries.AllowUserInteraction = False
                    Else
                        oSeries.AllowUserInteraction = True
                    End If

                    oSeries.DataBreaking.Enabled = True
                    oSeries.LimitYToStackSegment = True
                    oSeries.ScrollingStabilizing = True

                    If I < lParamsCount Then

                        If sGraph(I).bSeriesHighLight = True And ChartName.Name <> _
                            "lnChartRange" Then
                            oSeries.LineStyle.Width = 3
                        Else
                            oSeries.LineStyle.Width = 1
                        End If

                        If sGraph(I).bVisible Then
                            oSeries.Visible = True
                        Else
                            oSeries.Visible = False
                        End If

                        ChartName.ViewXY.PointLineSeries.Add(oSeries)

                    Else

                        ' At I = lParamsCount two hidden dotted series share that axis and take
                        ' PointLineSeries indices lParamsCount and lParamsCount + 1. Unlike the
                        ' parameter series, they are not clipped to their stack segment.
                        oSeries.LineStyle.Pattern = LightningChartLib.WinForms.Charting.LinePattern.Dot
                        oSeries.LineStyle.Width = 1
                        oSeries.Visible = False
                        oSeries.LimitYToStackSegment = False
                        ChartName.ViewXY.PointLineSeries.Add(oSeries)

                        Dim oSecondHelperSeries As New LightningChartLib.WinForms.Charting.SeriesXY.PointLineSeries(ChartName.ViewXY, _
                            ChartName.ViewXY.XAxes(0), ChartName.ViewXY.YAxes(I))
                        oSecondHelperSeries.Title.Visible = False
                        oSecondHelperSeries.ShowInLegendBox = False
                        oSecondHelperSeries.LineStyle.AntiAliasing = LightningChartLib.WinForms.Charting.LineAntialias.Normal

                        If ChartName.Name = "lnChartRange" Or I = lParamsCount Then
                            oSecondHelperSeries.AllowUserInteraction = False
                        Else
                            oSecondHelperSeries.AllowUserInteraction = True
                        End If

                        oSecondHelperSeries.DataBreaking.Enabled = True
                        oSecondHelperSeries.LimitYToStackSegment = True
                        oSecondHelperSeries.ScrollingStabilizing = True

                        oSecondHelperSeries.LineStyle.Pattern = LightningChartLib.WinForms.Charting.LinePattern.Dot
                        oSecondHelperSeries.LineStyle.Width = 1
                        oSecondHelperSeries.Visible = False
                        oSecondHelperSeries.LimitYToStackSegment = False
                        ChartName.ViewXY.PointLineSeries.Add(oSecondHelperSeries)

                    End If

                Else

                    ' XY mode builds series for parameter axes only. The axes at lParamsCount and
                    ' lParamsCount + 1 get none, so FreeformPointLineSeries(I) matches parameter
                    ' I.
                    If I < lParamsCount Then

                        Dim oSeries As New LightningChartLib.WinForms.Charting.SeriesXY.FreeformPointLineSeries(ChartName.ViewXY, _
                            ChartName.ViewXY.XAxes(0), ChartName.ViewXY.YAxes(I))
                        oSeries.Title.Visible = False
                        oSeries.ShowInLegendBox = False
                        oSeries.LineStyle.AntiAliasing = LightningChartLib.WinForms.Charting.LineAntialias.Normal

                        oSeries.AllowUserInteraction = True

                        oSeries.DataBreaking.Enabled = True
                        oSeries.LimitYToStackSegment = True
                        oSeries.LineStyle.Pattern = LightningChartLib.WinForms.Charting.LinePattern.Solid
                        oSeries.CursorTrackEnabled = False

                        ' bPointsOrLines switches between a scatter of dots and a connected line.
                        ' It never shows both at once.
                        If bPointsOrLines Then
                            oSeries.PointsVisible = True
                            oSeries.LineVisible = False
                        Else
                            oSeries.PointsVisible = False
                            oSeries.LineVisible = True
                        End If

                        With oSeries.PointStyle
                            .Antialiasing = True
                            .Shape = LightningChartLib.WinForms.Charting.Shape.RoundRectangle
                            .BorderWidth = 0
                            .GradientFill = WinForms.Charting.GradientFillPoint.Off
                            .LinearGradientDirection = WinForms.Charting.Direction.RightToLeft
                        End With

                        ' In XY mode a highlight enlarges both the line and the point markers,
                        ' from 1 to 3 pixels.
                        If sGraph(I).bSeriesHighLight = True Then
                            oSeries.LineStyle.Width = 3
                            oSeries.PointStyle.Width = 3
                            oSeries.PointStyle.Height = 3
                        Else
                            oSeries.LineStyle.Width = 1
                            oSeries.PointStyle.Width = 1
                            oSeries.PointStyle.Height = 1
                        End If

                        If sGraph(I).bVisible Then
                            oSeries.Visible = True
                        Else
                            oSeries.Visible = False
                        End If

                        ' Each XY series gets two hidden down-arrow markers placed at cursor
                        ' coordinates. The white 10-pixel arrow goes in first and the red 15-pixel
                        ' arrow second, so they sit at SeriesEventMarkers indices 0 and 1.
                        Dim oWhiteArrow As New LightningChartLib.WinForms.Charting.EventMarkers.SeriesEventMarker(oSeries)

                        With oWhiteArrow
                            .Label.Visible = False
                            .HorizontalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerHorizontalPosition.CursorCoordinateY
                            .VerticalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerVerticalPosition.CursorCoordinateX
                            .Visible = False
                            With .Symbol
                                .Color1 = Color.White
                                .Color2 = Color.White
                                .GradientFill = WinForms.Charting.GradientFillPoint.Off
                                .Shape = WinForms.Charting.SeriesMarkerPointShape.DownArrow
                                .Angle = 45
                                .Width = 10
                                .Height = 10
                            End With
                        End With

                        oSeries.SeriesEventMarkers.Add(oWhiteArrow)

                        ' The red arrow is larger and has a thicker body than the white one, so
                        ' drawn over it, the white arrow shows inside a red outline.
                        Dim oRedArrow As New LightningChartLib.WinForms.Charting.EventMarkers.SeriesEventMarker(oSeries)

                        With oRedArrow
                            .Label.Visible = False
                            .HorizontalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerHorizontalPosition.CursorCoordinateY
                            .VerticalPosition = LightningChartLib.WinForms.Charting.SeriesEventMarkerVerticalPosition.CursorCoordinateX
                            .Visible = False
                            With .Symbol
                                .BodyThickness = 2
                                .Color1 = Color.Red
                                .Color2 = Color.Red
                                .GradientFill = WinForms.Charting.GradientFillPoint.Off
                                .Shape = WinForms.Charting.SeriesMarkerPointShape.DownArrow
                                .Angle = 45
                                .Width = 15
                                .Height = 15
                            End With
                        End With

                        oSeries.SeriesEventMarkers.Add(oRedArrow)

                        ChartName.ViewXY.FreeformPointLineSeries.Add(oSeries)

                    End If

                End If
            End If
        Next I

        ' The grid axis is always visible but cannot be zoomed or dragged, and its scale nibs are
        ' hidden. Only its maximum is fixed here, at 10. With AutoDivSpacing off, the division
        ' counts below set the grid spacing directly.
        ChartName.ViewXY.YAxes(lGridAxisIndex).Visible = True
        ChartName.ViewXY.YAxes(lGridAxisIndex).AutoDivSpacing = False
        ChartName.ViewXY.YAxes(lGridAxisIndex).ZoomingEnabled = False
        ChartName.ViewXY.YAxes(lGridAxisIndex).ScaleNibs.Size.Width = 0
        ChartName.ViewXY.YAxes(lGridAxisIndex).ScaleNibs.Size.Height = 0
        ChartName.ViewXY.YAxes(lGridAxisIndex).AllowUserInteraction = False
        ChartName.ViewXY.YAxes(lGridAxisIndex).Maximum = 10

        ' The main chart gets 10 major divisions, one per unit up to the maximum, while the
        ' smaller range chart gets 4.
        If ChartName.Name = "lnChartRange" Then
            ChartName.ViewXY.YAxes(lGridAxisIndex).MajorDivCount = 4
            ChartName.ViewXY.YAxes(lGridAxisIndex).MinorDivCount = 2
        Else
            ChartName.ViewXY.YAxes(lGridAxisIndex).MajorDivCount = 10
            ChartName.ViewXY.YAxes(lGridAxisIndex).MinorDivCount = 2
        End If

        ChartName.ViewXY.YAxes(lGridAxisIndex).MajorGrid.Pattern = LightningChartLib.WinForms.Charting.LinePattern.Dot

        ' The binary axis sits in stack segment 1, apart from the other axes. It is shown only
        ' when binary mode is on and at least one binary curve exists.
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).SegmentIndex = 1

        If bBinaryChartMode And lBinaryCurveCount > 0 Then
            ChartName.ViewXY.YAxes(lBinaryAxisIndex).Visible = True
        Else
            ChartName.ViewXY.YAxes(lBinaryAxisIndex).Visible = False
        End If

        ChartName.ViewXY.YAxes(lBinaryAxisIndex).AutoDivSpacing = False
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).ZoomingEnabled = False
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).ScaleNibs.Size.Width = 0
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).ScaleNibs.Size.Height = 0
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).AllowUserInteraction = False
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).MinorDivCount = 2
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).MajorDiv = 1
        ' With KeepDivCountOnRangeChange off, MajorDiv = 1 keeps ticks one unit apart however many
        ' curves are visible.
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).KeepDivCountOnRangeChange = False

        ChartName.ViewXY.YAxes(lBinaryAxisIndex).MajorGrid.Pattern = LightningChartLib.WinForms.Charting.LinePattern.Dot

        ' Each visible binary curve takes two units, and the range is shifted by half a unit so
        ' every integer falls in the middle of a band. With 3 visible curves the range is -0.5 to
        ' 5.5, covering values 0 to 5. With no visible curves both ends are -0.5.
        ChartName.ViewXY.YAxes(lBinaryAxisIndex).SetRange(-0.5, _
            lBinaryVisibleCurveCount * 2 - 0.5)

    End Sub

#End Region 'Methods

End Class
