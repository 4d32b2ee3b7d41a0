' Lays out one landscape print page for the chart form and then previews it, copies it or saves
' it, depending on the print type. RenderReport first hides series 0 and strips the chart's
' backgrounds, then works out the page size in millimetres. It builds three tables that share
' their column widths through wGrafCol: a rotated unit row, a scale column for each displayed
' graph, and a rotated number-and-name row. It then sizes the chart to the space left over,
' renders it as an EMF image beside the scales, draws the header texts and a frame, and generates
' the document. The click handlers at the end only set shared flags.
Imports System.IO
Imports C1.C1Preview
Imports System.Drawing.Printing
Imports C1.Win.C1Preview

Partial Friend Class frmGraphT
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Both the chart and prnSet are changed in place and keep those changes after the call: the
    ''' series is hidden, the backgrounds are transparent, the chart size changes, and prnSet is set
    ''' to landscape and no colour. Only eClipboard and eEcuTestRecorder get any work after
    ''' Generate.
    ''' </summary>
    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, ByRef chCurveT As C1.Win.C1Chart.C1Chart, Optional ByVal wPrintType As RecorderPrintType = RecorderPrintType.ePrintPreview)
        Dim oPrvCtl As New C1.Win.C1Preview.C1PrintPreviewControl
        ' This Graphics object is used only to measure text and to read the DPI; the Finally block
        ' disposes it together with the temporary preview control.
        Dim DrawGr As Graphics = oPrvCtl.CreateGraphics
        Dim wYStart As Integer = 0
        Dim mFontStyle As FontStyle = FontStyle.Regular
        Dim imgRender As New RenderImage
        Dim sText_ As New RenderText
        Try
            ' The first series is hidden, and the chart's backgrounds and borders are made
            ' transparent, so the snapshot sits on the page without a box of its own.
            chCurveT.ChartGroups(0).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            chCurveT.ChartArea.PlotArea.BackColor = Color.Transparent
            chCurveT.ChartArea.PlotArea.BackColor2 = Color.Transparent
            chCurveT.ChartArea.Style.BackColor = Color.Transparent
            chCurveT.ChartArea.Style.BackColor2 = Color.Transparent
            chCurveT.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            chCurveT.BorderStyle = System.Windows.Forms.BorderStyle.None
            chCurveT.BackColor = Color.Transparent
            chCurveT.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            ' The chart size below is computed in millimetres and turned into pixels through this
            ' object's DpiX and DpiY.
            DrawGr.PageUnit = GraphicsUnit.Millimeter
            Dim wBreiteMM As Integer
            Dim wHeightMM As Integer
            ' Landscape is forced on just above, so the landscape branch is always taken.
            ' PaperSize reports portrait hundredths of an inch, so the height becomes the width.
            ' For example, A4 is 827 x 1169, which gives 1169 * 0.254 = 296.9, rounded to 297 mm
            ' wide, and 827 * 0.254 = 210 mm high.
            prnSet.DefaultPageSettings.Landscape = True
            prnSet.DefaultPageSettings.Color = False
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                If prnSet.DefaultPageSettings.Landscape Then
                    wBreiteMM = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
                    wHeightMM = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
                Else
                    wBreiteMM = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
                    wHeightMM = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
                End If
            Else 'TestZweck PdF
                ' With no printer installed, the page falls back to A4 landscape, 297 x 210 mm,
                ' which matches the PaperKind.A4 fallback used below.
                wBreiteMM = 297
                wHeightMM = 210
            End If

            'initialize
            oPrnDoc.Clear()
            ' The body and the pages are emptied so that a repeated call starts from a blank
            ' document before the new tables are added.
            oPrnDoc.Body.Children.Clear()
            oPrnDoc.Pages.Clear()

            ' Every X, Y, width and height given to the document and its tables below is in
            ' millimetres.
            oPrnDoc.DefaultUnit = UnitTypeEnum.Mm
            oPrnDoc.ResolvedUnit = UnitTypeEnum.Mm
            If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                oPrnDoc.PageLayout.PageSettings.PaperKind = prnSet.DefaultPageSettings.PaperSize.Kind
                oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
            Else
                oPrnDoc.PageLayout.PageSettings.PaperKind = PaperKind.A4
                oPrnDoc.PageLayout.PageSettings.Color = False
            End If
            oPrnDoc.PageLayout.PageSettings.Landscape = True
            ' The 5 mm margins match the frame drawn later at (5, 5) with the page size minus 10.
            oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
            oPrnDoc.PageLayout.PageSettings.TopMargin = 5
            oPrnDoc.PageLayout.PageSettings.RightMargin = 5
            oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

            ' All the RenderDirect calls below sit between this StartDoc and the EndDoc call
            ' before the tables are added to the body.
            oPrnDoc.StartDoc()

            Dim wColWidth As Integer
            Dim oTableGraphic As New RenderTable(oPrnDoc)
            Dim oTableGraphicDescription As New RenderTable(oPrnDoc)
            Dim wRowHeight As Integer = 10
            Dim wXStart As Integer = 0
            ' Holds one scale-column width for each graph, in the order the first loop visits
            ' them. The later loops index it by column position, so all three tables line up.
            Dim wGrafCol As New List(Of Decimal)
            Dim wLongestText As Integer = 0
            Dim wColTextLength As Integer = 0
            Dim wCols As Integer = 0
            Dim wUnitLongestText As Object
            wCols = zoomGrafN.Count
            mFontStyle = AS_module.GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
            'erstes Tabelle Werte Grafik links
            oTableGraphic.Style.Font = New Font(sDesktopFont.sName, 7, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            oTableGraphic.ColumnSizingMode = TableSizingModeEnum.Auto
            oTableGraphic.RowSizingMode = TableSizingModeEnum.Auto
            wColWidth = 0
            ' The loops below write row indices 0 to 10, which are eleven grid labels, and the
            ' table height is later taken as eleven row heights.
            oTableGraphic.Rows.Count = wRowHeight
            Dim wRow As Integer
            For wRow = 0 To oTableGraphic.Rows.Count - 1
                oTableGraphic.Rows(wRow).Style.WordWrap = False
            Next wRow
            oTableGraphic.Style.TextAlignVert = AlignVertEnum.Bottom
            Dim wWertInteger As Integer = 0
            Dim wWertSingle As Double = 0
            oTableGraphic.Cols.Count = wCols
            Dim iZoom As Integer
            Dim wRaster As Double = 0
            ' The graphs are walked in reverse, so column 0 holds the last entry of zoomGrafN;
            ' wXStart counts the columns upward on its own.
            For iZoom = zoomGrafN.Count - 1 To 0 Step -1
                ' The unzoomed range is split into ten steps. For a minimum of 0 and a maximum of
                ' 100, the step is 10 and the labels run 100, 90, … down to 0 from row 0.
                wRaster = (sGraph(zoomGrafN(iZoom)).fGraphMax - sGraph(zoomGrafN(iZoom)).fGraphMin) / 10

                Dim iGrafStep As Integer
                For iGrafStep = 0 To 10
                    oTableGraphic.Rows(iGrafStep).Style.Borders.Bottom = New LineDef(0.25, Color.Transparent)
                    ' When zoomed, values climb from fZoomMin and are written to row 10 -
                    ' iGrafStep, so the top row still holds the largest value. For a zoom of 20 to
                    ' 45 the step is 2.5. For hex graphs the step is rounded to a whole number
                    ' first: Math.Round(2.5) is 2, so the top label is 40.
                    If bPicZoomActive Then
                        If sGraph(zoomGrafN(iZoom)).bHexValue Then
                            wWertInteger = sGraph(zoomGrafN(iZoom)).fZoomMin + Math.Round((sGraph(zoomGrafN(iZoom)).fZoomMax - sGraph(zoomGrafN(iZoom)).fZoomMin) / 10) * iGrafStep
                        Else
                            wWertSingle = sGraph(zoomGrafN(iZoom)).fZoomMin + Math.Round(((sGraph(zoomGrafN(iZoom)).fZoomMax - sGraph(zoomGrafN(iZoom)).fZoomMin) / 10), 3) * iGrafStep
                        End If
                    Else
                        If sGraph(zoomGrafN(iZoom)).bHexValue Then
                            ' For hex graphs the result is stored in an Integer, so fractional
                            ' values such as 97.5 are rounded when they are assigned.
                            wWertInteger = sGraph(zoomGrafN(iZoom)).fGraphMax - (wRaster * iGrafStep)
                        Else
                            wWertSingle = Math.Round(sGraph(zoomGrafN(iZoom)).fGraphMax - (wRaster * iGrafStep), 3)
                        End If
                    End If

                    ' Recorder data is formatted by graph index through GetRecorderParamFormat;
                    ' other data is formatted through the graph's parameter index. The leading
                    ' space keeps each label clear of the coloured scale line.
                    If Not bRecorderDataShow Then
                        If bPicZoomActive Then
                            If sGraph(zoomGrafN(iZoom)).bHexValue Then
                                oTableGraphic.Cells(10 - iGrafStep, wXStart).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(iZoom)).lParIndex, wWertInteger, False), wWertInteger)
                            Else
                                oTableGraphic.Cells(10 - iGrafStep, wXStart).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(iZoom)).lParIndex, wWertSingle, False), wWertSingle)
                            End If
                        Else
                            If sGraph(zoomGrafN(iZoom)).bHexValue Then
                                oTableGraphic.Cells(iGrafStep, wXStart).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(iZoom)).lParIndex, wWertInteger, False), wWertInteger)
                            Else
                                oTableGraphic.Cells(iGrafStep, wXStart).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(iZoom)).lParIndex, wWertSingle, False), wWertSingle)
                            End If
                        End If
                    Else 'Recorder von digicard bzw Configurator
                        If bPicZoomActive Then
                            If sGraph(zoomGrafN(iZoom)).bHexValue Then
                                oTableGraphic.Cells(10 - iGrafStep, wXStart).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(iZoom)), wWertInteger)
                            Else
                                oTableGraphic.Cells(10 - iGrafStep, wXStart).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(iZoom)), wWertSingle)
                            End If
                        Else
                            If sGraph(zoomGrafN(iZoom)).bHexValue Then
                                oTableGraphic.Cells(iGrafStep, wXStart).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(iZoom)), wWertInteger)
                            Else
                                oTableGraphic.Cells(iGrafStep, wXStart).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(iZoom)), wWertSingle)
                            End If
                        End If
                    End If
                    ' Each scale line and its labels take the graph's print colour so that they
                    ' match its curve. Row 0 has a transparent left border, so the vertical line
                    ' starts below the top label row.
                    If iGrafStep <> 0 Then
                        oTableGraphic.Cells(iGrafStep, wXStart).Style.Borders.Left = New LineDef(ColorFromOle(sGraph(zoomGrafN(iZoom)).lPrintColor))
                    Else
                        oTableGraphic.Cells(iGrafStep, wXStart).Style.Borders.Left = New LineDef(Color.Transparent)
                    End If
                    oTableGraphic.Cells(iGrafStep, wXStart).Style.TextColor = ColorFromOle(sGraph(zoomGrafN(iZoom)).lPrintColor)
                Next
                ' Only rows 0 and 1 are measured; row 0 holds the top value in both zoom modes.
                ' The same width goes into the unit table so its columns align with the scales.
                wLongestText = Math.Max(TextWidth(oTableGraphic.Cells(0, wXStart).Text, DrawGr, oTableGraphic.Style.Font), TextWidth(oTableGraphic.Cells(1, wXStart).Text, DrawGr, oTableGraphic.Style.Font)) + 1 'Max Range in mm!!!
                wGrafCol.Add(wLongestText)
                oTableGraphic.Cols(wXStart).Width = wLongestText
                oTableGraphicDescription.Cols(wXStart).Width = wLongestText

                ' The pixel width feeds the four-entry dash pattern of each row's bottom border,
                ' which draws the tick marks under the labels.
                wUnitLongestText = Math.Max(TextWidthInPixel(oTableGraphic.Cells(0, wXStart).Text, DrawGr, oTableGraphic.Style.Font), TextWidthInPixel(oTableGraphic.Cells(1, wXStart).Text, DrawGr, oTableGraphic.Style.Font)) 'Max Range in Pixel
                Dim iRowHeight As Integer
                For iRowHeight = 0 To 10
                    oTableGraphic.Cells(iRowHeight, wXStart).Style.Borders.Bottom = New LineDef(0.25, ColorFromOle(sGraph(zoomGrafN(iZoom)).lPrintColor), New Single() {10, wUnitLongestText - 10, 0.00001, 15}) 'Um das Strichel größer als Band zu machen, 15 Pixel
                Next iRowHeight
                ' The total width of the scale band sets the chart's X offset, the table widths
                ' and the info table's width.
                wColWidth = wColWidth + wLongestText

                wXStart = wXStart + 1
            Next

            'zweite Tabelle mt Einheit LeftNach optimieren
            Dim wMaxLeftTextLength As Double = 0
            Dim wMaxYStart As Double
            Dim sLeftText As String = ""
            ' The second table has a single row with one rotated "[ unit ]" cell per graph. It
            ' sits above the scales and takes its widths from wGrafCol.
            oTableGraphicDescription.ColumnSizingMode = TableSizingModeEnum.Auto
            oTableGraphicDescription.RowSizingMode = TableSizingModeEnum.Auto
            oTableGraphicDescription.Cols.Count = wCols
            oTableGraphicDescription.Rows.Count = 1
            oTableGraphicDescription.CellStyle.TextAlignHorz = AlignHorzEnum.Justify
            oTableGraphicDescription.CellStyle.TextAlignVert = AlignVertEnum.Bottom
            oTableGraphicDescription.Style.Font = New Font(sDesktopFont.sName, 7, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            wXStart = 0
            For iZoom = zoomGrafN.Count - 1 To 0 Step -1
                If bRecorderDataShow Then
                    ' Recorder units come from column 6 of FlxParams at the graph index plus 1;
                    ' other units come from the graph's parameter. An empty unit leaves the cell
                    ' empty, without brackets.
                    If Trim(CStr(FlxParams(zoomGrafN(iZoom) + 1, 6))).Length > 0 Then
                        sLeftText = "[ " & Trim(CStr(FlxParams(zoomGrafN(iZoom) + 1, 6))) & " ]"
                    Else
                        sLeftText = ""
                    End If
                Else
                    If Trim(sParams(sGraph(zoomGrafN(iZoom)).lParIndex).sUnit).Length > 0 Then
                        sLeftText = "[ " & Trim(sParams(sGraph(zoomGrafN(iZoom)).lParIndex).sUnit) & " ]"
                    Else
                        sLeftText = ""
                    End If
                End If
                ' wYStart stays 0 throughout, so everything here goes into the only row.
                oTableGraphicDescription.Cells(wYStart, wXStart).Text = sLeftText
                oTableGraphicDescription.Cells(wYStart, wXStart).Style.TextAngle = 90
                wColTextLength = TextWidth(sLeftText, DrawGr, oTableGraphicDescription.Style.Font)
                oTableGraphicDescription.Cols(wXStart).Width = Convert.ToDouble(wGrafCol(wXStart))
                ' The longest rotated unit text sets how much vertical room is needed above the
                ' scales.
                If wColTextLength > wMaxLeftTextLength Then wMaxLeftTextLength = wColTextLength
                wXStart = wXStart + 1
            Next
            oTableGraphicDescription.X = 10
            ' A unit text shorter than 20 mm is placed so that it ends at 20 mm; otherwise it
            ' starts at the 5 mm margin. For example, a length of 8 gives Y = 12 and wMaxYStart =
            ' 20, and a length of 25 gives Y = 5 and wMaxYStart = 30. The chart and the scales
            ' start at wMaxYStart.
            If 20 > wMaxLeftTextLength Then
                oTableGraphicDescription.Y = 20 - wMaxLeftTextLength
            Else
                oTableGraphicDescription.Y = 5
            End If
            wMaxYStart = oTableGraphicDescription.Y + wMaxLeftTextLength
            oTableGraphicDescription.Height = wMaxLeftTextLength + 7
            oTableGraphicDescription.Width = wColWidth

            'Timestamp
            Dim oTableDate As New RenderTable(oPrnDoc)
            Dim wMaxTimeStampHeight As Double = 0
            oTableDate.ColumnSizingMode = TableSizingModeEnum.Auto
            oTableDate.RowSizingMode = TableSizingModeEnum.Auto
            oTableDate.Style.Font = New Font(sDesktopFont.sName, 7, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            oTableDate.Cols.Count = wCols
            oTableDate.Rows.Count = 1
            oTableDate.CellStyle.TextAlignVert = AlignVertEnum.Center
            wXStart = 0
            wColTextLength = 0
            Dim wMaxDateTextHeight As Integer = 0
            Dim sNumberAndName As String = ""
            For iZoom = zoomGrafN.Count - 1 To 0 Step -1
                If bRecorderDataShow Then
                    sNumberAndName = CStr(sGraph(zoomGrafN(iZoom)).lNumber) & " " & Trim(FlxParams(zoomGrafN(iZoom) + 1, 2).ToString)
                Else
                    sNumberAndName = CStr(sGraph(zoomGrafN(iZoom)).lNumber) & " " & Trim(sParams(sGraph(zoomGrafN(iZoom)).lParIndex).sName)
                End If
                oTableDate.Cells(wYStart, wXStart).Text = sNumberAndName
                oTableDate.Cells(wYStart, wXStart).Style.TextAngle = 90
                oTableDate.Cols(wXStart).Width = Convert.ToDouble(wGrafCol(wXStart))
                wColTextLength = TextWidth(sNumberAndName, DrawGr, oTableDate.Style.Font)
                If wColTextLength > wMaxDateTextHeight Then wMaxDateTextHeight = wColTextLength
                wXStart = wXStart + 1
            Next
            ' The row is given a minimum height of half the width of wParamNameLength 'W'
            ' characters, so it is tall enough even when all the names are short.
            Dim wTextGrafno As Double = TextWidth(New String("W"c, sGovernor.wParamNameLength), DrawGr, oTableDate.Style.Font) * 0.5
            wMaxDateTextHeight = Math.Max(wMaxDateTextHeight, wTextGrafno)
            oTableDate.Height = wMaxDateTextHeight
            oTableDate.Width = wColWidth

            'Info Table 
            Dim oTableInfo As New RenderTable(oPrnDoc)
            oTableInfo.RowSizingMode = TableSizingModeEnum.Auto
            oTableInfo.ColumnSizingMode = TableSizingModeEnum.Auto
            oTableInfo.Name = "table_info"
            oTableInfo.Rows.Count = 2
            oTableInfo.Cols.Count = 1
            mFontStyle = AS_module.GetFontStyle(False, sDesktopFont.bItalic, False, False)
            oTableInfo.Rows(0).Style.Font = New Font(sFontTimesNR, 20, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            oTableInfo.Cells(0, 0).Text = Customer.GetCustomerText
            oTableInfo.Rows(1).Style.WordWrap = True
            oTableInfo.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            Dim wHeightRow1 As Decimal = TextHeight(Customer.GetCustomerText, DrawGr, oTableInfo.Rows(0).Style.Font)
            oTableInfo.Rows(0).Height = wHeightRow1
            oTableInfo.Rows(1).Style.Font = New Font(sFontArial, 10, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            ' Row 1 starts with the Tag of the last item on the preview control's File toolbar.
            oTableInfo.Cells(1, 0).Text = oPrvCtl.ToolBars.File.ToolStrip.Items(oPrvCtl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString
            Dim wHeightRow2 As Decimal = TextHeight(oPrvCtl.ToolBars.File.ToolStrip.Items(oPrvCtl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString, DrawGr, oTableInfo.Rows(1).Style.Font)

            ' An empty Tag, or one containing "C1PreviewActionEnum.", is replaced by a space. The
            ' space is then replaced by sCommentarForPrintForm if it is set, and then by the
            ' selected recorder description if that is present; the later value wins.
            If oPrvCtl.ToolBars.File.ToolStrip.Items(oPrvCtl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString = "" Or oPrvCtl.ToolBars.File.ToolStrip.Items(oPrvCtl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString.Contains("C1PreviewActionEnum.") = True Then
                oTableInfo.Cells(1, 0).Text = " "
                If Not String.IsNullOrEmpty(sCommentarForPrintForm) Then
                    oTableInfo.Cells(1, 0).Text = sCommentarForPrintForm
                End If
                If bRecorderDataShow Then
                    If sRecorderT.sInfo(sRecorderT.wRecSelect).sDescription.Length > 0 Then
                        oTableInfo.Cells(1, 0).Text = sRecorderT.sInfo(sRecorderT.wRecSelect).sDescription
                    End If
                End If
            End If
            oTableInfo.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
            ' The height leaves room for three lines of row 2 text, each with 1 mm added. The
            ' width is what remains of the page after the scale band and 15 mm.
            oTableInfo.Height = wHeightRow1 + 3 * (wHeightRow2 + 1)
            oTableInfo.Width = wBreiteMM - wColWidth - 15

            ' This is the space kept free under the chart: the larger of the name-row height and
            ' the two info rows, plus 5 mm.
            wMaxTimeStampHeight = Math.Max(wMaxDateTextHeight, wHeightRow1 + wHeightRow2) + 5

            ' Millimetres are converted to pixels as mm × DPI / 25.4. For example, with a 297 mm
            ' page and a 30 mm scale band, 257 mm at 96 DPI gives about 971 px.
            chCurveT.Width = ((wBreiteMM - 10 - wColWidth) * DrawGr.DpiX) / 25.4
            chCurveT.Height = ((wHeightMM - wMaxTimeStampHeight - wMaxYStart) * DrawGr.DpiY) / 25.4
            chCurveT.ChartArea.Location = New Point(0, 0)
            chCurveT.ChartArea.Size = New Size(chCurveT.Width, chCurveT.Height)
            imgRender.Style.Borders.All = LineDef.Empty
            imgRender.Style.ImageAlign.BestFit = True
            ' The axis rectangle is read before an image is taken. If its X is -1, the rectangle
            ' is read again and the image is re-rendered one pixel larger.
            Dim AxisRect As Rectangle = chCurveT.ChartArea.AxisY.GetAxisRect
            imgRender.Image = chCurveT.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(chCurveT.Width, chCurveT.Height))
            If AxisRect.X = -1 Then
                AxisRect = chCurveT.ChartArea.AxisY.GetAxisRect
                imgRender.Image = chCurveT.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(chCurveT.Width + 1, chCurveT.Height + 1))
            End If
            ' The top margin is set to a tenth of the measured axis height and the chart is
            ' rendered again. Changing the margin changes the axis height, so the value is
            ' measured and set a second time before the final image.
            AxisRect = chCurveT.ChartArea.AxisY.GetAxisRect
            chCurveT.ChartArea.Margins.Top = CInt(AxisRect.Height / 10)
            imgRender.Image = chCurveT.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(chCurveT.Width, chCurveT.Height))
            AxisRect = chCurveT.ChartArea.AxisY.GetAxisRect
            chCurveT.ChartArea.Margins.Top = CInt(AxisRect.Height / 10)
            chCurveT.Refresh()
            imgRender.Image = chCurveT.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(chCurveT.Width + 1, chCurveT.Height + 1))
            ' The image is placed just right of the scale band at wMaxYStart, in the same
            ' millimetre box the chart was sized for; BestFit scales it into that box.
            oPrnDoc.RenderDirect(5 + wColWidth, wMaxYStart, imgRender, wBreiteMM - 10 - wColWidth, wHeightMM - wMaxTimeStampHeight - wMaxYStart)

            'Set Table characteristic
            oTableGraphic.X = 10
            oTableGraphic.Width = wColWidth
            AxisRect = chCurveT.ChartArea.AxisY.GetAxisRect
            For iRowHeight As Integer = 0 To oTableGraphic.Rows.Count - 1
                ' Each row is one tenth of the axis height in millimetres, rounded to 0.1 mm. For
                ' example, 500 px at 96 DPI is 132.29 mm, which rounds to 132 and gives 13.2 mm
                ' per row, so the labels line up with the chart's ten intervals.
                oTableGraphic.Rows(iRowHeight).Height = CInt((AxisRect.Height * 2.54 * 10 / DrawGr.DpiY)) / 10
            Next iRowHeight
            oTableGraphic.Y = wMaxYStart
            oTableGraphic.Height = oTableGraphic.Rows(0).Height * 11
            oTableGraphic.Visibility = C1.C1Preview.VisibilityEnum.Visible
            oTableDate.X = 10
            ' The name row sits directly below the eleven scale rows. The info table sits 10 mm
            ' lower, to the right of the scales.
            oTableDate.Y = oTableGraphic.Height + oTableGraphic.Y
            oTableInfo.X = 5 + wColWidth
            oTableInfo.Y = oTableDate.Y + 10
            sText_.Style.Font = New Font(sDesktopFont.sName, 7, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset, True)
            ' Recorder data shows the recording's time and date; otherwise the current time is
            ' shown. The X position puts the text flush against the right side, inside the frame.
            If bRecorderDataShow Then
                sText_.Text = CStr(sRecorderT.sInfo(sRecorderT.wRecSelect).sRecTime) & "   " & CStr(sRecorderT.sInfo(sRecorderT.wRecSelect).sRecDate)
            Else
                sText_.Text = CStr(Date.Now)
            End If
            oPrnDoc.RenderDirectText(wBreiteMM - 10 - TextWidth(sText_.Text, DrawGr, sText_.Style.Font), 5 + TextHeight(sText_.Text, DrawGr, sText_.Style.Font), sText_.Text, Nothing, Nothing, sText_.Style)
            ' The centred header, with the system name and the software version, is drawn only
            ' when recorder data is not being shown.
            If Not bRecorderDataShow Then
                sText_.Style.Font = New Font(sDesktopFont.sName, 12, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset, True)
                sText_.Text = sLanguage(16) & ": " & sProperties.sSystemName & "  " & sLanguage(17) & ": " & sProperties.sSoftwareVersionName
                oPrnDoc.RenderDirectText((wBreiteMM / 2) - (TextWidth(sText_.Text, DrawGr, sText_.Style.Font) / 2), 5 + TextHeight(sText_.Text, DrawGr, sText_.Style.Font), sText_.Text, Nothing, Nothing, sText_.Style)
            End If
            If wPrintType = RecorderPrintType.eEcuTestRecorder Then
                sText_.Style.Font = New Font(sDesktopFont.sName, 10, mFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset, True)
                sText_.Text = sEcuTestGraph.sInfo
                ' For ECU test output, sEcuTestGraph.sInfo is centred near the bottom edge.
                oPrnDoc.RenderDirectText((wBreiteMM / 2) - (TextWidth(sText_.Text, DrawGr, sText_.Style.Font) / 2), wHeightMM - 10 - TextHeight(sText_.Text, DrawGr, sText_.Style.Font), sText_.Text, Nothing, Nothing, sText_.Style)
            End If
            oPrnDoc.RenderDirectRectangle(5, 5, wBreiteMM - 10, wHeightMM - 10, LineDef.Default, Brushes.Transparent)

            ' The direct phase is closed before the four tables are added to the body; Generate
            ' then builds the pages from the body.
            oPrnDoc.EndDoc()
            oPrnDoc.Body.Children.Add(oTableGraphicDescription)
            oPrnDoc.Body.Children.Add(oTableGraphic)
            oPrnDoc.Body.Children.Add(oTableDate)
            oPrnDoc.Body.Children.Add(oTableInfo)
            oPrnDoc.Generate()

            If wPrintType = RecorderPrintType.eClipboard Then
                ' Pages are removed from the last one down to the second, so the indices stay
                ' valid and only the first page is exported.
                If oPrnDoc.Pages.Count > 1 Then
                    For iPrintDocLines As Integer = oPrnDoc.Pages.Count To 2 Step -1
                        oPrnDoc.Pages.RemoveAt(iPrintDocLines - 1)
                    Next
                End If

                ' The page is exported as JPEG into memory while oLock is held, then updateControl
                ' is posted to the form's thread when gfrmGraphT exists.
                Using ms = New MemoryStream()
                    SyncLock (oLock)
                        oPrnDoc.Export(ms, C1.C1Preview.Export.ExportProviders.JpegExportProvider, False)

                        Dim x = Drawing.Image.FromStream(ms)

                        If gfrmGraphT IsNot Nothing Then
                            BeginInvoke(New Action(AddressOf updateControl))
                        End If
                    End SyncLock
                End Using
            ElseIf (wPrintType = RecorderPrintType.eEcuTestRecorder) Then
                ' Page 0 is saved as a metafile to sPicFile, and then the save flag is cleared.
                Using bm = oPrnDoc.Pages(0).AsMetafile
                    bm.Save(sEcuTestGraph.sPicFile)
                End Using
                Wait(0.3)
                bEcuTestSaveRecordGraphT = False

            End If

        Catch ex As Exception
            ' The save flag is also cleared on failure, and the full exception text is shown.
            bEcuTestSaveRecordGraphT = False
            MessageBox.Show(ex.ToString)
        Finally
            DrawGr.Dispose()
            oPrvCtl.Dispose()
        End Try
    End Sub

    Private Sub cmdRecorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecorder.Click
        ' A recorder toggle is requested only while online or while the recorder is on; otherwise
        ' the click does nothing.
        If bOnline Or bRecorderOn Then 'Start Recorder
            bRecorderToggle = True
        End If
    End Sub

    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        ' The click only raises the start/stop request flag.
        bCmdStartStop = True
    End Sub
    Private Sub cmdTrigger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTrigger.Click
        ' The click only raises the trigger request flag.
        bCmdTrigger = True
    End Sub

End Class
