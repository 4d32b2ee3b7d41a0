' Builds a one-page A4 landscape printout of the chart currently shown in the viewer, then either
' previews it or copies it to the clipboard as an image. RenderReport rebuilds the main chart
' offscreen with the form's chart-setup helpers, restyles it in black on white, copies the
' on-screen annotations, and saves it as a metafile that is drawn onto a C1PrintDocument. Pixel
' positions read from that chart are divided by 15 to get page millimetres, and those values place
' the scale frame lines and the min/max labels beside the image. Series labels, the recording
' comment, a customer text and title lines are laid out around the image as render tables and
' direct text. The form flag bRenderReport is True for the whole run and is cleared in Finally,
' even after an error or the early exit for too many series.
#Region "Imports"

Imports System.IO
Imports System.Drawing.Printing
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports C1.Win.C1Preview
Imports C1.C1Preview
Imports C1.C1Preview.Export

#End Region 'Imports

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Private Methods"

    ''' <summary>
    ''' Each visible series in sGraph gets a coloured label row. It also gets its scale limits
    ''' printed at the chart edges unless it is the X-axis parameter in XY mode or a binary series
    ''' in binary chart mode. wPrintType chooses the output: ePrintPreview opens frmPrint modally
    ''' and eClipboard puts the generated page on the clipboard as a PNG. Up to 28 visible series
    ''' use one label column per side, up to 56 use two, and more than 56 abort with a message.
    ''' </summary>
    Private Sub RenderReport(wPrintType As RecorderPrintType)

        Dim c1pdReport As New C1.C1Preview.C1PrintDocument()
        Dim lnChartPrint As LightningChartLib.WinForms.Charting.LightningChart
        Dim ri As C1.C1Preview.RenderImage
        Dim chartStream As MemoryStream
        Dim c1ppInfo As C1.Win.C1Preview.C1PrintPreviewControl
        Dim g As Graphics
        ' Keys are read as substrings. "Comment", "Logo", "Params" and "2" pick the styling, and
        ' "Min", "Max" or "Params" joined with the side suffix pick where each series' rows go.
        Dim tables As Dictionary(Of String, RenderTable)

        Dim titleArea As RenderText
        Dim timeBaseUnit As RenderText
        Dim titleSystem As RenderText
        Dim frameLine As C1.C1Preview.LineDef

        Dim lVisibleParamsCount As Integer
        Dim sParamSide As String = Nothing
        Dim lParamRow As Integer
        Dim lParamRowIndex As Integer
        Dim sParamString As String

        Dim dGraphMinValueH0 As Double
        Dim dTextWidth As Double
        Dim dGraphMaxValueH0 As Double
        Dim dGraphMaxValue As Double
        Dim dGraphMinValue1 As Double
        Dim dLimitValue As Double
        Dim l As Integer
        Dim tableParamsSide As RenderTable
        Dim tableMinSide As RenderTable
        Dim tableMaxSide As RenderTable

        Try

            Cursor.Current = Cursors.WaitCursor

            lnChartPrint = New LightningChartLib.WinForms.Charting.LightningChart
            ri = New RenderImage()
            chartStream = New MemoryStream()
            c1ppInfo = New C1.Win.C1Preview.C1PrintPreviewControl()
            ' This graphics object is only used to measure text. Its page unit is set to
            ' millimetres below, so measured sizes can be compared directly with the document's
            ' millimetre widths and positions.
            g = c1ppInfo.CreateGraphics()

            tables = New Dictionary(Of String, RenderTable)()

            titleArea = New RenderText()
            timeBaseUnit = New RenderText()
            titleSystem = New RenderText()

            frameLine = New C1.C1Preview.LineDef("0.2mm", Color.Black)

            ' Set before any work starts. The Finally block resets it on every path out, including
            ' the GoTo Skip exit and exceptions.
            bRenderReport = True

            lVisibleParamsCount = 0
            For l = 0 To lParamsCount - 1
                If sGraph(l).bVisible = True Then
                    lVisibleParamsCount += 1
                End If
            Next l

            ' The label layout below has at most two columns per side, so more than 56 visible
            ' series are refused. GoTo Skip jumps to the end of the Try block, so nothing is
            ' rendered, but Finally still disposes everything and clears bRenderReport.
            If lVisibleParamsCount > 56 Then
                MainModule.NORROLIXMsgBox(Replace(sLanguage(2085), "xxx", CStr(56)), 0, sLanguage(157), -1)
                GoTo Skip
            End If

            g.PageUnit = GraphicsUnit.Millimeter

            lnChartPrint.Name = "lnChartPrint"
            ' 3555 / 15 = 237 and 1875 / 15 = 125, the exact millimetre size the image is drawn at
            ' on the page. So every later division by 15 turns a chart pixel position into
            ' millimetres from the image's corner.
            lnChartPrint.Width = 3555
            lnChartPrint.Height = 1875

            lnChartPrint.ViewXY.LegendBoxes.Clear()
            ' Segments(0), Segments(1), ConstantLines(0) and the YAxes indexed right after these
            ' calls must exist on the new chart by the time these helpers return.
            InitLnChart(lnChartPrint)
            InitLnChartYAxes(lnChartPrint)
            InitLnChartYRanges(lnChartPrint)
            InitLnChartSegments(lnChartPrint)
            SetChartSegmentation(lnChartPrint)
            SetBinaryRanges(lnChartPrint)

            ' Copying the on-screen segment heights keeps the analog/binary split on paper the
            ' same as on screen. It also feeds the dGraphMaxValue ratio computed after the chart
            ' is saved.
            lnChartPrint.ViewXY.AxisLayout.Segments(0).Height = lnChartMain.ViewXY.AxisLayout.Segments(0).Height
            lnChartPrint.ViewXY.AxisLayout.Segments(1).Height = lnChartMain.ViewXY.AxisLayout.Segments(1).Height

            lnChartPrint.ViewXY.ConstantLines(0).LineStyle.Color = Color.Black
            ' The constant line sits on the binary axis and is shown only while at least one
            ' binary curve is visible.
            lnChartPrint.ViewXY.ConstantLines(0).AssignYAxisIndex = lBinaryAxisIndex
            If lBinaryVisibleCurveCount > 0 Then
                lnChartPrint.ViewXY.ConstantLines(0).Visible = True
            Else
                lnChartPrint.ViewXY.ConstantLines(0).Visible = False
            End If

            UpdateSplitterPosition(lnChartPrint)

            ' Index l means the same parameter in sGraph, in the series collections and in YAxes.
            ' An inverted series reverses its own Y axis, so its graph maximum is drawn at the
            ' bottom. That is why the min/max label tables swap the limits for such series.
            For l = 0 To lParamsCount - 1
                If sGraph(l).bVisible = True Then
                    If bXYChartMode Then
                        lnChartPrint.ViewXY.FreeformPointLineSeries(l).LineStyle.Color = ColorFromOle(sGraph(l).lColorBright)
                        lnChartPrint.ViewXY.FreeformPointLineSeries(l).LineStyle.Width = 3
                    Else
                        lnChartPrint.ViewXY.PointLineSeries(l).LineStyle.Color = ColorFromOle(sGraph(l).lColorBright)
                        lnChartPrint.ViewXY.PointLineSeries(l).LineStyle.Width = 3
                    End If
                    If sGraph(l).bSeriesInverted = True Then
                        lnChartPrint.ViewXY.YAxes(l).Reversed = True
                    End If
                End If
            Next l

            lnChartPrint.Background.Color = Color.White
            lnChartPrint.Background.Style = RectFillStyle.None
            lnChartPrint.ViewXY.GraphBackground.Style = RectFillStyle.None
            lnChartPrint.ViewXY.GraphBackground.Color = Color.White
            lnChartPrint.ViewXY.Border.Color = Color.Black
            lnChartPrint.ViewXY.Border.Visible = True

            lnChartPrint.ViewXY.Border.RenderBehindSeries = False

            lnChartPrint.Title.Text = ""

            lnChartPrint.ViewXY.XAxes(0).Title.Text = ""
            lnChartPrint.ViewXY.XAxes(0).AxisColor = Color.Black

            lnChartPrint.ViewXY.XAxes(0).LabelsFont = New Font(Me.Font.Name, 25, FontStyle.Regular)
            lnChartPrint.ViewXY.XAxes(0).LabelsColor = Color.Black
            lnChartPrint.ViewXY.XAxes(0).MajorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.XAxes(0).MinorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.XAxes(0).MajorGrid.Color = Color.Black
            lnChartPrint.ViewXY.XAxes(0).MajorGrid.PatternScale = 5
            lnChartPrint.ViewXY.XAxes(0).AxisThickness = 0
            lnChartPrint.ViewXY.XAxes(0).LabelsVisible = True
            ' In XY mode the horizontal axis shows parameter lXAxisIndex, so that parameter's
            ' inversion flag reverses the X axis instead.
            If bXYChartMode = True Then
                If sGraph(lXAxisIndex).bSeriesInverted = True Then
                    lnChartPrint.ViewXY.XAxes(0).Reversed = True
                End If
            End If

            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).AxisColor = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).MajorGrid.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).MajorGrid.PatternScale = 5
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).LabelsColor = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).MajorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).MinorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).MajorGrid.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lGridAxisIndex).AxisThickness = 0

            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).AxisColor = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).MajorGrid.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).MajorGrid.PatternScale = 5
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).LabelsColor = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).MajorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).MinorDivTickStyle.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).MajorGrid.Color = Color.Black
            lnChartPrint.ViewXY.YAxes(lBinaryAxisIndex).AxisThickness = 0

            ' The hole and stop-line series are restyled only outside XY mode, matching the series
            ' collection that mode uses.
            If bXYChartMode = False Then
                lnChartPrint.ViewXY.PointLineSeries(lHoleSeriesIndex).LineStyle.Color = Color.Black
                lnChartPrint.ViewXY.PointLineSeries(lHoleSeriesIndex).LineStyle.Width = 2
                lnChartPrint.ViewXY.PointLineSeries(lStopLineSeriesIndex).LineStyle.Color = Color.Black
                lnChartPrint.ViewXY.PointLineSeries(lStopLineSeriesIndex).LineStyle.Width = 2
            End If

            ' The data range is the on-screen display window, fDisplayStart to fDisplayStart +
            ' fTimeBase, with both ends divided by fTimeBaseFactor.
            Call BuildChart(fDisplayStart / fTimeBaseFactor, (fDisplayStart + fTimeBase) / fTimeBaseFactor, lnChartPrint)

            If bXYChartMode = False Then
                Dim X As Integer
                Dim anno As AnnotationXY

                lnChartPrint.BeginUpdate()
                ' The loop starts at index 1, so the main chart's first annotation is not copied.
                ' Each later one is recreated with the same target axis values, relative offset,
                ' screen size and text, and BeginUpdate/EndUpdate batch the additions.
                For X = 1 To lnChartMain.ViewXY.Annotations.Count - 1
                    anno = lnChartMain.ViewXY.Annotations(X)
                    AddAnnotation(lnChartPrint, anno.Tag.lReferenceSeriesNo, anno.TargetAxisValues.X, anno.TargetAxisValues.Y, _
                                  anno.LocationRelativeOffset.X, anno.LocationRelativeOffset.Y, anno.SizeScreenCoords.Height, anno.SizeScreenCoords.Width, anno.Text)
                    anno = Nothing
                Next X
                lnChartPrint.EndUpdate()
            End If

            ' A metafile keeps the chart as vector graphics at the given pixel size. The margins
            ' needed for page layout are read next because the chart is disposed straight after.
            lnChartPrint.SaveToStream(chartStream, TargetImageFormat.Metafile, lnChartPrint.Width, lnChartPrint.Height, True)

            ri.Style.ImageAlign.BestFit = True
            ri.Image = Image.FromStream(chartStream)

            ' These are millimetres below the image's top edge. For example, a 150 px top margin
            ' gives 10 mm, and with the 1875 px height and a 75 px bottom margin, dGraphMaxValueH0
            ' is 1800 / 15 = 120 mm.
            dGraphMinValueH0 = lnChartPrint.ViewXY.Margins.Top / 15
            dGraphMaxValueH0 = (lnChartPrint.Height - lnChartPrint.ViewXY.Margins.Bottom) / 15
            If bBinaryChartMode AndAlso lBinaryCurveCount > 0 AndAlso lBinaryVisibleCurveCount > 0 Then
                ' With visible binary curves, the analog scale ends where segment 0 ends. For
                ' example, segment heights 3 and 1 end it 3 / 4 of the way from dGraphMinValueH0
                ' to dGraphMaxValueH0, and the binary segment fills the rest down to dGraphMaxValueH0.
                dGraphMaxValue = dGraphMinValueH0 + (((dGraphMaxValueH0 - dGraphMinValueH0) * lnChartPrint.ViewXY.AxisLayout.Segments(0).Height) / (lnChartPrint.ViewXY.AxisLayout.Segments(0).Height + lnChartPrint.ViewXY.AxisLayout.Segments(1).Height))
            Else
                dGraphMaxValue = dGraphMaxValueH0
            End If
            dGraphMinValue1 = (lnChartPrint.Width - lnChartPrint.ViewXY.Margins.Right) / 15

            ' Setting the reference to Nothing makes Finally's IsNot Nothing check skip a second
            ' Dispose.
            lnChartPrint.Dispose()
            lnChartPrint = Nothing
            chartStream = Nothing

            c1pdReport.Clear()
            c1pdReport.Body.Children.Clear()
            c1pdReport.Pages.Clear()

            ' The page is 297 x 210 mm. The constants used below (148.5, 287, 297, 198) are page
            ' positions in those millimetres.
            c1pdReport.DefaultUnit = UnitTypeEnum.Mm
            c1pdReport.ResolvedUnit = UnitTypeEnum.Mm
            c1pdReport.PageLayout.PageSettings.PaperKind = PaperKind.A4
            c1pdReport.PageLayout.PageSettings.Color = True
            c1pdReport.PageLayout.PageSettings.Landscape = True
            c1pdReport.PageLayout.PageSettings.LeftMargin = "5mm"
            c1pdReport.PageLayout.PageSettings.TopMargin = "5mm"
            c1pdReport.PageLayout.PageSettings.RightMargin = "5mm"
            c1pdReport.PageLayout.PageSettings.BottomMargin = "5mm"

            c1pdReport.StartDoc()

            ' The outer frame runs from (10, 10) to 287 x 200 mm. The right-hand series label
            ' table is later aligned to 287.
            c1pdReport.RenderDirectRectangle(10, 10, 277, 190, C1.C1Preview.LineDef.Default, Brushes.Transparent)

            ' The image is drawn at (30, 20) with size 237 x 125 mm, so a page y position is 20
            ' plus the chart pixel y divided by 15.
            c1pdReport.RenderDirect(30, 20, ri, 237, 125)
            ri = Nothing

            ' The left scale bar at x = 20 spans the analog scale, with 2 mm wide end ticks. The
            ' right bar at 277 is drawn only when more than one series is visible. With visible
            ' binary curves, both bars are extended down through the binary segment.
            c1pdReport.RenderDirectLine(20, 20 + dGraphMinValueH0, 20, 20 + dGraphMaxValue, frameLine)
            c1pdReport.RenderDirectLine(19, 20 + dGraphMaxValue, 21, 20 + dGraphMaxValue, frameLine)
            c1pdReport.RenderDirectLine(19, 20 + dGraphMinValueH0, 21, 20 + dGraphMinValueH0, frameLine)
            If lVisibleParamsCount > 1 Then
                c1pdReport.RenderDirectLine(277, 20 + dGraphMinValueH0, 277, 20 + dGraphMaxValue, frameLine)
                c1pdReport.RenderDirectLine(276, 20 + dGraphMaxValue, 278, 20 + dGraphMaxValue, frameLine)
                c1pdReport.RenderDirectLine(276, 20 + dGraphMinValueH0, 278, 20 + dGraphMinValueH0, frameLine)
            End If
            If bBinaryChartMode = True Then
                If lBinaryVisibleCurveCount > 0 Then
                    c1pdReport.RenderDirectLine(20, 20 + dGraphMaxValue, 20, 20 + dGraphMaxValueH0, frameLine)
                    c1pdReport.RenderDirectLine(19, 20 + dGraphMaxValueH0, 21, 20 + dGraphMaxValueH0, frameLine)
                    c1pdReport.RenderDirectLine(277, 20 + dGraphMaxValue, 277, 20 + dGraphMaxValueH0, frameLine)
                    c1pdReport.RenderDirectLine(276, 20 + dGraphMaxValueH0, 278, 20 + dGraphMaxValueH0, frameLine)
                End If
            End If

            ' These eight tables always exist. The six "2" tables are added only for the
            ' two-column layout, and the later lookups for them sit behind the same 28 test.
            tables.Add("Logo", New RenderTable(c1pdReport))
            tables.Add("Comment", New RenderTable(c1pdReport))
            tables.Add("MinLinks", New RenderTable(c1pdReport))
            tables.Add("MaxLinks", New RenderTable(c1pdReport))
            tables.Add("MinRechts", New RenderTable(c1pdReport))
            tables.Add("MaxRechts", New RenderTable(c1pdReport))
            tables.Add("ParamsLinks", New RenderTable(c1pdReport))
            tables.Add("ParamsRechts", New RenderTable(c1pdReport))

            If lVisibleParamsCount > 28 Then
                tables.Add("MinLinks2", New RenderTable(c1pdReport))
                tables.Add("MaxLinks2", New RenderTable(c1pdReport))
                tables.Add("MinRechts2", New RenderTable(c1pdReport))
                tables.Add("MaxRechts2", New RenderTable(c1pdReport))
                tables.Add("ParamsLinks2", New RenderTable(c1pdReport))
                tables.Add("ParamsRechts2", New RenderTable(c1pdReport))
            End If

            ' InStr returns the match position, and any nonzero position converts to True. The
            ' Comment and Logo tables get fixed sizes, while all label tables start 8 mm wide and
            ' grow to their widest text later.
            For Each keyValue As KeyValuePair(Of String, RenderTable) In tables
                Dim rt As RenderTable
                rt = keyValue.Value

                rt.Style.Borders.Left = New C1.C1Preview.LineDef(Color.Transparent)
                rt.RowSizingMode = TableSizingModeEnum.Auto
                rt.ColumnSizingMode = TableSizingModeEnum.Auto

                If InStr(keyValue.Key, "Comment") Then
                    rt.Name = "table_info"
                    rt.Style.WordWrap = True
                    rt.Style.TextAlignHorz = AlignHorzEnum.Center
                    rt.Style.TextAlignVert = AlignVertEnum.Bottom
                    rt.Style.Font = New Font(sDesktopFont.sName, 7, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset)
                    ' The comment cell is given a single space rather than an empty string when
                    ' recordings are combined or the recording has no comment.
                    If bCombineRecordings OrElse sRecordInfo(lRecordIndex).sComment = "" Then
                        rt.Cells(0, 0).Text = " "
                    Else
                        rt.Cells(0, 0).Text = sRecordInfo(lRecordIndex).sComment
                    End If
                    rt.Width = 200
                    rt.Height = 100
                Else
                    If InStr(keyValue.Key, "Logo") Then
                        rt.Style.WordWrap = True
                        rt.Style.TextAlignHorz = AlignHorzEnum.Center
                        rt.Style.TextAlignVert = AlignVertEnum.Top
                        rt.Style.Font = New Font(sFontTimesNR, 20, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset)
                        rt.Cells(0, 0).Text = Customer.GetCustomerText()
                        rt.Rows(0).Height = TextHeight(rt.Cells(0, 0).Text, g, rt.Style.Font)
                        rt.Cols(0).Width = TextWidth(rt.Cells(0, 0).Text, g, rt.Style.Font)
                        rt.Width = rt.Cols(0).Width
                        ' The table is centred horizontally on the 297 mm page, using its measured
                        ' text width, and sits on the same 148 mm band as the series label tables.
                        rt.X = (297 - rt.Width.Value) / 2
                        rt.Y = 148
                    Else
                        rt.Style.WordWrap = False
                        If InStr(keyValue.Key, "Params") Then
                            rt.Style.Font = New Font(sDesktopFont.sName, 7, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset)
                            rt.Style.TextAlignHorz = AlignHorzEnum.Left
                            rt.Width = 8
                        Else
                            rt.Style.Font = New Font(sDesktopFont.sName, 6, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset)
                            rt.Width = 8
                            ' Only Min/Max keys reach this branch. Their "2" tables are right
                            ' aligned and the others left aligned.
                            If InStr(keyValue.Key, "2") Then
                                rt.Style.TextAlignHorz = AlignHorzEnum.Right
                            Else
                                rt.Style.TextAlignHorz = AlignHorzEnum.Left
                            End If
                        End If
                    End If
                End If
                rt = Nothing
            Next

            ' With 28 or fewer visible series, rows alternate Links, Rechts. With more, they cycle
            ' Links2, Rechts2, Links, Rechts. For example, with 40 visible series, lParamRow 5
            ' gives 5 Mod 4 = 1, so Rechts2 at row 5 \ 4 = 1.
            lParamRow = 0
            For l = 0 To lParamsCount - 1
                If sGraph(l).bVisible = True Then
                    If lVisibleParamsCount <= 28 Then
                        Select Case lParamRow Mod 2
                            Case 0 : sParamSide = "Links"
                            Case 1 : sParamSide = "Rechts"
                        End Select
                        lParamRowIndex = lParamRow \ 2
                    Else
                        Select Case lParamRow Mod 4
                            Case 0 : sParamSide = "Links2"
                            Case 1 : sParamSide = "Rechts2"
                            Case 2 : sParamSide = "Links"
                            Case 3 : sParamSide = "Rechts"
                        End Select
                        lParamRowIndex = lParamRow \ 4
                    End If

                    ' The XY-mode X-axis parameter gets no row at all. lParamRow only advances
                    ' when a row is written, so skipping it leaves no gap. Binary series in binary
                    ' chart mode get a label row but no limit rows.
                    If bXYChartMode = False OrElse l <> lXAxisIndex Then
                        If sGraph(l).bIsBinary = False OrElse bBinaryChartMode = False Then
                            tableMinSide = tables("Min" & sParamSide)
                            Dim iLastRowIndex As Integer
                            ' Using Rows.Count as the index appends a row. The Min and Max tables
                            ' of one side always receive rows together, so the same index fits
                            ' both, and limit rows stay packed even when binary series on that
                            ' side are skipped.
                            iLastRowIndex = tableMinSide.Rows.Count

                            ' For an inverted series the bottom of its axis shows fGraphMax, so
                            ' the Min table placed at the scale bottom gets that value. The Max
                            ' table gets fGraphMin.
                            If sGraph(l).bSeriesInverted = True Then
                                dLimitValue = sGraph(l).fGraphMax
                            Else
                                dLimitValue = sGraph(l).fGraphMin
                            End If

                            ' sFormat is spliced into a composite format string. For example,
                            ' "0.00" gives "{0:0.00}", which formats 12.5 as "12.50".
                            tableMinSide.Cells(iLastRowIndex, 0).Text = String.Format("{0:" & sGraph(l).sFormat & "}", dLimitValue)
                            tableMinSide.Rows(iLastRowIndex).Height = New C1.C1Preview.Unit("0.25cm")
                            tableMinSide.Rows(iLastRowIndex).Style.TextColor = ColorFromOle(sGraph(l).lColorBright)

                            dTextWidth = TextWidth(tableMinSide.Cells(iLastRowIndex, 0).Text, g, tableMinSide.Style.Font)
                            ' The table widens to its widest entry, so a right-aligned table keeps
                            ' all its values flush.
                            If dTextWidth > tableMinSide.Width Then
                                tableMinSide.Width = dTextWidth
                            End If

                            tableMinSide = Nothing

                            tableMaxSide = tables("Max" & sParamSide)

                            If sGraph(l).bSeriesInverted = True Then
                                dLimitValue = sGraph(l).fGraphMin
                            Else
                                dLimitValue = sGraph(l).fGraphMax
                            End If

                            tableMaxSide.Cells(iLastRowIndex, 0).Text = String.Format("{0:" & sGraph(l).sFormat & "}", dLimitValue)
                            tableMaxSide.Rows(iLastRowIndex).Height = New C1.C1Preview.Unit("0.25cm")
                            tableMaxSide.Rows(iLastRowIndex).Style.TextColor = ColorFromOle(sGraph(l).lColorBright)

                            dTextWidth = TextWidth(tableMaxSide.Cells(iLastRowIndex, 0).Text, g, tableMaxSide.Style.Font)
                            If dTextWidth > tableMaxSide.Width Then
                                tableMaxSide.Width = dTextWidth
                            End If

                            tableMaxSide = Nothing
                        End If

                        tableParamsSide = tables("Params" & sParamSide)

                        ' For example, number 3, name "Temp" and unit "bar" on a virtual series
                        ' give "V-3 Temp [bar]".
                        sParamString = sGraph(l).lNumber.ToString() & " " & sGraph(l).sName
                        If sGraph(l).bIsVirtualSeries Then
                            sParamString = "V-" & sParamString
                        End If
                        If sGraph(l).sUnit <> vbNullString Then
                            sParamString = sParamString & " [" & sGraph(l).sUnit & "]"
                        End If
                        tableParamsSide.Cells(lParamRowIndex, 0).Text = sParamString
                        tableParamsSide.Rows(lParamRowIndex).Height = New C1.C1Preview.Unit("0.35cm")
                        tableParamsSide.Rows(lParamRowIndex).Style.TextColor = ColorFromOle(sGraph(l).lColorBright)

                        dTextWidth = TextWidth(tableParamsSide.Cells(lParamRowIndex, 0).Text, g, tableParamsSide.Style.Font)
                        If dTextWidth > tableParamsSide.Width Then
                            tableParamsSide.Width = dTextWidth
                        End If

                        tableParamsSide = Nothing

                        lParamRow += 1
                    End If
                End If
            Next l

            ' Each limit row is 2.5 mm (0.25 cm). The Max tables start at the top of the plot
            ' area, and each Min table is lifted by its row count so its bottom ends 2 mm below
            ' the end of the analog scale. For example, 4 rows lift it by 10 - 2 = 8 mm.
            tables("MinLinks").X = 21
            tables("MinLinks").Y = 20 + dGraphMaxValue - (2.5 * tables("MinLinks").Rows.Count - 2)
            tables("MaxLinks").X = 21
            tables("MaxLinks").Y = 20 + dGraphMinValueH0
            tables("MinRechts").X = 278
            tables("MinRechts").Y = 20 + dGraphMaxValue - (2.5 * tables("MinRechts").Rows.Count - 2)
            tables("MaxRechts").X = 278
            tables("MaxRechts").Y = 20 + dGraphMinValueH0
            ' The right-hand label table is right-aligned against 287 mm, the outer frame's right
            ' edge.
            tables("ParamsRechts").X = 287 - tables("ParamsRechts").Width.Value
            tables("ParamsRechts").Y = 148
            If lVisibleParamsCount > 28 Then
                tables("MinLinks2").X = 11
                tables("MinLinks2").Y = 20 + dGraphMaxValue - (2.5 * tables("MinLinks2").Rows.Count - 2)
                tables("MaxLinks2").X = 11
                tables("MaxLinks2").Y = 20 + dGraphMinValueH0
                tables("MinRechts2").X = 268
                tables("MinRechts2").Y = 20 + dGraphMaxValue - (2.5 * tables("MinRechts2").Rows.Count - 2)
                tables("MaxRechts2").X = 268
                tables("MaxRechts2").Y = 20 + dGraphMinValueH0
                tables("ParamsLinks2").X = 12
                tables("ParamsLinks2").Y = 148
                ' The columns are chained from the edges inward: ParamsLinks follows ParamsLinks2
                ' and ParamsRechts2 ends where ParamsRechts begins.
                tables("ParamsLinks").X = tables("ParamsLinks2").X.Value + tables("ParamsLinks2").Width.Value
                tables("ParamsLinks").Y = 148
                tables("ParamsRechts2").X = tables("ParamsRechts").X.Value - tables("ParamsRechts2").Width.Value
                tables("ParamsRechts2").Y = 148

                tables("Comment").X = tables("ParamsLinks").X.Value + tables("ParamsLinks").Width.Value
                tables("Comment").Y = tables("Logo").Y.Value + tables("Logo").Rows(0).Height.Value
                ' At this point Width holds the X where the comment area must stop. It becomes a
                ' real width once the comment's X is known below.
                tables("Comment").Width = tables("ParamsRechts2").X.Value
            Else
                tables("ParamsLinks").X = 12
                tables("ParamsLinks").Y = 148

                tables("Comment").Width = tables("ParamsRechts").X.Value
            End If

            ' The comment fills the gap between the inner left label column and the inner right
            ' one, starting under the logo text row.
            tables("Comment").X = tables("ParamsLinks").X.Value + tables("ParamsLinks").Width.Value
            tables("Comment").Y = tables("Logo").Y.Value + tables("Logo").Rows(0).Height.Value
            ' 198 mm keeps the comment 2 mm inside the outer frame's bottom edge at 200 mm.
            tables("Comment").Height = 198 - tables("Comment").Y.Value
            ' For example, a right bound of 250 and a comment X of 52 leave a width of 198 mm.
            tables("Comment").Width = tables("Comment").Width.Value - tables("Comment").X.Value

            ' Tables are added to the body only after all sizes and positions are final.
            For Each keyValue As KeyValuePair(Of String, RenderTable) In tables
                c1pdReport.Body.Children.Add(keyValue.Value)
            Next

            ' The start-time title is printed only for a single recording.
            If Not bCombineRecordings Then
                titleArea.Style.Font = New Font(sDesktopFont.sName, 7, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)

                If bRealDateOrTimeBase Then
                    titleArea.Text = CStr(Date.FromOADate(fDisplayStart))
                Else
                    ' fDisplayStart / fTimeBaseFactor is taken as seconds and divided by 86400 to
                    ' get days. For example, 3600 s adds 1/24 day, one hour, to the recording's
                    ' start date.
                    titleArea.Text = CStr(Date.FromOADate(sRecordInfo(lRecordIndex).fRealDateStart + fDisplayStart / (fTimeBaseFactor * 86400)))
                End If

                c1pdReport.RenderDirectText(285 - TextWidth(titleArea.Text, g, titleArea.Style.Font), 12, titleArea.Text, Nothing, Nothing, titleArea.Style)
            End If

            Dim sSystemName, sSoftwareVersionNmae As String
            ' Among the records flagged bUseForGrouping, the first non-empty system name is kept
            ' along with that record's software version. Any later grouped record with a different
            ' name, including an empty one, clears both and stops the scan.
            If bCombineRecordings Then
                sSystemName = ""
                sSoftwareVersionNmae = ""
                For lRec As Integer = 1 To lRecordCount
                    If sRecordInfo(lRec).bUseForGrouping = True Then
                        If sSystemName = "" Then
                            If sRecordInfo(lRec).sSystemName <> "" Then
                                sSystemName = sRecordInfo(lRec).sSystemName
                                sSoftwareVersionNmae = sRecordInfo(lRec).sSoftwareVersionName
                            End If
                        Else
                            If sSystemName <> sRecordInfo(lRec).sSystemName Then
                                sSystemName = ""
                                sSoftwareVersionNmae = ""
                                Exit For
                            End If
                        End If
                    End If
                Next
            Else
                sSystemName = sRecordInfo(lRecordIndex).sSystemName
                sSoftwareVersionNmae = sRecordInfo(lRecordIndex).sSoftwareVersionName
            End If

            ' The system title is printed only when both a system name and a version are known. It
            ' is centred on 148.5 mm, half the page width.
            If sSystemName <> "" And sSoftwareVersionNmae <> "" Then
                titleSystem.Style.Font = New Font(sDesktopFont.sName, 12, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)

                titleSystem.Text = sLanguage(266) & ": " & sSystemName & "  " & sLanguage(17) & ": " & sSoftwareVersionNmae

                c1pdReport.RenderDirectText(148.5 - TextWidth(titleSystem.Text, g, titleSystem.Style.Font) / 2, 12, titleSystem.Text, Nothing, Nothing, titleSystem.Style)
            End If

            ' In time mode a bracketed time unit goes under the chart's right end, unless a real
            ' date or time base is used. In XY mode the X-axis parameter's label is right-aligned
            ' to 267 mm instead.
            If Not bXYChartMode Then
                If Not bRealDateOrTimeBase Then
                    timeBaseUnit.Style.Font = New Font(sDesktopFont.sName, 7, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)
                    timeBaseUnit.Text = " [" & cmbTimeBaseUnit.Text & "]"

                    c1pdReport.RenderDirectText(269, 20 + dGraphMaxValueH0 + 2, timeBaseUnit.Text, Nothing, Nothing, timeBaseUnit.Style)
                End If
            Else
                timeBaseUnit.Style.Font = New Font(sDesktopFont.sName, 7, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)
                timeBaseUnit.Text = sGraph(lXAxisIndex).lNumber.ToString() & " " & sGraph(lXAxisIndex).sName
                If sGraph(lXAxisIndex).sUnit <> "" Then
                    timeBaseUnit.Text = timeBaseUnit.Text & " [" & sGraph(lXAxisIndex).sUnit.ToString() & "]"
                End If
                c1pdReport.RenderDirectText(267 - TextWidth(timeBaseUnit.Text, g, timeBaseUnit.Style.Font), 145, timeBaseUnit.Text, Nothing, Nothing, timeBaseUnit.Style)
            End If

            ' EndDoc closes the direct rendering and Generate lays out the body tables. Both must
            ' finish before the document is previewed or exported.
            c1pdReport.EndDoc()
            c1pdReport.Generate()

            If wPrintType = RecorderPrintType.ePrintPreview Then
                Using frm As New frmPrint(c1pdReport, 2, 0, String.Empty, sRecordInfo(lRecordIndex).sComment, 500)
                    ShowModalWindow(frm)
                End Using
            ElseIf wPrintType = RecorderPrintType.eClipboard Then

                Using dataStream = New MemoryStream

                    ' The generated page is exported as PNG into memory, and the image is read
                    ' back from the same stream while it is still open.
                    c1pdReport.Export(dataStream, ExportProviders.PngExportProvider)

                    My.Computer.Clipboard.SetImage(Image.FromStream(dataStream))

                End Using
            End If

Skip:
        Catch ex As Exception
            ' Any error is shown in full and ends the run. The Finally block then releases
            ' resources.
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.ToString())
        Finally
            ' Everything created at the start is disposed here on every path, and the busy flag
            ' and cursor are reset last.
            c1pdReport.Dispose()
            c1pdReport = Nothing
            If lnChartPrint IsNot Nothing Then lnChartPrint.Dispose()
            If g IsNot Nothing Then g.Dispose()
            If c1ppInfo IsNot Nothing Then c1ppInfo.Dispose()

            bRenderReport = False
            Cursor.Current = Cursors.Default
        End Try
        Exit Sub
    End Sub

#End Region 'Private Methods

End Class
