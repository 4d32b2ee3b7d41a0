' Applies the form's dark or bright theme to its two LightningChart views, FlexGrid tables, tab
' pages and other controls, and shows or hides the recording-detail controls depending on whether
' recordings are combined. SetBackground is the entry point: SetColorTheme restyles each chart's
' axes, bands, cursors, constant lines, annotations and per-parameter series, then SetBackColor
' paints the form and its controls and finally recolors the curves through SetCurveColors. The
' flag bDarkOrBrightBackground selects the theme throughout, and sGraph with lParamsCount supplies
' the per-parameter colors. SetBackColor takes the form's text color from the main chart's X-axis
' label color, so the chart theme has to be applied first, which SetBackground does.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Views
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports C1.Win.C1Chart
Imports System.IO.Ports
Imports LightningChartLib.WinForms.Charting.Titles

Imports LightningChartLib.WinForms.Charting.EventMarkers
Imports LightningChartLib.WinForms.Charting.Markers

Partial Friend Class frmDBViewer
	Inherits System.Windows.Forms.Form

    ' LightningChart-specific elements

    ' Lightning Chart

    '##############################################################################
    '##############################################################################
    '### Handle Background Color
    '##############################################################################
    '##############################################################################
    Private Sub lnChartMain_SpitterMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Only a left-button press sets the splitter flag; other buttons leave it as it was.
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            bIsSpitterMouseDown = True
        End If
    End Sub
    Private Sub lnChartMain_SpitterMouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Releasing any button clears the flag.
        bIsSpitterMouseDown = False
    End Sub

    ''' <summary>
    ''' Each chart is styled on its own, so the order of these two calls does not matter.
    ''' </summary>
    Private Sub SetColorTheme()
        SetColorTheme(lnChartMain)
        SetColorTheme(lnChartRange)
    End Sub
    Private Sub SetColorTheme(ByRef ChartName As LightningChartLib.WinForms.Charting.LightningChart)
        ' set Color
        Dim i As Integer
        Dim j As Integer
        Dim bPointLine As Boolean
        ' The range chart always takes the PointLineSeries path. The main chart takes the
        ' FreeformPointLineSeries path when bXYChartMode is True.
        If ChartName.Name = "lnChartRange" Then
            bPointLine = False
        Else
            bPointLine = bXYChartMode
        End If

        With ChartName
            ' BeginUpdate here and EndUpdate at the end group all the changes below into a single
            ' redraw.
            .BeginUpdate()

            ' Color Theme
            Dim lColor As Color
            If bDarkOrBrightBackground Then
                .ColorTheme = ColorTheme.Dark
                .ViewXY.XAxes.Item(0).AxisColor = Color.LightGray
                ' The Y axes at lGridAxisIndex and lBinaryAxisIndex must already exist on both
                ' charts, or Item throws.
                .ViewXY.YAxes.Item(lGridAxisIndex).AxisColor = Color.LightGray
                .ViewXY.YAxes.Item(lBinaryAxisIndex).AxisColor = Color.LightGray

                If ChartName.Name = "lnChartRange" Then
                    ' An alpha of 60 out of 255 keeps the band mostly transparent. The constant
                    ' line further down uses 180, so it stays clearly visible.
                    .ViewXY.Bands.Item(0).Fill.Color = Color.FromArgb(60, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B)
                    .ViewXY.LineSeriesCursors.Item(0).LineStyle.Color = Color.LightGray
                    .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.LightGray
                    .ViewXY.LineSeriesCursors.Item(2).LineStyle.Color = Color.LightGray
                    .ViewXY.ConstantLines.Item(0).LineStyle.Color = Color.FromArgb(180, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B)
                    ' Cursor 3 is red in both themes.
                    .ViewXY.LineSeriesCursors.Item(3).LineStyle.Color = Color.Red
                    ' When the form's Tag equals 54, cursor 4 is not touched and keeps whatever
                    ' color it already had.
                    If Me.Tag <> 54 Then
                        .ViewXY.LineSeriesCursors.Item(4).LineStyle.Color = Color.White
                    End If
                Else
                    ' ChartMain
                    .ViewXY.Bands.Item(0).Fill.Color = Color.FromArgb(60, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B)
                    .ViewXY.Bands.Item(0).Title.Color = Color.White
                    .ViewXY.LineSeriesCursors.Item(0).LineStyle.Color = Color.LightGray
                    .ViewXY.LineSeriesCursors.Item(0).TrackPoint.Color1 = Color.White

                    .ViewXY.ConstantLines.Item(0).LineStyle.Color = Color.LightGray
                    .ViewXY.Annotations.Item(0).Fill.Color = Color.LightGray
                    .ViewXY.Annotations.Item(0).Fill.GradientColor = Color.DarkGray
                    ' Stringlines !!!!
                    .ViewXY.ConstantLines.Item(1).LineStyle.Color = Color.FromArgb(180, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B)
                    ' Cursor 1 is set to red and then overwritten with white unless Tag equals 54.
                    ' It therefore ends up red only when Tag is 54, while its track point stays
                    ' red in every case.
                    .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.Red
                    .ViewXY.LineSeriesCursors.Item(1).TrackPoint.Color1 = Color.Red
                    If Me.Tag <> 54 Then
                        .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.White
                    End If

                End If

                ' The hole and stop-line series are recolored only when the chart uses
                ' PointLineSeries.
                If Not bPointLine Then
                    .ViewXY.PointLineSeries.Item(lHoleSeriesIndex).LineStyle.Color = Color.White
                    .ViewXY.PointLineSeries.Item(lStopLineSeriesIndex).LineStyle.Color = Color.White
                End If

                ' lColor is reused below for event-marker labels, marker symbols and scale-break
                ' lines, so these contrast with the background.
                lColor = Color.White
            Else
                .ColorTheme = ColorTheme.Light
                .ViewXY.XAxes.Item(0).AxisColor = Color.DarkGray
                .ViewXY.YAxes.Item(lGridAxisIndex).AxisColor = Color.DarkGray
                .ViewXY.YAxes.Item(lBinaryAxisIndex).AxisColor = Color.DarkGray
                If ChartName.Name = "lnChartRange" Then
                    .ViewXY.Bands.Item(0).Fill.Color = Color.FromArgb(60, Color.DarkGray.R, Color.DarkGray.G, Color.DarkGray.B)
                    .ViewXY.LineSeriesCursors.Item(0).LineStyle.Color = Color.DarkGray
                    .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.DarkGray
                    .ViewXY.LineSeriesCursors.Item(2).LineStyle.Color = Color.DarkGray
                    .ViewXY.ConstantLines.Item(0).LineStyle.Color = Color.FromArgb(180, Color.DarkGray.R, Color.DarkGray.G, Color.DarkGray.B)
                    .ViewXY.LineSeriesCursors.Item(3).LineStyle.Color = Color.Red
                    If Me.Tag <> 54 Then
                        .ViewXY.LineSeriesCursors.Item(4).LineStyle.Color = Color.Black
                    End If
                Else
                    ' ChartMain
                    .ViewXY.Bands.Item(0).Fill.Color = Color.FromArgb(60, Color.DarkGray.R, Color.DarkGray.G, Color.DarkGray.B)
                    .ViewXY.Bands.Item(0).Title.Color = Color.Black
                    .ViewXY.LineSeriesCursors.Item(0).LineStyle.Color = Color.DarkGray
                    .ViewXY.LineSeriesCursors.Item(0).TrackPoint.Color1 = Color.Black

                    .ViewXY.ConstantLines.Item(0).LineStyle.Color = Color.DarkGray
                    ' Stringlines !!!!
                    .ViewXY.Annotations.Item(0).Fill.Color = Color.LightGray
                    .ViewXY.Annotations.Item(0).Fill.GradientColor = Color.LightGray
                    .ViewXY.ConstantLines.Item(1).LineStyle.Color = Color.FromArgb(180, Color.DarkGray.R, Color.DarkGray.G, Color.DarkGray.B)
                    .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.Red
                    .ViewXY.LineSeriesCursors.Item(1).TrackPoint.Color1 = Color.Red
                    If Me.Tag <> 54 Then
                        .ViewXY.LineSeriesCursors.Item(1).LineStyle.Color = Color.Black
                    End If
                End If

                If Not bPointLine Then
                    .ViewXY.PointLineSeries.Item(lHoleSeriesIndex).LineStyle.Color = Color.Black
                    .ViewXY.PointLineSeries.Item(lStopLineSeriesIndex).LineStyle.Color = Color.Black
                End If

                lColor = Color.Black
            End If

            ' Series index i must match sGraph(i). If lParamsCount is 0 the loop does nothing.
            ' ColorFromOle turns the stored OLE color for the current theme into a Color.
            For i = 0 To lParamsCount - 1
                If Not bPointLine Then
                    With .ViewXY.PointLineSeries(i)
                        .LineStyle.Color = ColorFromOle(IIf(bDarkOrBrightBackground, sGraph(i).lColorDark, _
                            sGraph(i).lColorBright))
                        ' In PointLineSeries mode every event marker's label is recolored.
                        For j = 0 To .SeriesEventMarkers.Count - 1
                            .SeriesEventMarkers.Item(j).Label.Color = lColor
                        Next
                    End With
                Else
                    With .ViewXY.FreeformPointLineSeries.Item(i)
                        .LineStyle.Color = ColorFromOle(IIf(bDarkOrBrightBackground, sGraph(i).lColorDark, _
                            sGraph(i).lColorBright))
                        .PointStyle.Color1 = .LineStyle.Color
                        ' In freeform mode only marker 0 is styled, so each such series needs at
                        ' least one event marker.
                        .SeriesEventMarkers(0).Symbol.Color1 = lColor
                        .SeriesEventMarkers(0).Symbol.Color2 = lColor
                    End With

                End If

            Next
            Dim y As ScaleBreak
            ' Scale breaks on the X axis get the same contrast color as the markers.
            For Each y In .ViewXY.XAxes(0).ScaleBreaks
                y.LineStyle.Color = lColor
            Next
            .EndUpdate()

        End With

    End Sub

    ''' <summary>
    ''' The chart theme must be set before SetBackColor, because SetBackColor reads the chart's
    ''' label color.
    ''' </summary>
    Private Sub SetBackground()
        SetColorTheme()
        SetBackColor()
    End Sub

    Private Sub SetBackColor()
        Dim C As System.Windows.Forms.Control

        Try
            ' LockWindowUpdate stops the form from repainting while many colors change. It is
            ' released both after the changes and in the Catch block.
            LockWindowUpdate(Me.Handle.ToInt32)
            If bDarkOrBrightBackground Then
                Me.BackColor = System.Drawing.Color.Gray
            Else
                Me.BackColor = System.Drawing.Color.White
            End If

            ' set forecolor
            Me.ForeColor = lnChartMain.ViewXY.XAxes.Item(0).LabelsColor
            ' Only direct children of dtabRecording are visited; controls nested deeper are not
            ' recolored here.
            For Each C In dtabRecording.Controls
                ' A control whose Tag is -1 keeps its own colors.
                If C.Tag <> -1 Then
                    C.BackColor = Me.BackColor
                    C.ForeColor = Me.ForeColor
                End If
            Next C

            dtabRecording.BackColor = BackColor
            dtabInfo.BackColor = BackColor
            dtTabParameter.BackColor = BackColor
            dtTabRangeChart.BackColor = BackColor
            dtTabMainChart.BackColor = BackColor
            dtTabViews.BackColor = BackColor

            flxParams.BackColor = BackColor
            flxParams.Styles.EmptyArea.BackColor = BackColor

            flxParams.Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            flxParams.Styles.Normal.Border.Color = System.Drawing.Color.DarkGray
            flxParams.Styles.Fixed.Border.Color = System.Drawing.Color.DarkGray

            flxParams.Styles.Editor.BackColor = System.Drawing.SystemColors.Window
            flxParams.Styles.Editor.ForeColor = System.Drawing.SystemColors.WindowText
            ' The focused cell uses the same back color as the highlight, so it looks selected.
            ' flxInfo and flxViews also borrow flxParams' highlight color.
            flxParams.Styles.Focus.BackColor = flxParams.Styles.Highlight.BackColor
            flxParams.Styles.Focus.ForeColor = System.Drawing.Color.White


            flxInfo.BackColor = BackColor
            flxInfo.ForeColor = ForeColor
            flxInfo.Styles.EmptyArea.BackColor = BackColor
            flxInfo.Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            flxInfo.Styles.Normal.Border.Color = System.Drawing.Color.DarkGray
            flxInfo.Styles.Fixed.Border.Color = System.Drawing.Color.DarkGray
            ' Unlike the other two grids, flxInfo sets its editor back color to plain White and
            ' leaves the editor text color unchanged.
            flxInfo.Styles.Editor.BackColor = System.Drawing.Color.White

            flxInfo.Styles.Focus.BackColor = flxParams.Styles.Highlight.BackColor

            flxViews.BackColor = BackColor
            flxViews.ForeColor = ForeColor
            flxViews.Styles.EmptyArea.BackColor = BackColor
            flxViews.Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            flxViews.Styles.Normal.Border.Color = System.Drawing.Color.DarkGray
            flxViews.Styles.Fixed.Border.Color = System.Drawing.Color.DarkGray
            flxViews.Styles.Editor.BackColor = System.Drawing.SystemColors.Window
            flxViews.Styles.Editor.ForeColor = System.Drawing.SystemColors.WindowText
            flxViews.Styles.Focus.BackColor = flxParams.Styles.Highlight.BackColor


            ' The browse button keeps system colors in both themes.
            cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
            cmdBrowse.BackColor = System.Drawing.SystemColors.ButtonFace

            dtPicker.BorderColor = Me.ForeColor

            ' The curve colors are refreshed while the window is still locked, so they appear
            ' together with the new background.
            SetCurveColors()

            LockWindowUpdate(0)
            ' The button color is set again after unlocking, and Refresh forces the button to
            ' repaint.
            cmdBrowse.BackColor = System.Drawing.SystemColors.ButtonFace
            cmdBrowse.Refresh()
        Catch ex As Exception
            ' The window is unlocked before the error is shown, so the form is not left frozen
            ' behind the message box.
            LockWindowUpdate(0)
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub SetGroupingTheme()
        ' When recordings are combined, the controls for a single recording's details are hidden,
        ' and they are shown again otherwise.
        If bCombineRecordings Then
            udSelectCurve.Visible = False
            lblCurveCount.Visible = False
            lblRecordingTime.Visible = False
            lblDuration.Visible = False
            lblSystem.Visible = False
            lblComment.Visible = False
            txtComment.Visible = False
        Else
            udSelectCurve.Visible = True
            lblCurveCount.Visible = True
            lblRecordingTime.Visible = True
            lblDuration.Visible = True
            lblSystem.Visible = True
            lblComment.Visible = True
            txtComment.Visible = True
        End If
    End Sub

    Private Sub SetCurveColors()
        ' The grid and both charts are put into update mode, so the per-row calls to SetCurveColor
        ' lead to one redraw each instead of one per row.
        flxParams.BeginUpdate()
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        Dim i As Integer
        ' Rows start at lRowOffset, which skips the grid's leading rows. If the grid has no rows
        ' past that offset, no curve is recolored.
        For i = lRowOffset To flxParams.Rows.Count - 1
            SetCurveColor(i)
        Next
        flxParams.EndUpdate()
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()

    End Sub

End Class
