Option Strict Off
Option Explicit On
Imports System.IO
Partial Friend Class frmGraphX
	Inherits HwParameters.BasicForm

	
	''' <summary>
	''' Builds a one-page landscape report in oPrnDoc, measured in millimetres. It draws the chart
	''' chCurveX as an EMF image on the right. Three tables sit on the left: units on top, an 11-row
	''' scale with one column per curve in zoomGrafN, and rotated names below. A title and comment
	''' block, the record time and a frame complete the page. With bCopyToClipboard set, the
	''' finished document is also exported as a JPEG to the clipboard. Callers fill the chart first,
	''' as cmdPrint_Click and the Ctrl+C path call GrafIntoC1Chart before this.
	''' </summary>
	Private Sub RenderReport(ByVal prnSet As Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, Optional ByRef bCopyToClipboard As Boolean = False) 'für PrintPreview + Print
		
		' The preview control is never shown. Its Graphics is used to measure text, and its File
		' toolbar's last item supplies the Tag text for the comment row.
		Dim PrintPreviewControl As C1.Win.C1Preview.C1PrintPreviewControl = New C1.Win.C1Preview.C1PrintPreviewControl
		Dim oGraphic As System.Drawing.Graphics = PrintPreviewControl.CreateGraphics 'Benötigt für Textmessung
		
		Dim wCommentHight As Integer = 0
		Dim iFont As FontStyle
		Dim rImg As C1.C1Preview.RenderImage = New C1.C1Preview.RenderImage
		Dim rTxt As C1.C1Preview.RenderText = New C1.C1Preview.RenderText
		Dim rRecTime As C1.C1Preview.RenderText = New C1.C1Preview.RenderText
		
		Dim wWidth As Integer
        Dim wHeight As Integer
        Dim wGesBreite As Integer = 0
        ' Ten intervals give the 11 scale rows; dFactor divides the curve range by this value.
        Const MAX_GRAPHPARAMS As Integer = 11 - 1 '11 Zeilen
        Dim wParamAnzahl As Integer
        Dim wNew As Integer

        ' Hides series 0 of group 0 and removes every background fill and border. The EMF image
        ' placed on the page then has no fill and no frame of its own.
        chCurveX.ChartGroups(0).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        chCurveX.ChartArea.PlotArea.BackColor = Color.Transparent
        chCurveX.ChartArea.PlotArea.BackColor2 = Color.Transparent
        chCurveX.ChartArea.Style.BackColor = Color.Transparent
        chCurveX.ChartArea.Style.BackColor2 = Color.Transparent
        chCurveX.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
        chCurveX.BorderStyle = BorderStyle.None
        chCurveX.BackColor = Color.Transparent
        chCurveX.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None

        '---damit Picturebox als Image in Print zu sehen war, Pixel in Millimeter wandeln ---

        oGraphic.PageUnit = Drawing.GraphicsUnit.Millimeter
        ' Changes the caller's PrinterSettings object itself, forcing landscape and monochrome
        ' before the page size is read.
        prnSet.DefaultPageSettings.Landscape = True
        prnSet.DefaultPageSettings.Color = False

        If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            If prnSet.DefaultPageSettings.Landscape Then
                ' PaperSize reports hundredths of an inch, and multiplying by 0.254 gives
                ' millimetres. Landscape swaps height and width. Example: Letter is 1100 by 850,
                ' giving 279.4 by 215.9 mm, stored in Integers as 279 by 216.
                wWidth = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
                wHeight = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
            Else
                wWidth = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
                wHeight = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
            End If
        Else
            'default: Letter landscape
            wWidth = 279.4
            ' Without any installed printer the code falls back to Letter landscape in
            ' millimetres. The same check below picks the paper kind.
            wHeight = 215.9
        End If

        Dim wPictureWidth As Integer = wWidth * 3 / 4
        Dim wPictureHeight As Integer = wHeight * 5 / 7

        oPrnDoc.Clear()
        ' From here on, every coordinate, width and height given to the document is in
        ' millimetres.
        oPrnDoc.DefaultUnit = C1.C1Preview.UnitTypeEnum.Mm

        If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            oPrnDoc.PageLayout.PageSettings.PaperKind = prnSet.DefaultPageSettings.PaperSize.Kind
            oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
        Else
            'default format and color
            oPrnDoc.PageLayout.PageSettings.PaperKind = Printing.PaperKind.Letter
            oPrnDoc.PageLayout.PageSettings.Color = False
        End If

        oPrnDoc.PageLayout.PageSettings.Landscape = True
        ' The 5 mm margins match the frame rectangle drawn at 5 mm from each edge near the end.
        oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
        oPrnDoc.PageLayout.PageSettings.TopMargin = 5
        oPrnDoc.PageLayout.PageSettings.RightMargin = 5
        oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

        ' Direct renders such as the chart image, texts and frame go between StartDoc and EndDoc.
        ' The tables are added to the body afterwards.
        oPrnDoc.StartDoc()

        '-----Spalten mit roten Zahlen -------------------------------------------------------------------------------

        Dim objTable As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)

        Dim PrintGraphTable As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)

        Dim wGrTextWidth As Integer
        Dim pCall As Double
        Dim aWidth As New List(Of Decimal)
        Dim wTextWidth As Integer = 0
        Dim wMaxTextWidth As Integer = 0
        Dim wTextHight As Integer = 0

        ' One column per displayed curve. Every loop below runs over zoomGrafN from the last entry
        ' to the first, so column 0 belongs to the last curve.
        wParamAnzahl = zoomGrafN.Count

        iFont = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        ' All three left-hand tables use the desktop font at 7 pt, so widths measured here hold
        ' for all of them.
        objTable.Style.Font = New Font(sDesktopFont.sName, CSng(7), iFont, GraphicsUnit.Point, sDesktopFont.cCharset)
        objTable.ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        objTable.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        wGesBreite = 0

        ' MAX_GRAPHPARAMS + 1 = 11 rows, one per scale line.
        objTable.Rows.Count = MAX_GRAPHPARAMS + 1

        Dim wParamIndex, wZoomIndex As Integer
        Dim dGraphMaxForColum As Double
        Dim lGraphvalHex As Integer
        Dim dGraphVal As Double
        Dim dFactor As Double
        Dim sGraphFormat As String

        ' No word wrap, so each label stays on one line and the width measured from it is the
        ' width the column needs.
        For wParamIndex = 0 To objTable.Rows.Count - 1
            objTable.Rows(wParamIndex).Style.WordWrap = False
        Next wParamIndex

        ' Bottom alignment puts each label on its cell's bottom border. The dashed bottom borders
        ' then act as the horizontal scale lines.
        objTable.Style.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
        wZoomIndex = 0
        dGraphMaxForColum = 0
        lGraphvalHex = 0
        dFactor = 0

        objTable.Cols.Count = wParamAnzahl

        '----- Eintragen der Grenzwerte in die Tabelle

        For wNew = zoomGrafN.Count - 1 To 0 Step -1
            '------ Nachkommastellen wie in Daisy -----------------------------------------
            dFactor = (sGraph(zoomGrafN(wNew)).fGraphMax - sGraph(zoomGrafN(wNew)).fGraphMin) / MAX_GRAPHPARAMS '  10
            '--------------------------------------------------------------------------------------------------
            For wParamIndex = 0 To 10
                ' In zoom mode values grow from fZoomMin in steps of a tenth of the zoom range,
                ' rounded to 3 decimals. They are written into row 10 - index, so the top row
                ' still holds the maximum. Example: zoom 20 to 70 gives a step of 5; index 0 puts
                ' 20 in row 10, index 10 puts 70 in row 0.
                If bPicZoomActive Then
                    If sGraph(zoomGrafN(wNew)).bHexValue Then
                        lGraphvalHex = CInt(sGraph(zoomGrafN(wNew)).fZoomMin + System.Math.Round((sGraph(zoomGrafN(wNew)).fZoomMax - sGraph(zoomGrafN(wNew)).fZoomMin) / 10) * wParamIndex)
                    Else
                        dGraphMaxForColum = sGraph(zoomGrafN(wNew)).fZoomMin + System.Math.Round((sGraph(zoomGrafN(wNew)).fZoomMax - sGraph(zoomGrafN(wNew)).fZoomMin) / 10, 3) * wParamIndex
                    End If
                Else
                    ' Outside zoom, values fall from fGraphMax by dFactor per row. Example: min 0,
                    ' max 100 gives dFactor 10, so rows 0 to 10 read 100, 90, and so on down to 0.
                    ' Hex curves use an Integer, other curves are rounded to 3 decimals.
                    If sGraph(zoomGrafN(wNew)).bHexValue Then
                        lGraphvalHex = CInt(sGraph(zoomGrafN(wNew)).fGraphMax - dFactor * wParamIndex)
                    Else
                        dGraphMaxForColum = System.Math.Round(sGraph(zoomGrafN(wNew)).fGraphMax - dFactor * wParamIndex, 3)
                    End If

                End If

                ' Curve values take their format from GetParamFormatC1 using the parameter index.
                ' Recorder data takes its format from GetRecorderParamFormat using the curve
                ' number. The leading space keeps text off the left border.
                If bRecorderDataShow = False Then
                    If bPicZoomActive Then
                        If sGraph(zoomGrafN(wNew)).bHexValue Then
                            objTable.Cells(10 - wParamIndex, wZoomIndex).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(wNew)).lParIndex, lGraphvalHex, False), lGraphvalHex)
                        Else
                            objTable.Cells(10 - wParamIndex, wZoomIndex).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(wNew)).lParIndex, dGraphMaxForColum, False), dGraphMaxForColum)
                        End If
                    Else
                        If sGraph(zoomGrafN(wNew)).bHexValue Then
                            objTable.Cells(wParamIndex, wZoomIndex).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(wNew)).lParIndex, lGraphvalHex, False), lGraphvalHex)
                        Else
                            objTable.Cells(wParamIndex, wZoomIndex).Text = " " & String.Format(GetParamFormatC1(sGraph(zoomGrafN(wNew)).lParIndex, dGraphMaxForColum, False), dGraphMaxForColum)
                        End If
                    End If
                Else
                    'wenn Recorder daten angezeigt werden
                    If bPicZoomActive Then
                        objTable.Cells(10 - wParamIndex, wZoomIndex).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(wNew)), dGraphMaxForColum)
                    Else
                        If sGraph(zoomGrafN(wNew)).bHexValue Then
                            objTable.Cells(wParamIndex, wZoomIndex).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(wNew)), lGraphvalHex)
                        Else
                            objTable.Cells(wParamIndex, wZoomIndex).Text = " " & String.Format(GetRecorderParamFormat(zoomGrafN(wNew)), dGraphMaxForColum)
                        End If
                    End If
                End If
                'oberste Linie nicht zeichnen
                If wParamIndex <> 0 Then
                    'vertikale Linie zeichnen
                    objTable.Cells(wParamIndex, wZoomIndex).Style.Borders.Left = New C1.C1Preview.LineDef(ColorFromOle(sGraph(zoomGrafN(wNew)).lPrintColor))
                Else
                    ' Row 0 gets a transparent left border, so the coloured vertical axis line in
                    ' each column starts at row 1.
                    objTable.Cells(wParamIndex, wZoomIndex).Style.Borders.Left = New C1.C1Preview.LineDef(Color.Transparent)
                End If
                ' Labels use the curve's print colour, so every column can be matched to its curve
                ' on the chart.
                objTable.Cells(wParamIndex, wZoomIndex).Style.TextColor = ColorFromOle(sGraph(zoomGrafN(wNew)).lPrintColor)

            Next wParamIndex

            'Die maximale Breite des Limitwertes ermitteln
            wTextWidth = System.Math.Max(TextWidth(objTable.Cells(0, wZoomIndex).Text, oGraphic, objTable.Style.Font), _
                                    TextWidth(objTable.Cells(1, wZoomIndex).Text, oGraphic, objTable.Style.Font)) + 1

            ' aWidth keeps each column's width in the same order as the columns, so the units and
            ' names tables can reuse it by column index.
            aWidth.Add(wTextWidth)

            objTable.Cols.Item(wZoomIndex).Width = wTextWidth
            PrintGraphTable.Cols(wZoomIndex).Width = wTextWidth

            'horizontale Linie (-> markieren der Zeile in Farbe des max. Wertes
            Dim w As Object = System.Math.Max(TextWidthInPixel(objTable.Cells(0, wZoomIndex).Text, oGraphic, objTable.Style.Font), _
                                                TextWidthInPixel(objTable.Cells(1, wZoomIndex).Text, oGraphic, objTable.Style.Font))
            'Für Schrittweite ist die Angabe von Punktangaben notwendig !!
            For wParamIndex = 0 To 10
                ' Each of the 11 rows gets a 0.25 bottom line in the curve colour with a dash
                ' pattern. The pattern is built from w, the wider of the top two labels in pixels.
                objTable.Cells(wParamIndex, wZoomIndex).Style.Borders.Bottom = _
                        New C1.C1Preview.LineDef(0.25, ColorFromOle(sGraph(zoomGrafN(wNew)).lPrintColor), _
                        New Single() {10, w - 10, 0.00001, 20})
            Next

            ' wGesBreite sums all column widths into the width of the whole scale block. Example:
            ' columns of 12, 10 and 14 give 36, so the chart image starts at 5 + 36 = 41 mm.
            wGesBreite = wGesBreite + wTextWidth
            wZoomIndex = wZoomIndex + 1
        Next wNew

        '------------------------------ Einheiten -------------------------------------------------------------------------------

        Dim sUnit As String = ""

        ' The units table has a single row with the same columns and widths as the scale table. It
        ' sits above the scale table.
        PrintGraphTable.ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        PrintGraphTable.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        PrintGraphTable.Cols.Count = wParamAnzahl
        PrintGraphTable.Rows.Count = 1
        PrintGraphTable.CellStyle.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Justify
        PrintGraphTable.CellStyle.TextAlignVert = C1.C1Preview.AlignVertEnum.Bottom
        PrintGraphTable.Style.Font = New Font(sDesktopFont.sName, CSng(7), iFont, GraphicsUnit.Point, sDesktopFont.cCharset)

        Dim wColumnIndex As Integer = 0
        wParamIndex = 0
        For wNew = zoomGrafN.Count - 1 To 0 Step -1
            If bRecorderDataShow Then
                ' Recorder units come from the "Unit" column of FlxParams at row curve number + 1.
                ' Other units come from sParams through the curve's lParIndex. A blank unit leaves
                ' an empty cell, and any other unit is shown in brackets.
                If Trim(CStr(FlxParams.Item(zoomGrafN(wNew) + 1, "Unit"))).Length > 0 Then
                    sUnit = "[ " & Trim(CStr(FlxParams.Item(zoomGrafN(wNew) + 1, "Unit"))) & " ]"
                Else
                    sUnit = ""
                End If
            Else
                If Trim(sParams(sGraph(zoomGrafN(wNew)).lParIndex).sUnit).Length > 0 Then
                    sUnit = "[ " & Trim(sParams(sGraph(zoomGrafN(wNew)).lParIndex).sUnit) & " ]"
                Else
                    sUnit = ""
                End If
            End If

            PrintGraphTable.Cells(wParamIndex, wColumnIndex).Text = sUnit
            ' The text is rotated 90 degrees, so the measured text width becomes the height the
            ' row needs. wCommentHight keeps the largest value.
            PrintGraphTable.Cells(wParamIndex, wColumnIndex).Style.TextAngle = 90
            wTextHight = TextWidth(sUnit, oGraphic, PrintGraphTable.Style.Font)
            PrintGraphTable.Cols(wColumnIndex).Width = aWidth.Item(wColumnIndex)
            If wTextHight > wCommentHight Then
                wCommentHight = wTextHight
            End If
            wColumnIndex = wColumnIndex + 1
        Next wNew
        PrintGraphTable.X = 10

        ' Short units push the table down so its bottom ends near 20 mm. Example: a last unit 8 mm
        ' long gives Y = 12. Units of 20 mm or more start at Y = 5.
        If 20 > wTextHight Then
            PrintGraphTable.Y = 20 - wTextHight
        Else
            PrintGraphTable.Y = 5
        End If

        ' pCall is the top of both the scale table and the chart image, directly under the units.
        pCall = PrintGraphTable.Y + wCommentHight
        PrintGraphTable.Height = wCommentHight + 7
        PrintGraphTable.Width = wGesBreite

        '----------------------------- Einheiten

        '----------------------------------------------------------------------------------------------------------------------

        Dim objNameTable As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)
        ' pCallNam is the space kept free below the image for the names and the info block.
        Dim pCallNam As Double = 0


        objNameTable.ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        objNameTable.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        objNameTable.Style.Font = New Font(sDesktopFont.sName, CSng(7), iFont, GraphicsUnit.Point, sDesktopFont.cCharset)
        objNameTable.Cols.Count = wParamAnzahl
        objNameTable.Rows.Count = 1
        objNameTable.CellStyle.TextAlignVert = C1.C1Preview.AlignVertEnum.Top

        wColumnIndex = 0
        wTextHight = 0
        wTextWidth = 0
        wGrTextWidth = 0

        For wNew = zoomGrafN.Count - 1 To 0 Step -1
            '------------------------------------------------------------
            If bRecorderDataShow Then
                ' Each name label is the curve's lNumber followed by its name, from FlxParams for
                ' recorder data and from sParams otherwise.
                sUnit = sGraph(zoomGrafN(wNew)).lNumber & " " & Trim(FlxParams.Item(zoomGrafN(wNew) + 1, "Name").ToString())
            Else
                sUnit = sGraph(zoomGrafN(wNew)).lNumber & " " & Trim(sParams(sGraph(zoomGrafN(wNew)).lParIndex).sName)

            End If
            objNameTable.Cells(wParamIndex, wColumnIndex).Text = sUnit
            objNameTable.Cells(wParamIndex, wColumnIndex).Style.TextAngle = 90
            objNameTable.Cols(wColumnIndex).Width = aWidth.Item(wColumnIndex)

            wGrTextWidth = TextWidth(sUnit, oGraphic, objNameTable.Style.Font)

            If wGrTextWidth > wTextHight Then
                wTextHight = wGrTextWidth
            End If
            wColumnIndex = wColumnIndex + 1
        Next wNew
        'bilden Max TextWidth
        wTextHight = System.Math.Max(wTextHight, TextWidth(New String("W"c, CInt(sGovernor.wParamNameLength)), oGraphic, objNameTable.Style.Font) * 0.5)
        objNameTable.Height = wTextHight
        objNameTable.Width = wGesBreite

        '------------------------------------------------------------------------------------------------------------------------

        Dim objTableInfo As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)
        Dim objTextInfo As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)
        Dim hInfoHight As Decimal
        Dim hInfoWidth As Decimal


        objTextInfo.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        objTextInfo.ColumnSizingMode = C1.C1Preview.TableSizingModeEnum.Fixed
        ' The info table has two rows: the customer text in 20 pt Times, and below it a centred
        ' comment that may wrap.
        objTextInfo.Name = "table_info"
        objTextInfo.Rows.Count = 2
        objTextInfo.Cols.Count = 1
        iFont = GetFontStyle(False, sDesktopFont.bItalic, False, False)

        objTextInfo.Rows(0).Style.Font = New Font(sFontTimesNR, 20, iFont, GraphicsUnit.Point, sDesktopFont.cCharset)
        objTextInfo.Cells(0, 0).Text = GetCustomerText()

        objTextInfo.Rows(1).Style.WordWrap = True
        objTextInfo.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

        ' Row 0 is sized to the measured height of the customer text.
        hInfoHight = TextHeight(GetCustomerText(), oGraphic, objTextInfo.Rows(0).Style.Font)
        objTextInfo.Rows(0).Height = hInfoHight

        objTextInfo.Rows(1).Style.Font = New Font(sFontArial, 10, iFont, GraphicsUnit.Point, sDesktopFont.cCharset)
        ' The comment comes from the Tag of the File toolbar's last item. An empty Tag, or one
        ' holding a "C1PreviewActionEnum." name, is replaced below.
        objTextInfo.Cells(1, 0).Text = PrintPreviewControl.ToolBars.File.ToolStrip.Items(PrintPreviewControl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString()
        '-------------Wenn Recorder kein Comment hat, eigene Überschrift hinzufügen-------------
        hInfoWidth = TextHeight(PrintPreviewControl.ToolBars.File.ToolStrip.Items(PrintPreviewControl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString(), _
                                       oGraphic, objTextInfo.Rows(1).Style.Font)
        ' Replacement order: a single space first, then sCommentarForPrintForm if it is set. When
        ' recorder data is shown and the selected record has a description, that description wins.
        If PrintPreviewControl.ToolBars.File.ToolStrip.Items(PrintPreviewControl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString() = "" Or _
                        PrintPreviewControl.ToolBars.File.ToolStrip.Items(PrintPreviewControl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString().Contains("C1PreviewActionEnum.") Then
            'für FilePrintPreview überschreiben
            objTextInfo.Cells(1, 0).Text = " "

            If Not String.IsNullOrEmpty(sCommentarForPrintForm) Then
                objTextInfo.Cells(1, 0).Text = sCommentarForPrintForm
            End If

            If bRecorderDataShow = True Then
                If sRecorderX.sInfo(sRecorderX.wRecSelect).sDescription.Length > 0 Then
                    objTextInfo.Cells(1, 0).Text = sRecorderX.sInfo(sRecorderX.wRecSelect).sDescription
                End If
            End If
        End If
        objTextInfo.Cells(1, 0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

        ' hInfoWidth is in fact the height of one comment line. The block allows room for the
        ' title plus three comment lines of that height plus 1 mm each.
        objTextInfo.Height = hInfoHight + 3 * (hInfoWidth + 1)
        ' The info block fills the page width to the right of the scale block, less 15 mm.
        objTextInfo.Width = wWidth - wGesBreite - 15

        ' The bottom reserve is the larger of the names height and the title-plus-one-line height,
        ' plus 5 mm.
        pCallNam = System.Math.Max(wTextHight, hInfoHight + hInfoWidth) + 5

        '-----Image ausgeben ---------------------------------------------------------------------

        'Print in Millimeter zeichnen, Picturebox skalieren

        chCurveX.Width = (wWidth - 10 - wGesBreite) * oGraphic.DpiX / 25.4
        chCurveX.Height = (wHeight - pCallNam - pCall) * oGraphic.DpiY / 25.4

        chCurveX.ChartArea.Location = New Point(0, 0)
        ' The chart area fills the whole control, so the exported image has no extra space around
        ' the plot.
        chCurveX.ChartArea.Size = New Size(chCurveX.Width, chCurveX.Height)

        rImg.Style.Borders.All = C1.C1Preview.LineDef.Empty
        ' BestFit scales the image into the box given to RenderDirect.
        rImg.Style.ImageAlign.BestFit = True

        '---Warten, bis die Punkte gezeichnet worden sind
        Dim objAxisY As Rectangle = chCurveX.ChartArea.AxisY.GetAxisRect
        ' The first GetImage makes the chart lay out its axes. If the Y axis rectangle still
        ' reports X = -1, the layout is read and rendered a second time.
        rImg.Image = chCurveX.GetImage(Imaging.ImageFormat.Emf, New Size(chCurveX.Width, chCurveX.Height))
        '-------------------------------------------------------

        If objAxisY.X = -1 Then
            objAxisY = chCurveX.ChartArea.AxisY.GetAxisRect
            rImg.Image = chCurveX.GetImage(Imaging.ImageFormat.Emf, New Size(chCurveX.Width, chCurveX.Height))
        End If
        objAxisY = chCurveX.ChartArea.AxisY.GetAxisRect

        ' A top margin of a tenth of the axis height leaves room above the plot. The Y axis
        ' rectangle is then read again for the row heights below.
        chCurveX.ChartArea.Margins.Top = objAxisY.Height / 10

        '-----------------------------------------------------------------------------------------------
        rImg.Image = chCurveX.GetImage(Imaging.ImageFormat.Emf, New Size(chCurveX.Width + 1, chCurveX.Height + 1))
        '-------------------------------------------------------------------------------------------------
        oPrnDoc.RenderDirect(5 + wGesBreite, pCall, rImg, wWidth - 10 - wGesBreite, wHeight - pCallNam - pCall)

        'Zeigen der Zahlen vor Recorder oder Graph
        objTable.X = 10
        ' objTable is given a fixed height further down.
        objTable.Width = wGesBreite
        objAxisY = chCurveX.ChartArea.AxisY.GetAxisRect
        For wParamIndex = 0 To objTable.Rows.Count - 1
            'Die Werte vom Image werden in Pixel unbedingt in Milimeter gewandert
            objTable.Rows(wParamIndex).Height = CInt(objAxisY.Height * 2.54 * 10 / oGraphic.DpiY) / 10
        Next wParamIndex
        'Table plazieren
        objTable.Y = pCall
        ' Eleven rows of equal height; row 0 is used as the reference for all of them.
        objTable.Height = objTable.Rows(0).Height * 11

        objNameTable.X = 10
        ' The names table starts right where the scale table ends.
        objNameTable.Y = objTable.Height + objTable.Y

        objTextInfo.X = 5 + wGesBreite
        ' The info block sits to the right of the scale block, 10 mm below the top of the names
        ' table.
        objTextInfo.Y = objNameTable.Y + 10

        objTable.Visibility = C1.C1Preview.VisibilityEnum.Visible

        iFont = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        If bRecorderDataShow = True Then
            ' Recorder reports show the record's own time and date. Other reports show the current
            ' time, which is turned into text implicitly.
            rTxt.Text = sRecorderX.sInfo(sRecorderX.wRecSelect).sRecTime & "   " & sRecorderX.sInfo(sRecorderX.wRecSelect).sRecDate
        Else
            rTxt.Text = DateTime.Now
        End If

        ' The time text is right-aligned 10 mm from the page edge and set one text height below
        ' the 5 mm margin.
        oPrnDoc.RenderDirectText(wWidth - 10 - TextWidth(rTxt.Text, oGraphic, rTxt.Style.Font), 5 + TextHeight(rTxt.Text, oGraphic, rTxt.Style.Font), rTxt.Text, Nothing, Nothing, rTxt.Style)

        If bRecorderDataShow = False Then
            ' Only non-recorder reports get the centred 12 pt title line, made of system name and
            ' software version with labels from sLanguage.
            rTxt.Style.Font = New Font(sDesktopFont.sName, CSng(12), iFont, GraphicsUnit.Point, sDesktopFont.cCharset, True)
            rTxt.Text = sLanguage(16) & ": " & sProperties.sSystemName & "  " & _
           sLanguage(17) & ": " & sProperties.sSoftwareVersionName
            oPrnDoc.RenderDirectText((wWidth / 2 - TextWidth(rTxt.Text, oGraphic, rTxt.Style.Font) / 2), 5 + TextHeight(rTxt.Text, oGraphic, rTxt.Style.Font), rTxt.Text, Nothing, Nothing, rTxt.Style)
        End If
        ' A transparent-filled frame on the 5 mm margins.
        oPrnDoc.RenderDirectRectangle(5, 5, wWidth - 10, wHeight - 10, C1.C1Preview.LineDef.Default, Brushes.Transparent)
        oPrnDoc.EndDoc()

        ' The tables are added after EndDoc and placed by their X and Y values. Generate then lays
        ' out the document again so they appear with the direct renders.
        oPrnDoc.Body.Children.Add(PrintGraphTable)
        oPrnDoc.Body.Children.Add(objTable)
        oPrnDoc.Body.Children.Add(objNameTable)
        oPrnDoc.Body.Children.Add(objTextInfo)

        oPrnDoc.Generate()
        If bCopyToClipboard Then
            Dim aImage As Image
            Dim oStream As MemoryStream
            ' The clipboard is emptied before export, so if the export fails no old image is left
            ' on it.
            My.Computer.Clipboard.Clear()
            Dim oExporter As New C1.C1Preview.Export.ImageExporter
            oExporter.ShowOptions = False
            oExporter.Preview = False
            oExporter.ImageFormat = Imaging.ImageFormat.Jpeg
            oExporter.Document = oPrnDoc
            ' The page is exported as a JPEG at a resolution of 500 into memory, without any
            ' dialog or preview.
            oExporter.Resolution = 500
            oStream = New MemoryStream()
            oExporter.Export(oStream)
            ' The stream must be rewound after Export, or Image.FromStream would start reading at
            ' its end.
            oStream.Seek(0, SeekOrigin.Begin)
            aImage = Image.FromStream(oStream)
            My.Computer.Clipboard.SetImage(aImage)
        End If

    End Sub


    ''' <summary>
    ''' Ctrl+C in frmGraphX_KeyDown fills the chart in the same order before rendering the report.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        ' A value of -1 in lAktSavePos ends the handler before any chart work or printing.
        If lAktSavePos = -1 Then Exit Sub

        GrafIntoC1Chart()
        ' The wait cursor stays on through CurveXPrint and is set back to the default afterwards.
        Cursor.Current = Cursors.WaitCursor

        CurveXPrint()

        Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmdRecorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecorder.Click
        ' A toggle is requested only while online or while the recorder is on. Otherwise the click
        ' does nothing.
        If bOnline Or bRecorderOn Then
            bRecorderToggle = True
        End If
    End Sub

	Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click

		' The click only sets bCmdStartStop.
		bCmdStartStop = True 'Neue Sequence aktivieren
       	
	End Sub
	
	''' <summary>
	''' Ctrl+C on the graph or zoom picture copies a full report page to the clipboard, and other
	''' keys go to GlobalKeyHandler. F9 sets bCmdClear. In zoom mode plus, minus and Escape change
	''' the zoom level. Keys other than the arrow keys are also posted to the main window when
	''' hLockClient is set.
	''' </summary>
	Private Sub frmGraphX_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		
		Dim vKeyCodes() As Integer
		
        'Unterstützung von Strg-C für C1Chart
        With Me

            ' Focus is compared as window handles. Ctrl is checked with a bit mask, so Ctrl+C with
            ' Shift held as well still counts.
            If (GetFocus() = picGraph.Handle.ToInt32 Or GetFocus() = picZoom.Handle.ToInt32) And
                    (eventArgs.KeyCode = Keys.C And (eventArgs.Modifiers And Keys.Control) <> 0) Then
                Dim PrintPreviewControl As C1.Win.C1Preview.C1PrintPreviewControl = New C1.Win.C1Preview.C1PrintPreviewControl
                Dim oPrintDoc As C1.C1Preview.C1PrintDocument = New C1.C1Preview.C1PrintDocument

                GrafIntoC1Chart()
                Cursor.Current = Cursors.WaitCursor

                ' A fresh PrinterSettings gives the default printer's paper, or Letter when no
                ' printer exists. The True argument makes RenderReport put the image on the
                ' clipboard.
                RenderReport(New Printing.PrinterSettings, oPrintDoc, True)

                Cursor.Current = Cursors.Default
            Else
                GlobalKeyHandler(eventArgs, Me)
            End If

            If Not eventArgs.Modifiers Then
                Select Case eventArgs.KeyCode
                    Case Keys.F2
                        If (eventArgs.Modifiers And Keys.Control) <> 0 Then
                            FlxParams.StartEditing(wNewIndex + 1, 1)
                        End If

                        If (eventArgs.Modifiers And Keys.Shift) <> 0 Then
                            FlxParams2.StartEditing(wNewIndex + 1, 0)
                        End If

                    Case Keys.F7

                    Case Keys.F9
                        bCmdClear = True
                End Select

                If bPicZoomActive = True Then 'kein Zoom mehr, da Bild bereits mit größer Null vergrößert wurde
                    Select Case eventArgs.KeyCode
                        Case Keys.Add, Keys.Oemplus
                            ' The zoom level stays between 0 and wMaxZoomLevel. After each step
                            ' Zoom and then CrosshairInit run, in that order.
                            If wAktZoomLevel < wMaxZoomLevel Then
                                wAktZoomLevel += 1
                                Zoom()
                                CrosshairInit()
                            End If

                        Case Keys.Subtract, Keys.OemMinus
                            If wAktZoomLevel > 0 Then
                                wAktZoomLevel -= 1
                                Zoom()
                                CrosshairInit()
                            End If

                        Case Keys.Escape
                            ' Escape leaves zoom mode through PicZoomOff.
                            PicZoomOff()

                    End Select
                End If
            End If

            '---Steuerung hat keine Bedeutung hier
            vKeyCodes = {Keys.Left, Keys.Right, Keys.Up, Keys.Down}
            'Wenn keine der Tasten von VK_LEFT bis VK_DOWN gedrückt wurde
            If Not vKeyCodes.Contains(CInt(eventArgs.KeyCode)) Then
                ' Only keys other than the four arrow keys are forwarded, and only while
                ' hLockClient is non-zero. Arrows stay with this form.
                If Me.hLockClient <> 0 Then
                    ' Dann den Tastencode an das Hauptfenster weiterschicken (WM_KEYDOWN)
                    PostMessage(gfrmMain.Handle.ToInt32, &H100, CInt(eventArgs.KeyCode), 0)
                End If
            End If

        End With
    End Sub
	
End Class
