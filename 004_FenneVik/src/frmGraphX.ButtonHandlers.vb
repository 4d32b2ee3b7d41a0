' Runs the graph form's buttons, crosshair tracking, printing, and the copy of recorded points
' into a C1Chart XY plot. The Clear, Close and Options handlers only set request flags. StartStop
' switches between live drawing and a stopped view by flipping bGrafikStart, the crosshair, the
' start button text and grid column 7. When it starts drawing from recorder data, it also resets
' the recorder view. GrafIntoC1Chart reads sSavePos up to lAktSavePos using each curve's sGraph
' settings, and it refills zoomGrafN with the curves that produced points; the first of these
' drives the Y axis scaling.
Imports System.Drawing.Printing
Imports C1.C1Preview
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart

Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

    'max Anzahl zulässiger Kurven
    'Struktur mit Kurveninformationen
    'Graphik Parameter initialisiert

    'Kurven Initialisierung
    'Graphiksignal ein
    'Signal Zeichnen Neustart

    'aktualisiert Grafik

    Private Sub StartStop()
        ' The branch follows bGrafikStart. Stopping raises bSavePosStop, shows the crosshair and
        ' grid column 7, and resizes the form. Starting happens only when bGraphParamInit is set;
        ' otherwise nothing changes except the two flags cleared at the end.
        Try
            'Kommunikation starten/anhalten

            If bGrafikStart Then
                bGrafikStart = False
                bSavePosStop = True

                CrosshairOnOff(True)

                cmdStart.Text = sLanguage(13)

                FlxParams.Cols(7).Visible = True
                SetSizeFormular()
            Else
                If bGraphParamInit Then
                    CrosshairOnOff(False)
                    PicZoomOff()
                    bGrafikStart = True
                    ' Moves fXOld forward two units and requests reinitialisation only if it is
                    ' nonzero and below fGraphXmax - 1. With fGraphXmax 100, fXOld 50 becomes 52,
                    ' while fXOld 99 stays unchanged.
                    If fXOld <> 0 And fXOld < fGraphXmax - 1 Then
                        fXOld += 2
                        bGraphInit = True
                    End If

                    cmdStart.Text = sLanguage(14)
                    picScalaX.Refresh()

                    ' Leaving the recorder view clears the graph, sets lAktSavePos to -1 so no
                    ' stored point counts, and switches the grid back to automatic drop mode.
                    If bRecorderDataShow Then
                        CheckParamSets()
                        ClearGraph()
                        picScalaY.Refresh()
                        FlxParams.DropMode = DropModeEnum.Automatic
                        lAktSavePos = -1
                        bSetInit = False
                        bRecorderDataShow = False
                    End If
                    FlxParams.Cols(7).Visible = False
                    SetSizeFormular()
                    bPicPaint = False
                End If
            End If

            ' Both request flags are cleared on every path, including when the start was refused
            ' because the parameters were not initialised.
            bCmdStartStop = False
            bStartGraphWithComm = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
    'Textbreite in mm
    Private Function TextWidth(str As String, G As Graphics) As Integer
        ' Measures with the form's own Font in whatever PageUnit the Graphics currently has, and
        ' converts the Single width to Integer.
        Return G.MeasureString(str, Font).Width
    End Function

    'Textbreite in mm
    Private Function TextWidth(str As String, G As Graphics, oFont As Font) As Integer
        ' Setting PageUnit changes the caller's Graphics, so later measuring or drawing with it
        ' also uses millimetres until it is switched again.
        G.PageUnit = GraphicsUnit.Millimeter
        Return G.MeasureString(str, oFont).Width
    End Function

    ''' <summary>
    ''' Same measurement as above, but it puts the Graphics back into pixel units first.
    ''' </summary>
    Private Function TextWidthInPixel(str As String, G As Graphics, oFont As Font) As Integer
        G.PageUnit = GraphicsUnit.Pixel
        Return G.MeasureString(str, oFont).Width
    End Function

    'Texthöhe in mm
    Private Function TextHeight(str As String, G As Graphics) As Integer
        ' The height is in G's current PageUnit, because this overload does not set it.
        Return G.MeasureString(str, Font).Height
    End Function

    'Texthöhe in mm
    Private Function TextHeight(str As String, G As Graphics, oFont As Font) As Integer
        Return G.MeasureString(str, oFont).Height
    End Function

    ''' <summary>
    ''' Clamps the point to a 5-pixel margin inside picZoom; with a client width of 200, X = 198
    ''' becomes 195. The hair lines are positioned in the parent's coordinates by adding picZoom's
    ''' offset, and the clamped point is kept in fMouseOldX/Y.
    ''' </summary>
    Public Sub ZoomMouseMove(X As Double, Y As Double)
        Try
            'x, y geklippt

            If X > picZoom.ClientRectangle.Width - 5 Then X = picZoom.ClientRectangle.Width - 5
            If X < 5 Then X = 5
            If Y > picZoom.ClientRectangle.Height - 5 Then Y = picZoom.ClientRectangle.Height - 5
            If Y < 5 Then Y = 5

            picVerticalHair.Left = picZoom.Left + X
            picHorizontalHair.Top = picZoom.Top + Y
            fMouseOldX = X
            fMouseOldY = Y
            picScalaY.Refresh()

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Only raises the clear request.
    ''' </summary>
    Private Sub cmdClear_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClear.Click

        'graph clear
        bCmdClear = True

    End Sub
    ''' <summary>
    ''' Only raises the close request.
    ''' </summary>
    Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click

        'Graph close
        bGraphEnd = True

    End Sub

    Private Sub cmdOptions_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOptions.Click

        Try
            If bRecorderOn Then
                ' While the recorder is running, the user must confirm; answering No leaves every
                ' flag untouched, and otherwise a recorder toggle is requested as well.
                If NORROLIXMsgBox(sLanguage(1096), 52, MyBase.Text, -1) = MsgBoxResult.No Then Return
                bRecorderToggle = True
            End If

            bCmdOptions = True
            ' Current data counts as savable whenever a save position is active, meaning
            ' lAktSavePos is anything but -1.
            bSaveCurrentData = IIf(lAktSavePos = -1, False, True)

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

    Private Sub CurveXPrint()

        Dim C1PrintDoc As New C1PrintDocument()

        ' The communication timeout is switched off only while the report renders, and is restored
        ' before the print dialog opens.
        Kommunikation.CommChangeTimeOut(False)

        Dim oPrinterSettings As New System.Drawing.Printing.PrinterSettings()

        RenderReport(oPrinterSettings, C1PrintDoc, False)

        Kommunikation.CommChangeTimeOut(True)

        ' A description is passed only in the recorder view, taken from the selected recording.
        Dim Print As New frmPrint(C1PrintDoc, 2, 1, String.Empty, If(bRecorderDataShow, sRecorderX.sInfo(sRecorderX.wRecSelect).sDescription, String.Empty))

        ShowModalWindow(Print)

    End Sub
    ''' <summary>
    ''' Builds one chart series per active curve from the stored points, then sets the X and Y axis
    ''' ranges and labels either from the zoom window or from the curve limits.
    ''' </summary>
    Private Sub GrafIntoC1Chart()

        Dim i As Integer
        Dim lY(20) As Double
        Dim lY1 As Double
        Dim lX1 As Double
        Dim sZahl As String = ""
        Dim fIncY1 As Double = 0 'Laufvariable für Grafik
        Dim fIncY2 As Double = 0
        Dim oFont As New Font(sFontArial, 6)
        Dim bGridX As Boolean = False
        Dim wDec As Short = 0
        Dim lDatamin As Double = 1
        Dim lPos As Integer = 0
        Dim dMin As Double = 0
        Dim dMax As Double = 0
        Dim axisX As Axis = chCurveX.ChartArea.AxisX
        Dim axisY As Axis = chCurveX.ChartArea.AxisY
        Dim shift As Integer = 0
        Dim zero As Boolean = False
        Dim value As Double = 0
        Dim ser As ChartDataSeriesCollection
        Dim index As Integer?
        Dim dXMin As Double
        Dim dXMax As Double
        Dim dXDelta As Double
        Dim dYMin As Double
        Dim dYMax As Double
        Dim dYDelta As Double

        With chCurveX
            .Size = New System.Drawing.Size(1, 1)
            .Location = picGraph.Location
            .ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
        End With

        ser = New ChartDataSeriesCollection
        ' The chart's own SeriesList replaces the new collection. After clearing, one empty series
        ' is added, so curve series start at index 1.
        ser = chCurveX.ChartGroups(0).ChartData.SeriesList
        If ser.Count > 0 Then ser.Clear()
        ser.AddNewSeries()

        If zoomGrafN.Count > 0 Then
            zoomGrafN.Clear()
            axisX.ValueLabels.Clear()
            axisY.ValueLabels.Clear()
        End If

        'Ausgabe der Kurven in C1Chart
        index = Nothing
        ' Index 0 is the X curve, so only curves 1 to wMaxGraph - 1 are plotted. A curve is
        ' plotted when it has a number and is either not blank or lAktSavePos is below its
        ' lSavePosStart.
        For i = 1 To wMaxGraph - 1
            If sGraph(i).lNumber <> 0 And (Not sGraph(i).bCurveBlank Or lAktSavePos < lSavePosStart(i)) Then
                Dim curve As ChartDataSeries = ser.AddNewSeries()
                With curve
                    .LineStyle.Pattern = LinePatternEnum.Solid
                    .LineStyle.Thickness = 1
                    .LineStyle.Color = ColorFromOle(sGraph(i).lPrintColor)
                    .SymbolStyle.Size = 0
                    ' Preset to the largest possible point count and trimmed to shift once the
                    ' loop finishes.
                    .PointData.Length = lAktSavePos
                End With

                shift = 0
                For lPos = 0 To lAktSavePos - 1
                    ' Maps the X value onto 250 to 2250; with a range of 0 to 100, X = 50 gives
                    ' 1250. This scaled value is used only to detect X moves of at least 1/2000 of
                    ' the range.
                    lY1 = (sSavePos(lPos).Y(0) - sGraph(0).fGraphMin) / (sGraph(0).fGraphMax - sGraph(0).fGraphMin) * 2000 + 250
                    lX1 = sSavePos(lPos).Y(i)
                    If sSavePos(lPos).X = 0 Then value = sSavePos(lPos).Y(0)
                    ' Keeps a point if it moved at least 1 in scaled X or in raw Y, or if it is a
                    ' break with X = 0, and it lies at or after lSavePosStart(i). When lAktSavePos
                    ' is below lSavePosStart(i), lPos <= lAktSavePos always holds, so every point
                    ' passes.
                    If ((Math.Abs(lY(i) - lY1) >= 1) Or (Math.Abs(sGraph(i).fYOldPosPaint - lX1) >= 1) Or sSavePos(lPos).X = 0) _
                        And (lAktSavePos >= lSavePosStart(i) And lPos >= lSavePosStart(i)) _
                        Or lAktSavePos < lSavePosStart(i) And (lPos >= lSavePosStart(i) Or lPos <= lAktSavePos) Then
                        If bPicZoomActive Then
                            ' In zoom mode, only points inside the curve's zoom Y range and the X
                            ' zoom window are kept.
                            If sSavePos(lPos).Y(i) >= sGraph(i).fZoomMin And sSavePos(lPos).Y(i) <= sGraph(i).fZoomMax _
                                And sSavePos(lPos).Y(0) >= fZoomXStart And sSavePos(lPos).Y(0) <= fZoomXEnd Then
                                ' A stored X of 0 becomes a chart Hole, which breaks the line at
                                ' that point.
                                If sSavePos(lPos).X = 0 Then
                                    curve.X(shift) = chCurveX.ChartGroups(0).ChartData.Hole
                                Else
                                    curve.X(shift) = sSavePos(lPos).Y(0)
                                End If
                                ' The first curve that gets points is plotted raw, and each later
                                ' curve is rescaled onto its range. For example, 5 on a 0 to 10
                                ' curve becomes 50 on a 0 to 100 reference.
                                If zoomGrafN.Count <> 0 Then
                                    curve.Y(shift) = (sSavePos(lPos).Y(i) - sGraph(i).fGraphMin) * (sGraph(zoomGrafN(0)).fGraphMax - sGraph(zoomGrafN(0)).fGraphMin) / (sGraph(i).fGraphMax - sGraph(i).fGraphMin) + sGraph(zoomGrafN(0)).fGraphMin
                                Else
                                    curve.Y(shift) = sSavePos(lPos).Y(i)
                                End If
                                shift += 1
                            End If
                        Else
                            If sSavePos(lPos).X = 0 Then
                                curve.X(shift) = chCurveX.ChartGroups(0).ChartData.Hole
                            Else
                                curve.X(shift) = sSavePos(lPos).Y(0)
                            End If
                            If zoomGrafN.Count <> 0 Then
                                curve.Y(shift) = (sSavePos(lPos).Y(i) - sGraph(i).fGraphMin) * (sGraph(zoomGrafN(0)).fGraphMax - sGraph(zoomGrafN(0)).fGraphMin) / (sGraph(i).fGraphMax - sGraph(i).fGraphMin) + sGraph(zoomGrafN(0)).fGraphMin
                            Else
                                curve.Y(shift) = sSavePos(lPos).Y(i)
                            End If
                            shift += 1
                        End If
                        ' fYOldPosPaint persists in sGraph across calls, while lY is local, so the
                        ' X change test starts from 0 on each call.
                        sGraph(i).fYOldPosPaint = lX1
                        lY(i) = lY1
                    End If
                Next

                'entry for zoom par.
                If shift > 0 Then
                    zoomGrafN.Add(i)
                    If Not index.HasValue Then
                        index = i
                    End If
                    curve.PointData.Length = shift
                End If
            End If


        Next


        axisX.Thickness = 1
        axisX.AnnoMethod = AnnotationMethodEnum.ValueLabels
        axisX.Alignment = StringAlignment.Far

        ' lNumber acts as a Boolean here: any nonzero value means an X curve is assigned.
        If sGraph(0).lNumber Then
            If bRecorderDataShow Then
                ' In recorder mode the name comes from the grid row of the X curve (row 1); its
                ' unit cell stays empty when the unit has no such parameter.
                axisX.Text = sGraph(0).lNumber & " " & Trim(CStr(FlxParams(1, "Name"))) & ", [ " & Trim(CStr(FlxParams(1, "Unit"))) & " ]"
            Else
                axisX.Text = sGraph(0).lNumber & " " & Trim(sParams(sGraph(0).lParIndex).sName) & ", [ " & Trim(sParams(sGraph(0).lParIndex).sUnit) & " ]"
            End If
        Else
            axisX.Text = ""
        End If
        axisY.Text = ""
        axisY.TickLabels = TickLabelsEnum.None
        axisY.TickMajor = TickMarksEnum.None
        axisY.Thickness = 1

        ' Zoom limits are rounded and split into 10 divisions. If no curve got points, every d
        ' value stays 0 and the X labels are skipped.
        If bPicZoomActive Then
            If zoomGrafN.Count > 0 Then
                axisX.Thickness = 1

                dXMin = Math.Round(fZoomXStart, 1)
                dXMax = Math.Round(fZoomXEnd, 1)

                dXDelta = Math.Round((dXMax - dXMin) / 10, 3)

                dYMin = Math.Round(sGraph(zoomGrafN.Item(0)).fZoomMin, 3)
                dYMax = Math.Round(sGraph(zoomGrafN.Item(0)).fZoomMax, 3)

                dYDelta = Math.Round((dYMax - dYMin) / 10, 3)

            End If
        Else
            If sGraph(0).lNumber Then
                dXMin = sGraph(0).fGraphMin
                dXMax = sGraph(0).fGraphMax
                dXDelta = GetGridDelta(dXMin, dXMax)
            Else
                dXMin = 0
                dXMax = 10
                dXDelta = GetGridDelta(dXMin, dXMax)
            End If
            If index.HasValue AndAlso sGraph(index).lNumber Then
                dYMin = sGraph(index).fGraphMin
                dYMax = sGraph(index).fGraphMax
                dYDelta = Math.Round((dYMax - dYMin) / 10, 3)
            Else
                dYMin = 0
                dYMax = 10

                dYDelta = Math.Round((dYMax - dYMin) / 10, 3)
            End If

        End If
        axisX.Min = dXMin
        axisX.Max = dXMax


        axisX.AutoMajor = False
        axisX.AutoMinor = False
        axisX.GridMajor.Visible = True
        axisY.GridMajor.Visible = True
        ' A whole-number step gets integer labels and a step such as 2.5 gets one decimal.
        If dXDelta - Fix(dXDelta) = 0 Then
            sZahl = "{0:0}"
        Else
            sZahl = "{0:0.0}"
        End If

        If dXDelta <> 0 Then
        ' A step whose next step would pass dXMax puts its label at dXMax. For 0 to 10 with step
        ' 2.5, labels go at 0, 2.5, 5, 7.5 and 10.
        For x As Double = dXMin To dXMax + dXDelta Step dXDelta

            If Math.Round(dXMax, 2) >= Math.Round(dXDelta + x, 2) Then
                If sGraph(0).bHexValue Then
                    axisX.ValueLabels.Add(x, GetParamFormat(sGraph(0).lParIndex, x, False))
                Else
                    axisX.ValueLabels.Add(x, String.Format(sZahl, x))
                End If
            Else
                If sGraph(0).bHexValue Then
                    axisX.ValueLabels.Add(dXMax, GetParamFormat(sGraph(0).lParIndex, dXMax, False))
                Else
                    axisX.ValueLabels.Add(dXMax, String.Format(sZahl, dXMax))
                End If
            End If
        Next
        End If

        axisY.Min = dYMin
        axisY.Max = dYMax

        ' With no plotted curve, the chart annotates Y itself every tenth of the range; otherwise
        ' explicit labels are used.
        If zoomGrafN.Count = 0 Then
            axisY.UnitMajor = (dYMax - dYMin) / 10
            axisY.UnitMinor = 0
            axisY.AnnoMethod = AnnotationMethodEnum.Values
        Else
            axisY.UnitMajor = 0
            axisY.UnitMinor = 0
            axisY.AnnoMethod = AnnotationMethodEnum.ValueLabels
        End If

        axisY.ForeColor = Drawing.Color.Black

        If zoomGrafN.Count > 0 Then
            ' Decimal steps add up exactly. The loop stops half a step below dYMax so the top
            ' label is added only once, below; for 0 to 100 with step 10, that gives 0 to 90, then
            ' 100.
            For dMX As Decimal = dYMin To CDec(dYMax - dYDelta / 2) Step dYDelta
                If Not bRecorderDataShow Then
                    axisY.ValueLabels.Add(dMX, GetParamFormat(sGraph(zoomGrafN.Item(0)).lParIndex, CDbl(dMX), False))
                Else
                    axisY.ValueLabels.Add(dMX, GetRecorderParamFormat(zoomGrafN.Item(0), CDbl(dMX)))
                End If
            Next
            If Not bRecorderDataShow Then
                axisY.ValueLabels.Add(dYMax, GetParamFormat(sGraph(zoomGrafN.Item(0)).lParIndex, dYMax, False))
                axisY.AnnoFormatString = GetParamFormatC1(sGraph(zoomGrafN.Item(0)).lParIndex, dYMax, False)
            Else
                axisY.ValueLabels.Add(dYMax, GetRecorderParamFormat(zoomGrafN.Item(0), dYMax))
                axisY.AnnoFormatString = GetRecorderParamFormat(zoomGrafN.Item(0))
            End If
        End If

        oFont.Dispose()

    End Sub

End Class
