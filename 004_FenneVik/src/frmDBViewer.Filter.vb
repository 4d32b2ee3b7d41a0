Partial Friend Class frmDBViewer

    ''' <summary>
    ''' filterDB(series, tau) of the virtual-series formulas: the series passed through a first-order
    ''' lag with time constant fTau (in the display time unit), from the first point up to the
    ''' current point. fTau of 0 or less gives the value itself; a NaN point on the way gives NaN.
    ''' </summary>
    Public Function GetSeriesFilterValue(ByVal lSeriesNo As Integer, ByVal fTau As Double) As Double
        Dim fValue As Double = Double.NaN
        Dim fActualValue, fTime, fLastTime As Double
        Dim lPointIndex As Integer

        If mParse.IsError() Then Return Double.NaN
        If fTau <= 0 Then Return GetSeriesValue(lSeriesNo, lVirtualSeriesPointIndex)

        For lPointIndex = 0 To lVirtualSeriesPointIndex
            fActualValue = GetSeriesValue(lSeriesNo, lPointIndex)
            fTime = GetSeriesTime(lSeriesNo, lPointIndex)
            If Double.IsNaN(fActualValue) Or Double.IsNaN(fTime) Then Return Double.NaN
            If lPointIndex = 0 Then
                fValue = fActualValue
            Else
                fValue = fValue + (fActualValue - fValue) * (1 - Math.Exp(-(fTime - fLastTime) / fTau))
            End If
            fLastTime = fTime
        Next

        Return fValue
    End Function

    ''' <summary>Time of a point of a series in the display unit, from the same source as GetSeriesValue.</summary>
    Private Function GetSeriesTime(ByVal lSeriesNo As Integer, ByVal lPointIndex As Integer) As Double
        If bGetVirtualSeriesByDataTableOrPoints Then
            If sExportDataSource.Columns.Contains("TimeStamp") AndAlso lPointIndex < sExportDataSource.Rows.Count Then
                Return CDbl(sExportDataSource.Rows(lPointIndex)("TimeStamp")) * fTimeBaseFactor
            End If
        ElseIf lSeriesNo >= 0 AndAlso lSeriesNo < lParamsCount Then
            If lnChart.Name = "lnChartRange" OrElse Not bXYChartMode Then
                If lSeriesNo < lnChart.ViewXY.PointLineSeries.Count AndAlso lPointIndex < lnChart.ViewXY.PointLineSeries(lSeriesNo).PointCount Then
                    Return lnChart.ViewXY.PointLineSeries(lSeriesNo).Points(lPointIndex).X
                End If
            ElseIf lSeriesNo < lnChart.ViewXY.FreeformPointLineSeries.Count AndAlso lPointIndex < lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).PointCount Then
                Return lnChart.ViewXY.FreeformPointLineSeries(lSeriesNo).Points(lPointIndex).X
            End If
        End If
        Return Double.NaN
    End Function

End Class
