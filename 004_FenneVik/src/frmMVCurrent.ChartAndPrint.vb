' Keeps the current-curve chart of the form up to date and prints it. Group 0 of chaGraph holds
' several series by position: 0 is the live curve, 1 the inject-value step profile, 2 the
' crosshair, 3 and 4 the rise-time and fly-time markers, and 5 the reference copy. Group 1 holds
' three gradient series drawn against the secondary Y axis. The checkbox and mouse handlers show
' or hide these series and refill them first where needed. The sample and cylinder up-down
' controls list their entries in reverse order and map back to indices. Printing loads chaGraph
' into chaGraphPrint, relabels its axes from the sGraphOut ranges, renders it into a
' C1PrintDocument and opens that document in frmPrint.
Imports C1.C1Preview
Imports C1.Win.C1Chart
Imports C1.Win.C1Preview
Imports System.Drawing.Printing
Imports System.IO
Imports FenneVik.Grafikroutinen
Imports FenneVik.Kommunikation

Partial Friend Class frmMVCurrent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Axis settings per chart axis. RenderReport uses sGraph(0), sGraph(1) and sGraph(2) for the
    ''' X, Y and Y2 axes, and UpdateInjectValues uses fParMax of element 0 as the right end of the
    ''' step line.
    ''' </summary>
    Private Structure Graph_struct
        Dim fParMin As Double
        Dim fParMax As Double
        Dim fGridDelta As Double
        ''' <summary>
        ''' Number format used to compare tick values with the axis maximum, so a tick that matches
        ''' the maximum once formatted is not labelled twice.
        ''' </summary>
        Dim sFormat As String
        Dim fMessRelativOffset As Double
    End Structure

    ''' <summary>
    ''' Fills series 1 with six points that form a step line, so each pair of points with the same X
    ''' draws a vertical edge. With fMVValue(0)=2, (1)=1.5, (2)=10, (3)=20 and (5)=8, and with
    ''' lMVSetValueIndex(5)&gt;0 and lMVSetValueIndex(10)=0, the points are (0,10), (2,10), (2,20),
    ''' (3.5,20), (3.5,8) and (fParMax,8).
    ''' </summary>
    Private Sub UpdateInjectValues()
        Dim series As ChartDataSeries

        With chaGraph
            series = .ChartGroups(0).ChartData(1)

            ' Fixes the series at exactly the six points written below, so points left over from
            ' an earlier call do not remain.
            series.PointData.Length = 6

            series.X(0) = 0
            series.Y(0) = fMVValue(2)
            series.X(1) = fMVValue(0)
            series.Y(1) = fMVValue(2)

            ' The step level and how long it lasts depend on the set-value indices: a positive
            ' lMVSetValueIndex(5) gives a raised level at fMVValue(3) that lasts fMVValue(1) or
            ' fMVValue(10). Otherwise the line drops to zero for fMVValue(1) and then holds
            ' fMVValue(3).
            If lMVSetValueIndex(5) > 0 Then
                series.X(2) = fMVValue(0)
                series.Y(2) = fMVValue(3)
                ' A zero lMVSetValueIndex(10) takes the step width from fMVValue(1); any other
                ' value takes it from fMVValue(10).
                If lMVSetValueIndex(10) = 0 Then
                    series.X(3) = fMVValue(0) + fMVValue(1)
                    series.Y(3) = fMVValue(3)
                    series.X(4) = fMVValue(0) + fMVValue(1)
                    series.Y(4) = fMVValue(5)
                    series.X(5) = sGraph(0).fParMax
                    series.Y(5) = fMVValue(5)
                Else
                    series.X(3) = fMVValue(0) + fMVValue(10)
                    series.Y(3) = fMVValue(3)
                    series.X(4) = fMVValue(0) + fMVValue(10)
                    series.Y(4) = fMVValue(5)
                    series.X(5) = sGraph(0).fParMax
                    series.Y(5) = fMVValue(5)
                End If
            Else
                series.X(2) = fMVValue(0)
                series.Y(2) = 0
                series.X(3) = fMVValue(0) + fMVValue(1)
                series.Y(3) = 0
                series.X(4) = fMVValue(0) + fMVValue(1)
                series.Y(4) = fMVValue(3)
                series.X(5) = sGraph(0).fParMax
                series.Y(5) = fMVValue(3)
            End If
        End With

        series = Nothing
    End Sub

    ''' <summary>
    ''' Wraps an out-of-range index to the opposite end. With a range of 0 to 9, an index of -1
    ''' becomes 9 and 10 becomes 0. The new start is sent on through SetSampleInfo only while
    ''' online.
    ''' </summary>
    Private Sub SetNewSampleStart(ByVal lNewSampleIndex As Integer)
        If lNewSampleIndex < wSampleIndexMin Then
            lNewSampleIndex = wSampleIndexMax
        ElseIf lNewSampleIndex > wSampleIndexMax Then
            lNewSampleIndex = wSampleIndexMin
        End If

        wSampleStart = lNewSampleIndex

        If bOnline Then
            SetSampleInfo()
        End If
    End Sub

    ''' <summary>
    ''' Steps to the next cylinder and wraps from the last one back to 1. With wCylinderMax(0)=4 and
    ''' wCylinderMax(1)=2, cylinder 6 is followed by 1 and cylinder 3 by 4.
    ''' </summary>
    Private Sub ScanNextCylinder()
        If wCylIndex = wCylinderMax(0) + wCylinderMax(1) Then
            SetNewCylinder(1)
        Else
            SetNewCylinder(wCylIndex + 1)
        End If
    End Sub

    Private Sub chkCurrentGradient_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCurrentGradient.CheckStateChanged
        If chkCurrentGradient.CheckState = CheckState.Checked Then
            ' The gradient data is computed before the secondary axis and the three gradient
            ' series of group 1 are made visible, so they never show stale values.
            CalculateGradient()

            With chaGraph
                .ChartArea.AxisY2.Visible = True
                .ChartGroups(1).ChartData(0).Display = SeriesDisplayEnum.Show
                .ChartGroups(1).ChartData(1).Display = SeriesDisplayEnum.Show
                .ChartGroups(1).ChartData(2).Display = SeriesDisplayEnum.Show
            End With
        Else
            With chaGraph
                .ChartArea.AxisY2.Visible = False
                .ChartGroups(1).ChartData(0).Display = SeriesDisplayEnum.Hide
                .ChartGroups(1).ChartData(1).Display = SeriesDisplayEnum.Hide
                .ChartGroups(1).ChartData(2).Display = SeriesDisplayEnum.Hide
            End With
        End If
    End Sub

    Private Sub chkShowInjectValues_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowInjectValues.CheckStateChanged
        ' Guards against indexing series 1 before the chart has any series in group 0.
        If chaGraph.ChartGroups(0).ChartData.SeriesList.Count > 0 Then
            If chkShowInjectValues.CheckState = CheckState.Checked Then
                chaGraph.ChartGroups(0).ChartData(1).Display = SeriesDisplayEnum.Show
            Else
                chaGraph.ChartGroups(0).ChartData(1).Display = SeriesDisplayEnum.Hide
            End If
        End If
    End Sub

    Private Sub chkShowTiming_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowTiming.CheckStateChanged
        If chkShowTiming.CheckState = CheckState.Checked Then
            ' Marker positions are refreshed from the current Y-axis range before they are shown.
            ' A marker is shown only when its parameter number is positive, but both markers are
            ' hidden on uncheck.
            UpdateTimingValues()

            If lRiseTimeParNo > 0 Then
                chaGraph.ChartGroups(0).ChartData(3).Display = SeriesDisplayEnum.Show
            End If

            If lFlyTimeParNo > 0 Then
                chaGraph.ChartGroups(0).ChartData(4).Display = SeriesDisplayEnum.Show
            End If
        Else
            chaGraph.ChartGroups(0).ChartData(3).Display = SeriesDisplayEnum.Hide
            chaGraph.ChartGroups(0).ChartData(4).Display = SeriesDisplayEnum.Hide
        End If
    End Sub

    Private Sub chkShowReference_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowReference.CheckStateChanged
        If chkShowReference.CheckState = CheckState.Checked Then
            ' The reference is captured on first use only, while series 5 is still empty. Later
            ' captures come from the button, which is enabled only while the reference is visible.
            If chaGraph.ChartGroups(0).ChartData(5).Length = 0 Then
                CaptureReference()
            End If

            chaGraph.ChartGroups(0).ChartData(5).Display = SeriesDisplayEnum.Show
            cmdCaptureReference.Enabled = True
        Else
            chaGraph.ChartGroups(0).ChartData(5).Display = SeriesDisplayEnum.Hide
            cmdCaptureReference.Enabled = False
        End If
    End Sub

    Private Sub chaGraph_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseMove
        ' bPictureUpdate blocks crosshair changes while the picture is being updated, so the mouse
        ' handlers do not write into series 2 at that time.
        If Not bPictureUpdate Then
            CrossHair()
        End If
    End Sub

    Private Sub chaGraph_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chaGraph.MouseEnter
        If Not bPictureUpdate Then
            CrossHair()

            chaGraph.ChartGroups(0).ChartData(2).Display = SeriesDisplayEnum.Show
        End If
    End Sub

    Private Sub chaGraph_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chaGraph.MouseLeave
        If Not bPictureUpdate Then
            chaGraph.ChartGroups(0).ChartData(2).Display = SeriesDisplayEnum.Hide
        End If
    End Sub

    Private Sub CrossHair()
        Dim pt As System.Drawing.Point
        Dim dx As Double
        Dim dy As Double

        ' MousePosition is in screen coordinates. It is converted to chart client coordinates and
        ' then to data coordinates, so dx and dy are in axis units.
        pt = MousePosition
        pt = chaGraph.PointToClient(pt)

        chaGraph.ChartGroups(0).CoordToDataCoord(pt.X, pt.Y, dx, dy)

        ' Repainting is suspended while all four points change, so the chart redraws once instead
        ' of after every point.
        chaGraph.Repaint = False

        ' Points 0 and 1 form a horizontal line at the cursor height across the full X-axis range.
        ' Points 3 and 4 form a vertical line at the cursor X across the full Y-axis range. Point
        ' 2 is not written here.
        chaGraph.ChartGroups(0).ChartData(2).X(0) = chaGraph.ChartArea.AxisX.Min
        chaGraph.ChartGroups(0).ChartData(2).Y(0) = dy
        chaGraph.ChartGroups(0).ChartData(2).X(1) = chaGraph.ChartArea.AxisX.Max
        chaGraph.ChartGroups(0).ChartData(2).Y(1) = dy

        chaGraph.ChartGroups(0).ChartData(2).X(3) = dx
        chaGraph.ChartGroups(0).ChartData(2).Y(3) = chaGraph.ChartArea.AxisY.Min
        chaGraph.ChartGroups(0).ChartData(2).X(4) = dx
        chaGraph.ChartGroups(0).ChartData(2).Y(4) = chaGraph.ChartArea.AxisY.Max

        chaGraph.Repaint = True
    End Sub

    Private Sub CaptureReference()
        ' Series 5 receives the X and Y data that live series 0 holds at this moment, and it keeps
        ' them as the reference curve.
        chaGraph.ChartGroups(0).ChartData(5).X.CopyDataIn(chaGraph.ChartGroups(0).ChartData(0).X.CopyDataOut)
        chaGraph.ChartGroups(0).ChartData(5).Y.CopyDataIn(chaGraph.ChartGroups(0).ChartData(0).Y.CopyDataOut)
    End Sub

    Private Sub cmdCaptureReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCaptureReference.Click
        CaptureReference()
    End Sub

    ''' <summary>
    ''' Draws each timing marker as a vertical line from the Y-axis minimum to its maximum at the
    ''' time of the call. A later change to the axis range therefore needs another call. A marker is
    ''' written only when its parameter number is positive, and any exception is shown in a message
    ''' box.
    ''' </summary>
    Private Sub UpdateTimingValues()
        Try
            If lRiseTimeParNo > 0 Then
                chaGraph.ChartGroups(0).ChartData(3).X(0) = fRiseTime
                chaGraph.ChartGroups(0).ChartData(3).Y(0) = chaGraph.ChartArea.AxisY.Min
                chaGraph.ChartGroups(0).ChartData(3).X(1) = fRiseTime
                chaGraph.ChartGroups(0).ChartData(3).Y(1) = chaGraph.ChartArea.AxisY.Max
            End If

            If lFlyTimeParNo > 0 Then
                chaGraph.ChartGroups(0).ChartData(4).X(0) = fFlyTime
                chaGraph.ChartGroups(0).ChartData(4).Y(0) = chaGraph.ChartArea.AxisY.Min
                chaGraph.ChartGroups(0).ChartData(4).X(1) = fFlyTime
                chaGraph.ChartGroups(0).ChartData(4).Y(1) = chaGraph.ChartArea.AxisY.Max
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub udSampleResolution_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles udSampleResolution.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Marks Enter as handled so the up-down control does not receive it as a
                ' keystroke.
                e.SuppressKeyPress = True
        End Select
    End Sub

    Private Sub udSampleResolution_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udSampleResolution.ValueChanged
        ' Reacts only to a real change. Convert.ToInt16 throws if the value lies outside the Int16
        ' range.
        If udSampleResolution.Value <> wResolutionNo Then
            wResolutionNo = Convert.ToInt16(udSampleResolution.Value)

            If bOnline Then
                SetSampleInfo()
            End If

            ' Reselects the whole text so that the next typed digits replace the value.
            udSampleResolution.Select(0, udSampleResolution.Text.Length)
        End If
    End Sub

    Private Sub udSampleStart_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udSampleStart.SelectedItemChanged
        ' The list is in reverse order: with wSampleIndexMax=9, SelectedIndex 2 gives sample start
        ' 7.
        SetNewSampleStart(wSampleIndexMax - udSampleStart.SelectedIndex)
    End Sub

    Private Sub udSampleResolution_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles udSampleResolution.Leave
        ' Tag records whether the text was selected on keyboard entry. It is reset here so the
        ' next mouse entry selects on MouseUp.
        udSampleResolution.Tag = False
    End Sub

    Private Sub udSampleResolution_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles udSampleResolution.Enter
        ' On mouse entry, the click would cancel a selection made here, so selecting is left to
        ' MouseUp. Tag stays False in that case.
        If MouseButtons = Windows.Forms.MouseButtons.None Then
            udSampleResolution.Select(0, udSampleResolution.Text.Length)
            udSampleResolution.Tag = True
        End If
    End Sub

    Private Sub udSampleResolution_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udSampleResolution.MouseUp
        ' Selects all text after a mouse click, but only when Enter did not already select it
        ' through the keyboard.
        If udSampleResolution.Tag = False Then
            udSampleResolution.Select(0, udSampleResolution.Text.Length)
        End If
    End Sub

    Private Sub CurvePrint()
        Dim pd As New C1PrintDocument
        Dim IsTimeOut As Boolean

        ' The communication timeout is switched off while the report renders and switched back on
        ' afterwards, before the preview opens.
        IsTimeOut = False

        Kommunikation.CommChangeTimeOut(IsTimeOut)

        ' New PrinterSettings carries the settings of the default printer, which RenderReport then
        ' adjusts to landscape and monochrome.
        RenderReport(New PrinterSettings, pd, False)

        IsTimeOut = True

        Kommunikation.CommChangeTimeOut(IsTimeOut)

        ShowModalWindow(New frmPrint(pd, 1, 2))
    End Sub

    ''' <summary>
    ''' Builds a one-page landscape report: a header table, the chart as an EMF image, a text line
    ''' above the image, a frame and a footer table. Page sizes are in millimetres. chaGraphPrint is
    ''' the chart drawn, so the on-screen chart keeps its settings. The preview control is used for
    ''' its Graphics object and for the Tag of the last File toolbar item, and it is disposed at the
    ''' end.
    ''' </summary>
    Private Sub RenderReport(ByVal prnSet As PrinterSettings, ByVal oPrnDoc As C1PrintDocument, Optional ByRef bCopyToClipboard As Boolean = False)
        Dim prevCtrl As New C1PrintPreviewControl
        Dim g As Graphics = prevCtrl.CreateGraphics()
        Dim d As Double = 0
        Dim fsStyle As FontStyle = FontStyle.Regular
        Dim imgGraph As RenderImage = New RenderImage()
        Dim teText As RenderText = New RenderText()
        Dim axisChartTmpX As Axis
        Dim axisChartTmpY As C1.Win.C1Chart.Axis
        Dim axisChartTmpY2 As C1.Win.C1Chart.Axis

        Dim lPageHeight As Integer
        Dim lPageWidth As Integer
        Dim lPrintWidth As Integer
        Dim lPrintHeight As Integer

        axisChartTmpX = chaGraphPrint.ChartArea.AxisX
        axisChartTmpY = chaGraphPrint.ChartArea.AxisY
        axisChartTmpY2 = chaGraphPrint.ChartArea.AxisY2

        ' Setting the page unit to millimetres lets the text measurement below work in the same
        ' unit as the document.
        g.PageUnit = GraphicsUnit.Millimeter
        prnSet.DefaultPageSettings.Landscape = True
        prnSet.DefaultPageSettings.Color = False

        If PrinterSettings.InstalledPrinters.Count > 0 Then
            If prnSet.DefaultPageSettings.Landscape Then
                ' PaperSize is in hundredths of an inch, and multiplying by 0.254 gives
                ' millimetres. For A4 (827 by 1169), lPageHeight = 297 and lPageWidth = 210 after
                ' the Integer conversion.
                lPageHeight = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
                lPageWidth = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
            Else
                lPageHeight = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
                lPageWidth = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
            End If
        Else
            ' With no printer installed, Letter dimensions in millimetres are used, matching the
            ' PaperKind.Letter set below.
            lPageHeight = 279
            lPageWidth = 216
        End If

        ' Because the page is landscape, the paper's height dimension runs across the page. For
        ' A4, lPrintWidth = 297*0.99 = 294 mm and lPrintHeight = 210*0.7 = 147 mm.
        lPrintWidth = lPageHeight * 0.99
        lPrintHeight = lPageWidth * 0.7

        ' init report
        oPrnDoc.Clear()
        oPrnDoc.DefaultUnit = UnitTypeEnum.Mm
        If PrinterSettings.InstalledPrinters.Count > 0 Then
            oPrnDoc.PageLayout.PageSettings.PaperKind = prnSet.DefaultPageSettings.PaperSize.Kind
            oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
        Else
            oPrnDoc.PageLayout.PageSettings.PaperKind = PaperKind.Letter
            oPrnDoc.PageLayout.PageSettings.Color = False
        End If

        oPrnDoc.PageLayout.PageSettings.Landscape = True
        oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
        oPrnDoc.PageLayout.PageSettings.TopMargin = 5
        oPrnDoc.PageLayout.PageSettings.RightMargin = 5
        oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

        ' page graphic:

        chaGraphPrint.LoadChartFromString(chaGraph.SaveChartToString)

        With chaGraphPrint
            .Dock = DockStyle.None

            ' Converts millimetres to pixels. At 96 dpi, 294 mm becomes 294*96/25.4 ≈ 1111 pixels
            ' wide.
            .Width = lPrintWidth * g.DpiX / 25.4
            .Height = lPrintHeight * g.DpiY / 25.4

            .ChartArea.Location = New Point(0, 0)

            .ChartArea.PlotArea.BackColor = Color.White
            .ChartArea.Style.BackColor = Color.White

            .BackColor = Color.Transparent
            .ChartArea.PlotArea.BackColor2 = Color.Transparent
            .ChartArea.Style.BackColor = Color.Transparent
            .ChartArea.Style.BackColor2 = Color.Transparent
            .BorderStyle = BorderStyle.None
            .ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None

            ' Two of the gradient series are hidden on the printout. Series 0 of group 1 keeps the
            ' visibility it had on screen.
            .ChartGroups(1).ChartData(1).Display = SeriesDisplayEnum.Hide
            .ChartGroups(1).ChartData(2).Display = SeriesDisplayEnum.Hide

            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
        End With

        sGraph(0).fGridDelta = GetGridDelta(sGraphOut.fGraphMin(0), sGraphOut.fGraphMax(0), 15)
        sGraph(1).fGridDelta = GetGridDelta(sGraphOut.fGraphMin(1), sGraphOut.fGraphMax(1), 15)
        sGraph(2).fGridDelta = GetGridDelta(sGraphOut.fGraphMin(2), sGraphOut.fGraphMax(2), 15)

        With axisChartTmpX
            .Alignment = System.Drawing.StringAlignment.Far
            .Text = "[ms]"
            .AutoMajor = False
            .AutoMinor = False
            .UnitMajor = 0
            .UnitMinor = 0
            .AnnoMethod = AnnotationMethodEnum.ValueLabels
            .GridMajor.Visible = True

            ' Labels are placed every fGridDelta from the minimum. With a range of 0 to 10 and a
            ' step of 2, the loop labels 0, 2, 4, 6 and 8, skips 10 because it matches the
            ' formatted maximum, and the line after the loop adds 10 once.
            For d = sGraphOut.fGraphMin(0) To sGraphOut.fGraphMax(0) Step sGraph(0).fGridDelta
                If Format(d, sGraph(0).sFormat) <> Format(sGraphOut.fGraphMax(0), sGraph(0).sFormat) Then    ' no right legend of x-axis
                    .ValueLabels.Add(d, d.ToString(GetScaleFormat(sGraph(0).fGridDelta)))
                End If
            Next

            ' The maximum is always labelled, even when it is not a grid multiple. For example,
            ' with a maximum of 9 and a step of 2 the labels end at 8 and 9.
            .ValueLabels.Add(sGraphOut.fGraphMax(0), sGraphOut.fGraphMax(0).ToString(GetScaleFormat(sGraph(0).fGridDelta)))
        End With

        With axisChartTmpY
            .ForeColor = Color.Blue
            .Alignment = StringAlignment.Center
            .Text = "Current, [A]"
            .AutoMajor = False
            .AutoMinor = False
            .UnitMajor = 0
            .UnitMinor = 0
            .AnnoMethod = AnnotationMethodEnum.ValueLabels
            .GridMajor.Visible = True

            For d = sGraphOut.fGraphMin(1) To sGraphOut.fGraphMax(1) Step sGraph(1).fGridDelta
                If Format(d, sGraph(1).sFormat) <> Format(sGraphOut.fGraphMax(1), sGraph(1).sFormat) Then    ' no top legend of y-axis
                    .ValueLabels.Add(d, d.ToString(GetScaleFormat(sGraph(1).fGridDelta)))
                End If
            Next

            .ValueLabels.Add(sGraphOut.fGraphMax(1), sGraphOut.fGraphMax(1).ToString(GetScaleFormat(sGraph(1).fGridDelta)))
        End With

        With axisChartTmpY2
            .ForeColor = Color.Red
            .Alignment = StringAlignment.Center
            .Text = "Current Gradient, [A/ms]"
            .AnnoMethod = AnnotationMethodEnum.ValueLabels
            ' The gradient axis draws no grid of its own, so its lines do not overlap those of the
            ' current axis.
            .GridMajor.Visible = False
            .AutoMajor = False
            .AutoMinor = False
            .UnitMajor = 0
            .UnitMinor = 0

            For d = sGraphOut.fGraphMin(2) To sGraphOut.fGraphMax(2) Step sGraph(2).fGridDelta
                If Format(d, sGraph(2).sFormat) <> Format(sGraphOut.fGraphMax(2), sGraph(2).sFormat) Then    ' no top legend of y2-axis
                    .ValueLabels.Add(d, d.ToString(GetScaleFormat(sGraph(2).fGridDelta)))
                End If
            Next

            .ValueLabels.Add(sGraphOut.fGraphMax(2), sGraphOut.fGraphMax(2).ToString(GetScaleFormat(sGraph(2).fGridDelta)))     'legend right of graph
        End With

        ' page header:

        Dim table_header As New RenderTable(oPrnDoc)

        fsStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        table_header.Style.Font = New Font(sDesktopFont.sName, 7, fsStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        table_header.RowSizingMode = TableSizingModeEnum.Auto
        table_header.Style.Padding.Top = 2
        table_header.Style.Padding.Left = 5
        table_header.Style.Padding.Right = 5
        ' Two rows: the left column holds the program name and ProgramInfo, and the right column
        ' holds the print time.
        table_header.Rows.Count = 2
        table_header.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        table_header.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
        table_header.Cells(0, 0).Text = "FenneVik"
        table_header.Cells(1, 0).Text = ProgramInfo()
        table_header.Cells(0, 1).Text = DateTime.Now

        oPrnDoc.PageLayout.PageHeader = table_header

        ' page footer:

        Dim table_info As New RenderTable(oPrnDoc)

        fsStyle = GetFontStyle(True, sDesktopFont.bItalic, False, False)
        table_info.Name = "table_info"
        table_info.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
        table_info.Style.Padding.All = 2
        table_info.RowSizingMode = TableSizingModeEnum.Auto
        ' Three rows: the customer text in 20-point type, then system and software version, then a
        ' line taken from the Tag of the last File toolbar item of the preview control.
        table_info.Rows.Count = 3

        table_info.Rows(0).Style.Font = New Font(sFontTimesNR, 20, fsStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        table_info.Cells(0, 0).Text = Customer.GetCustomerText

        fsStyle = GetFontStyle(False, sDesktopFont.bItalic, False, False)
        table_info.Rows(1).Style.Font = New Font(sFontArial, 12, fsStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        table_info.Cells(1, 0).Text = sLanguage(16) & ": " & sProperties.sSystemName & ("  ") & sLanguage(17) & ": " & sProperties.sSoftwareVersionName

        fsStyle = GetFontStyle(False, sDesktopFont.bItalic, False, False)
        table_info.Rows(2).Style.Font = New Font(sFontArial, 10, fsStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        table_info.Cells(2, 0).Text = prevCtrl.ToolBars.File.ToolStrip.Items(prevCtrl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString

        ' When that Tag is empty or holds the text of a preview action enum, the third line is
        ' blanked. In that case a non-empty print comment from Files replaces the system and
        ' version line.
        If prevCtrl.ToolBars.File.ToolStrip.Items(prevCtrl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString = "" Or prevCtrl.ToolBars.File.ToolStrip.Items(prevCtrl.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString.Contains("C1PreviewActionEnum.") Then
            table_info.Cells(2, 0).Text = " "
            If Not String.IsNullOrEmpty(Files.sCommentarForPrintForm) Then
                table_info.Cells(1, 0).Text = Files.sCommentarForPrintForm
            End If
        End If

        oPrnDoc.PageLayout.PageFooter = table_info

        ' create document

        oPrnDoc.StartDoc()

        imgGraph.Style.Borders.All = LineDef.Empty
        imgGraph.Style.ImageAlign.BestFit = True

        ' The chart is taken at its pixel size as an EMF image. It is placed 20 mm from the top in
        ' an area of lPrintWidth by lPrintHeight millimetres, and BestFit scales it to that area.
        imgGraph.Image = chaGraphPrint.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(chaGraphPrint.Width, chaGraphPrint.Height))

        oPrnDoc.RenderDirect(0, 20, imgGraph, lPrintWidth, lPrintHeight)

        fsStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        teText.Style.Font = New Font(sDesktopFont.sName, 11, fsStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        ' Centres the text across the landscape width (lPageHeight) and raises it by its own
        ' height so it sits just above the chart image at 20 mm.
        oPrnDoc.RenderDirectText(CType(lPageHeight / 2 - TextWidth(teText.Text, g, teText.Style.Font) / 2, Unit), CType(20 - TextHeight(teText.Text, g, teText.Style.Font), Unit), teText.Text, Nothing, Nothing, teText.Style)

        ' Draws a frame inset 5 mm from every edge, matching the 5 mm margins set above.
        oPrnDoc.RenderDirectRectangle(5, 5, lPageHeight - 10, lPageWidth - 10, LineDef.Default, Brushes.Transparent)
        oPrnDoc.EndDoc()

        ' generate document
        oPrnDoc.Generate()

        g.Dispose()
        prevCtrl.Dispose()
    End Sub

    Private Sub chaGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles chaGraph.Resize
        chaGraph.Refresh()
        chaGraph.ChartArea.AxisX.OnTop = True
        chaGraph.ChartArea.AxisY.OnTop = True
    End Sub

    Private Sub udCylNo_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udCylNo.SelectedItemChanged
        ' The cylinder list is also reversed: SelectedIndex = total - wCylIndex. With 4+2
        ' cylinders, index 0 selects cylinder 6. The handler skips the current cylinder and
        ' SelectedIndex -1 (no selection).
        If udCylNo.SelectedIndex <> (wCylinderMax(1) + wCylinderMax(0) - wCylIndex) And udCylNo.SelectedIndex >= 0 Then
            bGotNewSample = False

            ' The reference and gradient belong to the previous cylinder, so they are unchecked
            ' and disabled. Unchecking runs their handlers, which hide those series and disable
            ' the capture button.
            chkShowReference.Enabled = False
            chkShowReference.CheckState = CheckState.Unchecked
            chkCurrentGradient.Enabled = False
            chkCurrentGradient.CheckState = CheckState.Unchecked

            SetNewCylinder(wCylinderMax(1) + wCylinderMax(0) - udCylNo.SelectedIndex)

            With chaGraph
                ' The live curve stays hidden until data for the new cylinder arrives, which
                ' bGotNewSample = False marks as pending.
                .ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Hide
            End With
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

    End Sub
End Class
